Option Strict Off
Option Explicit On

Partial Public Class dsPackageList
    Inherits Global.System.Data.DataSet
    
    Partial Public Class FattureRow
        Inherits Global.System.Data.DataRow
        
        Private tableFatture As FattureDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Imponibile3() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableFatture.Imponibile3Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Imponibile3 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.Imponibile3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Iva1() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableFatture.Iva1Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Iva1 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.Iva1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Iva2() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableFatture.Iva2Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Iva2 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.Iva2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Iva3() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableFatture.Iva3Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Iva3 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.Iva3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IvaID1() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.IvaID1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte IvaID1 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.IvaID1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IvaID2() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.IvaID2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte IvaID2 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.IvaID2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IvaID3() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.IvaID3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte IvaID3 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.IvaID3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Conto1() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableFatture.Conto1Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Conto1 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.Conto1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Conto2() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableFatture.Conto2Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Conto2 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.Conto2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Conto3() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableFatture.Conto3Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Conto3 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.Conto3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContoID1() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.ContoID1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ContoID1 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.ContoID1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContoID2() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.ContoID2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ContoID2 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.ContoID2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContoID3() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.ContoID3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ContoID3 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.ContoID3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Scad1() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableFatture.Scad1Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Scad1 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.Scad1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Scad2() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableFatture.Scad2Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Scad2 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.Scad2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Scad3() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableFatture.Scad3Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Scad3 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.Scad3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ScadData1() As Date
            Get
                Try 
                    Return CType(Me(Me.tableFatture.ScadData1Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ScadData1 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.ScadData1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ScadData2() As Date
            Get
                Try 
                    Return CType(Me(Me.tableFatture.ScadData2Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ScadData2 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.ScadData2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ScadData3() As Date
            Get
                Try 
                    Return CType(Me(Me.tableFatture.ScadData3Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ScadData3 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.ScadData3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RicBanca1() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableFatture.RicBanca1Column),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte RicBanca1 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.RicBanca1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RicBanca2() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableFatture.RicBanca2Column),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte RicBanca2 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.RicBanca2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RicBanca3() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableFatture.RicBanca3Column),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte RicBanca3 in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.RicBanca3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RicevutaID() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.RicevutaIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte RicevutaID in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.RicevutaIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OperatoreID() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.OperatoreIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte OperatoreID in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.OperatoreIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PagamentoID() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.PagamentoIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte PagamentoID in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.PagamentoIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AgenteID() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.AgenteIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AgenteID in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.AgenteIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BancaID() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.BancaIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte BancaID in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.BancaIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VettoreID() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.VettoreIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte VettoreID in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.VettoreIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Porto() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.PortoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Porto in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.PortoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Colli() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.ColliColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Colli in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.ColliColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Peso() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.PesoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Peso in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.PesoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SpedNome() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.SpedNomeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SpedNome in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.SpedNomeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SpedInd() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.SpedIndColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SpedInd in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.SpedIndColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SpedLoc() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.SpedLocColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SpedLoc in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.SpedLocColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SpedCap() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.SpedCapColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SpedCap in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.SpedCapColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SpedProv() As String
            Get
                Try 
                    Return CType(Me(Me.tableFatture.SpedProvColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SpedProv in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.SpedProvColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Contabilizzato() As Boolean
            Get
                Return CType(Me(Me.tableFatture.ContabilizzatoColumn),Boolean)
            End Get
            Set
                Me(Me.tableFatture.ContabilizzatoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Evaso() As Boolean
            Get
                Return CType(Me(Me.tableFatture.EvasoColumn),Boolean)
            End Get
            Set
                Me(Me.tableFatture.EvasoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ScontoPagImp() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableFatture.ScontoPagImpColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ScontoPagImp in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.ScontoPagImpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ScontoPag() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableFatture.ScontoPagColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ScontoPag in Tabelle Fatture ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFatture.ScontoPagColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
