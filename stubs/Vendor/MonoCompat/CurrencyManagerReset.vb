' Mono workaround for the list managers of the parts' forms (not a vendor library): after a new RowFilter of its list
' Mono's CurrencyManager keeps its old position even where the list is now shorter (the filled
' DataView reports no Reset to it), and the next move (Position = …, EndCurrentEdit) then fails with
' "list position". .NET's manager is on the last row (or on none) in that case; Clamp does the same
' under Mono. Under .NET the manager has no such field and nothing is done.
Imports System.Reflection

Namespace MonoCompat

    Public Module CurrencyManagerReset

        Private ReadOnly PositionField As FieldInfo = GetType(CurrencyManager).GetField("listposition", BindingFlags.Instance Or BindingFlags.NonPublic)

        Public Sub Clamp(ByVal cm As BindingManagerBase)
            If PositionField Is Nothing OrElse Not TypeOf cm Is CurrencyManager Then Return
            If CInt(PositionField.GetValue(cm)) >= cm.Count Then PositionField.SetValue(cm, cm.Count - 1)
        End Sub

    End Module

End Namespace
