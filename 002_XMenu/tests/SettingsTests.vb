''' <summary>
''' The settings store, and the tray menu it drives and launches.
''' </summary>
Public Class SettingsTests
    Inherits FreshFolderTest

    <Test>
    Public Sub SettingsRoundTripThroughTheFile()
        ' IconMenu is saved twice so that the second save must overwrite the first in place,
        ' leaving KeyCombo as the second key.
        myPrefs.SaveSettingStr("Preferences", "IconMenu", "0")
        myPrefs.SaveSettingInt("Preferences", "KeyCombo", 131137)
        myPrefs.SaveSettingStr("Preferences", "IconMenu", "1")
        myPrefs.SaveSettingStr("DisplayOrder", "3", "Word")

        ' A new instance keeps nothing from the first one, so these reads prove the values came
        ' back from the file.
        Dim reread As New XMLSettings.Settings("XMenuSettings")
        Assert.That(reread.GetSettingStr("Preferences", "IconMenu", "x"), [Is].EqualTo("1"))
        Assert.That(reread.GetSettingInt("Preferences", "KeyCombo", 0), [Is].EqualTo(131137))
        Assert.That(reread.GetSettingStr("Preferences", "Missing", "default"), [Is].EqualTo("default"))
        Dim all(,) As String = reread.GetSettingAll("Preferences")
        ' An upper bound of 1 means exactly two keys: IconMenu and then KeyCombo.
        Assert.That(all.GetUpperBound(0), [Is].EqualTo(1), "a saved key is changed in place, not added twice")
        Assert.That(all(1, 0) & "=" & all(1, 1), [Is].EqualTo("KeyCombo=131137"))
    End Sub

    <Test>
    Public Sub GetSettingAllIsNothingForAMissingOrEmptiedSection()
        ' No file exists yet in the fresh folder, so the section is missing.
        Assert.That(myPrefs.GetSettingAll("CustomEntry"), [Is].Null)
        myPrefs.SaveSettingStr("CustomEntry", "Editor", "1")
        ' After this the section is still in the file but has no keys, which GetSettingAll also
        ' reports as Nothing. Deleting Absent then changes nothing.
        myPrefs.DeleteKey("CustomEntry", "Editor")
        myPrefs.DeleteKey("CustomEntry", "Absent")
        Assert.That(myPrefs.GetSettingAll("CustomEntry"), [Is].Null)
    End Sub

    <Test>
    Public Sub MenuFollowsBuiltInsDisplayOrderAndCustomEntries()
        ' With Mail off and Calculator on, the order starts as Quit, Configure, Word, Excel,
        ' Appointment, Notepad, Calculator.
        myPrefs.SaveSettingStr("BuiltIn", "Mail", "0")
        myPrefs.SaveSettingStr("BuiltIn", "Calculator", "1")
        ' Notepad is moved to index 2, and then Calculator, with its indent, to index 3. That
        ' gives Quit, Configure, Notepad, indented Calculator, Word, Excel, Appointment.
        myPrefs.SaveSettingStr("DisplayOrder", "2", "Notepad")
        myPrefs.SaveSettingStr("DisplayOrder", "3", ">   Calculator")
        myPrefs.SaveSettingStr("CustomEntry", "Editor", "1")
        ' Only custom entries valued "1" are shown, so Editor comes last and Hidden is left out.
        myPrefs.SaveSettingStr("CustomEntry", "Hidden", "0")

        Dim tray As New form_NoteIcon
        tray.generateMenu()

        Dim names As New Collections.Generic.List(Of String)
        For Each item As ToolStripItem In tray.cmenu_Tray.Items
            names.Add(If(TypeOf item Is ToolStripSeparator, "-", item.Text))
        Next
        Assert.That(names, [Is].EqualTo(New String() {"Quit", "Configure", "-", "Notepad", "Word", "Excel", "Appointment", "Editor"}))
        ' Index 3 because the separator after Configure takes index 2. The indented Calculator
        ' sits in Notepad's submenu, not in the top level.
        Dim notepad As ToolStripMenuItem = CType(tray.cmenu_Tray.Items(3), ToolStripMenuItem)
        Assert.That(notepad.DropDownItems.Count, [Is].EqualTo(1))
        Assert.That(notepad.DropDownItems(0).Text, [Is].EqualTo("Calculator"))
        tray.Dispose()
    End Sub

    <Test>
    Public Sub MenuItemsLaunchTheirProgramsAndOfficeObjects()
        ' The objects and programs launched here append what they are asked to do to the file that
        ' XMENU_STANDIN_LOG names.
        Dim logFile As String = IO.Path.Combine(folder, "standins.log")
        Environment.SetEnvironmentVariable("XMENU_STANDIN_LOG", logFile)
        ' Task's default is "0", so it must be turned on to appear in the menu.
        myPrefs.SaveSettingStr("BuiltIn", "Task", "1")
        Dim tray As New form_NoteIcon
        tray.generateMenu()
        For Each name As String In New String() {"Word", "Task", "Notepad"}
            For Each item As ToolStripItem In tray.cmenu_Tray.Items
                ' Items are matched by their shown text and clicked in the order Word, Task,
                ' Notepad.
                If item.Text = name Then item.PerformClick()
            Next
        Next
        tray.Dispose()

        Dim deadline As Date = Now.AddSeconds(10)
        ' Shell returns before the program writes its line, so this waits up to ten seconds.
        ' AndAlso binds tighter than OrElse, so the loop ends when the log holds the notepad line,
        ' or when time runs out.
        Do Until IO.File.Exists(logFile) AndAlso IO.File.ReadAllText(logFile).Contains("notepad.exe") OrElse Now > deadline
            Threading.Thread.Sleep(50)
        Loop
        ' EquivalentTo ignores order; Task appears as Outlook item type 3.
        Assert.That(IO.File.ReadAllLines(logFile), [Is].EquivalentTo(New String() { _
            "Word.Application Visible=True", "Word.Application Documents.Add", _
            "Outlook.Application CreateItem(3).Display", "notepad.exe "}))
    End Sub

    <Test>
    Public Sub QuitEndsTheMessageLoopWhileTheSplashShows()
        Dim splash As New form_Splash
        splash.Show()
        Dim tray As New form_NoteIcon
        tray.generateMenu()
        Dim loopEnded As Boolean = True
        ' If Quit fails to end the loop within five seconds, the watchdog ends it and clears the
        ' flag, so the test fails instead of hanging.
        Dim watchdog As New Timer With {.Interval = 5000}
        AddHandler watchdog.Tick, Sub()
                                      loopEnded = False
                                      Application.ExitThread()
                                  End Sub
        watchdog.Start()
        Dim quit As New Timer With {.Interval = 100}
        AddHandler quit.Tick, Sub()
                                  ' The timer is disposed first so that it fires only once. Item 0
                                  ' is Quit, whose ExitThread must end the loop even while the
                                  ' splash is still open.
                                  quit.Dispose()
                                  tray.cmenu_Tray.Items(0).PerformClick()
                              End Sub
        quit.Start()

        ' Run without a main form blocks until ExitThread, as it does in Main.
        Application.Run()
        watchdog.Dispose()
        splash.Dispose()
        tray.Dispose()
        Assert.That(loopEnded, [Is].True)
    End Sub

    <Test>
    Public Sub SplashLogoPaintsLeavesItsImageFreeAndStopsWithTheSplash()
        Dim unset As New WaterEffectPBox.WaterEffectControl With {.Size = New Drawing.Size(20, 20)}
        ' The control must paint before any image has been given to it.
        Assert.DoesNotThrow(Sub() unset.DrawToBitmap(New Drawing.Bitmap(20, 20), unset.ClientRectangle), "paints before an image is set")
        Dim splash As New form_Splash
        Dim logo As WaterEffectPBox.WaterEffectControl = splash.sphereLogo
        logo.DrawToBitmap(New Drawing.Bitmap(logo.Width, logo.Height), logo.ClientRectangle)
        Assert.DoesNotThrow(Sub() logo.ImageBitmap.GetPixel(0, 0), "the image stays usable once set and painted")
        ' The private timer is read through reflection by its field name, so renaming that field
        ' breaks this test.
        Dim ripples As Timer = CType(GetType(WaterEffectPBox.WaterEffectControl).GetField("_effectTimer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(logo), Timer)
        splash.Dispose()
        Assert.That(ripples.Enabled, [Is].False, "disposing the splash stops the logo's timer")
    End Sub

End Class
