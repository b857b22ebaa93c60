' Collects a purchase-order ID plus CUP and CIG codes for the customer shown in the label, and
' exposes them through properties to whoever opened the dialog. OK and Cancel both run
' DatiOrdineOk, fill or clear the properties, set DialogResult, and clear ChkDati before closing.
' The Closing handler uses ChkDati to tell their closes from any other close, which it confirms
' first.
Imports System.ComponentModel
Public Class E_Dialog

    ''' <summary>
    ''' Stays True until a button handler clears it, so only closes not started by OK or Cancel get
    ''' the confirmation prompt in Closing.
    ''' </summary>
    Dim ChkDati As Boolean = True

    Public Property ClienteCaption As String
    Public Property IdDocumento As String
    Public Property CodiceCUP As String
    Public Property CodiceCIG As String

    Private Sub E_Dialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.labDatiOrdineAcq.Text = Me.ClienteCaption

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles butDatiordineacqOK.Click
        Dim arrRis() As String = DatiOrdineOk()
        ' An empty first element means the check passed; otherwise the pair is the error message
        ' and its caption.
        If arrRis(0) <> "" Then
            MessageBox.Show(arrRis(0), arrRis(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Me.IdDocumento = txbIdDocumento.Text.Trim
        Me.CodiceCUP = txbCodiceCUP.Text.Trim
        Me.CodiceCIG = txbCodiceCIG.Text.Trim

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ChkDati = False
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles butDatiordineacqCancel.Click

        Dim arrRis() As String = DatiOrdineOk()

        ' The confirmation appears only when the fields pass the check; failing input, including
        ' all-blank fields, cancels without asking.
        If arrRis(0) = "" Then
            arrRis = {"Vuoi veramente saltare l'immissione dei dati ordine acquisto?", "Immissione dati ordine d'acquisto"}
            If MessageBox.Show(arrRis(0), arrRis(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            End If
        End If

        Me.IdDocumento = ""
        Me.CodiceCUP = ""
        Me.CodiceCIG = ""
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ChkDati = False
        Me.Close()

    End Sub

    Private Sub E_Dialog_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        If Me.ChkDati Then
            Dim arrRis() As String = {"Vuoi veramente saltare l'immissione dei dati ordine acquisto?", "Immissione dati ordine d'acquisto"}
            If MessageBox.Show(arrRis(0), arrRis(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Me.IdDocumento = ""
                Me.CodiceCUP = ""
                Me.CodiceCIG = ""
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Else
                ' Answering No stops the close and keeps the dialog open.
                e.Cancel = True
            End If

        End If


    End Sub

    Private Function DatiOrdineOk() As String()
        Dim ris(1) As String
        ris(0) = ""
        ris(1) = "Controllo dati ordine d'acquisto"
        ' And binds tighter than Or, so the second clause just restates the failure: a blank ID,
        ' or both codes blank. For example, ID "A1" with only a CIG passes.
        If Not ((txbCodiceCUP.Text.Trim <> "" Or txbCodiceCIG.Text.Trim <> "") And txbIdDocumento.Text.Trim <> "") _
            AndAlso (txbIdDocumento.Text.Trim = "" Or txbCodiceCUP.Text.Trim = "" And txbCodiceCIG.Text.Trim = "") Then
            ris(0) = "Se i dati ordine d'acquisto sono richiesti, bisogna specificare il numero dell'ordine di acquisto e almeno uno dei codici CUP-CIG."
        End If
        Return ris
    End Function

End Class
