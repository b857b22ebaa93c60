' Stand-in for the vendor's Config library, module Config.Cfg: the program's settings file, culture,
' folders, name checks, connection strings, the PDFCreator check values, the licence answers and the
' mail sender. The parts reach it as Config.Cfg.X, as bare X in files that import Config, and
' through the class Config.Config (Config.vb), which hands every call on to this module.
'
' Settings file: Config.xml beside the running program (AppDomain.CurrentDomain.BaseDirectory):
'   <config>
'     <client> <item key="connection">Data Source=…</item> … </client>   this workstation
'     <server> <item key="…">…</item> … </server>                        shared defaults (optional)
'   </config>
' A key reads from <client> first, then from <server>; a missing key reads as "". A key that stands
' in <server> is a "server" item (xItemAttr): saving it writes both parts.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

Namespace Config

    Public Module Cfg

        Private Const SettingsFileName As String = "Config.xml"

        Private cachedDoc As XDocument
        Private cachedStamp As DateTime
        Private lastItems As Hashtable = New Hashtable
        Private lastItemAttr As Hashtable = New Hashtable

        ''' <summary>Message of the last settings write or mail send ("" after a write that went well).</summary>
        Public Property CfgMessage As String = ""

        ''' <summary>Language ("Deu", "Ita", "Eng", …) of the texts in CfgMessage; callers set it before a send.</summary>
        Public Property CfgCulture As String = "Deu"

        ''' <summary>Name of the settings item the caller is working on (set by ReadCfg).</summary>
        Public Property CfgName As String = ""

        ''' <summary>
        ''' Files the next SendEASendMail attaches. Callers set it before each send; the send clears
        ''' it, so a later send without attachments (a test mail) attaches nothing.
        ''' </summary>
        Public Property EmailAttachPath As String()

#Region " Settings file "

        ''' <summary>Full path of the settings file beside the running program.</summary>
        Public ReadOnly Property SettingsFilePath As String
            Get
                Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, SettingsFileName)
            End Get
        End Property

        Private Function LoadDocument() As XDocument
            Dim file As String = SettingsFilePath
            If Not IO.File.Exists(file) Then
                cachedDoc = New XDocument(New XElement("config", New XElement("client")))
                cachedStamp = DateTime.MinValue
                Return cachedDoc
            End If
            Dim stamp As DateTime = IO.File.GetLastWriteTimeUtc(file)
            If cachedDoc Is Nothing OrElse stamp <> cachedStamp Then
                cachedDoc = XDocument.Load(file)
                cachedStamp = stamp
            End If
            Return cachedDoc
        End Function

        Private Function Part(ByVal doc As XDocument, ByVal name As String) As XElement
            Return doc.Root.Element(name)
        End Function

        Private Function PartItems(ByVal partElement As XElement) As Hashtable
            Dim h As New Hashtable
            If partElement Is Nothing Then Return h
            For Each it As XElement In partElement.Elements("item")
                Dim key As String = CStr(it.Attribute("key"))
                If key IsNot Nothing Then h(key) = it.Value
            Next
            Return h
        End Function

        Private Sub SetItem(ByVal partElement As XElement, ByVal key As String, ByVal value As String)
            For Each it As XElement In partElement.Elements("item")
                If CStr(it.Attribute("key")) = key Then
                    it.Value = value
                    Return
                End If
            Next
            partElement.Add(New XElement("item", New XAttribute("key", key), value))
        End Sub

        Private Sub SaveDocument(ByVal doc As XDocument)
            doc.Save(SettingsFilePath)
            cachedStamp = IO.File.GetLastWriteTimeUtc(SettingsFilePath)
        End Sub

        ''' <summary>
        ''' Value of a settings item: the workstation's value, else the shared one, else "". A value of
        ''' an item whose name ends in "Path" that starts with "~" is taken from the user's home
        ''' folder; the picture folder is created when it is missing.
        ''' </summary>
        Public Function ReadCfg(ByVal key As String) As String
            CfgName = key
            Dim doc As XDocument = LoadDocument()
            Dim value As Object = PartItems(Part(doc, "client"))(key)
            If value Is Nothing Then value = PartItems(Part(doc, "server"))(key)
            Dim s As String = If(value Is Nothing, "", CStr(value))
            If key.EndsWith("Path", StringComparison.Ordinal) AndAlso s.StartsWith("~") Then
                s = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) & s.Substring(1)
            End If
            If key = "PicturePath" AndAlso s <> "" AndAlso Not Directory.Exists(s) Then
                Directory.CreateDirectory(s)
            End If
            Return s
        End Function

        ''' <summary>Stores a settings item for this workstation (and in the shared part when it is a server item).</summary>
        Public Function WriteCfg(ByVal key As String, ByVal value As String) As Boolean
            Try
                Dim doc As XDocument = LoadDocument()
                Dim client As XElement = Part(doc, "client")
                If client Is Nothing Then
                    client = New XElement("client")
                    doc.Root.AddFirst(client)
                End If
                SetItem(client, key, If(value, ""))
                Dim server As XElement = Part(doc, "server")
                If server IsNot Nothing AndAlso PartItems(server).ContainsKey(key) Then SetItem(server, key, If(value, ""))
                SaveDocument(doc)
                CfgMessage = ""
                Return True
            Catch ex As Exception
                CfgMessage = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the settings file into xItem (every item with the value ReadCfg gives) and xItemAttr;
        ''' with reload the file is read again even when it has not changed.
        ''' </summary>
        Public Sub LoadDOM(Optional ByVal reload As Boolean = True)
            If reload Then cachedDoc = Nothing
            Dim doc As XDocument = LoadDocument()
            Dim client As Hashtable = PartItems(Part(doc, "client"))
            Dim server As Hashtable = PartItems(Part(doc, "server"))
            Dim all As New Hashtable(server)
            For Each k As Object In client.Keys
                all(k) = client(k)
            Next
            lastItems = all
            lastItemAttr = ItemAttributes(client, server)
        End Sub

        ''' <summary>Items read by the last LoadDOM.</summary>
        Public ReadOnly Property xItem As Hashtable
            Get
                Return lastItems
            End Get
        End Property

        ''' <summary>
        ''' Attribute of each item read by the last ReadClientServerCfgItem or LoadDOM: "server" for an
        ''' item that stands in the shared part, "client" for one of this workstation only.
        ''' </summary>
        Public ReadOnly Property xItemAttr As Hashtable
            Get
                Return lastItemAttr
            End Get
        End Property

        Private Function ItemAttributes(ByVal client As Hashtable, ByVal server As Hashtable) As Hashtable
            Dim attr As New Hashtable
            For Each k As Object In client.Keys
                attr(k) = "client"
            Next
            For Each k As Object In server.Keys
                attr(k) = "server"
            Next
            Return attr
        End Function

        ''' <summary>
        ''' The two parts of the settings: (0) this workstation's items, (1) the shared items, or
        ''' Nothing when the file has no shared part. Also sets xItemAttr.
        ''' </summary>
        Public Function ReadClientServerCfgItem() As Hashtable()
            Dim doc As XDocument = LoadDocument()
            Dim client As Hashtable = PartItems(Part(doc, "client"))
            Dim serverPart As XElement = Part(doc, "server")
            Dim server As Hashtable = If(serverPart Is Nothing, Nothing, PartItems(serverPart))
            lastItemAttr = ItemAttributes(client, If(server, New Hashtable))
            Return New Hashtable() {client, server}
        End Function

        ''' <summary>
        ''' Writes back the two parts read by ReadClientServerCfgItem (a Nothing part is left as it
        ''' is). CfgMessage is "" when the file was written, else the error.
        ''' </summary>
        Public Function WriteClientServerConfigItem(ByVal items As Hashtable()) As Boolean
            Try
                Dim doc As XDocument = LoadDocument()
                Dim names() As String = {"client", "server"}
                For i As Integer = 0 To Math.Min(items.Length, 2) - 1
                    If items(i) Is Nothing Then Continue For
                    Dim p As XElement = Part(doc, names(i))
                    If p Is Nothing Then
                        p = New XElement(names(i))
                        doc.Root.Add(p)
                    End If
                    For Each k As Object In items(i).Keys
                        SetItem(p, CStr(k), If(items(i)(k) Is Nothing, "", CStr(items(i)(k))))
                    Next
                Next
                SaveDocument(doc)
                CfgMessage = ""
                Return True
            Catch ex As Exception
                CfgMessage = ex.Message
                Return False
            End Try
        End Function

#End Region

#Region " Culture "

        ''' <summary>
        ''' The language suffix of a culture name, as the parts name their columns and texts:
        ''' "de"/"de-DE" → "Deu", "it" → "Ita", "en" → "Eng", "es" → "Esp", "fr" → "Fra"; any other → "Eng".
        ''' </summary>
        Public Function VarCulture(ByVal culture As String) As String
            Dim lang As String = If(culture, "").Trim().ToLowerInvariant()
            If lang.Length > 2 Then lang = lang.Substring(0, 2)
            Select Case lang
                Case "de" : Return "Deu"
                Case "it" : Return "Ita"
                Case "es" : Return "Esp"
                Case "fr" : Return "Fra"
                Case Else : Return "Eng"
            End Select
        End Function

        ''' <summary>The culture of a package: the item "culture&lt;package&gt;" when set, else "culture".</summary>
        Public Function PkgCulture(ByVal pkgName As String) As String
            Dim c As String = ReadCfg("culture" & pkgName)
            If c = "" Then c = ReadCfg("culture")
            Return c
        End Function

