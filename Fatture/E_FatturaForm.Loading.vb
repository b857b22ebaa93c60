' Prepares the invoice form when it loads. It first sets up the controls (the two date-time
' pickers, the disabled option groups and fresh warning and error lists), then reads the
' configuration, the company data and the license settings. Only when company data is present and
' no error was collected does it set the date range, load the tables and invoices, bind the fiscal
' regime combo and apply default selections. Otherwise the form closes.
Partial Class E_FatturaForm

    Inherits System.Windows.Forms.Form

    Public Property FatturaID As Integer

    Private Sub CfgCulture()

        ' IMPOSTARE LA CULTURE
        LocCulture = Cfg.ReadCfg("culture")
        ' Derives the culture value from the configured culture name. The next line changes only
        ' the UI culture used for resources, not the formatting culture.
        VarCulture = Cfg.VarCulture(LocCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LocCulture)

    End Sub


    Private Sub E_FatturaForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        Me.Refresh()

        Dim DataInizioGestioneEffetti As Date = CDate("#1/1/2019#")

        Dim FolderDev As String = System.Environment.CurrentDirectory
        Dim isDevFolder As Boolean = (FolderDev.StartsWith(Cfg.DevFolderPath) And (System.Environment.MachineName = Cfg.DevMachineName))

        Me.WindowState = FormWindowState.Normal

        ' LEGGO ICONE
        XmlImage = ImageSmall.Images(0)
        ' Icons are taken by position, so the order of images in ImageSmall matters.
        XmlPdfImage = ImageSmall.Images(1)

        ' DESELEZIONA TUTTE LE SEZIONI CON OPZIONE DA GROUPBOX
        GroupImpostFE.Enabled = False
        GroupImpostAutoFatt.Enabled = False
        RadioAutoFatt_PdfEmailPrivati.Enabled = False
        RadioAutoFatt_PdfEmailAll.Enabled = False

        ' IMPOSTA DA 
        DateTimeDa.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        DateTimeDa.CustomFormat = "dd.MM.yyyy HH:mm:ss"

        DateTimeA.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        DateTimeA.CustomFormat = "dd.MM.yyyy HH:mm:ss"

        FattureBindingSource.AllowNew = False

        ' The lists are recreated on every load, so the ErrorMsg.Count check below counts only
        ' messages added during this load.
        WarningMsg = New List(Of String)
        ErrorMsg = New List(Of String)

        ' LEGGE IMPOSTAZIONI (DA FILE DI CONFIGURAZIONE - NON DIPENDE DALLA DITTA)
        ReadConfiguration()

        ' LEGGE ANAGRAFICA (DIPENDE DALLA DITTA SELEZIONATA)
        LoadInsegnaLayout()

        ' APPLICA IMPOSTAZIONI DI LICENZA
        ApplyPackageLicenseSettings()

        ' CARICA ELENCO
        If DittaAnagrafe IsNot Nothing And ErrorMsg.Count = 0 Then

            ' TABELLE
            ' --------------------------------------------------------------------------------
            If Now.AddDays(DocEditPeriodo * -1) > DataInizioGestioneEffetti Then
                ' The range starts at whichever is later: the fixed start date or now minus
                ' DocEditPeriodo days. For example, with DocEditPeriodo = 30 the start is 30 days
                ' ago whenever that falls after 1 January 2019.
                DataInizioGestioneEffetti = Now.AddDays(DocEditPeriodo * -1)
            End If

            ' The range is set before LoadTables and LoadFatture run.
            DateTimeDa.Value = DataInizioGestioneEffetti
            DateTimeA.Value = Now

            LoadTables()

            ' ELENCO DOCUMENTI
            ' --------------------------------------------------------------------------------
            LoadFatture()

            ' DATI PER LE IMPOSTAZIONI
            ' --------------------------------------------------------------------------------
            LoadTxbFromControl()

            ComboRegimeFiscale.DataSource = TblRegimeFiscale
            ComboRegimeFiscale.ValueMember = "ID"
            ComboRegimeFiscale.DisplayMember = "RegimeDesc"

            ' combo periodicita di default sottopasso
            ComboCommPeriodicita.SelectedIndex = 0


            ' impostati radiobutton predefiniti
            RadioFattAll.Checked = True

            ' imposta pannello di conferma invio (codice dei radiobuttons)
            PanelEsito.Visible = False
            ' The panel moves up 21 pixels and grows by 21, so its bottom edge stays where it was.
            PanelEsito.Location = New Point(PanelEsito.Location.X, PanelEsito.Location.Y - 21)
            PanelEsito.Size = New Point(PanelEsito.Size.Width, PanelEsito.Size.Height + 21)

        Else
            ' Reached when company data is missing or any error was collected during setup.
            Me.Close()
        End If


    End Sub


End Class
