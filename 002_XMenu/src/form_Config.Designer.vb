Option Strict Off

Partial Class form_Config
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btn_KeyCombo As System.Windows.Forms.Button
    Friend WithEvents tbox_KeyComboInt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_CurrentVersion As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Title As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_UpdateStatus As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tbox_Description As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents timer_FadeIn As System.Windows.Forms.Timer
    Friend WithEvents timer_FadeOut As System.Windows.Forms.Timer
    Friend WithEvents Dataset11 As Dataset1
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents lbl_Copyright As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents gbox_OfficeXP As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents cbox_Powerpoint As System.Windows.Forms.CheckBox
    Friend WithEvents cbox_Task As System.Windows.Forms.CheckBox
    Friend WithEvents cbox_Appointment As System.Windows.Forms.CheckBox
    Friend WithEvents cbox_HotkeyMenu As System.Windows.Forms.CheckBox
    Friend WithEvents cbox_Mail As System.Windows.Forms.CheckBox
    Friend WithEvents cbox_Excel As System.Windows.Forms.CheckBox
    Friend WithEvents cbox_Word As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbox_IconMenu As System.Windows.Forms.CheckBox
    Friend WithEvents cbox_HyperTerm As System.Windows.Forms.CheckBox
    Friend WithEvents cbox_Cmd As System.Windows.Forms.CheckBox
    Friend WithEvents cbox_RDesktop As System.Windows.Forms.CheckBox
    Friend WithEvents tbox_KeyCombo As System.Windows.Forms.TextBox
    Friend WithEvents cbox_Calc As System.Windows.Forms.CheckBox
    Friend WithEvents cbox_Wordpad As System.Windows.Forms.CheckBox
    Friend WithEvents cbox_Notepad As System.Windows.Forms.CheckBox
    Friend WithEvents cbox_TabletMenu As System.Windows.Forms.CheckBox
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbox_DisplayOrder As System.Windows.Forms.ListBox
    Friend WithEvents btn_Down As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_Up As System.Windows.Forms.Button
    Friend WithEvents btn_UnIndent As System.Windows.Forms.Button
    Friend WithEvents btn_Indent As System.Windows.Forms.Button
    Friend WithEvents lbl_NewVersion As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lbox_CustomItems As System.Windows.Forms.CheckedListBox
    Friend WithEvents btn_Add As System.Windows.Forms.Button
    Friend WithEvents lbl_LastChecked As System.Windows.Forms.Label
    Friend WithEvents btn_Delete As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents btn_VersionCheck As System.Windows.Forms.Button
    Friend WithEvents lbl_VersionCheck As System.Windows.Forms.Label
    Friend WithEvents cbox_VersionCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(form_Config))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.gbox_OfficeXP = New System.Windows.Forms.GroupBox()
        Me.cbox_Powerpoint = New System.Windows.Forms.CheckBox()
        Me.cbox_Task = New System.Windows.Forms.CheckBox()
        Me.cbox_Appointment = New System.Windows.Forms.CheckBox()
        Me.cbox_Mail = New System.Windows.Forms.CheckBox()
        Me.cbox_Excel = New System.Windows.Forms.CheckBox()
        Me.cbox_Word = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbox_HyperTerm = New System.Windows.Forms.CheckBox()
        Me.cbox_Cmd = New System.Windows.Forms.CheckBox()
        Me.cbox_RDesktop = New System.Windows.Forms.CheckBox()
        Me.cbox_Calc = New System.Windows.Forms.CheckBox()
        Me.cbox_Wordpad = New System.Windows.Forms.CheckBox()
        Me.cbox_Notepad = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lbox_DisplayOrder = New System.Windows.Forms.ListBox()
        Me.btn_Down = New System.Windows.Forms.Button()
        Me.btn_Up = New System.Windows.Forms.Button()
        Me.btn_UnIndent = New System.Windows.Forms.Button()
        Me.btn_Indent = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lbox_CustomItems = New System.Windows.Forms.CheckedListBox()
        Me.btn_Add = New System.Windows.Forms.Button()
        Me.btn_Delete = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btn_KeyCombo = New System.Windows.Forms.Button()
        Me.tbox_KeyComboInt = New System.Windows.Forms.TextBox()
        Me.tbox_KeyCombo = New System.Windows.Forms.TextBox()
        Me.cbox_HotkeyMenu = New System.Windows.Forms.CheckBox()
        Me.cbox_TabletMenu = New System.Windows.Forms.CheckBox()
        Me.cbox_IconMenu = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_UpdateStatus = New System.Windows.Forms.Label()
        Me.lbl_NewVersion = New System.Windows.Forms.Label()
        Me.lbl_LastChecked = New System.Windows.Forms.Label()
        Me.lbl_CurrentVersion = New System.Windows.Forms.Label()
        Me.lbl_VersionCheck = New System.Windows.Forms.Label()
        Me.btn_VersionCheck = New System.Windows.Forms.Button()
        Me.cbox_VersionCheck = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbl_Title = New System.Windows.Forms.Label()
        Me.lbl_Copyright = New System.Windows.Forms.Label()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.tbox_Description = New System.Windows.Forms.TextBox()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.timer_FadeOut = New System.Windows.Forms.Timer(Me.components)
        Me.timer_FadeIn = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.gbox_OfficeXP.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(576, 480)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gbox_OfficeXP)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(568, 454)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Configuration"
        '
        'gbox_OfficeXP
        '
        Me.gbox_OfficeXP.Controls.Add(Me.cbox_Powerpoint)
        Me.gbox_OfficeXP.Controls.Add(Me.cbox_Task)
        Me.gbox_OfficeXP.Controls.Add(Me.cbox_Appointment)
        Me.gbox_OfficeXP.Controls.Add(Me.cbox_Mail)
        Me.gbox_OfficeXP.Controls.Add(Me.cbox_Excel)
        Me.gbox_OfficeXP.Controls.Add(Me.cbox_Word)
        Me.gbox_OfficeXP.Location = New System.Drawing.Point(8, 12)
        Me.gbox_OfficeXP.Name = "gbox_OfficeXP"
        Me.gbox_OfficeXP.Size = New System.Drawing.Size(197, 168)
        Me.gbox_OfficeXP.TabIndex = 15
        Me.gbox_OfficeXP.TabStop = False
        Me.gbox_OfficeXP.Text = "Office XP"
        '
        'cbox_Powerpoint
        '
        Me.cbox_Powerpoint.Enabled = False
        Me.cbox_Powerpoint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_Powerpoint.Location = New System.Drawing.Point(16, 64)
        Me.cbox_Powerpoint.Name = "cbox_Powerpoint"
        Me.cbox_Powerpoint.TabIndex = 5
        Me.cbox_Powerpoint.Text = "Powerpoint"
        '
        'cbox_Task
        '
        Me.cbox_Task.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_Task.Location = New System.Drawing.Point(16, 136)
        Me.cbox_Task.Name = "cbox_Task"
        Me.cbox_Task.TabIndex = 4
        Me.cbox_Task.Text = "Outlook Task"
        '
        'cbox_Appointment
        '
        Me.cbox_Appointment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_Appointment.Location = New System.Drawing.Point(16, 112)
        Me.cbox_Appointment.Name = "cbox_Appointment"
        Me.cbox_Appointment.Size = New System.Drawing.Size(152, 24)
        Me.cbox_Appointment.TabIndex = 3
        Me.cbox_Appointment.Text = "Outlook Appointment"
        '
        'cbox_Mail
        '
        Me.cbox_Mail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_Mail.Location = New System.Drawing.Point(16, 88)
        Me.cbox_Mail.Name = "cbox_Mail"
        Me.cbox_Mail.TabIndex = 2
        Me.cbox_Mail.Text = "Outlook Mail"
        '
        'cbox_Excel
        '
        Me.cbox_Excel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_Excel.Location = New System.Drawing.Point(16, 40)
        Me.cbox_Excel.Name = "cbox_Excel"
        Me.cbox_Excel.TabIndex = 1
        Me.cbox_Excel.Text = "Excel"
        '
        'cbox_Word
        '
        Me.cbox_Word.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_Word.Location = New System.Drawing.Point(16, 16)
        Me.cbox_Word.Name = "cbox_Word"
        Me.cbox_Word.TabIndex = 0
        Me.cbox_Word.Text = "Word"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbox_HyperTerm)
        Me.GroupBox1.Controls.Add(Me.cbox_Cmd)
        Me.GroupBox1.Controls.Add(Me.cbox_RDesktop)
        Me.GroupBox1.Controls.Add(Me.cbox_Calc)
        Me.GroupBox1.Controls.Add(Me.cbox_Wordpad)
        Me.GroupBox1.Controls.Add(Me.cbox_Notepad)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 188)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(197, 252)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Common Apps"
        '
        'cbox_HyperTerm
        '
        Me.cbox_HyperTerm.Location = New System.Drawing.Point(16, 136)
        Me.cbox_HyperTerm.Name = "cbox_HyperTerm"
        Me.cbox_HyperTerm.TabIndex = 5
        Me.cbox_HyperTerm.Text = "HyperTerminal"
        '
        'cbox_Cmd
        '
        Me.cbox_Cmd.Location = New System.Drawing.Point(16, 112)
        Me.cbox_Cmd.Name = "cbox_Cmd"
        Me.cbox_Cmd.Size = New System.Drawing.Size(128, 24)
        Me.cbox_Cmd.TabIndex = 4
        Me.cbox_Cmd.Text = "Command Prompt"
        '
        'cbox_RDesktop
        '
        Me.cbox_RDesktop.Location = New System.Drawing.Point(16, 88)
        Me.cbox_RDesktop.Name = "cbox_RDesktop"
        Me.cbox_RDesktop.Size = New System.Drawing.Size(128, 24)
        Me.cbox_RDesktop.TabIndex = 3
        Me.cbox_RDesktop.Text = "Remote Desktop"
        '
        'cbox_Calc
        '
        Me.cbox_Calc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_Calc.Location = New System.Drawing.Point(16, 64)
        Me.cbox_Calc.Name = "cbox_Calc"
        Me.cbox_Calc.TabIndex = 2
        Me.cbox_Calc.Text = "Calculator"
        '
        'cbox_Wordpad
        '
        Me.cbox_Wordpad.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_Wordpad.Location = New System.Drawing.Point(16, 40)
        Me.cbox_Wordpad.Name = "cbox_Wordpad"
        Me.cbox_Wordpad.TabIndex = 1
        Me.cbox_Wordpad.Text = "Wordpad"
        '
        'cbox_Notepad
        '
        Me.cbox_Notepad.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_Notepad.Location = New System.Drawing.Point(16, 16)
        Me.cbox_Notepad.Name = "cbox_Notepad"
        Me.cbox_Notepad.TabIndex = 0
        Me.cbox_Notepad.Text = "Notepad"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbox_DisplayOrder)
        Me.GroupBox2.Controls.Add(Me.btn_Down)
        Me.GroupBox2.Controls.Add(Me.btn_Up)
        Me.GroupBox2.Controls.Add(Me.btn_UnIndent)
        Me.GroupBox2.Controls.Add(Me.btn_Indent)
        Me.GroupBox2.Location = New System.Drawing.Point(216, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(344, 212)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Display Order"
        '
        'lbox_DisplayOrder
        '
        Me.lbox_DisplayOrder.Items.AddRange(New Object() {"Quit (Required)", "Configure (Required)"})
        Me.lbox_DisplayOrder.Location = New System.Drawing.Point(16, 24)
        Me.lbox_DisplayOrder.Name = "lbox_DisplayOrder"
        Me.lbox_DisplayOrder.Size = New System.Drawing.Size(312, 147)
        Me.lbox_DisplayOrder.TabIndex = 9
        '
        'btn_Down
        '
        Me.btn_Down.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_Down.Location = New System.Drawing.Point(256, 176)
        Me.btn_Down.Name = "btn_Down"
        Me.btn_Down.TabIndex = 8
        Me.btn_Down.Text = "Move Down"
        '
        'btn_Up
        '
        Me.btn_Up.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_Up.Location = New System.Drawing.Point(176, 176)
        Me.btn_Up.Name = "btn_Up"
        Me.btn_Up.TabIndex = 7
        Me.btn_Up.Text = "Move Up"
        '
        'btn_UnIndent
        '
        Me.btn_UnIndent.Enabled = False
        Me.btn_UnIndent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_UnIndent.Location = New System.Drawing.Point(96, 176)
        Me.btn_UnIndent.Name = "btn_UnIndent"
        Me.btn_UnIndent.TabIndex = 6
        Me.btn_UnIndent.Text = "Un-Indent"
        '
        'btn_Indent
        '
        Me.btn_Indent.Enabled = False
        Me.btn_Indent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_Indent.Location = New System.Drawing.Point(16, 176)
        Me.btn_Indent.Name = "btn_Indent"
        Me.btn_Indent.TabIndex = 5
        Me.btn_Indent.Text = "Indent"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lbox_CustomItems)
        Me.GroupBox3.Controls.Add(Me.btn_Add)
        Me.GroupBox3.Controls.Add(Me.btn_Delete)
        Me.GroupBox3.Location = New System.Drawing.Point(216, 236)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(344, 204)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Custom Items"
        '
        'lbox_CustomItems
        '
        Me.lbox_CustomItems.CheckOnClick = True
        Me.lbox_CustomItems.Location = New System.Drawing.Point(16, 24)
        Me.lbox_CustomItems.Name = "lbox_CustomItems"
        Me.lbox_CustomItems.Size = New System.Drawing.Size(312, 139)
        Me.lbox_CustomItems.TabIndex = 2
        Me.lbox_CustomItems.ThreeDCheckBoxes = True
        '
        'btn_Add
        '
        Me.btn_Add.Location = New System.Drawing.Point(256, 168)
        Me.btn_Add.Name = "btn_Add"
        Me.btn_Add.TabIndex = 0
        Me.btn_Add.Text = "Add"
        '
        'btn_Delete
        '
        Me.btn_Delete.Location = New System.Drawing.Point(176, 168)
        Me.btn_Delete.Name = "btn_Delete"
        Me.btn_Delete.TabIndex = 1
        Me.btn_Delete.Text = "Delete"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(568, 454)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Preferences"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btn_KeyCombo)
        Me.GroupBox5.Controls.Add(Me.tbox_KeyComboInt)
        Me.GroupBox5.Controls.Add(Me.tbox_KeyCombo)
        Me.GroupBox5.Controls.Add(Me.cbox_HotkeyMenu)
        Me.GroupBox5.Controls.Add(Me.cbox_TabletMenu)
        Me.GroupBox5.Controls.Add(Me.cbox_IconMenu)
        Me.GroupBox5.Location = New System.Drawing.Point(24, 232)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(512, 104)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Menu Options"
        '
        'btn_KeyCombo
        '
        Me.btn_KeyCombo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_KeyCombo.Location = New System.Drawing.Point(320, 72)
        Me.btn_KeyCombo.Name = "btn_KeyCombo"
        Me.btn_KeyCombo.Size = New System.Drawing.Size(104, 23)
        Me.btn_KeyCombo.TabIndex = 5
        Me.btn_KeyCombo.Text = "Select New Key"
        '
        'tbox_KeyComboInt
        '
        Me.tbox_KeyComboInt.Location = New System.Drawing.Point(304, 72)
        Me.tbox_KeyComboInt.Name = "tbox_KeyComboInt"
        Me.tbox_KeyComboInt.Size = New System.Drawing.Size(8, 20)
        Me.tbox_KeyComboInt.TabIndex = 4
        Me.tbox_KeyComboInt.Text = ""
        Me.tbox_KeyComboInt.Visible = False
        '
        'tbox_KeyCombo
        '
        Me.tbox_KeyCombo.Cursor = System.Windows.Forms.Cursors.Default
        Me.tbox_KeyCombo.Location = New System.Drawing.Point(200, 72)
        Me.tbox_KeyCombo.Name = "tbox_KeyCombo"
        Me.tbox_KeyCombo.ReadOnly = True
        Me.tbox_KeyCombo.TabIndex = 3
        Me.tbox_KeyCombo.Text = ""
        '
        'cbox_HotkeyMenu
        '
        Me.cbox_HotkeyMenu.Checked = True
        Me.cbox_HotkeyMenu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbox_HotkeyMenu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_HotkeyMenu.Location = New System.Drawing.Point(16, 72)
        Me.cbox_HotkeyMenu.Name = "cbox_HotkeyMenu"
        Me.cbox_HotkeyMenu.Size = New System.Drawing.Size(176, 24)
        Me.cbox_HotkeyMenu.TabIndex = 2
        Me.cbox_HotkeyMenu.Text = "Enable key combo pop-up"
        '
        'cbox_TabletMenu
        '
        Me.cbox_TabletMenu.Enabled = False
        Me.cbox_TabletMenu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_TabletMenu.Location = New System.Drawing.Point(16, 48)
        Me.cbox_TabletMenu.Name = "cbox_TabletMenu"
        Me.cbox_TabletMenu.Size = New System.Drawing.Size(232, 24)
        Me.cbox_TabletMenu.TabIndex = 1
        Me.cbox_TabletMenu.Text = "Enable TabletPC Tap-and-Hold action"
        '
        'cbox_IconMenu
        '
        Me.cbox_IconMenu.Checked = True
        Me.cbox_IconMenu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbox_IconMenu.Enabled = False
        Me.cbox_IconMenu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_IconMenu.Location = New System.Drawing.Point(16, 24)
        Me.cbox_IconMenu.Name = "cbox_IconMenu"
        Me.cbox_IconMenu.Size = New System.Drawing.Size(224, 24)
        Me.cbox_IconMenu.TabIndex = 0
        Me.cbox_IconMenu.Text = "Enable Notification Area icon"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.lbl_UpdateStatus)
        Me.GroupBox4.Controls.Add(Me.lbl_NewVersion)
        Me.GroupBox4.Controls.Add(Me.lbl_LastChecked)
        Me.GroupBox4.Controls.Add(Me.lbl_CurrentVersion)
        Me.GroupBox4.Controls.Add(Me.lbl_VersionCheck)
        Me.GroupBox4.Controls.Add(Me.btn_VersionCheck)
        Me.GroupBox4.Controls.Add(Me.cbox_VersionCheck)
        Me.GroupBox4.Location = New System.Drawing.Point(24, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(512, 208)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Version Control"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 23)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Last Checked:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 23)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Newest Version:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 23)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Your Version:"
        '
        'lbl_UpdateStatus
        '
        Me.lbl_UpdateStatus.Location = New System.Drawing.Point(320, 56)
        Me.lbl_UpdateStatus.Name = "lbl_UpdateStatus"
        Me.lbl_UpdateStatus.Size = New System.Drawing.Size(176, 72)
        Me.lbl_UpdateStatus.TabIndex = 6
        '
        'lbl_NewVersion
        '
        Me.lbl_NewVersion.Location = New System.Drawing.Point(104, 80)
        Me.lbl_NewVersion.Name = "lbl_NewVersion"
        Me.lbl_NewVersion.Size = New System.Drawing.Size(184, 23)
        Me.lbl_NewVersion.TabIndex = 5
        '
        'lbl_LastChecked
        '
        Me.lbl_LastChecked.Location = New System.Drawing.Point(104, 104)
        Me.lbl_LastChecked.Name = "lbl_LastChecked"
        Me.lbl_LastChecked.Size = New System.Drawing.Size(184, 23)
        Me.lbl_LastChecked.TabIndex = 4
        '
        'lbl_CurrentVersion
        '
        Me.lbl_CurrentVersion.Location = New System.Drawing.Point(104, 56)
        Me.lbl_CurrentVersion.Name = "lbl_CurrentVersion"
        Me.lbl_CurrentVersion.Size = New System.Drawing.Size(184, 23)
        Me.lbl_CurrentVersion.TabIndex = 3
        '
        'lbl_VersionCheck
        '
        Me.lbl_VersionCheck.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_VersionCheck.Location = New System.Drawing.Point(16, 136)
        Me.lbl_VersionCheck.Name = "lbl_VersionCheck"
        Me.lbl_VersionCheck.Size = New System.Drawing.Size(480, 56)
        Me.lbl_VersionCheck.TabIndex = 2
        Me.lbl_VersionCheck.Text = "This is done without sending any data to Zalrora Technologies. A small file will be " & _
        "downloaded to your computer containing current version numbers. If your software " & _
        "is out of date you will be able to load the website to download a new installer." & _
        ""
        '
        'btn_VersionCheck
        '
        Me.btn_VersionCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_VersionCheck.Location = New System.Drawing.Point(320, 24)
        Me.btn_VersionCheck.Name = "btn_VersionCheck"
        Me.btn_VersionCheck.Size = New System.Drawing.Size(176, 23)
        Me.btn_VersionCheck.TabIndex = 0
        Me.btn_VersionCheck.Text = "Check for New Version"
        '
        'cbox_VersionCheck
        '
        Me.cbox_VersionCheck.Checked = True
        Me.cbox_VersionCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbox_VersionCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbox_VersionCheck.Location = New System.Drawing.Point(16, 24)
        Me.cbox_VersionCheck.Name = "cbox_VersionCheck"
        Me.cbox_VersionCheck.Size = New System.Drawing.Size(160, 24)
        Me.cbox_VersionCheck.TabIndex = 1
        Me.cbox_VersionCheck.Text = "Check Automatically"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Black
        Me.TabPage3.Controls.Add(Me.PictureBox1)
        Me.TabPage3.Controls.Add(Me.lbl_Title)
        Me.TabPage3.Controls.Add(Me.lbl_Copyright)
        Me.TabPage3.Controls.Add(Me.lbl_Version)
        Me.TabPage3.Controls.Add(Me.tbox_Description)
        Me.TabPage3.ForeColor = System.Drawing.Color.Magenta
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(568, 454)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "About..."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(120, 56)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 97)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'lbl_Title
        '
        Me.lbl_Title.BackColor = System.Drawing.Color.Black
        Me.lbl_Title.Font = New System.Drawing.Font("Arial Rounded MT Bold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Title.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_Title.Location = New System.Drawing.Point(248, 64)
        Me.lbl_Title.Name = "lbl_Title"
        Me.lbl_Title.Size = New System.Drawing.Size(176, 32)
        Me.lbl_Title.TabIndex = 9
        '
        'lbl_Copyright
        '
        Me.lbl_Copyright.BackColor = System.Drawing.Color.Black
        Me.lbl_Copyright.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_Copyright.Location = New System.Drawing.Point(120, 376)
        Me.lbl_Copyright.Name = "lbl_Copyright"
        Me.lbl_Copyright.Size = New System.Drawing.Size(304, 23)
        Me.lbl_Copyright.TabIndex = 13
        '
        'lbl_Version
        '
        Me.lbl_Version.BackColor = System.Drawing.Color.Black
        Me.lbl_Version.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_Version.Location = New System.Drawing.Point(248, 104)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(176, 23)
        Me.lbl_Version.TabIndex = 12
        '
        'tbox_Description
        '
        Me.tbox_Description.AcceptsReturn = True
        Me.tbox_Description.BackColor = System.Drawing.Color.Black
        Me.tbox_Description.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.tbox_Description.ForeColor = System.Drawing.Color.Magenta
        Me.tbox_Description.Location = New System.Drawing.Point(120, 168)
        Me.tbox_Description.Multiline = True
        Me.tbox_Description.Name = "tbox_Description"
        Me.tbox_Description.ReadOnly = True
        Me.tbox_Description.Size = New System.Drawing.Size(304, 200)
        Me.tbox_Description.TabIndex = 11
        Me.tbox_Description.Text = ""
        '
        'btn_OK
        '
        Me.btn_OK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_OK.Location = New System.Drawing.Point(504, 496)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.TabIndex = 13
        Me.btn_OK.Text = "Save"
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn_Cancel.Location = New System.Drawing.Point(424, 496)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.TabIndex = 14
        Me.btn_Cancel.Text = "Cancel"
        '
        'timer_FadeOut
        '
        Me.timer_FadeOut.Interval = 10
        '
        'timer_FadeIn
        '
        Me.timer_FadeIn.Interval = 16
        '
        'form_Config
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 526)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "form_Config"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "XMenu Configuration"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.gbox_OfficeXP.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
