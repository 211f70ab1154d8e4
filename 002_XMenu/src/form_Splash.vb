''' <summary>
''' Shown for 20 seconds unless clicked or closed; every exit path fades out and then disposes
''' the form.
''' </summary>
Public Class form_Splash

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.fadeOut()
    End Sub

    Private Sub timer_Splash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer_Splash.Tick
        ' Disabled first so the splash timeout fires only once.
        Me.timer_Splash.Enabled = False
        Me.fadeOut()
    End Sub


    Private Sub form_Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Dim myAssemblyInfo As New AssemblyInfo()
            Me.lbl_Version.Text = String.Format("Version {0}", myAssemblyInfo.Version)
            Me.lbl_Copyright.Text = myAssemblyInfo.Copyright
            Me.tbox_Description.Text = myAssemblyInfo.Description

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Shows at full opacity at once, even if reading the assembly details failed.
        Me.Opacity = 1
    End Sub

    Public Sub fadeIn()
        Me.timer_FadeIn.Enabled = True
    End Sub

    Public Sub fadeOut()
        Me.timer_FadeOut.Enabled = True
    End Sub


    Private Sub timer_FadeIn_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer_FadeIn.Tick
        ' Tenths never sum exactly to 1, but the form clamps the overshooting step to 1, so
        ' this test does end the fade.
        If Me.Opacity = 1 Then
            Me.timer_FadeIn.Enabled = False
        Else
            Me.Opacity += 0.1
            Me.timer_FadeIn.Enabled = True
        End If
    End Sub

    Private Sub timer_FadeOut_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer_FadeOut.Tick
        ' Form clamps Opacity to 0..1, so the step below zero lands exactly on 0 and the fade
        ' ends.
        If Me.Opacity = 0 Then
            Me.timer_FadeOut.Enabled = False
            Me.Dispose()
        Else
            Me.Opacity -= 0.1
            Me.timer_FadeOut.Enabled = True
        End If
    End Sub

    Private Sub form_Splash_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing is cancelled so every close request fades first; the Dispose at zero opacity
        ' then ends the form.
        e.Cancel = True
        Me.fadeOut()
    End Sub

    Private Sub pbox_FormBackground_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbox_FormBackground.Click
        Me.fadeOut()
    End Sub

End Class
