' Holds the price form's shared state and builds it. The constructor runs CfgCulture before
' InitializeComponent, so that setup precedes creation of the designer controls. It then attaches
' thumbnails to the OpenFileImage dialog, which exists only after InitializeComponent. Dispose
' releases the component container and then the base form.
Imports Config.DataLayer
Imports ControlsDorribex.MySplashScreen
Imports Impostazioni.Lingue
Imports ModelliMisure.GetPrezziDB.Filter
Imports PrezziElab.DB
Imports TabListePrezzi.ListinoEnum

Partial Public Class PrezziForm
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form

    Private WordDocIdx As Integer = 0
    Private Cfg As New Config.Config
    ''' <summary>
    ''' Starts at -1, which is not a valid row index.
    ''' </summary>
    Private HitRow As Integer = -1

    Private ExportPath As String = ""
    Private ExportjpgPhotoResolution As String = "FotoLow"
    ''' <summary>
    ''' Rows are generic, Deu, Ita, Eng, Esp and Fra; columns are header, cover, second cover, page,
    ''' second page and back; for example FotoLocal(2, 3) is "PaginaPathIta".
    ''' </summary>
    Private FotoLocal As String(,) = {
    {"HeaderPath", "CopertinaPath", "Copertina1Path", "PaginaPath", "Pagina1Path", "RetroPath"},
    {"HeaderPathDeu", "CopertinaPathDeu", "Copertina1PathDeu", "PaginaPathDeu", "Pagina1PathDeu", "RetroPathDeu"},
    {"HeaderPathIta", "CopertinaPathIta", "Copertina1PathIta", "PaginaPathIta", "Pagina1PathIta", "RetroPathIta"},
    {"HeaderPathEng", "CopertinaPathEng", "Copertina1PathEng", "PaginaPathEng", "Pagina1PathEng", "RetroPathEng"},
    {"HeaderPathEsp", "CopertinaPathEsp", "Copertina1PathEsp", "PaginaPathEsp", "Pagina1PathEsp", "RetroPathEsp"},
    {"HeaderPathFra", "CopertinaPathFra", "Copertina1PathFra", "PaginaPathFra", "Pagina1PathFra", "RetroPathFra"}
    }
    Private SelectedListino As String = ""

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to each document's print events.
    ''' </summary>
    Private WithEvents PrintPriceSheet As New System.Drawing.Printing.PrintDocument
    Private WithEvents PrintPriceList As New System.Drawing.Printing.PrintDocument
    Private ListViewPrint As New ListView
    Private TabArtGruppiBaseFilter As String = "VisListini = True"
    Private SpWearTabID() As String = {"", "", ""}

    Private ExportExcelAdvanced As Boolean = False
    Private ExportExcelSizeAsString As Boolean = False
    Private ExportExcelModellInfo As Boolean = False

    Public Sub New()
        CfgCulture()
        InitializeComponent()
        MonoCompat.FileDialogThumbnails.Attach(OpenFileImage)
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees that the base Dispose runs even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
