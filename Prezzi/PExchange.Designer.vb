Option Strict Off
Option Explicit On

Partial Public Class PExchange
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ImportDataDataTable
        Inherits Global.System.Data.TypedTableBase(Of ImportDataRow)
        
        Private columnSupplierID As Global.System.Data.DataColumn
        
        Private columnModelID As Global.System.Data.DataColumn
        
        Private columnSizeID As Global.System.Data.DataColumn
        
        Private columnColorID As Global.System.Data.DataColumn
        
        Private columnPrice As Global.System.Data.DataColumn
        
        Private columnValuta As Global.System.Data.DataColumn
        
        Private columnDescIta As Global.System.Data.DataColumn
        
        Private columnDescDeu As Global.System.Data.DataColumn
        
        Private columnDescEng As Global.System.Data.DataColumn
        
        Private columnDescEsp As Global.System.Data.DataColumn
        
        Private columnDescFra As Global.System.Data.DataColumn
        
        Private columnColorIta As Global.System.Data.DataColumn
        
        Private columnColorDeu As Global.System.Data.DataColumn
        
        Private columnColorEng As Global.System.Data.DataColumn
        
        Private columnColorEsp As Global.System.Data.DataColumn
        
        Private columnColorFra As Global.System.Data.DataColumn
        
        Private columnGroupIta As Global.System.Data.DataColumn
        
        Private columnGroupDeu As Global.System.Data.DataColumn
        
        Private columnGroupEng As Global.System.Data.DataColumn
        
        Private columnGroupEsp As Global.System.Data.DataColumn
        
        Private columnGroupFra As Global.System.Data.DataColumn
        
        Private columnSizeCm As Global.System.Data.DataColumn
        
        Private columnSizeInch As Global.System.Data.DataColumn
        
        Private columnArtCode As Global.System.Data.DataColumn
        
        Private columnArtProp As Global.System.Data.DataColumn
        
        Private columnVersion As Global.System.Data.DataColumn
        
        Private columnVisInternet As Global.System.Data.DataColumn
        
        Private columnPhotoFileName As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ImportDataRow
            Get
                Return CType(Me.Rows(index),ImportDataRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ImportDataRowChanging As ImportDataRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ImportDataRowChanged As ImportDataRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ImportDataRowDeleting As ImportDataRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ImportDataRowDeleted As ImportDataRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddImportDataRow(ByVal row As ImportDataRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddImportDataRow( _
                    ByVal SupplierID As String,  _
                    ByVal ModelID As String,  _
                    ByVal SizeID As String,  _
                    ByVal ColorID As String,  _
                    ByVal Price As String,  _
                    ByVal Valuta As String,  _
                    ByVal DescIta As String,  _
                    ByVal DescDeu As String,  _
                    ByVal DescEng As String,  _
                    ByVal DescEsp As String,  _
                    ByVal DescFra As String,  _
                    ByVal ColorIta As String,  _
                    ByVal ColorDeu As String,  _
                    ByVal ColorEng As String,  _
                    ByVal ColorEsp As String,  _
                    ByVal ColorFra As String,  _
                    ByVal GroupIta As String,  _
                    ByVal GroupDeu As String,  _
                    ByVal GroupEng As String,  _
                    ByVal GroupEsp As String,  _
                    ByVal GroupFra As String,  _
                    ByVal SizeCm As String,  _
                    ByVal SizeInch As String,  _
                    ByVal ArtCode As String,  _
                    ByVal ArtProp As String,  _
                    ByVal Version As Single,  _
                    ByVal VisInternet As Boolean,  _
                    ByVal PhotoFileName As String) As ImportDataRow
            Dim rowImportDataRow As ImportDataRow = CType(Me.NewRow,ImportDataRow)
            Dim columnValuesArray() As Object = New Object() {SupplierID, ModelID, SizeID, ColorID, Price, Valuta, DescIta, DescDeu, DescEng, DescEsp, DescFra, ColorIta, ColorDeu, ColorEng, ColorEsp, ColorFra, GroupIta, GroupDeu, GroupEng, GroupEsp, GroupFra, SizeCm, SizeInch, ArtCode, ArtProp, Version, VisInternet, PhotoFileName}
            rowImportDataRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowImportDataRow)
            Return rowImportDataRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function FindBySupplierIDModelIDSizeIDColorID(ByVal SupplierID As String, ByVal ModelID As String, ByVal SizeID As String, ByVal ColorID As String) As ImportDataRow
            Return CType(Me.Rows.Find(New Object() {SupplierID, ModelID, SizeID, ColorID}),ImportDataRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ImportDataDataTable = CType(MyBase.Clone,ImportDataDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ImportDataDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnSupplierID = MyBase.Columns("SupplierID")
            Me.columnModelID = MyBase.Columns("ModelID")
            Me.columnSizeID = MyBase.Columns("SizeID")
            Me.columnColorID = MyBase.Columns("ColorID")
            Me.columnPrice = MyBase.Columns("Price")
            Me.columnValuta = MyBase.Columns("Valuta")
            Me.columnDescIta = MyBase.Columns("DescIta")
            Me.columnDescDeu = MyBase.Columns("DescDeu")
            Me.columnDescEng = MyBase.Columns("DescEng")
            Me.columnDescEsp = MyBase.Columns("DescEsp")
            Me.columnDescFra = MyBase.Columns("DescFra")
            Me.columnColorIta = MyBase.Columns("ColorIta")
            Me.columnColorDeu = MyBase.Columns("ColorDeu")
            Me.columnColorEng = MyBase.Columns("ColorEng")
            Me.columnColorEsp = MyBase.Columns("ColorEsp")
            Me.columnColorFra = MyBase.Columns("ColorFra")
            Me.columnGroupIta = MyBase.Columns("GroupIta")
            Me.columnGroupDeu = MyBase.Columns("GroupDeu")
            Me.columnGroupEng = MyBase.Columns("GroupEng")
            Me.columnGroupEsp = MyBase.Columns("GroupEsp")
            Me.columnGroupFra = MyBase.Columns("GroupFra")
            Me.columnSizeCm = MyBase.Columns("SizeCm")
            Me.columnSizeInch = MyBase.Columns("SizeInch")
            Me.columnArtCode = MyBase.Columns("ArtCode")
            Me.columnArtProp = MyBase.Columns("ArtProp")
            Me.columnVersion = MyBase.Columns("Version")
            Me.columnVisInternet = MyBase.Columns("VisInternet")
            Me.columnPhotoFileName = MyBase.Columns("PhotoFileName")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnSupplierID = New Global.System.Data.DataColumn("SupplierID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSupplierID)
            Me.columnModelID = New Global.System.Data.DataColumn("ModelID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModelID)
            Me.columnSizeID = New Global.System.Data.DataColumn("SizeID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSizeID)
            Me.columnColorID = New Global.System.Data.DataColumn("ColorID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColorID)
            Me.columnPrice = New Global.System.Data.DataColumn("Price", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrice)
            Me.columnValuta = New Global.System.Data.DataColumn("Valuta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValuta)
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
            Me.columnColorIta = New Global.System.Data.DataColumn("ColorIta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColorIta)
            Me.columnColorDeu = New Global.System.Data.DataColumn("ColorDeu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColorDeu)
            Me.columnColorEng = New Global.System.Data.DataColumn("ColorEng", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColorEng)
            Me.columnColorEsp = New Global.System.Data.DataColumn("ColorEsp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColorEsp)
            Me.columnColorFra = New Global.System.Data.DataColumn("ColorFra", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColorFra)
            Me.columnGroupIta = New Global.System.Data.DataColumn("GroupIta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroupIta)
            Me.columnGroupDeu = New Global.System.Data.DataColumn("GroupDeu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroupDeu)
            Me.columnGroupEng = New Global.System.Data.DataColumn("GroupEng", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroupEng)
            Me.columnGroupEsp = New Global.System.Data.DataColumn("GroupEsp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroupEsp)
            Me.columnGroupFra = New Global.System.Data.DataColumn("GroupFra", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroupFra)
            Me.columnSizeCm = New Global.System.Data.DataColumn("SizeCm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSizeCm)
            Me.columnSizeInch = New Global.System.Data.DataColumn("SizeInch", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSizeInch)
            Me.columnArtCode = New Global.System.Data.DataColumn("ArtCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArtCode)
            Me.columnArtProp = New Global.System.Data.DataColumn("ArtProp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArtProp)
            Me.columnVersion = New Global.System.Data.DataColumn("Version", GetType(Global.System.Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersion)
            Me.columnVisInternet = New Global.System.Data.DataColumn("VisInternet", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVisInternet)
            Me.columnPhotoFileName = New Global.System.Data.DataColumn("PhotoFileName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPhotoFileName)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnSupplierID, Me.columnModelID, Me.columnSizeID, Me.columnColorID}, true))
            Me.columnSupplierID.AllowDBNull = false
            Me.columnModelID.AllowDBNull = false
            Me.columnSizeID.AllowDBNull = false
            Me.columnColorID.AllowDBNull = false
            Me.columnPrice.AllowDBNull = false
            Me.columnValuta.AllowDBNull = false
            Me.columnVersion.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewImportDataRow() As ImportDataRow
            Return CType(Me.NewRow,ImportDataRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ImportDataRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ImportDataRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ImportDataRowChangedEvent) Is Nothing) Then
                RaiseEvent ImportDataRowChanged(Me, New ImportDataRowChangeEvent(CType(e.Row,ImportDataRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ImportDataRowChangingEvent) Is Nothing) Then
                RaiseEvent ImportDataRowChanging(Me, New ImportDataRowChangeEvent(CType(e.Row,ImportDataRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ImportDataRowDeletedEvent) Is Nothing) Then
                RaiseEvent ImportDataRowDeleted(Me, New ImportDataRowChangeEvent(CType(e.Row,ImportDataRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ImportDataRowDeletingEvent) Is Nothing) Then
                RaiseEvent ImportDataRowDeleting(Me, New ImportDataRowChangeEvent(CType(e.Row,ImportDataRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveImportDataRow(ByVal row As ImportDataRow)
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
            attribute2.FixedValue = "ImportDataDataTable"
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
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ImportImageDataTable
        Inherits Global.System.Data.TypedTableBase(Of ImportImageRow)
        
        Private columnModelID As Global.System.Data.DataColumn
        
        Private columnColorID As Global.System.Data.DataColumn
        
        Private columnFotoIco As Global.System.Data.DataColumn
        
        Private columnFotoCol As Global.System.Data.DataColumn
        
        Private columnFotoLow As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ImportImage"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ModelIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnModelID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ColorIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnColorID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FotoIcoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFotoIco
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FotoColColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFotoCol
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FotoLowColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFotoLow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ImportImageRow
            Get
                Return CType(Me.Rows(index),ImportImageRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ImportImageRowChanging As ImportImageRowChangeEventHandler
        
    End Class
    
End Class
