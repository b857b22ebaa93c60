' Builds and tears down this print form and declares the state its other members share: filter and
' sort strings, copy counts, caption arrays, column widths for two layouts, loading flags and PDF
' timing values. The constructor sets up culture before InitializeComponent, so designer code runs
' with it in place.
Imports Config
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Globalization
Imports ControlsSimosoft

Partial Public Class FattureStampa
    Inherits System.Windows.Forms.Form

#Disable Warning BC40000
#Disable Warning BC42302
#Region " Codice generato da Progettazione Windows Form "

    Public Sub New()
        CfgCulture()
        ' ciEnUs keeps a fixed en-US culture alongside whatever CfgCulture configures.
        ciEnUs = New CultureInfo("en-US")
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base class dispose even if disposing components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Dim CliFilter As String = ""
    Dim FatNumFilter As String = ""
    Dim DetailSort As String = ""
    Dim DescFldName As String = "DescMod"
    Dim DocNbrOfCopies(1) As Integer
    Dim Cfg As New Config.Config
    Dim DocPosition As New ArrayList

    Dim BrushStd As New SolidBrush(Color.Black)

    Dim IsLoading As Boolean = False
    Dim IsFormLoaded As Boolean = False

    Dim DocVisualPeriodo As Integer = 120

    ''' <summary>
    ''' Upper bound 8 gives nine slots, indices 0 to 8, matching ProdFieldDesc and both layout width
    ''' arrays.
    ''' </summary>
    Dim ProdFieldWidth(8) As Single

    Dim CliBoxDesc(1) As String
    Dim ProdFieldDesc(8) As String
    Dim HeadLine1Desc(2) As String
    Dim HeadLine2Desc(4) As String
    Dim HeadLine3Desc(2) As String
    Dim FootPagamDesc(2) As String
    Dim FootIvaDesc(3) As String
    Dim FootTotDesc(2) As String
    Dim SplitPayDesc(3) As String
    Dim SpedLine1Desc(2) As String
    Dim SpedLine2Desc(3) As String
    Dim SpedLine3Desc(3) As String
    Dim ScontoPagDesc(2) As String
    Dim IsDocsNomeCognome As Boolean = False

    Dim HorMove As Boolean = False
    Dim HorMoveDown As Boolean = False
    Dim QueryPoolCli As Boolean = False

    ''' <summary>
    ''' Starting one minute back puts the first timestamp 60000 ms earlier, far beyond the 860 ms in
    ''' PdfCreaRequiredMillisec.
    ''' </summary>
    Dim LastPdfCreaTime As DateTime = DateTime.Now.AddMinutes(-1)
    Dim PdfCreaRequiredMillisec As Integer = 860

    Dim CurrInsegna As String = ""
    Dim CurrLayout As String = "woodcarvings"

    Dim saveDGColumnWidth(6) As Integer

    Dim ProdFieldWidthWood(8) As Single
    Dim ProdFieldWidthUniv(8) As Single
    Dim isRicevutaElettronicaActive As Boolean = False

#End Region

End Class
#Enable Warning BC42302
#Enable Warning BC40000
