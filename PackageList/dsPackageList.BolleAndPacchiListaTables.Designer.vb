Option Strict Off
Option Explicit On

Partial Public Class dsPackageList
    Inherits Global.System.Data.DataSet
    
    Partial Public Class BolleDataTable
        Inherits Global.System.Data.TypedTableBase(Of BolleRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CauDeuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCauDeu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property PackListIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPackListID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SpedNazIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpedNazID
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As BolleRow
            Get
                Return CType(Me.Rows(index),BolleRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddBolleRow(ByVal row As BolleRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddBolleRow(ByVal CauPartiID As String, ByVal Data As Date, ByVal Numero As Integer, ByVal parentClientiRowByFK_Bolle_Clienti As ClientiRow, ByVal MagID As String, ByVal FatturaID As Integer, ByVal Fattura As String, ByVal ConsegnaData As Date, ByVal ConsegnaNote As String, ByVal OperatoreID As String, ByVal PagamentoID As String, ByVal AgenteID As String, ByVal CausaleTraspID As String, ByVal parentTabVettoriRowByFK_Bolle_TabVettori As TabVettoriRow, ByVal Porto As String, ByVal Colli As String, ByVal Peso As String, ByVal SpedNome As String, ByVal SpedInd As String, ByVal SpedLoc As String, ByVal SpedCap As String, ByVal SpedProv As String, ByVal Preparato As Boolean, ByVal Evaso As Boolean, ByVal PoolCliID As Integer, ByVal RagioneSoc As String, ByVal CauDeu As String, ByVal PackListID As Integer, ByVal SpedNazID As String) As BolleRow
            Dim rowBolleRow As BolleRow = CType(Me.NewRow,BolleRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, CauPartiID, Data, Numero, Nothing, MagID, FatturaID, Fattura, ConsegnaData, ConsegnaNote, OperatoreID, PagamentoID, AgenteID, CausaleTraspID, Nothing, Porto, Colli, Peso, SpedNome, SpedInd, SpedLoc, SpedCap, SpedProv, Preparato, Evaso, PoolCliID, RagioneSoc, CauDeu, PackListID, SpedNazID}
            If (Not (parentClientiRowByFK_Bolle_Clienti) Is Nothing) Then
                columnValuesArray(4) = parentClientiRowByFK_Bolle_Clienti(0)
            End If
            If (Not (parentTabVettoriRowByFK_Bolle_TabVettori) Is Nothing) Then
                columnValuesArray(14) = parentTabVettoriRowByFK_Bolle_TabVettori(0)
            End If
            rowBolleRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowBolleRow)
            Return rowBolleRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function FindByID(ByVal ID As Integer) As BolleRow
            Return CType(Me.Rows.Find(New Object() {ID}),BolleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As BolleDataTable = CType(MyBase.Clone,BolleDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New BolleDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnCauPartiID = MyBase.Columns("CauPartiID")
            Me.columnData = MyBase.Columns("Data")
            Me.columnNumero = MyBase.Columns("Numero")
            Me.columnCliID = MyBase.Columns("CliID")
            Me.columnMagID = MyBase.Columns("MagID")
            Me.columnFatturaID = MyBase.Columns("FatturaID")
            Me.columnFattura = MyBase.Columns("Fattura")
            Me.columnConsegnaData = MyBase.Columns("ConsegnaData")
            Me.columnConsegnaNote = MyBase.Columns("ConsegnaNote")
            Me.columnOperatoreID = MyBase.Columns("OperatoreID")
            Me.columnPagamentoID = MyBase.Columns("PagamentoID")
            Me.columnAgenteID = MyBase.Columns("AgenteID")
            Me.columnCausaleTraspID = MyBase.Columns("CausaleTraspID")
            Me.columnVettoreID = MyBase.Columns("VettoreID")
            Me.columnPorto = MyBase.Columns("Porto")
            Me.columnColli = MyBase.Columns("Colli")
            Me.columnPeso = MyBase.Columns("Peso")
            Me.columnSpedNome = MyBase.Columns("SpedNome")
            Me.columnSpedInd = MyBase.Columns("SpedInd")
            Me.columnSpedLoc = MyBase.Columns("SpedLoc")
            Me.columnSpedCap = MyBase.Columns("SpedCap")
            Me.columnSpedProv = MyBase.Columns("SpedProv")
            Me.columnPreparato = MyBase.Columns("Preparato")
            Me.columnEvaso = MyBase.Columns("Evaso")
            Me.columnPoolCliID = MyBase.Columns("PoolCliID")
            Me.columnRagioneSoc = MyBase.Columns("RagioneSoc")
            Me.columnCauDeu = MyBase.Columns("CauDeu")
            Me.columnPackListID = MyBase.Columns("PackListID")
            Me.columnSpedNazID = MyBase.Columns("SpedNazID")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnCauPartiID = New Global.System.Data.DataColumn("CauPartiID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCauPartiID)
            Me.columnData = New Global.System.Data.DataColumn("Data", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnData)
            Me.columnNumero = New Global.System.Data.DataColumn("Numero", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumero)
            Me.columnCliID = New Global.System.Data.DataColumn("CliID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCliID)
            Me.columnMagID = New Global.System.Data.DataColumn("MagID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMagID)
            Me.columnFatturaID = New Global.System.Data.DataColumn("FatturaID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFatturaID)
            Me.columnFattura = New Global.System.Data.DataColumn("Fattura", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFattura)
            Me.columnConsegnaData = New Global.System.Data.DataColumn("ConsegnaData", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConsegnaData)
            Me.columnConsegnaNote = New Global.System.Data.DataColumn("ConsegnaNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConsegnaNote)
            Me.columnOperatoreID = New Global.System.Data.DataColumn("OperatoreID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatoreID)
            Me.columnPagamentoID = New Global.System.Data.DataColumn("PagamentoID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPagamentoID)
            Me.columnAgenteID = New Global.System.Data.DataColumn("AgenteID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAgenteID)
            Me.columnCausaleTraspID = New Global.System.Data.DataColumn("CausaleTraspID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCausaleTraspID)
            Me.columnVettoreID = New Global.System.Data.DataColumn("VettoreID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVettoreID)
            Me.columnPorto = New Global.System.Data.DataColumn("Porto", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPorto)
            Me.columnColli = New Global.System.Data.DataColumn("Colli", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColli)
            Me.columnPeso = New Global.System.Data.DataColumn("Peso", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeso)
            Me.columnSpedNome = New Global.System.Data.DataColumn("SpedNome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpedNome)
            Me.columnSpedInd = New Global.System.Data.DataColumn("SpedInd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpedInd)
            Me.columnSpedLoc = New Global.System.Data.DataColumn("SpedLoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpedLoc)
            Me.columnSpedCap = New Global.System.Data.DataColumn("SpedCap", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpedCap)
            Me.columnSpedProv = New Global.System.Data.DataColumn("SpedProv", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpedProv)
            Me.columnPreparato = New Global.System.Data.DataColumn("Preparato", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPreparato)
            Me.columnEvaso = New Global.System.Data.DataColumn("Evaso", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEvaso)
            Me.columnPoolCliID = New Global.System.Data.DataColumn("PoolCliID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPoolCliID)
            Me.columnRagioneSoc = New Global.System.Data.DataColumn("RagioneSoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRagioneSoc)
            Me.columnCauDeu = New Global.System.Data.DataColumn("CauDeu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCauDeu)
            Me.columnPackListID = New Global.System.Data.DataColumn("PackListID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPackListID)
            Me.columnSpedNazID = New Global.System.Data.DataColumn("SpedNazID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpedNazID)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AutoIncrementSeed = -1
            Me.columnID.AutoIncrementStep = -1
            Me.columnID.AllowDBNull = false
            Me.columnID.ReadOnly = true
            Me.columnID.Unique = true
            Me.columnCauPartiID.AllowDBNull = false
            Me.columnCauPartiID.MaxLength = 10
            Me.columnData.AllowDBNull = false
            Me.columnCliID.AllowDBNull = false
            Me.columnMagID.AllowDBNull = false
            Me.columnMagID.MaxLength = 10
            Me.columnFattura.MaxLength = 10
            Me.columnConsegnaNote.MaxLength = 50
            Me.columnOperatoreID.MaxLength = 10
            Me.columnPagamentoID.MaxLength = 10
            Me.columnAgenteID.MaxLength = 10
            Me.columnCausaleTraspID.MaxLength = 10
            Me.columnVettoreID.MaxLength = 10
            Me.columnPorto.MaxLength = 10
            Me.columnColli.MaxLength = 10
            Me.columnPeso.MaxLength = 10
            Me.columnSpedNome.MaxLength = 70
            Me.columnSpedInd.MaxLength = 50
            Me.columnSpedLoc.MaxLength = 50
            Me.columnSpedCap.MaxLength = 10
            Me.columnSpedProv.MaxLength = 10
            Me.columnEvaso.AllowDBNull = false
            Me.columnRagioneSoc.AllowDBNull = false
            Me.columnRagioneSoc.MaxLength = 70
            Me.columnCauDeu.MaxLength = 50
            Me.columnSpedNazID.DefaultValue = CType("-",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewBolleRow() As BolleRow
            Return CType(Me.NewRow,BolleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New BolleRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(BolleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent BolleRowChanged(Me, New BolleRowChangeEvent(CType(e.Row,BolleRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent BolleRowChanging(Me, New BolleRowChangeEvent(CType(e.Row,BolleRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent BolleRowDeleted(Me, New BolleRowChangeEvent(CType(e.Row,BolleRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent BolleRowDeleting(Me, New BolleRowChangeEvent(CType(e.Row,BolleRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveBolleRow(ByVal row As BolleRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsPackageList = New dsPackageList()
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
            attribute2.FixedValue = "BolleDataTable"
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
    Partial Public Class PacchiListaDataTable
        Inherits Global.System.Data.TypedTableBase(Of PacchiListaRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnVettoreID As Global.System.Data.DataColumn
        
        Private columnDataLista As Global.System.Data.DataColumn
        
        Private columnCliID As Global.System.Data.DataColumn
        
        Private columnFatturaID As Global.System.Data.DataColumn
        
        Private columnBollaID As Global.System.Data.DataColumn
        
        Private columnPeso As Global.System.Data.DataColumn
        
        Private columnLunghezza As Global.System.Data.DataColumn
        
        Private columnLarghezza As Global.System.Data.DataColumn
        
        Private columnAltezza As Global.System.Data.DataColumn
        
        Private columnVolumeKg As Global.System.Data.DataColumn
        
        Private columnPorto As Global.System.Data.DataColumn
        
        Private columnPrezzo As Global.System.Data.DataColumn
        
        Private columnNote As Global.System.Data.DataColumn
        
        Private columnEvaso As Global.System.Data.DataColumn
        
        Private columnStampato As Global.System.Data.DataColumn
        
        Private columnDataRitiro As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "PacchiLista"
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
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property VettoreIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVettoreID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DataListaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDataLista
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CliIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCliID
            End Get
        End Property
        
    End Class
    
End Class
