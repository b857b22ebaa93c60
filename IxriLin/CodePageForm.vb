' Fills a combo box with code page labels when the form loads and selects the first one. Each
' selection change parses the number before the colon into the value returned by ImportCodePage.
' The OK button only closes the form, so the caller reads ImportCodePage afterwards to get the
' chosen code page.
Imports System.Windows.Forms
Public Class CodePageForm
    Dim _CodePage As Integer = 0
    Dim _VarCulture As String
    Public Property ImportCodePage() As Integer
        Get
            Return _CodePage
        End Get
        Set(ByVal Value As Integer)
            _CodePage = Value
        End Set
    End Property
    Public Property VarCulture As String
        Get
            Return _VarCulture
        End Get
        Set(value As String)
            _VarCulture = value
        End Set
    End Property

    Private Sub CodePageForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' index picks the column of list that supplies the labels; it stays 0, so the first column
        ' is always shown.
        Dim index As Short = 0

        'Hinzufügen der Codepages in die ComboCodePage
        Dim list(,) As String = {{"0: Standard", "0: standard", "0: standard"},
                                 {"1252: Windows", "1252: Windows", "1252: Windows"},
                                 {"850: MS-DOS PC-8 (Win2000)", "850: MS-DOS PC-8 (Win2000)", "850: PC-8 (Win2000)"},
                                 {"852: MS-DOS Multilingual", "852: MS-DOS Multilingual", "852: MS-DOS Multilingual"},
                                 {"65001: Unicode (UTF-8)", "65001:  Unicode (UTF-8)", "65001:  Unicode (UTF-8)"},
                                 {"65000: Unicode (UTF-7)", "65001:  Unicode (UTF-7)", "65001:  Unicode (UTF-7)"},
                                 {"20127: US-ASCII", "20127: US-ASCII", "20127: US-ASCII"}}
        For i As Integer = 0 To list.GetUpperBound(0)
            ComboCodePage.Items.Add(list(i, index))
        Next
        ' Selecting index 0 raises SelectedIndexChanged, which sets _CodePage to 0 from "0:
        ' Standard".
        ComboCodePage.SelectedIndex = 0
    End Sub

    Private Sub ComboCodePage_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboCodePage.SelectedIndexChanged
        If ComboCodePage.Text <> "" Then
            Dim str() As String
            ' Splitting "850: MS-DOS PC-8 (Win2000)" on ':' gives "850" as the first part, which
            ' CInt turns into 850.
            str = ComboCodePage.Text.Split(New [Char]() {":"c})
            _CodePage = CInt(str(0))
        End If
    End Sub

    Private Sub butOk_Click(sender As System.Object, e As System.EventArgs) Handles butOk.Click
        Me.Close()
    End Sub
End Class
