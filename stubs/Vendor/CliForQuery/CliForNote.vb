' Stand-in for the vendor's customer/supplier notes pad CliForQuery.CliForNote: a window with the
' free-text notes of one customer or supplier (CliForTyp, CliForID), kept in the table CliForNote
' (CliForTyp, CliForID, Note) and saved with "Speichern".
Namespace CliForQuery

    Public Class CliForNote
        Inherits Form

        Public Property CliForTyp As String = "Clienti"
        Public Property CliForCaption As String = ""
        Public Property CliForID As Integer
        Public Property CliForName As String = ""

        Private ReadOnly PkgName As String
        Private ReadOnly txbNote As New TextBox() With {.Name = "txbNote", .Multiline = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .AcceptsReturn = True}
        Private ReadOnly butSalva As New Button() With {.Name = "butSalva", .Text = "Speichern", .Dock = DockStyle.Bottom, .Height = 32}

        Public Sub New(pkgName As String)
            Me.PkgName = pkgName
            Size = New Size(520, 420)
            Controls.Add(txbNote)
            Controls.Add(butSalva)
            AddHandler butSalva.Click, Sub() Salva()
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Text = "Notizblock " & If(CliForCaption <> "", CliForCaption & " ", "") & CliForID & " " & CliForName
            Try
                txbNote.Text = VendorCommon.Txt(VendorCommon.Scalar(VendorCommon.ConnStr(), "SELECT Note FROM CliForNote WHERE CliForTyp = @Typ AND CliForID = @ID", "@Typ", CliForTyp, "@ID", CliForID))
            Catch ex As Exception
                MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub Salva()
            Try
                Dim cs As String = VendorCommon.ConnStr()
                If VendorCommon.Exec(cs, "UPDATE CliForNote SET Note = @Note WHERE CliForTyp = @Typ AND CliForID = @ID", "@Note", txbNote.Text, "@Typ", CliForTyp, "@ID", CliForID) = 0 Then
                    VendorCommon.Exec(cs, "INSERT INTO CliForNote (CliForTyp, CliForID, Note) VALUES (@Typ, @ID, @Note)", "@Note", txbNote.Text, "@Typ", CliForTyp, "@ID", CliForID)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

    End Class

End Namespace
