' Stand-in for the vendor's OutlookImport.OutlookImpForm, which the e-invoice window (Fatture,
' E_FatturaForm) opens to save the attachments of the SDI's PEC mails from Outlook into the folder of
' the receipts. Outlook is a host program that is not here: this plain window says so, imports
' nothing (AllegatiImportatiCount stays 0) and closes.
Namespace OutlookImport

    Public Class OutlookImpForm
        Inherits Form

        ''' <summary>The package whose settings the import reads.</summary>
        Public Property PkgName As String
        ''' <summary>True to import without waiting for the user.</summary>
        Public Property isAutoExecute As Boolean
        ''' <summary>The attachments saved by the import.</summary>
        Public Property AllegatiImportatiCount As Integer

        Public Sub New()
            Text = "Outlook Import"
            Size = New Size(420, 160)
            StartPosition = FormStartPosition.CenterParent
            Dim lab As New Label() With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                .Text = "Outlook non è installato su questo computer: nessun allegato importato."}
            Dim but As New Button() With {.Name = "butChiudi", .Text = "Chiudi", .Dock = DockStyle.Bottom}
            AddHandler but.Click, Sub() Close()
            Controls.Add(lab)
            Controls.Add(but)
        End Sub

    End Class

End Namespace
