' Mono workaround for the print previews of the parts' forms (not a vendor library): .NET's preview
' prints the document through a controller of its own and then gives the document its old controller
' back. Mono's PrintPreviewControl leaves its controller (a PrintControllerWithStatusDialog around its
' PreviewPrintController) on the document, and a later preview of the same document keeps that one
' instead of its own: the second preview shows no page, and a later Print() of the document (the PDF
' printer) goes into the old preview instead of to the printer. Release gives such a document the
' standard controller back; a document no preview left its controller on (always under .NET) is left
' as it is.
Imports System.Drawing.Printing
Imports System.Reflection

Namespace MonoCompat

    Public Module PreviewController

        Private ReadOnly Underlying As FieldInfo = GetType(PrintControllerWithStatusDialog).GetField("underlyingController", BindingFlags.Instance Or BindingFlags.NonPublic)

        Public Sub Release(ByVal doc As PrintDocument)
            Dim wrapped As PrintControllerWithStatusDialog = TryCast(doc.PrintController, PrintControllerWithStatusDialog)
            If wrapped Is Nothing OrElse Underlying Is Nothing Then Return
            If TypeOf Underlying.GetValue(wrapped) Is PreviewPrintController Then doc.PrintController = New StandardPrintController()
        End Sub

    End Module

End Namespace
