#Region " Option && Import "

Option Explicit On 
Option Strict On

Imports System
Imports System.Data.SqlClient


#End Region

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
