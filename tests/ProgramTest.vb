''' <summary>
''' Each test starts from the prepared program folder, with no dialog answers left from another.
''' </summary>
Public MustInherit Class ProgramTest
    Protected Sub New()
        App.Prepare()
        UI.Run(Sub() UI.Reset())
    End Sub
End Class
