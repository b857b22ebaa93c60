' Field defaults and setup for a Windows Forms form: configuration, email account settings, column
' widths and invoice values. The constructor runs CfgCulture and sets ciEnUs before
' InitializeComponent, and Dispose releases the component container before the base form.
Imports System.Globalization
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports Config


Partial Public Class E_FatturaForm
    Inherits System.Windows.Forms.Form

    Dim Cfg As Config.Config = New Config.Config
    Dim QueryPoolCli As Boolean = false
    Dim DocEditPeriodo As Integer = 120
    Dim CurrInsegna As String = ""
    Dim CurrLayout As String = "woodcarvings"

    Dim EmailAccountName() As String =
        {"StrEmailAccountDesc", 'Descrizione dell'account Email
         "StrEmailAccountAddress", 'Indirizzo Email
         "StrEmailAccountServer",  'Indirizzo Server
         "StrEmailAccountUser",    'Email utente
         "StrEmailAccountPwd",     'Password
         "StrEmailAccountPort",     'Porta del server Pop3
         "StrEmailAccountSslType"} 'Tipo di protezione SSL
    ''' <summary>
    ''' The upper bound is EmailAccountName.Length - 1, so there is one slot per name (seven),
    ''' matched by index; it only works because EmailAccountName is initialized first.
    ''' </summary>
    Dim EmailAccountData(EmailAccountName.Length - 1) As String
    ''' <summary>
    ''' A VB upper bound of 8 gives nine elements.
    ''' </summary>
    Dim ProdFieldWidthWood(8) As Single
    Dim ProdFieldWidthUniv(8) As Single
    Dim isTest As Boolean = False
    Dim DefIvaID As String = "I20"
    Dim FE_TolleranzaPrezzoTotale As Decimal = 0.0099D
	Dim isFatturaAutomatica As Boolean = False
    Dim ArchAllCliFilter As String = " tutti"
    Dim AttivaAllegatiPdf As Boolean = True

    Public Sub New()
        CfgCulture()
        ciEnUs = New CultureInfo("en-US")
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally runs the base Dispose even if components.Dispose throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
