' Edits the menu and preference settings held in myPrefs through a dialog. Load copies each stored
' group into checkboxes and two list boxes, the handlers edit those controls and raise two change
' flags, and OK writes back only the flagged groups through saveSettings before closing. The
' display-order list always starts with two fixed required entries, and everything from index 2 on
' is ordered by the user and saved under numeric keys equal to its list position. Checkbox
' handlers keep that list in step with the built-in boxes, so the text each one adds must match
' what Load and removeEntry compare against. Option Strict Off lets the code convert strings,
' enums and objects implicitly, such as a stored "1" becoming CheckState.Checked.
Option Strict Off

Public Class form_Config
    ''' <summary>
    ''' Set by any built-in checkbox change or a custom-item add. When True at OK, the BuiltIn,
    ''' CustomEntry and DisplayOrder groups are saved and the menu is regenerated.
    ''' </summary>
    Private menuChanged As Boolean = False
    ''' <summary>
    ''' Set by the preference checkboxes and by key-name changes in tbox_KeyCombo. When True at OK,
    ''' the Preferences group is saved and access methods are refreshed.
    ''' </summary>
    Private prefsChanged As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click

        ' Nothing is written here, so disposing discards every edit made since Load; in this form
        ' only OK and the version check write to the settings store.
        menuChanged = False
        Me.Dispose()

    End Sub

    Private Sub btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Add.Click

        ' The placeholder text becomes the CustomEntry key once saved, with the item's check state
        ' stored beside it.
        lbox_CustomItems.Items.Add("something new")
        menuChanged = True

    End Sub

    Private Sub btn_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Delete.Click

    End Sub

    Private Sub btn_Indent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Indent.Click

        ' Indent is only enabled from index 3 by lbox_DisplayOrder_SelectedIndexChanged; this
        ' guard covers the case with no selection.
        If lbox_DisplayOrder.SelectedIndex < 0 Then Exit Sub
        Dim selAppend As String
        Dim selPos As Integer = lbox_DisplayOrder.SelectedIndex
        Dim selItem As String = lbox_DisplayOrder.SelectedItem.ToString
        ' The prefix becomes part of the item text and is saved with it; Load matches the entry
        ' by its plain name.
        selAppend = ">   " & selItem

        ' Removing and re-inserting at the same index replaces the text without changing the
        ' order. Pressing Indent again stacks another prefix, and Load and removeEntry strip every
        ' copy when they match.
        lbox_DisplayOrder.Items.RemoveAt(selPos)
        lbox_DisplayOrder.Items.Insert(selPos, selAppend)

    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click

        ' Each flag is compared with True, so a group is written whenever some handler touched it
        ' since Load, even if the user changed a value and then changed it back.
        Dim changesMade As Boolean = True
        If menuChanged = changesMade Then
            saveSettings("BuiltIn")
            saveSettings("CustomEntry")
            saveSettings("DisplayOrder")
            ' Runs only after all three menu groups have been written; the preference block below
            ' is independent and runs only on its own flag.
            fNoteIcon.generateMenu()
        End If
        If prefsChanged = changesMade Then
            saveSettings("Preferences")
            fNoteIcon.SetAccessMethods("refresh")
        End If
        menuChanged = False
        prefsChanged = False
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Writes one named group of controls to myPrefs. Unrecognised names and CustomAction write
    ''' nothing. OK calls it once per group, so each branch stands alone.
    ''' </summary>
    Private Sub saveSettings(ByVal whichSettings As String)

        Dim apprint As Integer
        Dim k As Integer
        Dim ckeys(,) As String
        Dim status As Integer = 1

        If whichSettings = "BuiltIn" Then
            ' CheckState is passed through implicit conversion, and Load reads each value back
            ' into CheckState the same way, with "1" as checked and "0" as unchecked.
            myPrefs.SaveSettingStr("BuiltIn", "Word", cbox_Word.CheckState)
            myPrefs.SaveSettingStr("BuiltIn", "Excel", cbox_Excel.CheckState)
            myPrefs.SaveSettingStr("BuiltIn", "Mail", cbox_Mail.CheckState)
            myPrefs.SaveSettingStr("BuiltIn", "Appointment", cbox_Appointment.CheckState)
            myPrefs.SaveSettingStr("BuiltIn", "Task", cbox_Task.CheckState)
            myPrefs.SaveSettingStr("BuiltIn", "Powerpoint", cbox_Powerpoint.CheckState)
            myPrefs.SaveSettingStr("BuiltIn", "Notepad", cbox_Notepad.CheckState)
            myPrefs.SaveSettingStr("BuiltIn", "Wordpad", cbox_Wordpad.CheckState)
            myPrefs.SaveSettingStr("BuiltIn", "Calculator", cbox_Calc.CheckState)
            myPrefs.SaveSettingStr("BuiltIn", "Remote Desktop", cbox_RDesktop.CheckState)
            myPrefs.SaveSettingStr("BuiltIn", "Cmd", cbox_Cmd.CheckState)
            myPrefs.SaveSettingStr("BuiltIn", "HyperTerminal", cbox_HyperTerm.CheckState)
        ElseIf whichSettings = "CustomEntry" Then
            If lbox_CustomItems.Items.Count <> 0 Then
                For k = 0 To lbox_CustomItems.Items.Count - 1
                    ' IIf returns Object and evaluates both branches. The flag is stored as "1" or
                    ' "0", and Load treats only "1" as checked.
                    myPrefs.SaveSettingStr("CustomEntry", lbox_CustomItems.Items(k), IIf(lbox_CustomItems.GetItemChecked(k), "1", "0"))
                Next
            End If
        ElseIf whichSettings = "CustomAction" Then


        ElseIf whichSettings = "DisplayOrder" Then
            ' Old entries are cleared first so that a shorter list leaves no stale keys. With a
            ' zero-based result of three entries, k runs 0 to 2 and keys 2, 3 and 4 are deleted,
            ' matching the positions written below.
            ckeys = myPrefs.GetSettingAll("DisplayOrder")
            If Not (ckeys Is Nothing) Then
                For k = ckeys.GetLowerBound(0) To ckeys.GetUpperBound(0)
                    myPrefs.DeleteKey("DisplayOrder", k + 2)
                Next
            End If
            ' Positions 0 and 1 hold the two required entries and are never stored. Each later
            ' item is saved under its own index as key, so a list of five items writes keys 2, 3
            ' and 4.
            If lbox_DisplayOrder.Items.Count > 2 Then
                For apprint = 2 To lbox_DisplayOrder.Items.Count - 1
                    myPrefs.SaveSettingStr("DisplayOrder", apprint, lbox_DisplayOrder.Items(apprint))
                Next
            End If
        ElseIf whichSettings = "Preferences" Then
            myPrefs.SaveSettingStr("Preferences", "AutoUpdate", cbox_VersionCheck.CheckState)
            myPrefs.SaveSettingStr("Preferences", "IconMenu", cbox_IconMenu.CheckState)
            myPrefs.SaveSettingStr("Preferences", "TabletMenu", cbox_TabletMenu.CheckState)
            myPrefs.SaveSettingStr("Preferences", "HotkeyMenu", cbox_HotkeyMenu.CheckState)
            ' The text box holds the Keys value as a decimal number, for example 145 for
            ' Keys.Scroll.
            myPrefs.SaveSettingInt("Preferences", "KeyCombo", tbox_KeyComboInt.Text)
        Else
            status = 0
        End If

    End Sub

    Public Sub fadeIn()

        ' Each tick moves opacity by 0.1, so a full fade takes at least ten ticks of 10 ms.
        timer_FadeIn.Interval = 10
        timer_FadeIn.Enabled = True

    End Sub

    Public Sub fadeOut()

        timer_FadeOut.Interval = 10
        timer_FadeOut.Enabled = True

    End Sub

    Private Sub timer_FadeIn_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_FadeIn.Tick
        ' Form.Opacity clamps assigned values to the range 0 to 1. That lets this exact comparison
        ' eventually hold even though repeated 0.1 steps are not exact in floating point.
        If Me.Opacity = 1 Then
            timer_FadeIn.Enabled = False
        Else
            Me.Opacity = Me.Opacity + 0.1
            timer_FadeIn.Enabled = True
        End If
    End Sub

    Private Sub timer_FadeOut_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_FadeOut.Tick
        ' The clamp at 0 likewise lets the repeated subtraction land exactly on 0 and stop the
        ' timer.
        If Me.Opacity = 0 Then
            timer_FadeOut.Enabled = False
        Else
            Me.Opacity = Me.Opacity - 0.1
            timer_FadeOut.Enabled = True
        End If
    End Sub

    Private Sub form_Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Supplies the running version for the update comparison and the text of the About page.
        Dim thisApp As AssemblyInfo = New AssemblyInfo

        ' Clear Entries
        lbox_CustomItems.Items.Clear()
        ' Both lists are rebuilt from the store on every load, and the two required entries go in
        ' first so that they keep indices 0 and 1.
        lbox_DisplayOrder.Items.Clear()
        lbox_DisplayOrder.Items.Add("Quit (Required)")
        lbox_DisplayOrder.Items.Add("Configure (Required)")

        ' Load Built-In Settings
        cbox_Word.CheckState() = myPrefs.GetSettingStr("BuiltIn", "Word", "1")
        ' Any of these assignments that changes a box's state raises its CheckedChanged handler.
        ' That handler appends the entry to lbox_DisplayOrder and sets menuChanged, and the
        ' display-order pass below moves such entries to their stored positions.
        cbox_Excel.CheckState() = myPrefs.GetSettingStr("BuiltIn", "Excel", "1")
        cbox_Mail.CheckState() = myPrefs.GetSettingStr("BuiltIn", "Mail", "1")
        cbox_Appointment.CheckState() = myPrefs.GetSettingStr("BuiltIn", "Appointment", "1")
        cbox_Task.CheckState() = myPrefs.GetSettingStr("BuiltIn", "Task", "0")
        cbox_Powerpoint.CheckState() = myPrefs.GetSettingStr("BuiltIn", "Powerpoint", "0")
        cbox_Notepad.CheckState() = myPrefs.GetSettingStr("BuiltIn", "Notepad", "1")
        cbox_Wordpad.CheckState() = myPrefs.GetSettingStr("BuiltIn", "Wordpad", "0")
        cbox_Calc.CheckState() = myPrefs.GetSettingStr("BuiltIn", "Calculator", "0")
        cbox_RDesktop.CheckState() = myPrefs.GetSettingStr("BuiltIn", "Remote Desktop", "0")
        cbox_Cmd.CheckState() = myPrefs.GetSettingStr("BuiltIn", "Cmd", "0")
        cbox_HyperTerm.CheckState() = myPrefs.GetSettingStr("BuiltIn", "HyperTerminal", "0")

        ' Load Custom Entries
        Dim ckeys(,) As String
        Dim j As Integer

        ' Rows hold the key in column 0 and the value in column 1; here the key is the item text
        ' and the value its check flag. The Nothing check skips an empty group.
        ckeys = myPrefs.GetSettingAll("CustomEntry")
        If Not (ckeys Is Nothing) Then
            For j = ckeys.GetLowerBound(0) To ckeys.GetUpperBound(0)
                If ckeys(j, 1) = "1" Then
                    lbox_CustomItems.Items.Add(ckeys(j, 0), True)
                Else
                    lbox_CustomItems.Items.Add(ckeys(j, 0), False)
                End If
            Next
        End If

        ' Load Settings for Display Order
        ckeys = myPrefs.GetSettingAll("DisplayOrder")
        If Not (ckeys Is Nothing) Then
            For j = ckeys.GetLowerBound(0) To ckeys.GetUpperBound(0)
                ' The stored text is stripped of every indent prefix to find the plain entry a
                ' checkbox handler may already have appended, so that it is not listed twice. The
                ' stored text is then inserted with its prefix.
                If lbox_DisplayOrder.Items.Contains(ckeys(j, 1).Replace(">   ", "")) Then
                    lbox_DisplayOrder.Items.RemoveAt(lbox_DisplayOrder.Items.IndexOf(ckeys(j, 1).Replace(">   ", "")))
                End If
                ' The key converts implicitly to the insert index. If it lies past the current
                ' end, Insert throws and the entry is appended instead; for example, with only the
                ' two required entries present, a stored key of 5 lands at index 2.
                Try
                    lbox_DisplayOrder.Items.Insert(ckeys(j, 0), ckeys(j, 1))
                Catch
                    lbox_DisplayOrder.Items.Add(ckeys(j, 1))
                End Try
            Next
        End If

        ' Load Preferences
        cbox_VersionCheck.CheckState() = myPrefs.GetSettingStr("Preferences", "AutoUpdate", "1")
        ' This label text is parsed again below as the running version in the comparison.
        lbl_CurrentVersion.Text = String.Format("{0}", thisApp.Version)
        lbl_LastChecked.Text = myPrefs.GetSettingStr("AutoUpdate", "LastChecked", "Never")
        lbl_NewVersion.Text = myPrefs.GetSettingStr("AutoUpdate", "MostRecent", "Unknown")
        Dim newestVersion As Version = Nothing
        ' AndAlso short-circuits, so the comparison is reached only when a stored version exists
        ' and parses, and the button is relabelled only when that version is higher than the
        ' running one.
        If lbl_NewVersion.Text <> "Unknown" AndAlso Version.TryParse(lbl_NewVersion.Text, newestVersion) AndAlso newestVersion > New Version(lbl_CurrentVersion.Text) Then
            btn_VersionCheck.Text = "Get Update Now"
        End If
        cbox_IconMenu.CheckState() = myPrefs.GetSettingStr("Preferences", "IconMenu", "1")
        cbox_TabletMenu.CheckState() = myPrefs.GetSettingStr("Preferences", "TabletMenu", "0")
        cbox_HotkeyMenu.CheckState() = myPrefs.GetSettingStr("Preferences", "HotkeyMenu", "0")
        ' Defaults to Keys.Scroll when nothing is stored. Assigning the number to tbox_KeyComboInt
        ' triggers its TextChanged handler, which fills tbox_KeyCombo with the key name.
        Dim mode As Keys = myPrefs.GetSettingInt("Preferences", "KeyCombo", Keys.Scroll)
        tbox_KeyComboInt.Text = mode

        ' Load About...Page
        Try
            ' A failure reading any assembly attribute is shown in a message box, and the labels
            ' after the failing one stay unset.
            lbl_Title.Text = thisApp.Title
            lbl_Version.Text = String.Format("Version {0}", thisApp.Version)
            lbl_Copyright.Text = thisApp.Copyright
            tbox_Description.Text = thisApp.Description
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the display entry of an unchecked item, indented or not.
    ''' </summary>
    Private Sub removeEntry(ByVal name As String)
        ' Walks backwards so that RemoveAt does not shift items not yet checked. It stops at index
        ' 2 so the required entries are never touched, and it removes every match, not just the
        ' first.
        For i As Integer = lbox_DisplayOrder.Items.Count - 1 To 2 Step -1
            If lbox_DisplayOrder.Items(i).ToString.Replace(">   ", "") = name Then lbox_DisplayOrder.Items.RemoveAt(i)
        Next
    End Sub

    ''' <summary>
    ''' The text added here must exactly match the text stored under DisplayOrder and matched by
    ''' removeEntry. It differs from the BuiltIn key for some boxes, for example Mail adds "Email" and
    ''' Cmd adds "Command Prompt".
    ''' </summary>
    Private Sub cbox_Word_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_Word.CheckedChanged
        Const valChecked As Boolean = True
        ' The flag is set on both checking and unchecking, including state changes made by Load.
        menuChanged = True
        If cbox_Word.Checked = valChecked Then
            ' Appending places the entry last; its position is only kept once OK saves
            ' DisplayOrder.
            lbox_DisplayOrder.Items.Add("Word")
        Else
            removeEntry("Word")
        End If
    End Sub

    Private Sub cbox_Excel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_Excel.CheckedChanged
        Const valChecked As Boolean = True
        menuChanged = True
        If cbox_Excel.Checked = valChecked Then
            lbox_DisplayOrder.Items.Add("Excel")
        Else
            removeEntry("Excel")
        End If
    End Sub

    Private Sub cbox_Powerpoint_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_Powerpoint.CheckedChanged
        Const valChecked As Boolean = True
        menuChanged = True
        If cbox_Powerpoint.Checked = valChecked Then
            lbox_DisplayOrder.Items.Add("Powerpoint")
        Else
            removeEntry("Powerpoint")
        End If
    End Sub

    Private Sub cbox_Mail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_Mail.CheckedChanged
        Const valChecked As Boolean = True
        menuChanged = True
        If cbox_Mail.Checked = valChecked Then
            lbox_DisplayOrder.Items.Add("Email")
        Else
            removeEntry("Email")
        End If
    End Sub

    Private Sub cbox_Appointment_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_Appointment.CheckedChanged
        Const valChecked As Boolean = True
        menuChanged = True
        If cbox_Appointment.Checked = valChecked Then
            lbox_DisplayOrder.Items.Add("Appointment")
        Else
            removeEntry("Appointment")
        End If
    End Sub

    Private Sub cbox_Task_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_Task.CheckedChanged
        Const valChecked As Boolean = True
        menuChanged = True
        If cbox_Task.Checked = valChecked Then
            lbox_DisplayOrder.Items.Add("Task")
        Else
            removeEntry("Task")
        End If
    End Sub

    Private Sub cbox_Notepad_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_Notepad.CheckedChanged
        Const valChecked As Boolean = True
        menuChanged = True
        If cbox_Notepad.Checked = valChecked Then
            lbox_DisplayOrder.Items.Add("Notepad")
        Else
            removeEntry("Notepad")
        End If
    End Sub

    Private Sub cbox_Wordpad_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_Wordpad.CheckedChanged
        Const valChecked As Boolean = True
        menuChanged = True
        If cbox_Wordpad.Checked = valChecked Then
            lbox_DisplayOrder.Items.Add("Wordpad")
        Else
            removeEntry("Wordpad")
        End If
    End Sub

    Private Sub cbox_Calc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_Calc.CheckedChanged
        Const valChecked As Boolean = True
        menuChanged = True
        If cbox_Calc.Checked = valChecked Then
            lbox_DisplayOrder.Items.Add("Calculator")
        Else
            removeEntry("Calculator")
        End If
    End Sub

    Private Sub cbox_RDesktop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_RDesktop.CheckedChanged
        Const valChecked As Boolean = True
        menuChanged = True
        If cbox_RDesktop.Checked = valChecked Then
            lbox_DisplayOrder.Items.Add("Remote Desktop")
        Else
            removeEntry("Remote Desktop")
        End If
    End Sub

    Private Sub cbox_Cmd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_Cmd.CheckedChanged
        Const valChecked As Boolean = True
        menuChanged = True
        If cbox_Cmd.Checked = valChecked Then
            lbox_DisplayOrder.Items.Add("Command Prompt")
        Else
            removeEntry("Command Prompt")
        End If
    End Sub

    Private Sub cbox_HyperTerm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_HyperTerm.CheckedChanged
        Const valChecked As Boolean = True
        menuChanged = True
        If cbox_HyperTerm.Checked = valChecked Then
            lbox_DisplayOrder.Items.Add("HyperTerminal")
        Else
            removeEntry("HyperTerminal")
        End If
    End Sub

    Private Sub btn_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Up.Click
        If lbox_DisplayOrder.SelectedIndex < 0 Then Exit Sub
        Dim selected_index As Integer = lbox_DisplayOrder.SelectedIndex
        Dim selected_object As Object = lbox_DisplayOrder.SelectedItem
        ' Up is enabled only from index 3, so selected_index - 1 is at least 2 and the item never
        ' moves above the required entries.
        lbox_DisplayOrder.Items.Remove(selected_object)
        lbox_DisplayOrder.Items.Insert(selected_index - 1, selected_object)
        ' Reselecting the moved item fires SelectedIndexChanged, which recomputes which move
        ' buttons are enabled.
        lbox_DisplayOrder.SelectedIndex = selected_index - 1
    End Sub

    Private Sub lbox_DisplayOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbox_DisplayOrder.SelectedIndexChanged
        ' Indices 0 and 1 are the required entries and cannot move. Index 2 may only move down, so
        ' nothing passes above it, and the last item cannot move down. Indent is allowed from
        ' index 3, which keeps index 2 at the top level.
        If lbox_DisplayOrder.SelectedIndex < 2 Then
            btn_Up.Enabled = False
            btn_Down.Enabled = False
        ElseIf lbox_DisplayOrder.SelectedIndex = 2 Then
            btn_Down.Enabled = True
            btn_Up.Enabled = False
        Else
            btn_Up.Enabled = True
            btn_Down.Enabled = True
        End If
        If lbox_DisplayOrder.SelectedIndex = lbox_DisplayOrder.Items.Count - 1 Then
            btn_Down.Enabled = False
        End If
        btn_Indent.Enabled = lbox_DisplayOrder.SelectedIndex > 2
    End Sub

    Private Sub btn_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Down.Click
        If lbox_DisplayOrder.SelectedIndex < 0 Then Exit Sub
        Dim selected_index As Integer = lbox_DisplayOrder.SelectedIndex
        Dim selected_object As Object = lbox_DisplayOrder.SelectedItem
        lbox_DisplayOrder.Items.Remove(selected_object)
        ' Down is disabled on the last item, so selected_index + 1 stays within the list after the
        ' removal.
        lbox_DisplayOrder.Items.Insert(selected_index + 1, selected_object)
        lbox_DisplayOrder.SelectedIndex = selected_index + 1
    End Sub

    Private Sub cbox_VersionCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbox_VersionCheck.CheckedChanged
        ' The preference handlers only raise the flag; the values are read from the controls when
        ' OK saves them.
        prefsChanged = True
    End Sub

    Private Sub cbox_IconMenu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_IconMenu.CheckedChanged
        prefsChanged = True
    End Sub

    Private Sub cbox_TabletMenu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_TabletMenu.CheckedChanged
        prefsChanged = True
    End Sub

    Private Sub cbox_HotkeyMenu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbox_HotkeyMenu.CheckedChanged
        Const valChecked As Boolean = True
        prefsChanged = True
        ' The key-combo controls are editable only while the hotkey menu is on, but saveSettings
        ' stores KeyCombo either way.
        If cbox_HotkeyMenu.Checked = valChecked Then
            tbox_KeyCombo.Enabled = True
            btn_KeyCombo.Enabled = True
        Else
            tbox_KeyCombo.Enabled = False
            btn_KeyCombo.Enabled = False
        End If
    End Sub

    Private Sub tbox_KeyCombo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbox_KeyCombo.TextChanged
        ' Raised whenever the shown key name changes, which tbox_KeyComboInt_TextChanged causes
        ' for every new numeric value.
        prefsChanged = True
    End Sub

    Private Sub form_Config_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

    Private Sub btn_VersionCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_VersionCheck.Click

        Dim myData As Array
        ' Element 0 of the returned array is a status code. For codes 2, 3 and 4, elements 1 and 2
        ' hold the newest version and a Webpages value, and these are written at once, whatever OK
        ' or Cancel does later.
        myData = myAutoUpdate.CheckForUpdate("XMenu", "Default")
        If myData.GetValue(0) = 2 Then
            lbl_UpdateStatus.Text = "Update Status: Version data received. You have the current version."
            lbl_LastChecked.Text = DateTime.Now
            lbl_NewVersion.Text = myData.GetValue(1)
            myPrefs.SaveSettingStr("AutoUpdate", "LastChecked", lbl_LastChecked.Text)
            myPrefs.SaveSettingStr("AutoUpdate", "MostRecent", lbl_NewVersion.Text)
            myPrefs.SaveSettingStr("AutoUpdate", "Webpages", myData.GetValue(2))

        ElseIf myData.GetValue(0) = 3 Then
            lbl_UpdateStatus.Text = "Update Status: An updated version is available. Download declined."
            lbl_LastChecked.Text = DateTime.Now
            lbl_NewVersion.Text = myData.GetValue(1)
            ' Only this outcome relabels the button, matching what Load does when the stored
            ' newest version is higher than the running one.
            btn_VersionCheck.Text = "Get Update Now"
            myPrefs.SaveSettingStr("AutoUpdate", "LastChecked", lbl_LastChecked.Text)
            myPrefs.SaveSettingStr("AutoUpdate", "MostRecent", lbl_NewVersion.Text)
            myPrefs.SaveSettingStr("AutoUpdate", "Webpages", myData.GetValue(2))
        ElseIf myData.GetValue(0) = 4 Then
            lbl_UpdateStatus.Text = "Update Status: An updated version was available. Download accepted."
            lbl_LastChecked.Text = DateTime.Now
            lbl_NewVersion.Text = myData.GetValue(1)
            myPrefs.SaveSettingStr("AutoUpdate", "LastChecked", lbl_LastChecked.Text)
            myPrefs.SaveSettingStr("AutoUpdate", "MostRecent", lbl_NewVersion.Text)
            myPrefs.SaveSettingStr("AutoUpdate", "Webpages", myData.GetValue(2))
        Else
            ' Any other code only updates the status text, and the stored LastChecked and
            ' MostRecent keep their old values.
            lbl_UpdateStatus.Text = "Update Status: Unable to receive data."
        End If

    End Sub

    Private Sub btn_KeyCombo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_KeyCombo.Click

        Dim form_KeyCombo As KeyCombo = New KeyCombo
        ' Only an OK result copies the dialog's numeric text. ShowDialog does not dispose the
        ' form, so it is disposed explicitly either way.
        If form_KeyCombo.ShowDialog(Me) = DialogResult.OK Then
            tbox_KeyComboInt.Text = form_KeyCombo.TextBox1.Text
        End If
        form_KeyCombo.Dispose()

    End Sub

    Private Sub tbox_KeyComboInt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbox_KeyComboInt.TextChanged

        ' Val reads the leading number and yields 0 for non-numeric text, which becomes Keys.None.
        ' For example, "145" becomes Keys.Scroll and shows as "Scroll".
        Dim mode As Keys = Val(tbox_KeyComboInt.Text)
        ' Clearing first raises tbox_KeyCombo's TextChanged at least once even when the key name
        ' is unchanged, so prefsChanged is always set.
        tbox_KeyCombo.Text = ""
        tbox_KeyCombo.Text = mode.ToString

    End Sub
End Class
