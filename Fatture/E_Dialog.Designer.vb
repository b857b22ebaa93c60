<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class E_Dialog
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form che utilizza il
    'seguente metodo. Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.butDatiordineacqOK = New System.Windows.Forms.Button()
        Me.butDatiordineacqCancel = New System.Windows.Forms.Button()
        Me.txbCodiceCIG = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txbCodiceCUP = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.labDatiOrdineAcq = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txbIdDocumento = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.butDatiordineacqOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.butDatiordineacqCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(137, 186)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(261, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'butDatiordineacqOK
        '
        Me.butDatiordineacqOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butDatiordineacqOK.Location = New System.Drawing.Point(5, 3)
        Me.butDatiordineacqOK.Name = "butDatiordineacqOK"
        Me.butDatiordineacqOK.Size = New System.Drawing.Size(120, 23)
        Me.butDatiordineacqOK.TabIndex = 0
        Me.butDatiordineacqOK.Text = "inserisci dati"
        '
        'butDatiordineacqCancel
        '
        Me.butDatiordineacqCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.butDatiordineacqCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butDatiordineacqCancel.Location = New System.Drawing.Point(135, 3)
        Me.butDatiordineacqCancel.Name = "butDatiordineacqCancel"
        Me.butDatiordineacqCancel.Size = New System.Drawing.Size(120, 23)
        Me.butDatiordineacqCancel.TabIndex = 1
        Me.butDatiordineacqCancel.Text = "salta dati"
        '
        'txbCodiceCIG
        '
        Me.txbCodiceCIG.Location = New System.Drawing.Point(254, 141)
        Me.txbCodiceCIG.MaxLength = 15
        Me.txbCodiceCIG.Name = "txbCodiceCIG"
        Me.txbCodiceCIG.Size = New System.Drawing.Size(145, 21)
        Me.txbCodiceCIG.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txbCodiceCIG, "formato alfanumerico")
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(12, 144)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(236, 13)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "Codice CIG (Codice Identificativo Gara)"
        '
        'txbCodiceCUP
        '
        Me.txbCodiceCUP.Location = New System.Drawing.Point(254, 114)
        Me.txbCodiceCUP.MaxLength = 15
        Me.txbCodiceCUP.Name = "txbCodiceCUP"
        Me.txbCodiceCUP.Size = New System.Drawing.Size(145, 21)
        Me.txbCodiceCUP.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txbCodiceCUP, "formato alfanumerico")
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 117)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(227, 13)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "Codice CUP (Codice Unitario Progetto)"
        '
        'labDatiOrdineAcq
        '
        Me.labDatiOrdineAcq.BackColor = System.Drawing.Color.LemonChiffon
        Me.labDatiOrdineAcq.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDatiOrdineAcq.Location = New System.Drawing.Point(12, 38)
        Me.labDatiOrdineAcq.Name = "labDatiOrdineAcq"
        Me.labDatiOrdineAcq.Size = New System.Drawing.Size(385, 38)
        Me.labDatiOrdineAcq.TabIndex = 5
        Me.labDatiOrdineAcq.Text = "Pubblica amministrazione"
        Me.labDatiOrdineAcq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(374, 26)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Qualora richiesto dalla Pubblica Amministrazione, quì è possibile" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "immettere i dati de" &
    "ll'ordine di acquisto comunicati dalla PA"
        '
        'txbIdDocumento
        '
        Me.txbIdDocumento.Location = New System.Drawing.Point(254, 87)
        Me.txbIdDocumento.MaxLength = 15
        Me.txbIdDocumento.Name = "txbIdDocumento"
        Me.txbIdDocumento.Size = New System.Drawing.Size(145, 21)
        Me.txbIdDocumento.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txbIdDocumento, "formato alfanumerico")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(180, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Numero dell'ordine di acquisto"
        '
        'E_Dialog
        '
        Me.AcceptButton = Me.butDatiordineacqOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gold
        Me.ClientSize = New System.Drawing.Size(412, 227)
        Me.Controls.Add(Me.txbIdDocumento)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txbCodiceCIG)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txbCodiceCUP)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.labDatiOrdineAcq)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "E_Dialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dati ordine acquisto"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butDatiordineacqOK As System.Windows.Forms.Button
    Friend WithEvents butDatiordineacqCancel As System.Windows.Forms.Button
    Friend WithEvents txbCodiceCIG As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txbCodiceCUP As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents labDatiOrdineAcq As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txbIdDocumento As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
