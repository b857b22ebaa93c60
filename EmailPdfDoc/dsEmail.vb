' The typed DataSet dsEmail of the e-mail forms and their TableAdapters: the tables EmailDoc, EmailText,
' TabCauParti, NominativiA and TabOperatori, with the columns, keys and members the forms and the
' TableAdapters use (the columns of each table follow its TableAdapter's SELECT).
Partial Public Class dsEmail
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Each table is built once in the constructor and kept in these fields. The properties below
    ''' return these same instances, which are also the ones held in the DataSet's Tables
    ''' collection.
    ''' </summary>
    Private tableEmailDoc As EmailDocDataTable
    Private tableEmailText As EmailTextDataTable
    Private tableTabCauParti As TabCauPartiDataTable
    Private tableNominativiA As NominativiADataTable
    Private tableTabOperatori As TabOperatoriDataTable

    ''' <summary>
    ''' The five tables are created and added between BeginInit and EndInit, so the DataSet and its
    ''' tables finish initializing together. After that, callers read them through the typed
    ''' properties or through Tables by name.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        ' DataSetName and Namespace are the root element name and XML namespace used when the
        ' DataSet is written or read as XML.
        Me.DataSetName = "dsEmail"
        Me.Namespace = "http://tempuri.org/dsEmail.xsd"
        ' With constraints enforced, the primary keys set in each table's constructor reject a
        ' second row that has a key already present.
        Me.EnforceConstraints = True
        Me.tableEmailDoc = New EmailDocDataTable()
        MyBase.Tables.Add(Me.tableEmailDoc)
        Me.tableEmailText = New EmailTextDataTable()
        MyBase.Tables.Add(Me.tableEmailText)
        Me.tableTabCauParti = New TabCauPartiDataTable()
        MyBase.Tables.Add(Me.tableTabCauParti)
        Me.tableNominativiA = New NominativiADataTable()
        MyBase.Tables.Add(Me.tableNominativiA)
        Me.tableTabOperatori = New TabOperatoriDataTable()
        MyBase.Tables.Add(Me.tableTabOperatori)
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Browsable(False) keeps the table property out of the designer's property grid.
    ''' </summary>
    <Global.System.ComponentModel.Browsable(False)>
    Public ReadOnly Property EmailDoc() As EmailDocDataTable
        Get
            Return Me.tableEmailDoc
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False)>
    Public ReadOnly Property EmailText() As EmailTextDataTable
        Get
            Return Me.tableEmailText
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False)>
    Public ReadOnly Property TabCauParti() As TabCauPartiDataTable
        Get
            Return Me.tableTabCauParti
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False)>
    Public ReadOnly Property NominativiA() As NominativiADataTable
        Get
            Return Me.tableNominativiA
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False)>
    Public ReadOnly Property TabOperatori() As TabOperatoriDataTable
        Get
            Return Me.tableTabOperatori
        End Get
    End Property

    ''' <summary>
    ''' The columns are added in this order, so their ordinal positions follow it. The constructor
    ''' also sets the key and required columns before EndInit.
    ''' </summary>
    Public Class EmailDocDataTable
        Inherits Global.System.Data.TypedTableBase(Of EmailDocRow)

        Public Sub New()
            MyBase.New()
            Me.TableName = "EmailDoc"
            Me.BeginInit()
            ' RagioneSoc and EmailDitta are not in the table EmailDoc: the outbox fills them from the customer or supplier.
            Me.Columns.Add("ID", GetType(Integer))
            Me.Columns.Add("IndirizzoDa", GetType(String))
            Me.Columns.Add("IndirizzoA", GetType(String))
            Me.Columns.Add("Oggetto", GetType(String))
            Me.Columns.Add("DataTrasmesso", GetType(Date))
            Me.Columns.Add("AllegatoPath", GetType(String))
            Me.Columns.Add("Body", GetType(String))
            Me.Columns.Add("CliForID", GetType(Integer))
            Me.Columns.Add("CliForTable", GetType(String))
            Me.Columns.Add("CauPartiID", GetType(String))
            Me.Columns.Add("DocID", GetType(Integer))
            Me.Columns.Add("Note", GetType(String))
            Me.Columns.Add("Letto", GetType(Boolean))
            Me.Columns.Add("IsHtmlBody", GetType(Boolean))
            Me.Columns.Add("SignatureImageFilePath", GetType(String))
            Me.Columns.Add("RagioneSoc", GetType(String))
            Me.Columns.Add("EmailDitta", GetType(String))
            ' The primary key on ID makes ID unique in the table and lets FindByID look rows up
            ' through Rows.Find.
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.Columns("ID")}
            With Me.Columns("ID")
                ' New rows get IDs counted downward from -1. Three rows added in the DataSet get
                ' -1, -2 and -3. ReadOnly makes any later assignment to ID on an existing row
                ' throw.
                .AutoIncrement = True
                .AutoIncrementSeed = -1
                .AutoIncrementStep = -1
                .ReadOnly = True
            End With
            ' IndirizzoDa and IndirizzoA must both hold a value, so adding a row with either left
            ' null throws.
            Me.Columns("IndirizzoDa").AllowDBNull = False
            Me.Columns("IndirizzoA").AllowDBNull = False
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Count is the plain Rows.Count of the whole table. It ignores any DefaultView filter.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Looks the row up through the primary key and returns Nothing when no row has that ID,
        ''' because CType of Nothing is Nothing.
        ''' </summary>
        Public Function FindByID(ByVal ID As Integer) As EmailDocRow
            Return CType(Me.Rows.Find(New Object() {ID}), EmailDocRow)
        End Function

        ''' <summary>
        ''' CreateInstance lets Clone and Copy return an EmailDocDataTable rather than a plain
        ''' DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New EmailDocDataTable()
        End Function

        ''' <summary>
        ''' NewRowFromBuilder makes NewRow and Fill create EmailDocRow objects, so any row of this
        ''' table can be cast to EmailDocRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New EmailDocRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(EmailDocRow)
        End Function
    End Class

    ''' <summary>
    ''' The row class adds no members, so values are read through the DataRow indexer by column
    ''' name. The Friend constructor limits row creation to code in this assembly, here
    ''' NewRowFromBuilder.
    ''' </summary>
    Public Class EmailDocRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    ''' <summary>
    ''' Text rows are keyed on a numeric ID and tied to a CauPartiID. They carry one text column per
    ''' language plus PdfDirName.
    ''' </summary>
    Public Class EmailTextDataTable
        Inherits Global.System.Data.TypedTableBase(Of EmailTextRow)

        Public Sub New()
            MyBase.New()
            Me.TableName = "EmailText"
            Me.BeginInit()
            Me.Columns.Add("ID", GetType(Integer))
            Me.Columns.Add("CauPartiID", GetType(String))
            Me.Columns.Add("TextIta", GetType(String))
            Me.Columns.Add("TextDeu", GetType(String))
            Me.Columns.Add("TextEng", GetType(String))
            Me.Columns.Add("TextEsp", GetType(String))
            Me.Columns.Add("TextFra", GetType(String))
            Me.Columns.Add("PdfDirName", GetType(String))
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.Columns("ID")}
            ' ID is numbered downward from -1 and is read-only after the row exists, the same as
            ' EmailDoc.ID.
            With Me.Columns("ID")
                .AutoIncrement = True
                .AutoIncrementSeed = -1
                .AutoIncrementStep = -1
                .ReadOnly = True
            End With
            ' CauPartiID is required. The language texts and PdfDirName may stay null.
            Me.Columns("CauPartiID").AllowDBNull = False
            Me.EndInit()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing when no row has the given ID.
        ''' </summary>
        Public Function FindByID(ByVal ID As Integer) As EmailTextRow
            Return CType(Me.Rows.Find(New Object() {ID}), EmailTextRow)
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New EmailTextDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New EmailTextRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(EmailTextRow)
        End Function
    End Class

    Public Class EmailTextRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    ''' <summary>
    ''' The key here is a String ID with no auto-increment, so every row must bring its own ID. A
    ''' row whose ID is already in the table is rejected.
    ''' </summary>
    Public Class TabCauPartiDataTable
        Inherits Global.System.Data.TypedTableBase(Of TabCauPartiRow)

        Public Sub New()
            MyBase.New()
            Me.TableName = "TabCauParti"
            Me.BeginInit()
            Me.Columns.Add("ID", GetType(String))
            Me.Columns.Add("CauIta", GetType(String))
            Me.Columns.Add("CauDeu", GetType(String))
            Me.Columns.Add("CauEng", GetType(String))
            Me.Columns.Add("CauEsp", GetType(String))
            Me.Columns.Add("CauFra", GetType(String))
            Me.Columns.Add("IsManual", GetType(Boolean))
            Me.Columns.Add("IsHidden", GetType(Boolean))
            ' Colonna is a Byte, so a value outside 0 to 255 cannot be stored.
            Me.Columns.Add("Colonna", GetType(Byte))
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.Columns("ID")}
            ' IsManual, IsHidden and Colonna must all hold a value, so a row loaded with null in
            ' any of them throws.
            Me.Columns("IsManual").AllowDBNull = False
            Me.Columns("IsHidden").AllowDBNull = False
            Me.Columns("Colonna").AllowDBNull = False
            Me.EndInit()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' FindByID takes a String because the key column is String. The match is exact as
        ''' Rows.Find compares it, and Nothing is returned when there is no row.
        ''' </summary>
        Public Function FindByID(ByVal ID As String) As TabCauPartiRow
            Return CType(Me.Rows.Find(New Object() {ID}), TabCauPartiRow)
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TabCauPartiDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TabCauPartiRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TabCauPartiRow)
        End Function
    End Class

    Public Class TabCauPartiRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    ''' <summary>
    ''' The ID key has no auto-increment, so the code that adds recipients must give each row a
    ''' distinct ID.
    ''' </summary>
    Public Class NominativiADataTable
        Inherits Global.System.Data.TypedTableBase(Of NominativiARow)

        Public Sub New()
            MyBase.New()
            Me.TableName = "NominativiA"
            Me.BeginInit()
            ' Only in the DataSet: the recipients found in the outbox, for its filter list.
            Me.Columns.Add("ID", GetType(Integer))
            Me.Columns.Add("RagioneSoc", GetType(String))
            Me.Columns.Add("IDRagioneSoc", GetType(String))
            ' Only ID is constrained. RagioneSoc and IDRagioneSoc may be null or repeated across
            ' rows.
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.Columns("ID")}
            Me.EndInit()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing when no recipient has the given ID.
        ''' </summary>
        Public Function FindByID(ByVal ID As Integer) As NominativiARow
            Return CType(Me.Rows.Find(New Object() {ID}), NominativiARow)
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New NominativiADataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New NominativiARow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(NominativiARow)
        End Function
    End Class

    Public Class NominativiARow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    ''' <summary>
    ''' ID is a String key and Status a Byte. Apart from the key, no column is required, so Cognome
    ''' and Nome may be null.
    ''' </summary>
    Public Class TabOperatoriDataTable
        Inherits Global.System.Data.TypedTableBase(Of TabOperatoriRow)

        Public Sub New()
            MyBase.New()
            Me.TableName = "TabOperatori"
            Me.BeginInit()
            Me.Columns.Add("ID", GetType(String))
            Me.Columns.Add("Cognome", GetType(String))
            Me.Columns.Add("Nome", GetType(String))
            Me.Columns.Add("Status", GetType(Byte))
            ' With ID as primary key, a Fill without a prior Clear refreshes rows whose ID already
            ' exists instead of adding duplicates.
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.Columns("ID")}
            Me.EndInit()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing when no operator has the given ID string.
        ''' </summary>
        Public Function FindByID(ByVal ID As String) As TabOperatoriRow
            Return CType(Me.Rows.Find(New Object() {ID}), TabOperatoriRow)
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TabOperatoriDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TabOperatoriRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TabOperatoriRow)
        End Function
    End Class

    Public Class TabOperatoriRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

End Class
