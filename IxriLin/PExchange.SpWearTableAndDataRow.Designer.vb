Option Strict Off
Option Explicit On

Partial Public Class PExchange
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ImportSpWearDataTable
        Inherits Global.System.Data.TypedTableBase(Of ImportSpWearRow)
        
        Private columnForID As Global.System.Data.DataColumn
        
        Private columnModelID As Global.System.Data.DataColumn
        
        Private columnSizeID As Global.System.Data.DataColumn
        
        Private columnColorID As Global.System.Data.DataColumn
        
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
        
        Private columnPrezzoAcquisto As Global.System.Data.DataColumn
        
        Private columnPrezzoVendita As Global.System.Data.DataColumn
        
        Private columnPrezzoPubblico As Global.System.Data.DataColumn
        
        Private columnPrezzoLibero As Global.System.Data.DataColumn
        
        Private columnValuta As Global.System.Data.DataColumn
        
        Private columnSizeCm As Global.System.Data.DataColumn
        
        Private columnSizeInch As Global.System.Data.DataColumn
        
        Private columnArtCode As Global.System.Data.DataColumn
        
        Private columnArtProp As Global.System.Data.DataColumn
        
        Private columnTabTipoMisID As Global.System.Data.DataColumn
        
        Private columnVersion As Global.System.Data.DataColumn
        
        Private columnVisInternet As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ImportSpWearRowChanging As ImportSpWearRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ImportSpWearRowChanged As ImportSpWearRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ImportSpWearRowDeleting As ImportSpWearRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ImportSpWearRowDeleted As ImportSpWearRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnForID = New Global.System.Data.DataColumn("ForID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForID)
            Me.columnModelID = New Global.System.Data.DataColumn("ModelID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModelID)
            Me.columnSizeID = New Global.System.Data.DataColumn("SizeID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSizeID)
            Me.columnColorID = New Global.System.Data.DataColumn("ColorID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColorID)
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
            Me.columnPrezzoAcquisto = New Global.System.Data.DataColumn("PrezzoAcquisto", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrezzoAcquisto)
            Me.columnPrezzoVendita = New Global.System.Data.DataColumn("PrezzoVendita", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrezzoVendita)
            Me.columnPrezzoPubblico = New Global.System.Data.DataColumn("PrezzoPubblico", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrezzoPubblico)
            Me.columnPrezzoLibero = New Global.System.Data.DataColumn("PrezzoLibero", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrezzoLibero)
            Me.columnValuta = New Global.System.Data.DataColumn("Valuta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValuta)
            Me.columnSizeCm = New Global.System.Data.DataColumn("SizeCm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSizeCm)
            Me.columnSizeInch = New Global.System.Data.DataColumn("SizeInch", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSizeInch)
            Me.columnArtCode = New Global.System.Data.DataColumn("ArtCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArtCode)
            Me.columnArtProp = New Global.System.Data.DataColumn("ArtProp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArtProp)
            Me.columnTabTipoMisID = New Global.System.Data.DataColumn("TabTipoMisID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTabTipoMisID)
            Me.columnVersion = New Global.System.Data.DataColumn("Version", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersion)
            Me.columnVisInternet = New Global.System.Data.DataColumn("VisInternet", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVisInternet)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("PExchangeKey2", New Global.System.Data.DataColumn() {Me.columnForID, Me.columnModelID, Me.columnSizeID, Me.columnColorID}, true))
            Me.columnForID.AllowDBNull = false
            Me.columnModelID.AllowDBNull = false
            Me.columnSizeID.AllowDBNull = false
            Me.columnColorID.AllowDBNull = false
            Me.columnPrezzoAcquisto.AllowDBNull = false
            Me.columnPrezzoVendita.AllowDBNull = false
            Me.columnPrezzoPubblico.AllowDBNull = false
            Me.columnPrezzoLibero.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewImportSpWearRow() As ImportSpWearRow
            Return CType(Me.NewRow,ImportSpWearRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ImportSpWearRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ImportSpWearRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ImportSpWearRowChangedEvent) Is Nothing) Then
                RaiseEvent ImportSpWearRowChanged(Me, New ImportSpWearRowChangeEvent(CType(e.Row,ImportSpWearRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ImportSpWearRowChangingEvent) Is Nothing) Then
                RaiseEvent ImportSpWearRowChanging(Me, New ImportSpWearRowChangeEvent(CType(e.Row,ImportSpWearRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ImportSpWearRowDeletedEvent) Is Nothing) Then
                RaiseEvent ImportSpWearRowDeleted(Me, New ImportSpWearRowChangeEvent(CType(e.Row,ImportSpWearRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ImportSpWearRowDeletingEvent) Is Nothing) Then
                RaiseEvent ImportSpWearRowDeleting(Me, New ImportSpWearRowChangeEvent(CType(e.Row,ImportSpWearRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveImportSpWearRow(ByVal row As ImportSpWearRow)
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
            attribute2.FixedValue = "ImportSpWearDataTable"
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ColorFra() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.ColorFraColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ColorFra in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.ColorFraColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GroupIta() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.GroupItaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte GroupIta in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.GroupItaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GroupDeu() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.GroupDeuColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte GroupDeu in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.GroupDeuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GroupEng() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.GroupEngColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte GroupEng in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.GroupEngColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GroupEsp() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.GroupEspColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte GroupEsp in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.GroupEspColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GroupFra() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.GroupFraColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte GroupFra in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.GroupFraColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SizeCm() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.SizeCmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SizeCm in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.SizeCmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SizeInch() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.SizeInchColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SizeInch in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.SizeInchColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ArtCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableImportData.ArtCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ArtCode in Tabelle ImportData ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableImportData.ArtCodeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
