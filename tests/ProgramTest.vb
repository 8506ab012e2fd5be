''' <summary>
''' Each test starts from the prepared program folder, with no dialog answers left from another.
''' </summary>
<Collection("Program")>
Public MustInherit Class ProgramTest
    Protected Sub New()
        App.Prepare()
        UI.Run(Sub() UI.Reset())
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramEnd)
End Class

''' <summary>
''' After the last test, disposes the windows that are left, so that none is finalized at exit.
''' </summary>
Public Class ProgramEnd
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.Run(AddressOf UI.DisposeAll)
    End Sub
End Class
