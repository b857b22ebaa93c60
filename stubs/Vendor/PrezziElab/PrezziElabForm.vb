' Stand-in for the vendor's price-processing program PrezziElab.PrezziElabForm, which the price module
' (Prezzi, menu "Bearbeiten") opens as a window of its own. That program is not on this machine:
' this plain window says so and closes.
Namespace PrezziElab

    Public Class PrezziElabForm
        Inherits Form

        Public Sub New()
            Text = "Preise bearbeiten"
            Size = New Size(420, 160)
            StartPosition = FormStartPosition.CenterParent
            Dim lab As New Label() With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                .Text = "Das Programm zur Preisbearbeitung ist auf diesem Rechner nicht installiert."}
            Dim but As New Button() With {.Name = "butChiudi", .Text = "Schließen", .Dock = DockStyle.Bottom}
            AddHandler but.Click, Sub() Close()
            Controls.Add(lab)
            Controls.Add(but)
        End Sub

    End Class

End Namespace
