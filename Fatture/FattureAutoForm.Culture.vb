' Reads the configured culture name and makes it this thread's UI culture.
Imports Config

Partial Public Class FattureAutoForm
    Inherits System.Windows.Forms.Form

    Private Sub CfgCulture()
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        ' Only the UI culture changes; an unrecognized name throws CultureNotFoundException.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LocCulture)
    End Sub

End Class
