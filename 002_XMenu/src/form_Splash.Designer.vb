Partial Class form_Splash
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(form_Splash))
        Me.timer_Splash = New System.Windows.Forms.Timer(Me.components)
        Me.timer_FadeIn = New System.Windows.Forms.Timer(Me.components)
        Me.timer_FadeOut = New System.Windows.Forms.Timer(Me.components)
        Me.tbox_Description = New System.Windows.Forms.TextBox
        Me.lbl_Version = New System.Windows.Forms.Label
        Me.lbl_Copyright = New System.Windows.Forms.Label
        Me.pbox_FormBackground = New System.Windows.Forms.PictureBox
        Me.sphereLogo = New XMenu.WaterEffectPBox.WaterEffectControl
        Me.SuspendLayout()
        '
        'timer_Splash
        '
        Me.timer_Splash.Enabled = True
        Me.timer_Splash.Interval = 20000
        '
        'timer_FadeIn
        '
        Me.timer_FadeIn.Interval = 16
        '
        'timer_FadeOut
        '
        Me.timer_FadeOut.Interval = 10
        '
        'tbox_Description
        '
        Me.tbox_Description.AutoSize = False
        Me.tbox_Description.BackColor = System.Drawing.Color.Black
        Me.tbox_Description.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbox_Description.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.tbox_Description.ForeColor = System.Drawing.Color.Magenta
        Me.tbox_Description.Location = New System.Drawing.Point(72, 152)
        Me.tbox_Description.Multiline = True
        Me.tbox_Description.Name = "tbox_Description"
        Me.tbox_Description.ReadOnly = True
        Me.tbox_Description.Size = New System.Drawing.Size(352, 72)
        Me.tbox_Description.TabIndex = 3
        Me.tbox_Description.Text = ""
        '
        'lbl_Version
        '
        Me.lbl_Version.BackColor = System.Drawing.Color.Black
        Me.lbl_Version.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_Version.Location = New System.Drawing.Point(160, 120)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(200, 16)
        Me.lbl_Version.TabIndex = 6
        '
        'lbl_Copyright
        '
        Me.lbl_Copyright.BackColor = System.Drawing.Color.Black
        Me.lbl_Copyright.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_Copyright.Location = New System.Drawing.Point(64, 290)
        Me.lbl_Copyright.Name = "lbl_Copyright"
        Me.lbl_Copyright.Size = New System.Drawing.Size(272, 16)
        Me.lbl_Copyright.TabIndex = 7
        '
        'pbox_FormBackground
        '
        Me.pbox_FormBackground.BackColor = System.Drawing.Color.Transparent
        Me.pbox_FormBackground.Image = CType(resources.GetObject("pbox_FormBackground.Image"), System.Drawing.Bitmap)
        Me.pbox_FormBackground.Name = "pbox_FormBackground"
        Me.pbox_FormBackground.Size = New System.Drawing.Size(480, 336)
        Me.pbox_FormBackground.TabIndex = 8
        Me.pbox_FormBackground.TabStop = False
        '
        'sphereLogo
        '
        Me.sphereLogo.BackColor = System.Drawing.Color.White
        Me.sphereLogo.dropHeight = 50
        Me.sphereLogo.dropRadius = 10
        Me.sphereLogo.ImageBitmap = CType(resources.GetObject("sphereLogo.ImageBitmap"), System.Drawing.Bitmap)
        Me.sphereLogo.Location = New System.Drawing.Point(2, 3)
        Me.sphereLogo.Name = "sphereLogo"
        Me.sphereLogo.Size = New System.Drawing.Size(106, 102)
        Me.sphereLogo.TabIndex = 9
        Me.sphereLogo.TheScale = 1
        '
        'form_Splash
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Yellow
        Me.ClientSize = New System.Drawing.Size(480, 336)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.sphereLogo, Me.lbl_Copyright, Me.lbl_Version, Me.tbox_Description, Me.pbox_FormBackground})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "form_Splash"
        Me.Opacity = 0
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Yellow
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lbl_Copyright As System.Windows.Forms.Label
    Friend WithEvents timer_FadeOut As System.Windows.Forms.Timer
    Friend WithEvents timer_FadeIn As System.Windows.Forms.Timer
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents sphereLogo As XMenu.WaterEffectPBox.WaterEffectControl
    Friend WithEvents pbox_FormBackground As System.Windows.Forms.PictureBox
    Friend WithEvents timer_Splash As System.Windows.Forms.Timer
    Friend WithEvents tbox_Description As System.Windows.Forms.TextBox
End Class
