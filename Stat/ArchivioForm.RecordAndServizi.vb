' Finds, repairs and saves archive rows whose Importo does not match Prezzo times Quantita, less
' any Sconto. The load handler fills DsStat1.Archivio with only those rows. The repair handler
' then edits that in-memory table and reports how much the total Importo changed. Nothing reaches
' the database until the save handler asks for confirmation and calls daArchivio.Update, so the
' intended order is load, repair, save.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports ControlsDorribex
Imports Config
Imports GetPrezzi

Partial Public Class ArchivioForm
    Inherits System.Windows.Forms.Form

    Public Structure ArchivioElab
        Public DataDoc As Date
        Public CliID As Int32
        Public ModID, MisID, ColID As String
        Public DescMod, DescMis, DescCol As String
        Public Quantita As Single
        Public Prezzo As Decimal
        Public Importo As Decimal
        Public Gruppo As String
        Public CodControl As String
        Public RagioneSoc As String
        Public Valuta As String
        Public DescUnica As String
    End Structure

    Private Sub butIncongLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butIncongLoad.Click
        DsStat1.Archivio.Clear()
        Dim str As String = SqlSelectCommand5.CommandText

        ' Rows are loaded when the mismatch is at least 0.01, or when Quantita is 0 but Importo is
        ' not. For example, Prezzo 2.50, Quantita 3 and Sconto 0.1 give 6.75, so a stored Importo
        ' of 6.80 is loaded.
        SqlSelectCommand5.CommandText &= " WHERE ((Sconto IS NULL) AND Prezzo <> 0 AND ABS((Prezzo * Quantita) - Importo) >= 0.01)" &
            "OR ((Sconto IS NOT NULL) AND Prezzo <> 0 AND ABS((Prezzo * Quantita * (1 - Sconto)) - Importo) >= 0.01)" & _
            "  OR (Quantita = 0 AND Importo <>0)"
        Try
            daArchivio.Fill(DsStat1.Archivio)
        Finally
            ' The original command text is restored even if Fill fails, so a later load does not
            ' append a second WHERE clause.
            SqlSelectCommand5.CommandText = str
        End Try

        labRowsCount.Text = DsStat1.Archivio.Rows.Count.ToString
    End Sub

    Private Sub butIncongRepair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butIncongRepair.Click
        Dim SommaImporti As Decimal = Nothing
        Dim SommaImportiPost As Decimal = Nothing

        For i As Integer = 0 To DsStat1.Archivio.Rows.Count - 1
            With DsStat1.Archivio.Rows(i)
                ' The sum is taken before any deletion, so it includes rows that this loop deletes
                ' next.
                If .RowState <> DataRowState.Deleted Then SommaImporti += CDec(.Item("Importo"))

                If .RowState <> DataRowState.Deleted AndAlso (.Item("Quantita") = 0 And .Item("Importo") <> 0) Then
                    .Delete()
                End If
            End With
        Next

        For Each drv As DataRowView In ArchivioBindingSource
            With drv.Row
                ' Rows with Prezzo 0 keep their Importo unchanged but still count towards the new
                ' total.
                If .Item("Prezzo") <> 0 Then
                    'ricalcolo importo
                    If (.Item("Sconto") IsNot DBNull.Value) AndAlso (CSng(.Item("Sconto")) <> 0) Then
                        ' Sconto is a fraction, and the result is rounded to 2 decimals: 3 × (1 −
                        ' 0.1) × 2.50 = 6.75.
                        .Item("Importo") = CDec(Math.Round(CDec(.Item("Quantita")) * (1 - CDec(.Item("Sconto"))) * CDec(.Item("Prezzo")), 2))
                    Else
                        .Item("Importo") = CDec(Math.Round(CDec(.Item("Quantita")) * CDec(.Item("Prezzo")), 2))
                    End If
                End If
                SommaImportiPost += CDec(.Item("Importo"))
            End With
        Next

        ' A positive value means the totals fell, including the Importo of any rows deleted above.
        labDiffImporti.Text = (SommaImporti - SommaImportiPost).ToString("#,##.00")
    End Sub

    Private Sub butArchivioSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butArchivioSalva.Click
        Dim msgAr() As String = ("Sollen die Änderungen wirklich gespeichert werden?" & vbCrLf & "(der uhrsprüngliche Stand geht unwiederruflich verloren)" & vbCrLf & vbCrLf & "Fortfahren?|Änderungen in den Archivdaten speichern").Split("|"c)
        Dim risp As Windows.Forms.DialogResult = MessageBox.Show(msgAr(0), msgAr(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

        If risp = Windows.Forms.DialogResult.No Then Exit Sub

        Try
            ' Update sends the pending edits and deletions from the repair step to the database.
            daArchivio.Update(DsStat1.Archivio)
            msgAr(0) = "Änderungen  in den Archivdaten erfolgreich gespeichert" & vbCrLf & vbCrLf & "Achtung: die Daten müssen neu gelanden werden, um die Änderungen zu wiederspiegeln"
            MessageBox.Show(msgAr(0), msgAr(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The table is cleared only after a successful save, so the user must reload it.
            DsStat1.Archivio.Clear()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
