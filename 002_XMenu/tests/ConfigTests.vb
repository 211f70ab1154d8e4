''' <summary>
''' The settings dialog as the tray menu opens it: what OK saves, and what the next opening and
''' the tray menu read back.
''' </summary>
Public Class ConfigTests
    Inherits FreshFolderTest

    ''' <summary>
    ''' Show rather than ShowDialog returns at once, so the test can work the dialog's controls
    ''' while it stays open.
    ''' </summary>
    Private Function ShowConfig() As form_Config
        Dim config As New form_Config
        config.Show()
        Return config
    End Function

    Private Function Listed(ByVal config As form_Config) As String()
        Dim names As New Collections.Generic.List(Of String)
        For Each item As Object In config.lbox_DisplayOrder.Items
            names.Add(CStr(item))
        Next
        Return names.ToArray()
    End Function

    <Test>
    Public Sub OrderIndentAndCustomItemsAreSavedReadBackAndMenued()
        ' The test never calls generateMenu, so the menu items checked at the end are there only
        ' if OK rebuilt this shared tray's menu.
        fNoteIcon = New form_NoteIcon
        Dim config As form_Config = ShowConfig()
        ' In a fresh folder only the built-ins whose default is "1" are checked: Word, Excel,
        ' Email, Appointment and Notepad.
        Assert.That(Listed(config), [Is].EqualTo(New String() {"Quit (Required)", "Configure (Required)", "Word", "Excel", "Email", "Appointment", "Notepad"}))
        ' Index 4 is Email. Moving it up places it at 3, above Excel, which drops to index 4.
        config.lbox_DisplayOrder.SelectedIndex = 4
        config.btn_Up.PerformClick()
        Assert.That(config.btn_Indent.Enabled, [Is].True)
        ' Index 4 is now Excel, which is indented under Email, the entry above it.
        config.lbox_DisplayOrder.SelectedIndex = 4
        config.btn_Indent.PerformClick()
        config.btn_Add.PerformClick()
        config.lbox_CustomItems.SetItemChecked(0, True)
        config.btn_OK.PerformClick()

        Dim expected() As String = {"Quit (Required)", "Configure (Required)", "Word", "Email", ">   Excel", "Appointment", "Notepad"}
        Dim saved(,) As String = myPrefs.GetSettingAll("DisplayOrder")
        ' The third stored DisplayOrder key is Excel at position 4 with one indent, the index
        ' readDisplayOrder reinserts it at.
        Assert.That(saved(2, 0) & "=" & saved(2, 1), [Is].EqualTo("4=>   Excel"))
        Assert.That(myPrefs.GetSettingStr("CustomEntry", "something new", ""), [Is].EqualTo("1"))
        config = ShowConfig()
        Assert.That(Listed(config), [Is].EqualTo(expected), "an indented entry is listed once, where it was saved")
        config.cbox_Excel.Checked = False
        Assert.That(Listed(config), [Has].No.Member(">   Excel"), "unchecking an indented entry removes it")
        config.Dispose()

        ' Items 0 to 2 are Quit, Configure and the separator, then Word at 3 and Email at 4, which
        ' holds Excel in its submenu.
        Dim email As ToolStripMenuItem = CType(fNoteIcon.cmenu_Tray.Items(4), ToolStripMenuItem)
        Assert.That(email.Text & ">" & email.DropDownItems(0).Text, [Is].EqualTo("Email>Excel"))
        Assert.That(fNoteIcon.cmenu_Tray.Items(fNoteIcon.cmenu_Tray.Items.Count - 1).Text, [Is].EqualTo("something new"))
        fNoteIcon.Dispose()
    End Sub

    <Test>
    Public Sub KeyComboChosenInItsDialogIsSaved()
        fNoteIcon = New form_NoteIcon
        Dim config As form_Config = ShowConfig()
        config.TabControl1.SelectedTab = config.TabPage2
        config.cbox_HotkeyMenu.Checked = True
        ' Control Or F8 is 131191, which Keys.ToString names "F8, Control".
        Dim chosen As Integer = Keys.Control Or Keys.F8
        ' The handler is set before the click because btn_KeyCombo opens KeyCombo as a modal
        ' dialog, and PerformClick returns only after that dialog closes.
        WhenShown(Of KeyCombo)(Sub(dialog)
                                   ' The value is written straight into the box instead of
                                   ' simulating a key press; form_Config reads this box when OK
                                   ' closes the dialog.
                                   dialog.TextBox1.Text = CStr(chosen)
                                   dialog.btn_OK.PerformClick()
                               End Sub)
        config.btn_KeyCombo.PerformClick()
        Assert.That(config.tbox_KeyCombo.Text, [Is].EqualTo("F8, Control"))
        config.btn_OK.PerformClick()

        Assert.That(myPrefs.GetSettingInt("Preferences", "KeyCombo", 0), [Is].EqualTo(chosen))
        Assert.That(myPrefs.GetSettingStr("Preferences", "HotkeyMenu", ""), [Is].EqualTo("1"))
        fNoteIcon.Dispose()
    End Sub

End Class
