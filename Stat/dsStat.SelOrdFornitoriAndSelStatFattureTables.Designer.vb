Partial Public Class dsStat
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SelOrdFornitoriDataTable
        Inherits Global.System.Data.TypedTableBase(Of SelOrdFornitoriRow)
        
        Private columnModID As Global.System.Data.DataColumn
        
        Private columnMisID As Global.System.Data.DataColumn
        
        Private columnColID As Global.System.Data.DataColumn
        
        Private columnGruppo As Global.System.Data.DataColumn
        
        Private columnCliID As Global.System.Data.DataColumn
        
        Private columnOrdineID As Global.System.Data.DataColumn
        
        Private columnOrdineData As Global.System.Data.DataColumn
        
        Private columnNumero As Global.System.Data.DataColumn
        
        Private columnQuantita As Global.System.Data.DataColumn
        
        Private columnQEvaso As Global.System.Data.DataColumn
        
        Private columnNote As Global.System.Data.DataColumn
        
        Private columnCodControl As Global.System.Data.DataColumn
        
        Private columnDescIta As Global.System.Data.DataColumn
        
        Private columnDescDeu As Global.System.Data.DataColumn
        
        Private columnDescEng As Global.System.Data.DataColumn
        
        Private columnDescEsp As Global.System.Data.DataColumn
        
        Private columnDescFra As Global.System.Data.DataColumn
        
        Private columnColIta As Global.System.Data.DataColumn
        
        Private columnColDeu As Global.System.Data.DataColumn
        
        Private columnColEng As Global.System.Data.DataColumn
        
        Private columnColEsp As Global.System.Data.DataColumn
        
        Private columnColFra As Global.System.Data.DataColumn
        
        Private columnMisCm As Global.System.Data.DataColumn
        
        Private columnMisInch As Global.System.Data.DataColumn
        
        Private columnForID As Global.System.Data.DataColumn
        
        Private columnForModID As Global.System.Data.DataColumn
        
        Private columnForMisID As Global.System.Data.DataColumn
        
        Private columnAgenteID As Global.System.Data.DataColumn
        
        Private columnQPreparato As Global.System.Data.DataColumn
        
        Private columnPrezzo As Global.System.Data.DataColumn
        
        Private columnImporto As Global.System.Data.DataColumn
        
        Private columnSconto As Global.System.Data.DataColumn
        
        Private columnProvvigione As Global.System.Data.DataColumn
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnRagioneSoc As Global.System.Data.DataColumn
        
        Private columnPrezzoAcq As Global.System.Data.DataColumn
        
        Private columnImportoAcq As Global.System.Data.DataColumn
        
        Private columnDescUnica As Global.System.Data.DataColumn
        
        Private columnNazioneCli As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event SelOrdFornitoriRowChanged As SelOrdFornitoriRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event SelOrdFornitoriRowDeleting As SelOrdFornitoriRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event SelOrdFornitoriRowDeleted As SelOrdFornitoriRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddSelOrdFornitoriRow(ByVal row As SelOrdFornitoriRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddSelOrdFornitoriRow( _
                    ByVal ModID As String,  _
                    ByVal MisID As String,  _
                    ByVal ColID As String,  _
                    ByVal Gruppo As String,  _
                    ByVal CliID As Integer,  _
                    ByVal OrdineID As Integer,  _
                    ByVal OrdineData As Date,  _
                    ByVal Numero As Integer,  _
                    ByVal Quantita As Single,  _
                    ByVal QEvaso As Single,  _
                    ByVal Note As String,  _
                    ByVal CodControl As String,  _
                    ByVal DescIta As String,  _
                    ByVal DescDeu As String,  _
                    ByVal DescEng As String,  _
                    ByVal DescEsp As String,  _
                    ByVal DescFra As String,  _
                    ByVal ColIta As String,  _
                    ByVal ColDeu As String,  _
                    ByVal ColEng As String,  _
                    ByVal ColEsp As String,  _
                    ByVal ColFra As String,  _
                    ByVal MisCm As String,  _
                    ByVal MisInch As String,  _
                    ByVal ForID As Integer,  _
                    ByVal ForModID As String,  _
                    ByVal ForMisID As String,  _
                    ByVal AgenteID As String,  _
                    ByVal QPreparato As Single,  _
                    ByVal Prezzo As Decimal,  _
                    ByVal Importo As Decimal,  _
                    ByVal Sconto As Decimal,  _
                    ByVal Provvigione As Decimal,  _
                    ByVal RagioneSoc As String,  _
                    ByVal PrezzoAcq As Decimal,  _
                    ByVal ImportoAcq As Decimal,  _
                    ByVal DescUnica As String,  _
                    ByVal NazioneCli As String) As SelOrdFornitoriRow
            Dim rowSelOrdFornitoriRow As SelOrdFornitoriRow = CType(Me.NewRow,SelOrdFornitoriRow)
            Dim columnValuesArray() As Object = New Object() {ModID, MisID, ColID, Gruppo, CliID, OrdineID, OrdineData, Numero, Quantita, QEvaso, Note, CodControl, DescIta, DescDeu, DescEng, DescEsp, DescFra, ColIta, ColDeu, ColEng, ColEsp, ColFra, MisCm, MisInch, ForID, ForModID, ForMisID, AgenteID, QPreparato, Prezzo, Importo, Sconto, Provvigione, Nothing, RagioneSoc, PrezzoAcq, ImportoAcq, DescUnica, NazioneCli}
            rowSelOrdFornitoriRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowSelOrdFornitoriRow)
            Return rowSelOrdFornitoriRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SelOrdFornitoriDataTable = CType(MyBase.Clone,SelOrdFornitoriDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SelOrdFornitoriDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnModID = MyBase.Columns("ModID")
            Me.columnMisID = MyBase.Columns("MisID")
            Me.columnColID = MyBase.Columns("ColID")
            Me.columnGruppo = MyBase.Columns("Gruppo")
            Me.columnCliID = MyBase.Columns("CliID")
            Me.columnOrdineID = MyBase.Columns("OrdineID")
            Me.columnOrdineData = MyBase.Columns("OrdineData")
            Me.columnNumero = MyBase.Columns("Numero")
            Me.columnQuantita = MyBase.Columns("Quantita")
            Me.columnQEvaso = MyBase.Columns("QEvaso")
            Me.columnNote = MyBase.Columns("Note")
            Me.columnCodControl = MyBase.Columns("CodControl")
            Me.columnDescIta = MyBase.Columns("DescIta")
            Me.columnDescDeu = MyBase.Columns("DescDeu")
            Me.columnDescEng = MyBase.Columns("DescEng")
            Me.columnDescEsp = MyBase.Columns("DescEsp")
            Me.columnDescFra = MyBase.Columns("DescFra")
            Me.columnColIta = MyBase.Columns("ColIta")
            Me.columnColDeu = MyBase.Columns("ColDeu")
            Me.columnColEng = MyBase.Columns("ColEng")
            Me.columnColEsp = MyBase.Columns("ColEsp")
            Me.columnColFra = MyBase.Columns("ColFra")
            Me.columnMisCm = MyBase.Columns("MisCm")
            Me.columnMisInch = MyBase.Columns("MisInch")
            Me.columnForID = MyBase.Columns("ForID")
            Me.columnForModID = MyBase.Columns("ForModID")
            Me.columnForMisID = MyBase.Columns("ForMisID")
            Me.columnAgenteID = MyBase.Columns("AgenteID")
            Me.columnQPreparato = MyBase.Columns("QPreparato")
            Me.columnPrezzo = MyBase.Columns("Prezzo")
            Me.columnImporto = MyBase.Columns("Importo")
            Me.columnSconto = MyBase.Columns("Sconto")
            Me.columnProvvigione = MyBase.Columns("Provvigione")
            Me.columnID = MyBase.Columns("ID")
            Me.columnRagioneSoc = MyBase.Columns("RagioneSoc")
            Me.columnPrezzoAcq = MyBase.Columns("PrezzoAcq")
            Me.columnImportoAcq = MyBase.Columns("ImportoAcq")
            Me.columnDescUnica = MyBase.Columns("DescUnica")
            Me.columnNazioneCli = MyBase.Columns("NazioneCli")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnModID = New Global.System.Data.DataColumn("ModID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModID)
            Me.columnMisID = New Global.System.Data.DataColumn("MisID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMisID)
            Me.columnColID = New Global.System.Data.DataColumn("ColID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColID)
            Me.columnGruppo = New Global.System.Data.DataColumn("Gruppo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGruppo)
            Me.columnCliID = New Global.System.Data.DataColumn("CliID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCliID)
            Me.columnOrdineID = New Global.System.Data.DataColumn("OrdineID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOrdineID)
            Me.columnOrdineData = New Global.System.Data.DataColumn("OrdineData", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOrdineData)
            Me.columnNumero = New Global.System.Data.DataColumn("Numero", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumero)
            Me.columnQuantita = New Global.System.Data.DataColumn("Quantita", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuantita)
            Me.columnQEvaso = New Global.System.Data.DataColumn("QEvaso", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQEvaso)
            Me.columnNote = New Global.System.Data.DataColumn("Note", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNote)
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
            Me.columnMisCm = New Global.System.Data.DataColumn("MisCm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMisCm)
            Me.columnMisInch = New Global.System.Data.DataColumn("MisInch", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMisInch)
            Me.columnForID = New Global.System.Data.DataColumn("ForID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForID)
            Me.columnForModID = New Global.System.Data.DataColumn("ForModID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForModID)
            Me.columnForMisID = New Global.System.Data.DataColumn("ForMisID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForMisID)
            Me.columnAgenteID = New Global.System.Data.DataColumn("AgenteID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAgenteID)
            Me.columnQPreparato = New Global.System.Data.DataColumn("QPreparato", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQPreparato)
            Me.columnPrezzo = New Global.System.Data.DataColumn("Prezzo", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrezzo)
            Me.columnImporto = New Global.System.Data.DataColumn("Importo", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImporto)
            Me.columnSconto = New Global.System.Data.DataColumn("Sconto", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSconto)
            Me.columnProvvigione = New Global.System.Data.DataColumn("Provvigione", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProvvigione)
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnRagioneSoc = New Global.System.Data.DataColumn("RagioneSoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRagioneSoc)
            Me.columnPrezzoAcq = New Global.System.Data.DataColumn("PrezzoAcq", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrezzoAcq)
            Me.columnImportoAcq = New Global.System.Data.DataColumn("ImportoAcq", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImportoAcq)
            Me.columnDescUnica = New Global.System.Data.DataColumn("DescUnica", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescUnica)
            Me.columnNazioneCli = New Global.System.Data.DataColumn("NazioneCli", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNazioneCli)
            Me.columnModID.AllowDBNull = false
            Me.columnMisID.AllowDBNull = false
            Me.columnColID.AllowDBNull = false
            Me.columnGruppo.AllowDBNull = false
            Me.columnCliID.AllowDBNull = false
            Me.columnOrdineID.AllowDBNull = false
            Me.columnOrdineData.AllowDBNull = false
            Me.columnQuantita.AllowDBNull = false
            Me.columnDescIta.AllowDBNull = false
            Me.columnDescDeu.AllowDBNull = false
            Me.columnDescEng.AllowDBNull = false
            Me.columnDescEsp.AllowDBNull = false
            Me.columnDescFra.AllowDBNull = false
            Me.columnColIta.AllowDBNull = false
            Me.columnColDeu.AllowDBNull = false
            Me.columnColEng.AllowDBNull = false
            Me.columnColEsp.AllowDBNull = false
            Me.columnColFra.AllowDBNull = false
            Me.columnPrezzo.AllowDBNull = false
            Me.columnID.AutoIncrement = true
            Me.columnID.AllowDBNull = false
            Me.columnID.ReadOnly = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewSelOrdFornitoriRow() As SelOrdFornitoriRow
            Return CType(Me.NewRow,SelOrdFornitoriRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SelOrdFornitoriRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SelOrdFornitoriRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.SelOrdFornitoriRowChangedEvent) Is Nothing) Then
                RaiseEvent SelOrdFornitoriRowChanged(Me, New SelOrdFornitoriRowChangeEvent(CType(e.Row,SelOrdFornitoriRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.SelOrdFornitoriRowChangingEvent) Is Nothing) Then
                RaiseEvent SelOrdFornitoriRowChanging(Me, New SelOrdFornitoriRowChangeEvent(CType(e.Row,SelOrdFornitoriRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.SelOrdFornitoriRowDeletedEvent) Is Nothing) Then
                RaiseEvent SelOrdFornitoriRowDeleted(Me, New SelOrdFornitoriRowChangeEvent(CType(e.Row,SelOrdFornitoriRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.SelOrdFornitoriRowDeletingEvent) Is Nothing) Then
                RaiseEvent SelOrdFornitoriRowDeleting(Me, New SelOrdFornitoriRowChangeEvent(CType(e.Row,SelOrdFornitoriRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveSelOrdFornitoriRow(ByVal row As SelOrdFornitoriRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsStat = New dsStat()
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
            attribute2.FixedValue = "SelOrdFornitoriDataTable"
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
        
        Private Sub SelOrdFornitoriDataTable_SelOrdFornitoriRowChanging(ByVal sender As Object, ByVal e As SelOrdFornitoriRowChangeEvent)
        
        End Sub
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class SelStatFattureDataTable
        Inherits Global.System.Data.TypedTableBase(Of SelStatFattureRow)
        
        Private columnFatturaID As Global.System.Data.DataColumn
        
        Private columnModID As Global.System.Data.DataColumn
        
        Private columnMisID As Global.System.Data.DataColumn
        
        Private columnColID As Global.System.Data.DataColumn
        
        Private columnGruppo As Global.System.Data.DataColumn
        
        Private columnNumero As Global.System.Data.DataColumn
        
        Private columnData As Global.System.Data.DataColumn
        
        Private columnCliID As Global.System.Data.DataColumn
        
        Private columnQuantita As Global.System.Data.DataColumn
        
        Private columnPrezzo As Global.System.Data.DataColumn
        
        Private columnImporto As Global.System.Data.DataColumn
        
        Private columnNote As Global.System.Data.DataColumn
        
        Private columnSconto As Global.System.Data.DataColumn
        
        Private columnProvvigione As Global.System.Data.DataColumn
        
        Private columnCodControl As Global.System.Data.DataColumn
        
        Private columnOperatoreID As Global.System.Data.DataColumn
        
        Private columnPagamentoID As Global.System.Data.DataColumn
        
        Private columnAgenteID As Global.System.Data.DataColumn
        
        Private columnEvaso As Global.System.Data.DataColumn
        
        Private columnScontoPag As Global.System.Data.DataColumn
        
        Private columnPoolCliID As Global.System.Data.DataColumn
        
        Private columnMisCm As Global.System.Data.DataColumn
        
        Private columnMisInch As Global.System.Data.DataColumn
        
        Private columnForModID As Global.System.Data.DataColumn
        
        Private columnForMisID As Global.System.Data.DataColumn
        
        Private columnDescIta As Global.System.Data.DataColumn
        
        Private columnDescDeu As Global.System.Data.DataColumn
        
        Private columnDescEng As Global.System.Data.DataColumn
        
        Private columnForID As Global.System.Data.DataColumn
        
        Private columnColIta As Global.System.Data.DataColumn
        
        Private columnColDeu As Global.System.Data.DataColumn
        
        Private columnColEng As Global.System.Data.DataColumn
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnRagioneSoc As Global.System.Data.DataColumn
        
        Private columnPrezzoAcq As Global.System.Data.DataColumn
        
        Private columnImportoAcq As Global.System.Data.DataColumn
        
        Private columnDescUnica As Global.System.Data.DataColumn
        
        Private columnNazioneCli As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "SelStatFatture"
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
        Public ReadOnly Property FatturaIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFatturaID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ModIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnModID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property MisIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMisID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ColIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnColID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property GruppoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGruppo
            End Get
        End Property
        
    End Class
    
End Class
