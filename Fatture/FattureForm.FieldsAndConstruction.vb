' Holds the form's per-instance state as field initializers, builds the form with culture
' configured before designer code runs, and releases designer components when the form is
' disposed.
Imports System.ComponentModel
Imports Config.Entity
Imports System.Drawing.Printing
Imports System.text
Imports System.Globalization

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

    Dim PackageCountry As String = "IT"
    Dim DefIvaID As String = "I20"
    Dim DefNoIvaID As String = "E10"
    Dim EuIvaID As String = "N41"
    Dim NoEuIvaID As String = "N81"
    Dim DescFldName As String = "DescMod"
    Dim ProgUnivocoInizioAnno As String = ""
    Dim FormDiffWidth As Integer = 0
    Dim MaxDocColumnWidth As Integer = 130
    ''' <summary>
    ''' Both row trackers start at -1, which lies below every valid row index.
    ''' </summary>
    Dim TipHitRow As Integer = -1
    Dim CliFilter As String = ""
    Dim FatDocFilter As String = ""

    Dim IsSkipToField As Boolean = False
    Dim NextColNbr As Integer = 1
    Dim HitRow As Integer = -1

    Dim Cfg As New Config.Config
    Dim Ctl As New Config.Control
    ''' <summary>
    ''' These three tables start empty for each new form instance.
    ''' </summary>
    Dim ImponibiliRighe As New Hashtable
    Dim IvaRighe As New Hashtable
    Dim Conti As New Hashtable
    Dim DocEditPeriodo As Integer = 120
    Dim DistributorID As Integer = 0

    Dim QueryPoolCli As Boolean = False
    Dim CurrInsegna As String = ""
    Dim CurrLayout As String = "woodcarvings"
    Dim CurrInsegnaBanca As String = ""
    Dim InitialInsegnaLayout As String = ""
    ''' <summary>
    ''' VB sizes arrays by upper bound, so this holds six widths, indexed 0 through 5.
    ''' </summary>
    Dim saveDGColumnWidth(5) As Integer

    Dim isContabilizza As Boolean = False
    Dim VenditeQdefArt As Integer = 0
    Dim SkipVenditeQdefArt As Boolean = False

    Public Sub New()
        ' Imposta subito la cultura internazionale per i numeri prima di InitializeComponent()
        CfgCulture()
        ' A separate en-US culture object is created here, apart from whatever culture CfgCulture
        ' sets.
        ciEnUs = New System.Globalization.CultureInfo("en-US")

        '       InitializeComponent() può utilizzare valori di default errati per linguaggio
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            If disposing Then
                ' Components are released only on explicit disposal, not when disposing is False.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
