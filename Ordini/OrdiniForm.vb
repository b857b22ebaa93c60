' Holds the state fields of an order form, sets the culture before the constructor builds the
' controls, and frees the component container when the form is disposed.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Dorribex.Utilities.CommonUtility
Imports Dorribex.Utilities.SQLUtility

Partial Public Class OrdiniForm
    Inherits System.Windows.Forms.Form
    'Declare the form components
    Private components As System.ComponentModel.IContainer

    Dim DescFldName As String = "DescMod"
    Dim HitRow As Integer = -1
    Dim ciEnUs As System.Globalization.CultureInfo
    Dim CliFilter As String = ""
    Dim OptionFilter As String = ""
    Dim DefaultRadioOrdini As String = "All"
    Dim IsSkipToField As Boolean = False
    Dim NextColNbr As Integer = 1
    Dim FormDiffWidth As Integer = 0
    Dim MaxDescColumnWidth As Integer = 560
    Dim IsCodTesto As Short = 0
    Dim LoopOrdiniWeb As Boolean = False
    Private ReadOnly Cfg As New Config.Config
    Private ReadOnly Ctl As New Config.Control
    Dim OrdEditPeriodo As Integer = 120
    Dim DistributorID As Integer = 0
    Dim QueryPoolCli As Boolean = False
    Dim CurrInsegna As String = ""
    Dim CurrLayout As String = "woodcarvings"
    Dim InitialInsegnaLayout As String = ""

    ''' <summary>
    ''' A VB array bound is the last index, so this holds seven widths (0 to 6) and the two arrays
    ''' below hold four each.
    ''' </summary>
    Dim saveDGColumnWidth(6) As Integer
    Dim saveControlsLocationX(3) As Integer
    Dim saveControlsWidth(3) As Integer

    Dim StrXmlDefImportPath As String = ""
    Dim VenditeQdefArt As Integer = 0
    Dim SkipVenditeQdefArt As Boolean = False

    Public Sub New()
        ' CfgCulture runs before InitializeComponent, so the designer code builds the controls
        ' afterwards.
        CfgCulture()
        ciEnUs = New System.Globalization.CultureInfo("en-US")
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is freed only on an explicit Dispose, not during finalization, and is
            ' skipped while it is Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally runs the base disposal even if freeing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
