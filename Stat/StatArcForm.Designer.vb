<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StatArcForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StatArcForm))
        Me.labInfo1 = New System.Windows.Forms.Label()
        Me.txbExcelPath = New System.Windows.Forms.TextBox()
        Me.labExcelPath = New System.Windows.Forms.Label()
        Me.butExcelBrowse = New System.Windows.Forms.Button()
        Me.labDittaKey = New System.Windows.Forms.Label()
        Me.labSiglaDitta = New System.Windows.Forms.Label()
        Me.labDataDa = New System.Windows.Forms.Label()
        Me.DateTimeDa = New System.Windows.Forms.DateTimePicker()
        Me.labData = New System.Windows.Forms.Label()
        Me.DateTimeA = New System.Windows.Forms.DateTimePicker()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SqlConn = New System.Data.SqlClient.SqlConnection()
        Me.butGo = New System.Windows.Forms.Button()
        Me.labExcelFile = New System.Windows.Forms.Label()
        Me.txbExcelFileName = New System.Windows.Forms.TextBox()
        Me.labIntervallo = New System.Windows.Forms.Label()
        Me.labInfoStatus = New System.Windows.Forms.Label()
        Me.GroupExcelExport = New System.Windows.Forms.GroupBox()
        Me.labInfoExport = New System.Windows.Forms.Label()
        Me.CheckOpenExcel = New System.Windows.Forms.CheckBox()
        Me.labInfoExcelFile = New System.Windows.Forms.Label()
        Me.ProgressBarExport = New System.Windows.Forms.ProgressBar()
        Me.txbPwd = New System.Windows.Forms.TextBox()
        Me.daSelArchivio = New System.Data.SqlClient.SqlDataAdapter()
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.DsStat1 = New Stat.dsStat()
        Me.GroupExcelExport.SuspendLayout()
        CType(Me.DsStat1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labInfo1
        '
        Me.labInfo1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labInfo1.BackColor = System.Drawing.SystemColors.Info
        Me.labInfo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfo1.Location = New System.Drawing.Point(8, 8)
        Me.labInfo1.Name = "labInfo1"
        Me.labInfo1.Size = New System.Drawing.Size(560, 40)
        Me.labInfo1.TabIndex = 1
        Me.labInfo1.Text = "Die Archivdaten werden in einem Excel Arbeitsblatt zur weiteren Auswertung expo" & _
    "rtiert"
        Me.labInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txbExcelPath
        '
        Me.txbExcelPath.Location = New System.Drawing.Point(128, 48)
        Me.txbExcelPath.Name = "txbExcelPath"
        Me.txbExcelPath.Size = New System.Drawing.Size(392, 21)
        Me.txbExcelPath.TabIndex = 4
        '
        'labExcelPath
        '
        Me.labExcelPath.Location = New System.Drawing.Point(8, 48)
        Me.labExcelPath.Name = "labExcelPath"
        Me.labExcelPath.Size = New System.Drawing.Size(120, 23)
        Me.labExcelPath.TabIndex = 2
        Me.labExcelPath.Text = "Ausgabe in Ordner"
        Me.labExcelPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butExcelBrowse
        '
        Me.butExcelBrowse.BackColor = System.Drawing.Color.NavajoWhite
        Me.butExcelBrowse.Location = New System.Drawing.Point(520, 48)
        Me.butExcelBrowse.Name = "butExcelBrowse"
        Me.butExcelBrowse.Size = New System.Drawing.Size(32, 23)
        Me.butExcelBrowse.TabIndex = 3
        Me.butExcelBrowse.Text = "..."
        Me.butExcelBrowse.UseVisualStyleBackColor = False
        '
        'labDittaKey
        '
        Me.labDittaKey.BackColor = System.Drawing.SystemColors.Info
        Me.labDittaKey.Location = New System.Drawing.Point(128, 16)
        Me.labDittaKey.Name = "labDittaKey"
        Me.labDittaKey.Size = New System.Drawing.Size(88, 23)
        Me.labDittaKey.TabIndex = 4
        Me.labDittaKey.Text = "Firma"
        Me.labDittaKey.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labSiglaDitta
        '
        Me.labSiglaDitta.Location = New System.Drawing.Point(8, 16)
        Me.labSiglaDitta.Name = "labSiglaDitta"
        Me.labSiglaDitta.Size = New System.Drawing.Size(120, 23)
        Me.labSiglaDitta.TabIndex = 8
        Me.labSiglaDitta.Text = "Firma (Kürzel)"
        Me.labSiglaDitta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labDataDa
        '
        Me.labDataDa.Location = New System.Drawing.Point(296, 16)
        Me.labDataDa.Name = "labDataDa"
        Me.labDataDa.Size = New System.Drawing.Size(32, 23)
        Me.labDataDa.TabIndex = 9
        Me.labDataDa.Text = "von"
        Me.labDataDa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateTimeDa
        '
        Me.DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeDa.Location = New System.Drawing.Point(328, 16)
        Me.DateTimeDa.Name = "DateTimeDa"
        Me.DateTimeDa.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeDa.TabIndex = 2
        '
        'labData
        '
        Me.labData.Location = New System.Drawing.Point(424, 16)
        Me.labData.Name = "labData"
        Me.labData.Size = New System.Drawing.Size(32, 23)
        Me.labData.TabIndex = 15
        Me.labData.Text = "bis"
        Me.labData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DateTimeA
        '
        Me.DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimeA.Location = New System.Drawing.Point(456, 16)
        Me.DateTimeA.Name = "DateTimeA"
        Me.DateTimeA.Size = New System.Drawing.Size(96, 21)
        Me.DateTimeA.TabIndex = 3
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'SqlConn
        '
        Me.SqlConn.ConnectionString = "Data Source=devserver.example;Initial Catalog=Dorribex1;Integrated Security=True"
        Me.SqlConn.FireInfoMessageEventOnUserErrors = False
        '
        'butGo
        '
        Me.butGo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butGo.BackColor = System.Drawing.Color.NavajoWhite
        Me.butGo.Location = New System.Drawing.Point(472, 128)
        Me.butGo.Name = "butGo"
        Me.butGo.Size = New System.Drawing.Size(75, 23)
        Me.butGo.TabIndex = 6
        Me.butGo.Text = "exportiere"
        Me.butGo.UseVisualStyleBackColor = False
        '
        'labExcelFile
        '
        Me.labExcelFile.Location = New System.Drawing.Point(8, 80)
        Me.labExcelFile.Name = "labExcelFile"
        Me.labExcelFile.Size = New System.Drawing.Size(120, 23)
        Me.labExcelFile.TabIndex = 19
        Me.labExcelFile.Text = "Excel Dateiname"
        Me.labExcelFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbExcelFileName
        '
        Me.txbExcelFileName.Location = New System.Drawing.Point(128, 80)
        Me.txbExcelFileName.Name = "txbExcelFileName"
        Me.txbExcelFileName.Size = New System.Drawing.Size(208, 21)
        Me.txbExcelFileName.TabIndex = 5
        '
        'labIntervallo
        '
        Me.labIntervallo.Location = New System.Drawing.Point(224, 16)
        Me.labIntervallo.Name = "labIntervallo"
        Me.labIntervallo.Size = New System.Drawing.Size(72, 23)
        Me.labIntervallo.TabIndex = 20
        Me.labIntervallo.Text = "Zeitraum:"
        Me.labIntervallo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labInfoStatus
        '
        Me.labInfoStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labInfoStatus.BackColor = System.Drawing.SystemColors.Info
        Me.labInfoStatus.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInfoStatus.Location = New System.Drawing.Point(8, 208)
        Me.labInfoStatus.Name = "labInfoStatus"
        Me.labInfoStatus.Size = New System.Drawing.Size(560, 88)
        Me.labInfoStatus.TabIndex = 2
        Me.labInfoStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupExcelExport
        '
        Me.GroupExcelExport.BackColor = System.Drawing.Color.Orange
        Me.GroupExcelExport.Controls.Add(Me.labInfoExport)
        Me.GroupExcelExport.Controls.Add(Me.CheckOpenExcel)
        Me.GroupExcelExport.Controls.Add(Me.labInfoExcelFile)
        Me.GroupExcelExport.Controls.Add(Me.ProgressBarExport)
        Me.GroupExcelExport.Controls.Add(Me.labData)
        Me.GroupExcelExport.Controls.Add(Me.DateTimeA)
        Me.GroupExcelExport.Controls.Add(Me.butExcelBrowse)
        Me.GroupExcelExport.Controls.Add(Me.labExcelPath)
        Me.GroupExcelExport.Controls.Add(Me.txbExcelPath)
        Me.GroupExcelExport.Controls.Add(Me.butGo)
        Me.GroupExcelExport.Controls.Add(Me.labExcelFile)
        Me.GroupExcelExport.Controls.Add(Me.txbExcelFileName)
        Me.GroupExcelExport.Controls.Add(Me.labIntervallo)
        Me.GroupExcelExport.Controls.Add(Me.labDittaKey)
        Me.GroupExcelExport.Controls.Add(Me.labSiglaDitta)
        Me.GroupExcelExport.Controls.Add(Me.labDataDa)
        Me.GroupExcelExport.Controls.Add(Me.DateTimeDa)
        Me.GroupExcelExport.Location = New System.Drawing.Point(8, 48)
        Me.GroupExcelExport.Name = "GroupExcelExport"
        Me.GroupExcelExport.Size = New System.Drawing.Size(560, 160)
        Me.GroupExcelExport.TabIndex = 0
        Me.GroupExcelExport.TabStop = False
        Me.GroupExcelExport.Text = "Excel Export"
        '
        'labInfoExport
        '
        Me.labInfoExport.Location = New System.Drawing.Point(8, 104)
        Me.labInfoExport.Name = "labInfoExport"
        Me.labInfoExport.Size = New System.Drawing.Size(328, 23)
        Me.labInfoExport.TabIndex = 24
        Me.labInfoExport.Text = "Der Export auf Excel kann sehr lange dauern"
        Me.labInfoExport.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'CheckOpenExcel
        '
        Me.CheckOpenExcel.Checked = True
        Me.CheckOpenExcel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckOpenExcel.Location = New System.Drawing.Point(344, 104)
        Me.CheckOpenExcel.Name = "CheckOpenExcel"
        Me.CheckOpenExcel.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckOpenExcel.Size = New System.Drawing.Size(200, 16)
        Me.CheckOpenExcel.TabIndex = 23
        Me.CheckOpenExcel.Text = "anschliessend Excel öffnen"
        '
        'labInfoExcelFile
        '
        Me.labInfoExcelFile.Location = New System.Drawing.Point(344, 80)
        Me.labInfoExcelFile.Name = "labInfoExcelFile"
        Me.labInfoExcelFile.Size = New System.Drawing.Size(120, 23)
        Me.labInfoExcelFile.TabIndex = 22
        Me.labInfoExcelFile.Text = "(ohne Xls Endung)"
        Me.labInfoExcelFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBarExport
        '
        Me.ProgressBarExport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarExport.Location = New System.Drawing.Point(8, 128)
        Me.ProgressBarExport.Name = "ProgressBarExport"
        Me.ProgressBarExport.Size = New System.Drawing.Size(456, 16)
        Me.ProgressBarExport.Step = 1
        Me.ProgressBarExport.TabIndex = 21
        '
        'txbPwd
        '
        Me.txbPwd.Location = New System.Drawing.Point(160, 216)
        Me.txbPwd.Name = "txbPwd"
        Me.txbPwd.Size = New System.Drawing.Size(100, 21)
        Me.txbPwd.TabIndex = 0
        '
        'daSelArchivio
        '
        Me.daSelArchivio.SelectCommand = Me.SqlSelectCommand1
        Me.daSelArchivio.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "SelArchivio", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("CauDeu", "CauDeu"), New System.Data.Common.DataColumnMapping("CauIta", "CauIta"), New System.Data.Common.DataColumnMapping("DataOperaz", "DataOperaz"), New System.Data.Common.DataColumnMapping("DataDoc", "DataDoc"), New System.Data.Common.DataColumnMapping("NumDoc", "NumDoc"), New System.Data.Common.DataColumnMapping("CliID", "CliID"), New System.Data.Common.DataColumnMapping("RagioneSoc", "RagioneSoc"), New System.Data.Common.DataColumnMapping("ModID", "ModID"), New System.Data.Common.DataColumnMapping("MisID", "MisID"), New System.Data.Common.DataColumnMapping("ColID", "ColID"), New System.Data.Common.DataColumnMapping("Quantita", "Quantita"), New System.Data.Common.DataColumnMapping("Prezzo", "Prezzo"), New System.Data.Common.DataColumnMapping("Importo", "Importo"), New System.Data.Common.DataColumnMapping("Valuta", "Valuta"), New System.Data.Common.DataColumnMapping("Cambio", "Cambio"), New System.Data.Common.DataColumnMapping("DescMod", "DescMod"), New System.Data.Common.DataColumnMapping("DescMis", "DescMis"), New System.Data.Common.DataColumnMapping("DescCol", "DescCol"), New System.Data.Common.DataColumnMapping("Gruppo", "Gruppo"), New System.Data.Common.DataColumnMapping("Note", "Note"), New System.Data.Common.DataColumnMapping("TabID", "TabID"), New System.Data.Common.DataColumnMapping("Sconto", "Sconto"), New System.Data.Common.DataColumnMapping("Cap", "Cap"), New System.Data.Common.DataColumnMapping("Localita", "Localita"), New System.Data.Common.DataColumnMapping("Provincia", "Provincia"), New System.Data.Common.DataColumnMapping("Nazione", "Nazione")})})
        '
        'SqlSelectCommand1
        '
        Me.SqlSelectCommand1.CommandText = resources.GetString("SqlSelectCommand1.CommandText")
        Me.SqlSelectCommand1.Connection = Me.SqlConn
        Me.SqlSelectCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@DataDa", System.Data.SqlDbType.DateTime, 8, "DataDoc"), New System.Data.SqlClient.SqlParameter("@DataA", System.Data.SqlDbType.DateTime, 8, "DataDoc")})
        '
        'DsStat1
        '
        Me.DsStat1.DataSetName = "dsStat"
        Me.DsStat1.Locale = New System.Globalization.CultureInfo("de-DE")
        Me.DsStat1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'StatArcForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(576, 302)
        Me.Controls.Add(Me.GroupExcelExport)
        Me.Controls.Add(Me.labInfo1)
        Me.Controls.Add(Me.labInfoStatus)
        Me.Controls.Add(Me.txbPwd)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "StatArcForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Archivsauswertungen"
        Me.GroupExcelExport.ResumeLayout(False)
        Me.GroupExcelExport.PerformLayout()
        CType(Me.DsStat1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labInfo1 As System.Windows.Forms.Label
    Friend WithEvents txbExcelPath As System.Windows.Forms.TextBox
    Friend WithEvents labExcelPath As System.Windows.Forms.Label
    Friend WithEvents labDittaKey As System.Windows.Forms.Label
    Friend WithEvents labSiglaDitta As System.Windows.Forms.Label
    Friend WithEvents labDataDa As System.Windows.Forms.Label
    Friend WithEvents DateTimeDa As System.Windows.Forms.DateTimePicker
    Friend WithEvents labData As System.Windows.Forms.Label
    Friend WithEvents DateTimeA As System.Windows.Forms.DateTimePicker
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents butExcelBrowse As System.Windows.Forms.Button
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents butGo As System.Windows.Forms.Button
    Friend WithEvents labExcelFile As System.Windows.Forms.Label
    Friend WithEvents txbExcelFileName As System.Windows.Forms.TextBox
    Friend WithEvents labIntervallo As System.Windows.Forms.Label
    Friend WithEvents labInfoStatus As System.Windows.Forms.Label
    Friend WithEvents GroupExcelExport As System.Windows.Forms.GroupBox
    Friend WithEvents txbPwd As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBarExport As System.Windows.Forms.ProgressBar
    Friend WithEvents daSelArchivio As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DsStat1 As Stat.dsStat
    Friend WithEvents labInfoExcelFile As System.Windows.Forms.Label
    Friend WithEvents CheckOpenExcel As System.Windows.Forms.CheckBox
    Friend WithEvents labInfoExport As System.Windows.Forms.Label
End Class
