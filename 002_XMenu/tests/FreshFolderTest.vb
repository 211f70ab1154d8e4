''' <summary>
''' Runs each test in a fresh folder of its own, where the program keeps its settings file.
''' </summary>
Public MustInherit Class FreshFolderTest

    Protected folder As String

    <SetUp>
    Public Sub UseFreshFolder()
        folder = IO.Path.Combine(IO.Path.GetTempPath(), "XMenu.Tests." & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
        myPrefs = New XMLSettings.Settings("XMenuSettings")
    End Sub

    <TearDown>
    Public Sub RemoveFolder()
        Environment.CurrentDirectory = IO.Path.GetTempPath()
        IO.Directory.Delete(folder, True)
    End Sub

    ''' <summary>Runs the action on the first open form of type T once a modal loop shows it.</summary>
    Protected Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each shown As Form In Application.OpenForms
                                       If TypeOf shown Is T Then
                                           timer.Dispose()
                                           action(CType(shown, T))
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

End Class
