' The program's main window: one button per entry form of the parts.
Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Each entry's button is added in list order, so the window shows the forms in the order of
    ''' Program.EntryForms.
    ''' </summary>
    Public Sub New()
        Text = "Enterprise"
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .AutoScroll = True, .Padding = New Padding(8)}
        For Each entry In Program.EntryForms
            Dim name As String = entry.Key
            Dim create As Func(Of Form) = entry.Value
            ' The control name is "but" plus the entry name with dots turned into underscores, so
            ' "Bolle.BolleForm" gives "butBolle_BolleForm".
            Dim but As New Button With {.Text = name, .Name = "but" & name.Replace(".", "_"), .Width = 320, .Height = 30}
            ' The factory runs on every click, so each click opens a new, separate form.
            AddHandler but.Click, Sub() create().Show()
            panel.Controls.Add(but)
        Next
        Controls.Add(panel)
        ' Height allows 40 per button plus 20, never less than 120. With ten entries it is 420.
        ClientSize = New Size(340, Math.Max(120, 40 * Program.EntryForms.Count + 20))
    End Sub

End Class
