' The start program: its entry-form table and its refusal of unknown forms.
Public Class StartTests

    <Fact>
    Public Sub UnknownFormIsNotCreated()
        Assert.Null(Start.Program.CreateEntryForm("Nowhere.NoForm"))
    End Sub

End Class
