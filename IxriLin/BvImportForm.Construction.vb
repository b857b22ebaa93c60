Imports System.ComponentModel

Imports DataTable = System.Data.DataTable
Imports ExcelDataReader
Imports Config

Partial Public Class BvImportForm
    Inherits System.Windows.Forms.Form

    Dim MagTabID As String = "MAIN"     'ID della tabella contenente l'anagrafica principale Articoli

    Dim Cfg As New Config.Config
    Dim TipoImport As String = ""
    Dim StandardSelezColori As Boolean = False

    Public Sub New()
        ' Cultura Europea: il punto separa le migliaia e la virgola delimita i decimali IMPORTANTISSIMO !!!
        CfgCulture()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    '''''''''''''''''''''''
    ' Override del dispose
    '''''''''''''''''''''''
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when no component was added to it; the check avoids a
            ' NullReferenceException on dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base Dispose run even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Necessario per la finestra di progettazione Windows Form.

End Class
