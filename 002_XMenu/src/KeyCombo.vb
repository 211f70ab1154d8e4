''' <summary>
''' Asks for the hot key combination: the key pressed, with its modifiers, is shown by name and
''' kept in TextBox1 as the integer value of its Keys member, which form_Config reads on OK.
''' </summary>
Public Class KeyCombo
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Prompt As System.Windows.Forms.Label
    Friend WithEvents lbl_KeyName As System.Windows.Forms.Label
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.lbl_Prompt = New System.Windows.Forms.Label
        Me.lbl_KeyName = New System.Windows.Forms.Label
        Me.btn_OK = New System.Windows.Forms.Button
        Me.btn_Cancel = New System.Windows.Forms.Button
        Me.lbl_Prompt.Location = New System.Drawing.Point(8, 8)
        Me.lbl_Prompt.Size = New System.Drawing.Size(264, 20)
        Me.lbl_Prompt.Text = "Press the new key combination:"
        Me.lbl_KeyName.Location = New System.Drawing.Point(8, 32)
        Me.lbl_KeyName.Size = New System.Drawing.Size(264, 20)
        Me.TextBox1.Location = New System.Drawing.Point(8, 56)
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.btn_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btn_OK.Location = New System.Drawing.Point(116, 88)
        Me.btn_OK.Text = "OK"
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(196, 88)
        Me.btn_Cancel.Text = "Cancel"
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(280, 120)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbl_Prompt, Me.lbl_KeyName, Me.TextBox1, Me.btn_OK, Me.btn_Cancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        ' KeyPreview sends every key press to the form's KeyDown handler first, even while a
        ' button or the read-only box has focus, so the combination is caught wherever focus sits.
        Me.KeyPreview = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select New Key"
    End Sub

    Private Sub KeyCombo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            ' A lone Ctrl, Shift or Alt (Menu) press, Tab or Escape leaves the previous choice as
            ' it was, so a combination is recorded only when its main key arrives with the
            ' modifiers already held.
            Case Keys.ControlKey, Keys.ShiftKey, Keys.Menu, Keys.Tab, Keys.Escape
                Return
        End Select
        ' KeyData is the key code combined with the held modifiers. For Ctrl+F8 it is Keys.Control
        ' (131072) plus F8 (119), so the box holds "131191" and the label shows "F8, Control".
        TextBox1.Text = CStr(CInt(e.KeyData))
        lbl_KeyName.Text = e.KeyData.ToString
        ' Marking the key handled keeps it from also acting on the focused control, so a captured
        ' Enter or Space does not press a button.
        e.Handled = True
    End Sub

End Class
