' Holds the report form's filter, print-layout and state fields, and sets up culture before
' building the controls, then releases the designer's components on disposal.
Option Explicit On

Imports Config.Environment
Imports FuncImp = Impostazioni.Funzioni_Impostazioni
Imports CnnImp = Impostazioni.Connections
Imports System.Data.SqlClient
Imports System.Globalization
Imports Config
Imports System.Drawing.Printing

Partial Public Class StatDocForm
    Inherits Form

    'Richiesto da Progettazione Windows Form

    Private IsPwd As Boolean = False
    Private isStatLocked As Boolean = False
    Private Cfg As New Config.Config
    Private CliFilter As String = ""
    Private ForFilter As String = ""
    Private GruppoFilter As String = ""
    Private CodiceFilter As String = ""
    ''' <summary>
    ''' WithEvents lets methods declared with Handles PrintDoc clauses receive this document's print
    ''' events.
    ''' </summary>
    Private WithEvents PrintDoc As New System.Drawing.Printing.PrintDocument
    Private DocsIdToPrint As New ArrayList
    Private BrushStd As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
    ''' <summary>
    ''' A bound of 9 gives ten entries, indices 0 through 9.
    ''' </summary>
    Private ProdFieldWidth(9) As Single
    ''' <summary>
    ''' Sized the same as ProdFieldWidth so a saved copy matches it entry for entry.
    ''' </summary>
    Private SaveProdFieldWidth(9) As Single
    Private CliBoxDesc(1) As String
    Private ProdFieldDesc(9) As String
    Private ProdFieldDescAlt1(2) As String
    Private ProdFieldDescAlt2(2) As String
    Private HeadLine1Desc(4) As String
    Private FootDesc(1) As String
    Private LoadAbort As Boolean = False

    Public Sub New()
        ' Culture setup runs before InitializeComponent builds the controls.
        CfgCulture()
        ciEnUs = New CultureInfo("en-US")
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, not from finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally, the base Dispose still runs if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