#End Region

#Region " Company, folders, development machine "

        ''' <summary>
        ''' Number n of the current company: the n (1…DitteListCount) whose item "DittaKey&lt;n&gt;"
        ''' equals "DittaKey"; "" when the list does not hold it.
        ''' </summary>
        Public Function GetDittaKeyNbr() As String
            Dim key As String = ReadCfg("DittaKey")
            Dim count As Integer
            If key = "" OrElse Not Integer.TryParse(ReadCfg("DitteListCount"), count) Then Return ""
            For n As Integer = 1 To count
                If ReadCfg("DittaKey" & n.ToString(CultureInfo.InvariantCulture)) = key Then Return n.ToString(CultureInfo.InvariantCulture)
            Next
            Return ""
        End Function

        ''' <summary>The vendor's development folder; the parts compare the working folder with it.</summary>
        Public ReadOnly Property DevFolderPath As String
            Get
                Return "C:\Dev"
            End Get
        End Property

        ''' <summary>The vendor's development machine: none here, so no machine name equals it.</summary>
        Public ReadOnly Property DevMachineName As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>Data folder of the Belvevik programs (help pages, logs), created when missing.</summary>
        Public ReadOnly Property BelvevikAppDataFolderPath As String
            Get
                Return AppDataFolder("Belvevik")
            End Get
        End Property

        ''' <summary>Data folder of the Simo programs, created when missing.</summary>
        Public ReadOnly Property SimoAppDataFolderPath As String
            Get
                Return AppDataFolder("Simo")
            End Get
        End Property

        Private Function AppDataFolder(ByVal name As String) As String
            Dim p As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), name)
            If Not Directory.Exists(p) Then Directory.CreateDirectory(p)
            Return p
        End Function

#End Region

#Region " Name checks "

        ''' <summary>A model code holds at most one "-" and does not end with "-".</summary>
        Public Function ValidModello(ByVal modID As String) As Boolean
            If modID Is Nothing OrElse modID.Trim() = "" Then Return False
            If modID.EndsWith("-") Then Return False
            Return modID.Split("-"c).Length <= 2
        End Function

        ''' <summary>
        ''' The text without the characters a file name cannot hold (\ / : * ? " &lt; &gt; | and the "@"
        ''' the import strips from supplier codes): removed, or each replaced by "_" when remove is False.
        ''' </summary>
        Public Function ValidFileName(ByVal name As String, Optional ByVal remove As Boolean = True) As String
            If name Is Nothing Then Return ""
            Dim sb As New System.Text.StringBuilder
            For Each c As Char In name
                If "\/:*?""<>|@".IndexOf(c) > -1 OrElse Char.IsControl(c) Then
                    If Not remove Then sb.Append("_"c)
                Else
                    sb.Append(c)
                End If
            Next
            Return sb.ToString()
        End Function

        ''' <summary>True when every ";"-separated address is a valid e-mail address.</summary>
        Public Function IsValidEmail(ByVal addresses As String) As Boolean
            If addresses Is Nothing OrElse addresses.Trim() = "" Then Return False
            For Each a As String In addresses.Split(";"c)
                If Not Regex.IsMatch(a.Trim(), "^([\w-]+(?:\.[\w-]+)*)@((?:[\w-]+\.)*\w[\w-]{0,66})\.([a-z]{2,6}(?:\.[a-z]{2})?)$", RegexOptions.IgnoreCase) Then Return False
            Next
            Return True
        End Function

#End Region

#Region " Connections "

        ''' <summary>
        ''' The connections of a package: (0) the package name, (1) its own connection string (item
        ''' "connection&lt;package&gt;"), "" when the package uses the main connection.
        ''' </summary>
        Public Function CurrentConnections(ByVal pkgName As String) As String()
            Return New String() {pkgName, ReadCfg("connection" & pkgName)}
        End Function

        ''' <summary>Connection to the customer and supplier tables of a package: its own, else the main one.</summary>
        Public Function GetCurrentCliForConnectionString(ByVal pkgName As String) As String
            Dim s As String = CurrentConnections(pkgName)(1)
            If s = "" Then s = ReadCfg("connection")
            Return s
        End Function

        ''' <summary>The connection string with its catalog (database) replaced.</summary>
        Public Function SetNewCatalogIntoConnStr(ByVal connStr As String, ByVal catalog As String) As String
            Dim b As New SqlConnectionStringBuilder(connStr)
            b.InitialCatalog = catalog
            Return b.ConnectionString
        End Function

#End Region

#Region " PDFCreator "

        ''' <summary>Version of the PDFCreator job queue the parts work with (the one in this library).</summary>
        Public ReadOnly Property PdfCreaRequiredVersion As String
            Get
                Return "2.0"
            End Get
        End Property

        ''' <summary>Name the PDF printer must have.</summary>
        Public ReadOnly Property PdfCreaRequiredPrinterName As String
            Get
                Return "PDFCreator"
            End Get
        End Property

        ''' <summary>
        ''' The PDFCreator found here: (0) its version, (1) its printer name, (2) its version as shown
        ''' to the user; all "" when no printer named PDFCreator is installed.
        ''' </summary>
        Public Function GetPDFCreatorProperties() As String()
            Try
                For Each p As String In PrinterSettings.InstalledPrinters
                    If p = PdfCreaRequiredPrinterName Then Return New String() {PdfCreaRequiredVersion, p, PdfCreaRequiredVersion}
                Next
            Catch ex As Exception
            End Try
            Return New String() {"", "", ""}
        End Function

#End Region

#Region " Licence, hidden values "

        ''' <summary>Licence stand-in: no package is licensed here, so the level is always "".</summary>
        Public Function GetPkgLevel(ByVal pkgName As String) As String
            Return ""
        End Function

        ''' <summary>Licence stand-in: no package options are licensed here, so the list is always "".</summary>
        Public Function GetOptions(ByVal pkgName As String) As String
            Return ""
        End Function

        ''' <summary>
        ''' No working decoder: the value is returned unchanged (a value kept in plain text in the
        ''' settings file stays usable; an encoded one stays encoded).
        ''' </summary>
        Public Function DeCripta(ByVal value As String) As String
            Return If(value, "")
        End Function

#End Region

#Region " Mail "

        ''' <summary>
        ''' Sends one mail through an SMTP server. MailParam: (0) sender, (1) recipients separated by
        ''' ";", (2) subject, (3) body, (4) signature image file or Nothing. SmtpParam: (0) server,
        ''' (1) user, (2) password, (3) port, (4) SSL mode (None, SSL/TLS, STARTTLS, Auto), (5) "1" asks
        ''' for a read receipt, (6) "1" sends the body as HTML (with the signature image inline).
        ''' The files in EmailAttachPath are attached. Returns "" when sent, else the error text.
        ''' </summary>
        Public Function SendEASendMail(ByVal MailParam() As String, ByVal SmtpParam() As String) As String
            Dim files() As String = EmailAttachPath
            EmailAttachPath = Nothing
            Dim result As String = MailSender.Send(MailParam, SmtpParam, files)
            If result = "" Then
                Select Case CfgCulture
                    Case "Ita" : CfgMessage = "Email inviata a " & MailParam(1)
                    Case "Deu" : CfgMessage = "E-Mail gesendet an " & MailParam(1)
                    Case Else : CfgMessage = "Email sent to " & MailParam(1)
                End Select
            Else
                CfgMessage = result
            End If
            Return result
        End Function

#End Region

    End Module

End Namespace
