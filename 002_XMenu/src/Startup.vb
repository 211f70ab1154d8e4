''' <summary>
''' The program's shared objects and its start: the splash, then the tray icon.
''' </summary>
Public Module Startup

    Public fNoteIcon As form_NoteIcon
    Public myPrefs As XMLSettings.Settings
    Public myAutoUpdate As AutoUpdate
    Public thisApp As AssemblyInfo

    Public Sub Main()
        Application.EnableVisualStyles()
        myPrefs = New XMLSettings.Settings("XMenuSettings")
        thisApp = New AssemblyInfo
        myAutoUpdate = New AutoUpdate
        fNoteIcon = New form_NoteIcon

        Dim splash As New form_Splash
        splash.Show()

        fNoteIcon.generateMenu()
        fNoteIcon.SetAccessMethods("start")
        myAutoUpdate.AutoUpdate_OnAppStart()
        ' The tray form stays hidden; its icon and menu are the program's face, and Quit ends it.
        Application.Run()
    End Sub

End Module
