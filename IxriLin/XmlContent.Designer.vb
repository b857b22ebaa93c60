<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XmlContent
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
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XmlContent))
        Me.DsImport1 = New IxriLin.dsImport()
        Me.DsPExchange1 = New IxriLin.PExchange()
        Me.DataGridVArt = New System.Windows.Forms.DataGridView()
        CType(Me.DsImport1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPExchange1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridVArt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DsImport1
        '
        Me.DsImport1.DataSetName = "dsImport"
        Me.DsImport1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsImport1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DsPExchange1
        '
        Me.DsPExchange1.DataSetName = "PExchange"
        Me.DsPExchange1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsPExchange1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DataGridVArt
        '
        Me.DataGridVArt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridVArt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridVArt.Location = New System.Drawing.Point(0, 0)
        Me.DataGridVArt.Name = "DataGridVArt"
        Me.DataGridVArt.RowHeadersVisible = False
        Me.DataGridVArt.Size = New System.Drawing.Size(906, 650)
        Me.DataGridVArt.TabIndex = 1
        '
        'XmlContent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(906, 650)
        Me.Controls.Add(Me.DataGridVArt)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "XmlContent"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Importierte Bilder"
        CType(Me.DsImport1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPExchange1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridVArt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DsImport1 As dsImport
    Friend WithEvents DsPExchange1 As PExchange
    Friend WithEvents DataGridVArt As System.Windows.Forms.DataGridView
End Class
