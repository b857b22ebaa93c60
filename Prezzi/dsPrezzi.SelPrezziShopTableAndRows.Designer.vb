Option Strict Off
Option Explicit On

Partial Public Class dsPrezzi
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SelPrezziShopDataTable
        Inherits Global.System.Data.TypedTableBase(Of SelPrezziShopRow)
        
        Private columnTabID As Global.System.Data.DataColumn
        
        Private columnModID As Global.System.Data.DataColumn
        
        Private columnMisID As Global.System.Data.DataColumn
        
        Private columnColID As Global.System.Data.DataColumn
        
        Private columnPrezzo As Global.System.Data.DataColumn
        
        Private columnPrezzoA1 As Global.System.Data.DataColumn
        
        Private columnPrezzoA2 As Global.System.Data.DataColumn
        
        Private columnGruppo As Global.System.Data.DataColumn
        
        Private columnMisCm As Global.System.Data.DataColumn
        
        Private columnMisInch As Global.System.Data.DataColumn
        
        Private columnCodControl As Global.System.Data.DataColumn
        
        Private columnDescIta As Global.System.Data.DataColumn
        
        Private columnDescDeu As Global.System.Data.DataColumn
        
        Private columnDescEng As Global.System.Data.DataColumn
        
        Private columnDescEsp As Global.System.Data.DataColumn
        
        Private columnDescFra As Global.System.Data.DataColumn
        
        Private columnMisRank As Global.System.Data.DataColumn
        
        Private columnFoto As Global.System.Data.DataColumn
        
        Private columnFotoID As Global.System.Data.DataColumn
        
        Private columnFotoHight As Global.System.Data.DataColumn
        
        Private columnPrezzoElab As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event SelPrezziShopRowDeleting As SelPrezziShopRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event SelPrezziShopRowDeleted As SelPrezziShopRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddSelPrezziShopRow(ByVal row As SelPrezziShopRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddSelPrezziShopRow( _
                    ByVal TabID As String,  _
                    ByVal ModID As String,  _
                    ByVal MisID As String,  _
                    ByVal ColID As String,  _
                    ByVal Prezzo As Decimal,  _
                    ByVal PrezzoA1 As Decimal,  _
                    ByVal PrezzoA2 As Decimal,  _
                    ByVal Gruppo As String,  _
                    ByVal MisCm As String,  _
                    ByVal MisInch As String,  _
                    ByVal CodControl As String,  _
                    ByVal DescIta As String,  _
                    ByVal DescDeu As String,  _
                    ByVal DescEng As String,  _
                    ByVal DescEsp As String,  _
                    ByVal DescFra As String,  _
                    ByVal MisRank As String,  _
                    ByVal Foto() As Byte,  _
                    ByVal FotoID As String,  _
                    ByVal FotoHight As Integer,  _
                    ByVal PrezzoElab As Decimal) As SelPrezziShopRow
            Dim rowSelPrezziShopRow As SelPrezziShopRow = CType(Me.NewRow,SelPrezziShopRow)
            Dim columnValuesArray() As Object = New Object() {TabID, ModID, MisID, ColID, Prezzo, PrezzoA1, PrezzoA2, Gruppo, MisCm, MisInch, CodControl, DescIta, DescDeu, DescEng, DescEsp, DescFra, MisRank, Foto, FotoID, FotoHight, PrezzoElab}
            rowSelPrezziShopRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowSelPrezziShopRow)
            Return rowSelPrezziShopRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SelPrezziShopDataTable = CType(MyBase.Clone,SelPrezziShopDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SelPrezziShopDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnTabID = MyBase.Columns("TabID")
            Me.columnModID = MyBase.Columns("ModID")
            Me.columnMisID = MyBase.Columns("MisID")
            Me.columnColID = MyBase.Columns("ColID")
            Me.columnPrezzo = MyBase.Columns("Prezzo")
            Me.columnPrezzoA1 = MyBase.Columns("PrezzoA1")
            Me.columnPrezzoA2 = MyBase.Columns("PrezzoA2")
            Me.columnGruppo = MyBase.Columns("Gruppo")
            Me.columnMisCm = MyBase.Columns("MisCm")
            Me.columnMisInch = MyBase.Columns("MisInch")
            Me.columnCodControl = MyBase.Columns("CodControl")
            Me.columnDescIta = MyBase.Columns("DescIta")
            Me.columnDescDeu = MyBase.Columns("DescDeu")
            Me.columnDescEng = MyBase.Columns("DescEng")
            Me.columnDescEsp = MyBase.Columns("DescEsp")
            Me.columnDescFra = MyBase.Columns("DescFra")
            Me.columnMisRank = MyBase.Columns("MisRank")
            Me.columnFoto = MyBase.Columns("Foto")
            Me.columnFotoID = MyBase.Columns("FotoID")
            Me.columnFotoHight = MyBase.Columns("FotoHight")
            Me.columnPrezzoElab = MyBase.Columns("PrezzoElab")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnTabID = New Global.System.Data.DataColumn("TabID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTabID)
            Me.columnModID = New Global.System.Data.DataColumn("ModID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModID)
            Me.columnMisID = New Global.System.Data.DataColumn("MisID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMisID)
            Me.columnColID = New Global.System.Data.DataColumn("ColID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColID)
            Me.columnPrezzo = New Global.System.Data.DataColumn("Prezzo", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrezzo)
            Me.columnPrezzoA1 = New Global.System.Data.DataColumn("PrezzoA1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrezzoA1)
            Me.columnPrezzoA2 = New Global.System.Data.DataColumn("PrezzoA2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrezzoA2)
            Me.columnGruppo = New Global.System.Data.DataColumn("Gruppo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGruppo)
            Me.columnMisCm = New Global.System.Data.DataColumn("MisCm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMisCm)
            Me.columnMisInch = New Global.System.Data.DataColumn("MisInch", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMisInch)
            Me.columnCodControl = New Global.System.Data.DataColumn("CodControl", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCodControl)
            Me.columnDescIta = New Global.System.Data.DataColumn("DescIta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescIta)
            Me.columnDescDeu = New Global.System.Data.DataColumn("DescDeu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescDeu)
            Me.columnDescEng = New Global.System.Data.DataColumn("DescEng", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescEng)
            Me.columnDescEsp = New Global.System.Data.DataColumn("DescEsp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescEsp)
            Me.columnDescFra = New Global.System.Data.DataColumn("DescFra", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescFra)
            Me.columnMisRank = New Global.System.Data.DataColumn("MisRank", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMisRank)
            Me.columnFoto = New Global.System.Data.DataColumn("Foto", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFoto)
            Me.columnFotoID = New Global.System.Data.DataColumn("FotoID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFotoID)
            Me.columnFotoHight = New Global.System.Data.DataColumn("FotoHight", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFotoHight)
            Me.columnPrezzoElab = New Global.System.Data.DataColumn("PrezzoElab", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrezzoElab)
            Me.columnTabID.AllowDBNull = false
            Me.columnModID.AllowDBNull = false
            Me.columnMisID.AllowDBNull = false
            Me.columnColID.AllowDBNull = false
            Me.columnPrezzo.AllowDBNull = false
            Me.columnGruppo.AllowDBNull = false
            Me.columnDescIta.AllowDBNull = false
            Me.columnDescDeu.AllowDBNull = false
            Me.columnDescEng.AllowDBNull = false
            Me.columnDescEsp.AllowDBNull = false
            Me.columnDescFra.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewSelPrezziShopRow() As SelPrezziShopRow
            Return CType(Me.NewRow,SelPrezziShopRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SelPrezziShopRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SelPrezziShopRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.SelPrezziShopRowChangedEvent) Is Nothing) Then
                RaiseEvent SelPrezziShopRowChanged(Me, New SelPrezziShopRowChangeEvent(CType(e.Row,SelPrezziShopRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.SelPrezziShopRowChangingEvent) Is Nothing) Then
                RaiseEvent SelPrezziShopRowChanging(Me, New SelPrezziShopRowChangeEvent(CType(e.Row,SelPrezziShopRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.SelPrezziShopRowDeletedEvent) Is Nothing) Then
                RaiseEvent SelPrezziShopRowDeleted(Me, New SelPrezziShopRowChangeEvent(CType(e.Row,SelPrezziShopRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.SelPrezziShopRowDeletingEvent) Is Nothing) Then
                RaiseEvent SelPrezziShopRowDeleting(Me, New SelPrezziShopRowChangeEvent(CType(e.Row,SelPrezziShopRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveSelPrezziShopRow(ByVal row As SelPrezziShopRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsPrezzi = New dsPrezzi()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "SelPrezziShopDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
        
        Private Sub SelPrezziShopDataTable_ColumnChanging(ByVal sender As Object, ByVal e As Global.System.Data.DataColumnChangeEventArgs) Handles Me.ColumnChanging
            If (e.Column.ColumnName = Me.ModIDColumn.ColumnName) Then
            End If
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class ArtDetailRow
        Inherits Global.System.Data.DataRow
        
        Private tableArtDetail As ArtDetailDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableArtDetail = CType(Me.Table,ArtDetailDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ModID() As String
            Get
                Return CType(Me(Me.tableArtDetail.ModIDColumn),String)
            End Get
            Set
                Me(Me.tableArtDetail.ModIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MisID() As String
            Get
                Return CType(Me(Me.tableArtDetail.MisIDColumn),String)
            End Get
            Set
                Me(Me.tableArtDetail.MisIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ColID() As String
            Get
                Return CType(Me(Me.tableArtDetail.ColIDColumn),String)
            End Get
            Set
                Me(Me.tableArtDetail.ColIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CodControl() As String
            Get
                Try 
                    Return CType(Me(Me.tableArtDetail.CodControlColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte CodControl in Tabelle ArtDetail ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableArtDetail.CodControlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsCodControlNull() As Boolean
            Return Me.IsNull(Me.tableArtDetail.CodControlColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetCodControlNull()
            Me(Me.tableArtDetail.CodControlColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class TabColoriRow
        Inherits Global.System.Data.DataRow
        
        Private tableTabColori As TabColoriDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTabColori = CType(Me.Table,TabColoriDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescIta() As String
            Get
                Try 
                    Return CType(Me(Me.tableTabColori.DescItaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte DescIta in Tabelle TabColori ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTabColori.DescItaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescDeu() As String
            Get
                Try 
                    Return CType(Me(Me.tableTabColori.DescDeuColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte DescDeu in Tabelle TabColori ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTabColori.DescDeuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescEng() As String
            Get
                Try 
                    Return CType(Me(Me.tableTabColori.DescEngColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte DescEng in Tabelle TabColori ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTabColori.DescEngColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescEsp() As String
            Get
                Try 
                    Return CType(Me(Me.tableTabColori.DescEspColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte DescEsp in Tabelle TabColori ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTabColori.DescEspColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescFra() As String
            Get
                Try 
                    Return CType(Me(Me.tableTabColori.DescFraColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte DescFra in Tabelle TabColori ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTabColori.DescFraColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableTabColori.IDColumn),String)
            End Get
            Set
                Me(Me.tableTabColori.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsDescItaNull() As Boolean
            Return Me.IsNull(Me.tableTabColori.DescItaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetDescItaNull()
            Me(Me.tableTabColori.DescItaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsDescDeuNull() As Boolean
            Return Me.IsNull(Me.tableTabColori.DescDeuColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetDescDeuNull()
            Me(Me.tableTabColori.DescDeuColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsDescEngNull() As Boolean
            Return Me.IsNull(Me.tableTabColori.DescEngColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetDescEngNull()
            Me(Me.tableTabColori.DescEngColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsDescEspNull() As Boolean
            Return Me.IsNull(Me.tableTabColori.DescEspColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetDescEspNull()
            Me(Me.tableTabColori.DescEspColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function IsDescFraNull() As Boolean
            Return Me.IsNull(Me.tableTabColori.DescFraColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub SetDescFraNull()
            Me(Me.tableTabColori.DescFraColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class TabArtGruppiRow
        Inherits Global.System.Data.DataRow
        
        Private tableTabArtGruppi As TabArtGruppiDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTabArtGruppi = CType(Me.Table,TabArtGruppiDataTable)
        End Sub
        
    End Class
    
End Class
