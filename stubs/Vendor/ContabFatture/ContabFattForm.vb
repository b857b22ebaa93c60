' Stand-in for the vendor's accounting posting program ContabFatture (ContabFattForm, and ContabDatev
' for the DATEV export), which the invoices part (Fatture, menu "Buchhaltung") opens to post the
' invoices. It is a program of its own that is not installed here: these plain windows say so and close.
Namespace ContabFatture

    Public Class ContabFattForm
        Inherits Form

        Public Sub New()
            Me.New("Fakturen verbuchen", "Das Buchhaltungsprogramm ist auf diesem Rechner nicht installiert.")
        End Sub

        Protected Sub New(ByVal caption As String, ByVal message As String)
            Text = caption
            Size = New Size(420, 160)
            StartPosition = FormStartPosition.CenterParent
            Dim lab As New Label() With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Text = message}
            Dim but As New Button() With {.Name = "butChiudi", .Text = "Schließen", .Dock = DockStyle.Bottom}
            AddHandler but.Click, Sub() Close()
            Controls.Add(lab)
            Controls.Add(but)
        End Sub

    End Class

    Public Class ContabDatev
        Inherits ContabFattForm

        Public Sub New()
            MyBase.New("DATEV Export", "Der DATEV-Export ist auf diesem Rechner nicht installiert.")
        End Sub

    End Class

End Namespace
