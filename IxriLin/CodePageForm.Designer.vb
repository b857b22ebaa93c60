<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodePageForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ComboCodePage = New System.Windows.Forms.ComboBox()
        Me.labCodePage = New System.Windows.Forms.Label()
        Me.butOk = New System.Windows.Forms.Button()
        Me.labInfoCodePage = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ComboCodePage
        '
        Me.ComboCodePage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboCodePage.Location = New System.Drawing.Point(16, 56)
        Me.ComboCodePage.Name = "ComboCodePage"
        Me.ComboCodePage.Size = New System.Drawing.Size(248, 21)
        Me.ComboCodePage.TabIndex = 0
        '
        'labCodePage
        '
        Me.labCodePage.Location = New System.Drawing.Point(16, 16)
        Me.labCodePage.Name = "labCodePage"
        Me.labCodePage.Size = New System.Drawing.Size(248, 32)
        Me.labCodePage.TabIndex = 1
        Me.labCodePage.Text = "Wählen Sie eine Zeichesatztabelle für den Datenursprung:"
        '
        'butOk
        '
        Me.butOk.Location = New System.Drawing.Point(104, 144)
        Me.butOk.Name = "butOk"
        Me.butOk.TabIndex = 3
        Me.butOk.Text = "OK"
        '
        'labInfoCodePage
        '
        Me.labInfoCodePage.Location = New System.Drawing.Point(16, 80)
        Me.labInfoCodePage.Name = "labInfoCodePage"
        Me.labInfoCodePage.Size = New System.Drawing.Size(248, 56)
        Me.labInfoCodePage.TabIndex = 4
        Me.labInfoCodePage.Text = "Wichtig: kontrollieren Sie dass die Umlaute und 'ß' richtig eingelesen werden; an" &
    "derfalls ändern Sie die Zeichentabelle!"
        Me.labInfoCodePage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CodePageForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(274, 176)
        Me.Controls.Add(Me.labInfoCodePage)
        Me.Controls.Add(Me.butOk)
        Me.Controls.Add(Me.labCodePage)
        Me.Controls.Add(Me.ComboCodePage)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "CodePageForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Codepage"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboCodePage As System.Windows.Forms.ComboBox
    Friend WithEvents labCodePage As System.Windows.Forms.Label
    Friend WithEvents butOk As System.Windows.Forms.Button
    Friend WithEvents labInfoCodePage As Label
End Class
