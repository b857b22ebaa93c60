' Mono workaround for the parts' picture dialogs (not a vendor library): Mono's file dialog makes the
' thumbnails of the pictures of the folder it lists on a thread of its own, which waits for the UI thread
' (Invoke) while it holds a lock, and the UI thread takes that lock to stop the thread when the folder is
' changed or the dialog closes (MWFFileView.StopThumbnailCreation). A pick made while the thumbnails are
' made can so hang the program for good. On a new machine (no ~/.mono/mwf_config) the first dialog lists
' the program's own folder, with its No_Image pictures. Attach lets the thread make the thumbnails
' without waiting for the UI thread (they show as the list is drawn next), so the lock is never held
' then. Under .NET the dialog has no such members and nothing is done.
Imports System.Collections
Imports System.Reflection

Namespace MonoCompat

    Public Module FileDialogThumbnails

        Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Private ReadOnly Vfs As FieldInfo = GetType(FileDialog).GetField("vfs", Flags)
        Private ReadOnly FileView As FieldInfo = GetType(FileDialog).GetField("mwfFileView", Flags)
        Private ReadOnly UpdateDelegate As FieldInfo = Vfs?.FieldType.GetField("updateDelegate", Flags)
        Private ReadOnly Creator As FieldInfo = FileView?.FieldType.GetField("thumbCreator", Flags)
        Private ReadOnly CreatorDelegate As FieldInfo = Creator?.FieldType.GetField("thumbnailDelegate", Flags)

        Private Class Update
            Public Original As [Delegate]
            Public View As Object
            Public Sub Run(ByVal folders As ArrayList, ByVal files As ArrayList)
                Original.DynamicInvoke(folders, files)
                Dim thumbs As Object = Creator.GetValue(View)
                If thumbs IsNot Nothing Then CreatorDelegate.SetValue(thumbs, Nothing)
            End Sub
        End Class

        Public Sub Attach(ByVal dialog As FileDialog)
            If UpdateDelegate Is Nothing OrElse CreatorDelegate Is Nothing Then Return
            Dim fs As Object = Vfs.GetValue(dialog)
            Dim u As New Update With {.Original = CType(UpdateDelegate.GetValue(fs), [Delegate]), .View = FileView.GetValue(dialog)}
            UpdateDelegate.SetValue(fs, [Delegate].CreateDelegate(UpdateDelegate.FieldType, u, GetType(Update).GetMethod("Run")))
        End Sub

    End Module

End Namespace
