Option Strict Off
Option Explicit On

Partial Public Class PExchange
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SelImportDataDataTable
        Inherits Global.System.Data.TypedTableBase(Of SelImportDataRow)
        
        Private columnTabID As Global.System.Data.DataColumn
        
        Private columnModID As Global.System.Data.DataColumn
        
        Private columnMisID As Global.System.Data.DataColumn
        
        Private columnColID As Global.System.Data.DataColumn
        
        Private columnPrezzo As Global.System.Data.DataColumn
        
        Private columnPrezzoA1 As Global.System.Data.DataColumn
        
        Private columnPrezzoA2 As Global.System.Data.DataColumn
        
        Private columnMisCm As Global.System.Data.DataColumn
        
        Private columnMisInch As Global.System.Data.DataColumn
        
        Private columnCodControl As Global.System.Data.DataColumn
        
        Private columnGruppo As Global.System.Data.DataColumn
        
        Private columnDescIta As Global.System.Data.DataColumn
        
        Private columnDescDeu As Global.System.Data.DataColumn
        
        Private columnDescEng As Global.System.Data.DataColumn
        
        Private columnDescEsp As Global.System.Data.DataColumn
        
        Private columnDescFra As Global.System.Data.DataColumn
        
        Private columnFotoIco As Global.System.Data.DataColumn
        
        Private columnForID As Global.System.Data.DataColumn
        
        Private columnProprieta As Global.System.Data.DataColumn
        
        Private columnGrupIta As Global.System.Data.DataColumn
        
        Private columnGrupDeu As Global.System.Data.DataColumn
        
        Private columnGrupEng As Global.System.Data.DataColumn
        
        Private columnGrupEsp As Global.System.Data.DataColumn
        
        Private columnGrupFra As Global.System.Data.DataColumn
        
        Private columnColIta As Global.System.Data.DataColumn
        
        Private columnColDeu As Global.System.Data.DataColumn
        
        Private columnColEng As Global.System.Data.DataColumn
        
        Private columnColEsp As Global.System.Data.DataColumn
        
        Private columnColFra As Global.System.Data.DataColumn
        
        Private columnUnitaMis As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event SelImportDataRowDeleting As SelImportDataRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event SelImportDataRowDeleted As SelImportDataRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddSelImportDataRow(ByVal row As SelImportDataRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddSelImportDataRow( _
                    ByVal TabID As String,  _
                    ByVal ModID As String,  _
                    ByVal MisID As String,  _
                    ByVal ColID As String,  _
                    ByVal Prezzo As Decimal,  _
                    ByVal PrezzoA1 As Decimal,  _
                    ByVal PrezzoA2 As Decimal,  _
                    ByVal MisCm As String,  _
                    ByVal MisInch As String,  _
                    ByVal CodControl As String,  _
                    ByVal Gruppo As String,  _
                    ByVal DescIta As String,  _
                    ByVal DescDeu As String,  _
                    ByVal DescEng As String,  _
                    ByVal DescEsp As String,  _
                    ByVal DescFra As String,  _
                    ByVal FotoIco() As Byte,  _
                    ByVal ForID As Integer,  _
                    ByVal Proprieta As String,  _
                    ByVal GrupIta As String,  _
                    ByVal GrupDeu As String,  _
                    ByVal GrupEng As String,  _
                    ByVal GrupEsp As String,  _
                    ByVal GrupFra As String,  _
                    ByVal ColIta As String,  _
                    ByVal ColDeu As String,  _
                    ByVal ColEng As String,  _
                    ByVal ColEsp As String,  _
                    ByVal ColFra As String,  _
                    ByVal UnitaMis As String) As SelImportDataRow
            Dim rowSelImportDataRow As SelImportDataRow = CType(Me.NewRow,SelImportDataRow)
            Dim columnValuesArray() As Object = New Object() {TabID, ModID, MisID, ColID, Prezzo, PrezzoA1, PrezzoA2, MisCm, MisInch, CodControl, Gruppo, DescIta, DescDeu, DescEng, DescEsp, DescFra, FotoIco, ForID, Proprieta, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra, ColIta, ColDeu, ColEng, ColEsp, ColFra, UnitaMis}
            rowSelImportDataRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowSelImportDataRow)
            Return rowSelImportDataRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SelImportDataDataTable = CType(MyBase.Clone,SelImportDataDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SelImportDataDataTable()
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
            Me.columnMisCm = MyBase.Columns("MisCm")
            Me.columnMisInch = MyBase.Columns("MisInch")
            Me.columnCodControl = MyBase.Columns("CodControl")
            Me.columnGruppo = MyBase.Columns("Gruppo")
            Me.columnDescIta = MyBase.Columns("DescIta")
            Me.columnDescDeu = MyBase.Columns("DescDeu")
            Me.columnDescEng = MyBase.Columns("DescEng")
            Me.columnDescEsp = MyBase.Columns("DescEsp")
            Me.columnDescFra = MyBase.Columns("DescFra")
            Me.columnFotoIco = MyBase.Columns("FotoIco")
            Me.columnForID = MyBase.Columns("ForID")
            Me.columnProprieta = MyBase.Columns("Proprieta")
            Me.columnGrupIta = MyBase.Columns("GrupIta")
            Me.columnGrupDeu = MyBase.Columns("GrupDeu")
            Me.columnGrupEng = MyBase.Columns("GrupEng")
            Me.columnGrupEsp = MyBase.Columns("GrupEsp")
            Me.columnGrupFra = MyBase.Columns("GrupFra")
            Me.columnColIta = MyBase.Columns("ColIta")
            Me.columnColDeu = MyBase.Columns("ColDeu")
            Me.columnColEng = MyBase.Columns("ColEng")
            Me.columnColEsp = MyBase.Columns("ColEsp")
            Me.columnColFra = MyBase.Columns("ColFra")
            Me.columnUnitaMis = MyBase.Columns("UnitaMis")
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
            Me.columnMisCm = New Global.System.Data.DataColumn("MisCm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMisCm)
            Me.columnMisInch = New Global.System.Data.DataColumn("MisInch", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMisInch)
            Me.columnCodControl = New Global.System.Data.DataColumn("CodControl", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCodControl)
            Me.columnGruppo = New Global.System.Data.DataColumn("Gruppo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGruppo)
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
            Me.columnFotoIco = New Global.System.Data.DataColumn("FotoIco", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFotoIco)
            Me.columnForID = New Global.System.Data.DataColumn("ForID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForID)
            Me.columnProprieta = New Global.System.Data.DataColumn("Proprieta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProprieta)
            Me.columnGrupIta = New Global.System.Data.DataColumn("GrupIta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrupIta)
            Me.columnGrupDeu = New Global.System.Data.DataColumn("GrupDeu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrupDeu)
            Me.columnGrupEng = New Global.System.Data.DataColumn("GrupEng", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrupEng)
            Me.columnGrupEsp = New Global.System.Data.DataColumn("GrupEsp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrupEsp)
            Me.columnGrupFra = New Global.System.Data.DataColumn("GrupFra", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrupFra)
            Me.columnColIta = New Global.System.Data.DataColumn("ColIta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColIta)
            Me.columnColDeu = New Global.System.Data.DataColumn("ColDeu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColDeu)
            Me.columnColEng = New Global.System.Data.DataColumn("ColEng", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColEng)
            Me.columnColEsp = New Global.System.Data.DataColumn("ColEsp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColEsp)
            Me.columnColFra = New Global.System.Data.DataColumn("ColFra", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColFra)
            Me.columnUnitaMis = New Global.System.Data.DataColumn("UnitaMis", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnitaMis)
            Me.columnTabID.AllowDBNull = false
            Me.columnTabID.MaxLength = 10
            Me.columnModID.AllowDBNull = false
            Me.columnModID.MaxLength = 16
            Me.columnMisID.AllowDBNull = false
            Me.columnMisID.MaxLength = 8
            Me.columnColID.AllowDBNull = false
            Me.columnColID.MaxLength = 8
            Me.columnPrezzo.AllowDBNull = false
            Me.columnGruppo.AllowDBNull = false
            Me.columnDescIta.AllowDBNull = false
            Me.columnDescDeu.AllowDBNull = false
            Me.columnDescEng.AllowDBNull = false
            Me.columnDescEsp.AllowDBNull = false
            Me.columnDescFra.AllowDBNull = false
            Me.columnGrupIta.AllowDBNull = false
            Me.columnGrupDeu.AllowDBNull = false
            Me.columnGrupEng.AllowDBNull = false
            Me.columnGrupEsp.AllowDBNull = false
            Me.columnGrupFra.AllowDBNull = false
            Me.columnColIta.AllowDBNull = false
            Me.columnColDeu.AllowDBNull = false
            Me.columnColEng.AllowDBNull = false
            Me.columnColEsp.AllowDBNull = false
            Me.columnColFra.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewSelImportDataRow() As SelImportDataRow
            Return CType(Me.NewRow,SelImportDataRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SelImportDataRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SelImportDataRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.SelImportDataRowChangedEvent) Is Nothing) Then
                RaiseEvent SelImportDataRowChanged(Me, New SelImportDataRowChangeEvent(CType(e.Row,SelImportDataRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.SelImportDataRowChangingEvent) Is Nothing) Then
                RaiseEvent SelImportDataRowChanging(Me, New SelImportDataRowChangeEvent(CType(e.Row,SelImportDataRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.SelImportDataRowDeletedEvent) Is Nothing) Then
                RaiseEvent SelImportDataRowDeleted(Me, New SelImportDataRowChangeEvent(CType(e.Row,SelImportDataRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.SelImportDataRowDeletingEvent) Is Nothing) Then
                RaiseEvent SelImportDataRowDeleting(Me, New SelImportDataRowChangeEvent(CType(e.Row,SelImportDataRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveSelImportDataRow(ByVal row As SelImportDataRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As PExchange = New PExchange()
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
            attribute2.FixedValue = "SelImportDataDataTable"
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
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ImportDataRow
        Inherits Global.System.Data.DataRow
        
        Private tableImportData As ImportDataDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableImportData = CType(Me.Table,ImportDataDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SupplierID() As String
            Get
                Return CType(Me(Me.tableImportData.SupplierIDColumn),String)
            End Get
            Set
                Me(Me.tableImportData.SupplierIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ModelID() As String
            Get
                Return CType(Me(Me.tableImportData.ModelIDColumn),String)
            End Get
            Set
                Me(Me.tableImportData.ModelIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SizeID() As String
            Get
                Return CType(Me(Me.tableImportData.SizeIDColumn),String)
            End Get
            Set
                Me(Me.tableImportData.SizeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ColorID() As String
            Get
                Return CType(Me(Me.tableImportData.ColorIDColumn),String)
            End Get
            Set
                Me(Me.tableImportData.ColorIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Price() As String
            Get
                Return CType(Me(Me.tableImportData.PriceColumn),String)
            End Get
            Set
                Me(Me.tableImportData.PriceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Valuta() As String
            Get
                Return CType(Me(Me.tableImportData.ValutaColumn),String)
            End Get
            Set
                Me(Me.tableImportData.ValutaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescIta() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.DescItaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte DescIta in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.DescItaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescDeu() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.DescDeuColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte DescDeu in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.DescDeuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescEng() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.DescEngColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte DescEng in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.DescEngColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescEsp() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.DescEspColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte DescEsp in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.DescEspColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DescFra() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.DescFraColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte DescFra in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.DescFraColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ColorIta() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.ColorItaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ColorIta in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.ColorItaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ColorDeu() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.ColorDeuColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ColorDeu in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.ColorDeuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ColorEng() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.ColorEngColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ColorEng in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.ColorEngColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ColorEsp() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.ColorEspColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ColorEsp in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.ColorEspColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
