''' <summary>
''' The tray form: it stays hidden and shows the notification-area icon whose menu launches the
''' items named in the preferences, in the order set in form_Config.
''' </summary>
Public Class form_NoteIcon
    Inherits System.Windows.Forms.Form

    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents cmenu_Tray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents timer_AutoUpdate As System.Windows.Forms.Timer
    Private components As System.ComponentModel.IContainer
    Private WithEvents hotKeyWindow As vbAccelerator.Components.HotKey.HotKeyWindow
    Private tabletMenu As Boolean

    ' The built-in items in form_Config's checkbox order: BuiltIn key, display name, default.
    Private Shared ReadOnly builtIns(,) As String = { _
        {"Word", "Word", "1"}, {"Excel", "Excel", "1"}, {"Mail", "Email", "1"}, _
        {"Appointment", "Appointment", "1"}, {"Task", "Task", "0"}, {"Powerpoint", "Powerpoint", "0"}, _
        {"Notepad", "Notepad", "1"}, {"Wordpad", "Wordpad", "0"}, {"Calculator", "Calculator", "0"}, _
        {"Remote Desktop", "Remote Desktop", "0"}, {"Cmd", "Command Prompt", "0"}, {"HyperTerminal", "HyperTerminal", "0"}}

    Private Const indentPrefix As String = ">   "

    Public Sub New()
        MyBase.New()
        Me.components = New System.ComponentModel.Container
        Dim resources As New System.Resources.ResourceManager(GetType(form_NoteIcon))
        Me.cmenu_Tray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.NotifyIcon1.ContextMenuStrip = Me.cmenu_Tray
        Me.NotifyIcon1.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "XMenu"
        Me.timer_AutoUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.ShowInTaskbar = False
        Me.Text = "XMenu"
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' The entries as form_Config lists them: the two required ones, the checked built-ins in
    ''' checkbox order, then each stored DisplayOrder entry moved to its stored index.
    ''' </summary>
    Private Function readDisplayOrder() As Collections.Generic.List(Of String)
        Dim order As New Collections.Generic.List(Of String)
        order.Add("Quit (Required)")
        order.Add("Configure (Required)")
        For i As Integer = 0 To builtIns.GetUpperBound(0)
            If myPrefs.GetSettingStr("BuiltIn", builtIns(i, 0), builtIns(i, 2)) = "1" Then order.Add(builtIns(i, 1))
        Next
        Dim ckeys(,) As String = myPrefs.GetSettingAll("DisplayOrder")
        If Not (ckeys Is Nothing) Then
            For j As Integer = 0 To ckeys.GetUpperBound(0)
                order.Remove(ckeys(j, 1).Replace(indentPrefix, ""))
                Dim position As Integer
                If Integer.TryParse(ckeys(j, 0), position) AndAlso position <= order.Count Then
                    order.Insert(position, ckeys(j, 1))
                Else
                    order.Add(ckeys(j, 1))
                End If
            Next
        End If
        Return order
    End Function

    ''' <summary>
    ''' Rebuilds the icon's menu. An entry indented n times goes into the submenu of the nearest
    ''' entry above it indented n - 1 times. Checked custom entries follow the ordered ones.
    ''' </summary>
    Public Sub generateMenu()
        cmenu_Tray.Items.Clear()
        Dim levels As New Collections.Generic.List(Of ToolStripItemCollection)
        levels.Add(cmenu_Tray.Items)
        For Each entry As String In readDisplayOrder()
            Dim level As Integer = 0
            Do While entry.StartsWith(indentPrefix)
                entry = entry.Substring(indentPrefix.Length)
                level += 1
            Loop
            level = Math.Min(level, levels.Count - 1)
            Dim item As New ToolStripMenuItem(entry.Replace(" (Required)", ""), Nothing, AddressOf menuItem_Click)
            item.Tag = entry
            levels(level).Add(item)
            levels.RemoveRange(level + 1, levels.Count - level - 1)
            levels.Add(item.DropDownItems)
            If entry = "Configure (Required)" Then cmenu_Tray.Items.Add(New ToolStripSeparator)
        Next
        Dim ckeys(,) As String = myPrefs.GetSettingAll("CustomEntry")
        If Not (ckeys Is Nothing) Then
            For j As Integer = 0 To ckeys.GetUpperBound(0)
                If ckeys(j, 1) = "1" Then
                    Dim item As New ToolStripMenuItem(ckeys(j, 0), Nothing, AddressOf menuItem_Click)
                    item.Tag = "Custom"
                    cmenu_Tray.Items.Add(item)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Office items start through their automation objects, the others through the Windows
    ''' programs; a custom entry runs its CustomAction command, or its own name when it has none.
    ''' </summary>
    Private Sub menuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Try
            Select Case CStr(item.Tag)
                Case "Quit (Required)"
                    NotifyIcon1.Visible = False
                    Application.ExitThread()
                Case "Configure (Required)"
                    Dim config As New form_Config
                    config.Show()
                Case "Word"
                    Dim word As Object = CreateObject("Word.Application")
                    word.Visible = True
                    word.Documents.Add()
                Case "Excel"
                    Dim excel As Object = CreateObject("Excel.Application")
                    excel.Visible = True
                    excel.Workbooks.Add()
                Case "Powerpoint"
                    Dim powerpoint As Object = CreateObject("PowerPoint.Application")
                    powerpoint.Visible = True
                    powerpoint.Presentations.Add()
                Case "Email"
                    CreateObject("Outlook.Application").CreateItem(0).Display()
                Case "Appointment"
                    CreateObject("Outlook.Application").CreateItem(1).Display()
                Case "Task"
                    CreateObject("Outlook.Application").CreateItem(3).Display()
                Case "Notepad"
                    Shell("notepad.exe", AppWinStyle.NormalFocus)
                Case "Wordpad"
                    Shell("write.exe", AppWinStyle.NormalFocus)
                Case "Calculator"
                    Shell("calc.exe", AppWinStyle.NormalFocus)
                Case "Remote Desktop"
                    Shell("mstsc.exe", AppWinStyle.NormalFocus)
                Case "Command Prompt"
                    Shell("cmd.exe", AppWinStyle.NormalFocus)
                Case "HyperTerminal"
                    Shell("hypertrm.exe", AppWinStyle.NormalFocus)
                Case "Custom"
                    Shell(myPrefs.GetSettingStr("CustomAction", item.Text, item.Text), AppWinStyle.NormalFocus)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, item.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the access preferences: IconMenu shows the icon, TabletMenu lets a tap (left click)
    ''' on it open the menu too, and HotkeyMenu registers KeyCombo as a hot key that opens the
    ''' menu. "refresh" first drops the hot key registered before.
    ''' </summary>
    Public Sub SetAccessMethods(ByVal mode As String)
        NotifyIcon1.Visible = myPrefs.GetSettingStr("Preferences", "IconMenu", "1") = "1"
        tabletMenu = myPrefs.GetSettingStr("Preferences", "TabletMenu", "0") = "1"
        If hotKeyWindow Is Nothing Then hotKeyWindow = New vbAccelerator.Components.HotKey.HotKeyWindow
        If mode = "refresh" Then hotKeyWindow.RemoveHotKeys()
        If myPrefs.GetSettingStr("Preferences", "HotkeyMenu", "0") = "1" Then
            hotKeyWindow.AddHotKey(myPrefs.GetSettingInt("Preferences", "KeyCombo", Keys.Scroll))
        End If
    End Sub

    Private Sub hotKeyWindow_HotKeyPressed(ByVal sender As Object, ByVal e As vbAccelerator.Components.HotKey.HotKeyPressedEventArgs) Handles hotKeyWindow.HotKeyPressed
        cmenu_Tray.Show(Cursor.Position)
    End Sub

    Private Sub NotifyIcon1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NotifyIcon1.MouseUp
        If tabletMenu AndAlso e.Button = MouseButtons.Left Then cmenu_Tray.Show(Cursor.Position)
    End Sub

    ''' <summary>
    ''' The daily version check: stores what it learnt as the version-check button does.
    ''' </summary>
    Private Sub timer_AutoUpdate_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer_AutoUpdate.Tick
        timer_AutoUpdate.Enabled = False
        Dim myData As Array = myAutoUpdate.CheckForUpdate("XMenu", "Default")
        If myData.GetValue(0) >= 2 Then
            myPrefs.SaveSettingStr("AutoUpdate", "LastChecked", DateTime.Now)
            myPrefs.SaveSettingStr("AutoUpdate", "MostRecent", myData.GetValue(1))
            myPrefs.SaveSettingStr("AutoUpdate", "Webpages", myData.GetValue(2))
        End If
    End Sub

End Class
