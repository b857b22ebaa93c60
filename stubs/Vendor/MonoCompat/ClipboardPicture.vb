' Mono workaround for pictures pasted through the clipboard (not a vendor library): Mono's X11
' clipboard hands a picture put there to no reader, not even to the program that put it there. The
' data object that Clipboard.GetDataObject then gives lists no format, and Clipboard.GetImage gives
' Nothing. Mono still keeps the picture in the clipboard data of its X11 driver (the static field
' Clipboard of XplatUIX11, a ClipboardData with the picture in image_source). GetDataObject gives
' the clipboard's data object, or, where that lists no format and the driver holds a picture, a data
' object with that picture. Under .NET there is no such driver and the clipboard's data object is
' given as it is.
Imports System.Reflection

Namespace MonoCompat

    Public Module ClipboardPicture

        Private ReadOnly Driver As FieldInfo = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11")?.GetField("Clipboard", BindingFlags.Static Or BindingFlags.NonPublic)
        Private ReadOnly Source As FieldInfo = Driver?.FieldType.GetField("image_source", BindingFlags.Instance Or BindingFlags.NonPublic)

        Public Function GetDataObject() As IDataObject
            Dim data As IDataObject = Clipboard.GetDataObject()
            If Source Is Nothing OrElse (data IsNot Nothing AndAlso data.GetFormats().Length > 0) Then Return data
            Dim held As Object = Driver.GetValue(Nothing)
            Dim picture As Image = If(held Is Nothing, Nothing, TryCast(Source.GetValue(held), Image))
            Return If(picture Is Nothing, data, New DataObject(DataFormats.Bitmap, picture))
        End Function

    End Module

End Namespace
