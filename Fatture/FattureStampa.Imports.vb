Imports System.Data.SqlClient
Imports System.IO.File
Imports System.Drawing.Printing
Imports System.Windows
Imports System.Math
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports ModuloGlobal
Imports ModuloPrinta
Imports PDFCreator.ComWrapper


Partial Public Class FattureStampa
    Inherits System.Windows.Forms.Form

End Class
