' Stand-in for the vendor's UpdateMagaz.UpdateMagaz: books the quantity of a changed document line
' (a row of the detail table's GetChanges) into the stock table ArtMagaz of the store MAIN:
' MagFieldToUpdate (QOut, QOrdCli, QOrdFor, …) moves by MagSegno times QtySourceField, for an added
' line by its quantity, for a deleted line back by its former quantity, for a changed line by the
' difference (or off the old article and onto the new one when the article changed). Lines whose
' control code has no stock keeping (Config.CodControl.GestMagazzino) are left out. A missing
' ArtMagaz row is created. ErrMsg is "" or the errors of the last UpdateMag.
Imports System.Data.SqlClient

Namespace UpdateMagaz

    Public Class UpdateMagaz

        Public Property ConnStr As String = ""
        Public Property QtySourceField As String = "Quantita"
        Public Property MagFieldToUpdate As String = "QOut"
        Public Property MagSegno As Integer = 1
        Public Property ErrMsg As String = ""

        Private Const MagID As String = "MAIN"

        Private Shared ReadOnly StockFields() As String = {"QIn", "QOut", "QOrdCli", "QOrdFor", "QMin", "QSaldo1", "QSaldo2"}

        Public Sub UpdateMag(dr As DataRow)
            ErrMsg = ""
            If Array.IndexOf(StockFields, MagFieldToUpdate) < 0 Then
                ErrMsg = vbCrLf & "Lagerfeld '" & MagFieldToUpdate & "' unbekannt"
                Return
            End If
            If ConnStr Is Nothing OrElse ConnStr = "" Then ConnStr = VendorCommon.ConnStr()
            Try
                Select Case dr.RowState
                    Case DataRowState.Added
                        Book(dr, DataRowVersion.Current, 1)
                    Case DataRowState.Deleted
                        Book(dr, DataRowVersion.Original, -1)
                    Case DataRowState.Modified
                        Book(dr, DataRowVersion.Original, -1)
                        Book(dr, DataRowVersion.Current, 1)
                End Select
            Catch ex As Exception
                ErrMsg &= vbCrLf & Key(dr, If(dr.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Current)) & ": " & ex.Message
            End Try
        End Sub

        Private Shared Function Key(dr As DataRow, ver As DataRowVersion) As String
            Return VendorCommon.Txt(dr("ModID", ver)) & "/" & VendorCommon.Txt(dr("MisID", ver)) & "/" & VendorCommon.Txt(dr("ColID", ver))
        End Function

        Private Sub Book(dr As DataRow, ver As DataRowVersion, sign As Integer)
            If dr.Table.Columns.Contains("CodControl") AndAlso dr("CodControl", ver) IsNot DBNull.Value _
                AndAlso Not New Global.Config.CodControl(dr("CodControl", ver)).GestMagazzino Then Return
            If dr("ModID", ver) Is DBNull.Value OrElse dr(QtySourceField, ver) Is DBNull.Value Then Return
            Dim qty As Single = CSng(dr(QtySourceField, ver)) * sign * MagSegno
            If qty = 0 Then Return
            Dim pars() As Object = {"@ModID", dr("ModID", ver), "@MisID", dr("MisID", ver), "@ColID", dr("ColID", ver), "@MagID", MagID, "@Q", qty}
            Dim n As Integer = VendorCommon.Exec(ConnStr, "UPDATE ArtMagaz SET [" & MagFieldToUpdate & "] = COALESCE([" & MagFieldToUpdate & "], 0) + @Q " &
                                                 "WHERE ModID = @ModID AND MisID = @MisID AND ColID = @ColID AND MagID = @MagID", pars)
            If n = 0 Then
                Dim cols As String = String.Join(", ", StockFields)
                Dim vals As New List(Of String)
                For Each f As String In StockFields
                    vals.Add(If(f = MagFieldToUpdate, "@Q", "0"))
                Next
                VendorCommon.Exec(ConnStr, "INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, " & cols & ") VALUES (@ModID, @MisID, @ColID, @MagID, " & String.Join(", ", vals) & ")", pars)
            End If
        End Sub

    End Class

End Namespace
