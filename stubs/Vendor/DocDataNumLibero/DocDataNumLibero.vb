' Stand-in for the vendor's DocDataNumLibero.DocDataNumLibero: the numbering of a document table
' (Bolle, Fatture). Within one number series the dates must rise with the numbers; a series is the
' rows of one numbering type (TipoFatturaPerNumero of CauPartiID, all numbered rows for "") and, for
' Fatture, one NumeroPrefix ("P" proforma, "O" one-stop-shop, none), counted per year unless the
' numbering is unique (progUnivoco) or prefixed. The running counters are the Config.Control
' settings Int32Prog<type><year> / Int32Prog<type>Univoco that the parts read.
'   ChkNumDataLibero: 0 ok, 1 number already used, 2 date before the previous number's,
'                     3 date after the next number's, 4 same date as a neighbour when not allowed.
'   TrovatoNumeroLibero: finds the first free number from drMain("Numero") up to maxNumero and a
'                     date that fits it, writing both into drMain (RetError on failure).
'   UpdateProgressivoDoc: moves the counter after a document was saved or deleted.
Imports System.Data.SqlClient

Namespace DocDataNumLibero

    Public Class DocDataNumLibero

        Public Enum RetError
            InitializationError = -1
            NumNonDisponibili = 1
            TimerTooShort = 4
        End Enum

        ''' <summary>The document a check measured against: the neighbour whose date bounds the one checked.</summary>
        Public Class TDocIdentita
            Public DocID As Integer
            Public DocNumero As Integer
            Public DocData As Date
        End Class

        Public Property VarCulture As String = "Deu"
        Public Property DescDocumento As String = ""
        Public Property ErrMessage As String = ""
        Public Property WarnMessage As String = ""
        Public Property ProformaToFattura As Boolean
        Public DocIdentita As New TDocIdentita

        Private ReadOnly ConnStr As String
        Private ReadOnly Tabella As String

        Public Sub New()
            Me.New(VendorCommon.ConnStr(), "Fatture")
        End Sub

        Public Sub New(connStr As String, tabella As String)
            Me.ConnStr = connStr
            Me.Tabella = tabella
        End Sub

        ''' <summary>The numbering type of an invoice type: each of FAT, FATRIC and FATPRO numbers on its own.</summary>
        Public Function TipoFatturaPerNumero(tipoFatturaID As String) As String
            If tipoFatturaID Is Nothing Then Return ""
            Return tipoFatturaID.Trim()
        End Function

        Private Function HasColumn(name As String) As Boolean
            Static cols As HashSet(Of String)
            If cols Is Nothing Then
                cols = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                For Each c As DataColumn In VendorCommon.FillTable(ConnStr, "SELECT * FROM [" & Tabella & "] WHERE 1 = 0").Columns
                    cols.Add(c.ColumnName)
                Next
            End If
            Return cols.Contains(name)
        End Function

        Private Shared Function PrefixOf(prefix As Object) As String
            If prefix Is Nothing OrElse prefix Is DBNull.Value Then Return ""
            Return CStr(prefix).Trim()
        End Function

        ''' <summary>The numbered rows of the series of (tipo, prefix) in the year of data (all years when unique).</summary>
        Private Function Serie(tipo As String, data As Date, univoco As Boolean, prefix As String) As DataTable
            Dim sql As String = "SELECT ID, Numero, Data FROM [" & Tabella & "] WHERE Numero IS NOT NULL"
            Dim pars As New List(Of Object)
            If HasColumn("NumeroPrefix") Then
                If prefix <> "" Then
                    sql &= " AND NumeroPrefix = @Prefix"
                    pars.Add("@Prefix") : pars.Add(prefix)
                Else
                    sql &= " AND NumeroPrefix IS NULL"
                End If
            End If
            If tipo <> "" AndAlso prefix = "" Then
                sql &= " AND CauPartiID = @Tipo"
                pars.Add("@Tipo") : pars.Add(tipo)
            End If
            If Not univoco AndAlso prefix = "" Then
                sql &= " AND Data >= @Da AND Data < @A"
                pars.Add("@Da") : pars.Add(New Date(data.Year, 1, 1))
                pars.Add("@A") : pars.Add(New Date(data.Year + 1, 1, 1))
            End If
            Return VendorCommon.FillTable(ConnStr, sql & " ORDER BY Numero", pars.ToArray())
        End Function

        Private Function Doc() As String
            Return If(DescDocumento <> "", DescDocumento, Tabella)
        End Function

        ''' <summary>Checks a typed number and date against the series (see the top of this file).</summary>
        Public Function ChkNumDataLibero(rowState As DataRowState, numero As Integer, data As Date, tipoID As String, allowEqual As Boolean, progUnivoco As Boolean, Optional numeroPrefix As Object = Nothing) As Integer
            ErrMessage = ""
            WarnMessage = ""
            DocIdentita = New TDocIdentita
            Dim tbl As DataTable
            Try
                tbl = Serie(TipoFatturaPerNumero(tipoID), data, progUnivoco, PrefixOf(numeroPrefix))
            Catch ex As SqlException
                ErrMessage = ex.Message
                Return 1
            End Try
            Return Check(tbl, rowState, numero, data, allowEqual)
        End Function

        Private Function Check(tbl As DataTable, rowState As DataRowState, numero As Integer, data As Date, allowEqual As Boolean) As Integer
            Dim prev As DataRow = Nothing, nxt As DataRow = Nothing, same As DataRow = Nothing
            Dim maxNum As Integer = 0
            For Each r As DataRow In tbl.Rows
                Dim n As Integer = CInt(r("Numero"))
                maxNum = Math.Max(maxNum, n)
                If n < numero Then
                    prev = r
                ElseIf n = numero Then
                    same = r
                ElseIf nxt Is Nothing Then
                    nxt = r
                End If
            Next
            ' A saved document finds itself under its own number.
            If same IsNot Nothing AndAlso rowState = DataRowState.Added Then
                ErrMessage = Doc() & " Nr. " & numero & " existiert bereits (" & CDate(same("Data")).ToString("d") & ")!"
                SetIdentita(same)
                Return 1
            End If
            If prev IsNot Nothing Then
                Dim d As Date = CDate(prev("Data"))
                If data < d OrElse (data = d AndAlso Not allowEqual) Then
                    SetIdentita(prev)
                    ErrMessage = "Das Datum muss nach dem " & d.ToString() & " (" & Doc() & " Nr. " & CInt(prev("Numero")) & ") liegen!"
                    Return If(data = d, 4, 2)
                End If
            End If
            If nxt IsNot Nothing Then
                Dim d As Date = CDate(nxt("Data"))
                If data > d OrElse (data = d AndAlso Not allowEqual) Then
                    SetIdentita(nxt)
                    ErrMessage = "Das Datum muss vor dem " & d.ToString() & " (" & Doc() & " Nr. " & CInt(nxt("Numero")) & ") liegen!"
                    Return If(data = d, 4, 3)
                End If
            End If
            If prev IsNot Nothing Then SetIdentita(prev)
            If numero > maxNum + 1 Then
                WarnMessage = "Achtung: die nächste Nummer wäre " & (maxNum + 1) & "."
            ElseIf numero < maxNum AndAlso same Is Nothing Then
                WarnMessage = "Achtung: Nummer " & numero & " liegt vor der letzten vergebenen Nummer " & maxNum & "."
            End If
            Return 0
        End Function

        Private Sub SetIdentita(r As DataRow)
            DocIdentita.DocID = CInt(r("ID"))
            DocIdentita.DocNumero = CInt(r("Numero"))
            DocIdentita.DocData = CDate(r("Data"))
        End Sub

        ''' <summary>
        ''' Finds the first free number from drMain("Numero") to maxNumero and a date for it: the
        ''' document's own date when it fits between its neighbours, else one second after the
        ''' previous number's date (before the next number's when there is no previous one). 0 when done, else a RetError value.
        ''' </summary>
        Public Function TrovatoNumeroLibero(drMain As DataRow, maxNumero As Integer, progUnivoco As Boolean) As Integer
            ErrMessage = ""
            WarnMessage = ""
            Try
                If drMain("Numero") Is DBNull.Value OrElse drMain("Data") Is DBNull.Value Then Return RetError.InitializationError
                Dim start As Integer = CInt(drMain("Numero"))
                Dim data As Date = CDate(drMain("Data"))
                Dim prefix As String = ""
                If drMain.Table.Columns.Contains("NumeroPrefix") Then prefix = PrefixOf(drMain("NumeroPrefix"))
                Dim tipo As String = ""
                If drMain.Table.Columns.Contains("CauPartiID") AndAlso Tabella <> "Bolle" Then tipo = TipoFatturaPerNumero(VendorCommon.Txt(drMain("CauPartiID")))
                Dim tbl As DataTable = Serie(tipo, data, progUnivoco, prefix)
                Dim used As New HashSet(Of Integer)
                For Each r As DataRow In tbl.Rows
                    ' A document already saved (a proforma becoming an invoice) does not block itself.
                    If drMain.RowState <> DataRowState.Added AndAlso drMain.Table.Columns.Contains("ID") AndAlso drMain("ID") IsNot DBNull.Value AndAlso CInt(r("ID")) = CInt(drMain("ID")) Then Continue For
                    used.Add(CInt(r("Numero")))
                Next
                For n As Integer = start To maxNumero
                    If used.Contains(n) Then Continue For
                    Dim prevDate As Date = Date.MinValue, nextDate As Date = Date.MaxValue
                    For Each r As DataRow In tbl.Rows
                        If Not used.Contains(CInt(r("Numero"))) Then Continue For
                        Dim rn As Integer = CInt(r("Numero")), rd As Date = CDate(r("Data"))
                        If rn < n AndAlso rd > prevDate Then prevDate = rd
                        If rn > n AndAlso rd < nextDate Then nextDate = rd
                    Next
                    Dim d As Date = data
                    If d <= prevDate OrElse d >= nextDate Then
                        If nextDate <> Date.MaxValue AndAlso (nextDate - prevDate).TotalSeconds < 2 Then Return RetError.TimerTooShort
                        ' With no lower neighbour the date goes one second before the next number's.
                        d = If(prevDate = Date.MinValue, nextDate.AddSeconds(-1), prevDate.AddSeconds(1))
                        If d >= nextDate Then Return RetError.TimerTooShort
                    End If
                    If n <> start Then
                        WarnMessage = Doc() & ": Nummer " & start & " war vergeben, gespeichert mit Nummer " & n & "."
                        drMain("Numero") = n
                    End If
                    If d <> data Then
                        WarnMessage = (WarnMessage & " Datum auf " & d.ToString() & " gesetzt.").Trim()
                        drMain("Data") = d
                    End If
                    Return 0
                Next
                Return RetError.NumNonDisponibili
            Catch ex As Exception
                ErrMessage = ex.Message
                Return RetError.InitializationError
            End Try
        End Function

        ''' <summary>
        ''' After a save: a new document (or a proforma become invoice) raises the counter of its
        ''' series to its number; deleting the last number of a series gives that number back.
        ''' </summary>
        Public Sub UpdateProgressivoDoc(rowState As DataRowState, tipoID As String, drMain As DataRow, progUnivoco As Boolean)
            Dim ver As DataRowVersion = If(rowState = DataRowState.Deleted OrElse drMain.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Default)
            If drMain("Numero", ver) Is DBNull.Value OrElse drMain("Data", ver) Is DBNull.Value Then Return
            Dim numero As Integer = CInt(drMain("Numero", ver))
            Dim data As Date = CDate(drMain("Data", ver))
            Dim tipo As String = tipoID
            Dim prefix As String = ""
            If drMain.Table.Columns.Contains("NumeroPrefix") Then prefix = PrefixOf(drMain("NumeroPrefix", ver))
            If prefix = "P" Then tipo = "FATPRO"
            If prefix = "O" Then tipo = "FATOSS"
            Dim key As String = "Int32Prog" & tipo & If(progUnivoco OrElse prefix <> "", "Univoco", data.Year.ToString())
            Dim ctl As New Global.Config.Control(ConnStr)
            Dim current As Integer = CInt(ctl.CtlRead(key))
            If rowState = DataRowState.Added OrElse ProformaToFattura Then
                If numero > current Then ctl.CtlUpdate(key, numero)
            ElseIf rowState = DataRowState.Deleted Then
                If numero = current Then ctl.CtlUpdate(key, numero - 1)
            End If
        End Sub

    End Class

End Namespace
