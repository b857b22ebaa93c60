<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BvImportHelp
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BvImportHelp))
        Me.labAction = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ProgressAction = New System.Windows.Forms.ProgressBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.butAbort_Ok = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'labAction
        '
        Me.labAction.AutoSize = True
        Me.labAction.ForeColor = System.Drawing.Color.Blue
        Me.labAction.Location = New System.Drawing.Point(21, 39)
        Me.labAction.Name = "labAction"
        Me.labAction.Size = New System.Drawing.Size(44, 13)
        Me.labAction.TabIndex = 0
        Me.labAction.Text = "Label1"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        '
        'ProgressAction
        '
        Me.ProgressAction.Location = New System.Drawing.Point(24, 55)
        Me.ProgressAction.Name = "ProgressAction"
        Me.ProgressAction.Size = New System.Drawing.Size(403, 13)
        Me.ProgressAction.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.butAbort_Ok)
        Me.Panel1.Controls.Add(Me.ProgressAction)
        Me.Panel1.Controls.Add(Me.labAction)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(521, 90)
        Me.Panel1.TabIndex = 2
        '
        'butAbort_Ok
        '
        Me.butAbort_Ok.Location = New System.Drawing.Point(433, 55)
        Me.butAbort_Ok.Name = "butAbort_Ok"
        Me.butAbort_Ok.Size = New System.Drawing.Size(75, 23)
        Me.butAbort_Ok.TabIndex = 2
        Me.butAbort_Ok.Text = "abbrechen"
        Me.butAbort_Ok.UseVisualStyleBackColor = True
        '
        'ArtImportHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.CadetBlue
        Me.ClientSize = New System.Drawing.Size(545, 115)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ArtImportHelp"
        Me.Text = "Artikel Import Hilfe"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents labAction As Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ProgressAction As ProgressBar
    Friend WithEvents Panel1 As Panel
    Friend WithEvents butAbort_Ok As Button
End Class
