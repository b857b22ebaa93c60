' Stand-in for the vendor's class Config.Config (New Config.Config): the same settings, culture,
' folder, connection, PDFCreator, licence and mail members as the module Config.Cfg (Cfg.vb), which
' does the work. The members are Shared, so they also answer through a variable never set to an
' instance, as some parts use one.
Namespace Config

    Public Class Config

        Public Shared Function ReadCfg(ByVal key As String) As String
            Return Cfg.ReadCfg(key)
        End Function

        Public Shared Function WriteCfg(ByVal key As String, ByVal value As String) As Boolean
            Return Cfg.WriteCfg(key, value)
        End Function

        Public Shared Sub LoadDOM(Optional ByVal reload As Boolean = True)
            Cfg.LoadDOM(reload)
        End Sub

        Public Shared ReadOnly Property xItem As Hashtable
            Get
                Return Cfg.xItem
            End Get
        End Property

        Public Shared ReadOnly Property xItemAttr As Hashtable
            Get
                Return Cfg.xItemAttr
            End Get
        End Property

        Public Shared Function ReadClientServerCfgItem() As Hashtable()
            Return Cfg.ReadClientServerCfgItem()
        End Function

        Public Shared Function WriteClientServerConfigItem(ByVal items As Hashtable()) As Boolean
            Return Cfg.WriteClientServerConfigItem(items)
        End Function

        Public Shared Property CfgMessage As String
            Get
                Return Cfg.CfgMessage
            End Get
            Set(ByVal value As String)
                Cfg.CfgMessage = value
            End Set
        End Property

        Public Shared Property CfgCulture As String
            Get
                Return Cfg.CfgCulture
            End Get
            Set(ByVal value As String)
                Cfg.CfgCulture = value
            End Set
        End Property

        Public Shared Property CfgName As String
            Get
                Return Cfg.CfgName
            End Get
            Set(ByVal value As String)
                Cfg.CfgName = value
            End Set
        End Property

        Public Shared Property EmailAttachPath As String()
            Get
                Return Cfg.EmailAttachPath
            End Get
            Set(ByVal value As String())
                Cfg.EmailAttachPath = value
            End Set
        End Property

        Public Shared Function VarCulture(ByVal culture As String) As String
            Return Cfg.VarCulture(culture)
        End Function

        Public Shared Function PkgCulture(ByVal pkgName As String) As String
            Return Cfg.PkgCulture(pkgName)
        End Function

        Public Shared Function GetDittaKeyNbr() As String
            Return Cfg.GetDittaKeyNbr()
        End Function

        Public Shared ReadOnly Property DevFolderPath As String
            Get
                Return Cfg.DevFolderPath
            End Get
        End Property

        Public Shared ReadOnly Property DevMachineName As String
            Get
                Return Cfg.DevMachineName
            End Get
        End Property

        Public Shared ReadOnly Property BelvevikAppDataFolderPath As String
            Get
                Return Cfg.BelvevikAppDataFolderPath
            End Get
        End Property

        Public Shared ReadOnly Property SimoAppDataFolderPath As String
            Get
                Return Cfg.SimoAppDataFolderPath
            End Get
        End Property

        Public Shared Function ValidModello(ByVal modID As String) As Boolean
            Return Cfg.ValidModello(modID)
        End Function

        Public Shared Function ValidFileName(ByVal name As String, Optional ByVal remove As Boolean = True) As String
            Return Cfg.ValidFileName(name, remove)
        End Function

        Public Shared Function IsValidEmail(ByVal addresses As String) As Boolean
            Return Cfg.IsValidEmail(addresses)
        End Function

        Public Shared Function CurrentConnections(ByVal pkgName As String) As String()
            Return Cfg.CurrentConnections(pkgName)
        End Function

        Public Shared Function GetCurrentCliForConnectionString(ByVal pkgName As String) As String
            Return Cfg.GetCurrentCliForConnectionString(pkgName)
        End Function

        Public Shared Function SetNewCatalogIntoConnStr(ByVal connStr As String, ByVal catalog As String) As String
            Return Cfg.SetNewCatalogIntoConnStr(connStr, catalog)
        End Function

        Public Shared ReadOnly Property PdfCreaRequiredVersion As String
            Get
                Return Cfg.PdfCreaRequiredVersion
            End Get
        End Property

        Public Shared ReadOnly Property PdfCreaRequiredPrinterName As String
            Get
                Return Cfg.PdfCreaRequiredPrinterName
            End Get
        End Property

        Public Shared Function GetPDFCreatorProperties() As String()
            Return Cfg.GetPDFCreatorProperties()
        End Function

        Public Shared Function GetPkgLevel(ByVal pkgName As String) As String
            Return Cfg.GetPkgLevel(pkgName)
        End Function

        Public Shared Function GetOptions(ByVal pkgName As String) As String
            Return Cfg.GetOptions(pkgName)
        End Function

        Public Shared Function DeCripta(ByVal value As String) As String
            Return Cfg.DeCripta(value)
        End Function

        Public Shared Function SendEASendMail(ByVal MailParam() As String, ByVal SmtpParam() As String) As String
            Return Cfg.SendEASendMail(MailParam, SmtpParam)
        End Function

    End Class

End Namespace
