' Stand-in for the vendor's cloud uploader CloudUpload.CloudUploadForm, which the price module
' (Prezzi, export page) opens to send the exported price files to the catalogue portal. That
' program and the portal are not reachable here: this plain window says so and closes.
Namespace CloudUpload

    Public Class CloudUploadForm
        Inherits Form

        Public Sub New()
            Text = "Cloud Upload"
            Size = New Size(420, 160)
            StartPosition = FormStartPosition.CenterParent
            Dim lab As New Label() With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                .Text = "Das Programm zum Hochladen in die Cloud ist auf diesem Rechner nicht installiert."}
            Dim but As New Button() With {.Name = "butChiudi", .Text = "Schließen", .Dock = DockStyle.Bottom}
            AddHandler but.Click, Sub() Close()
            Controls.Add(lab)
            Controls.Add(but)
        End Sub

    End Class

End Namespace
