Imports System.Math
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports system.IO
 

Partial Public Class FattureAutoForm
    Inherits System.Windows.Forms.Form

#Region " Codice generato da Progettazione Windows Form "

#End Region


End Class
