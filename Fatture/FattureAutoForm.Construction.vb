Imports System.Globalization

Partial Public Class FattureAutoForm
    Inherits Form

    Sub New()
        CfgCulture()
        ' Fixed en-US culture, so number formatting does not follow the user's regional settings.
        ciEnUs = New CultureInfo("en-US")
        ' La chiamata è richiesta da Progettazione.
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components can still be Nothing here, so it is checked before disposing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form is still disposed if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Inserito qui per essere accessibile da tutte le routine del form
    Dim Cfg As New Config.Config
    Dim Ctl As New Config.Control
    Dim isNuoveFattureAuto As Boolean = False

    Dim AllCli As Int32 = 0

    Dim isAutoFattToSave As Boolean = False
    Dim maxDataInizio As DateTime = New DateTime(2000, 1, 1)
    ' Fai una domanda se si stanno per generare più di xxx fatture!
    Dim AutoFattureCountWarning As Int32 = 250

End Class
