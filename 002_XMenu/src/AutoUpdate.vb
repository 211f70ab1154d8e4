Public Class AutoUpdate

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Recieves the xml file from the server and stores it locally
    Private Function receiveXMLFile() As Boolean
        Dim FileRespStream As System.IO.FileStream
        Dim RemoteFile As System.Net.WebRequest    'Web Request
        Dim RespStream As System.Net.WebResponse = Nothing    'The returned response stream result
        Dim bResult As Boolean = False


        Try
            'start
            RemoteFile = System.Net.WebRequest.Create("http://www.updates.example/Software/VersionManifest.xml")
            RemoteFile.Method = "GET"   'We want to get something from the server
            'get
            RespStream = RemoteFile.GetResponse
            Try
                'open file
                FileRespStream = New System.IO.FileStream("VersionManifest.xml", IO.FileMode.Create)
                CopyData(RespStream.GetResponseStream, FileRespStream)
                bResult = True
            Catch ex As System.Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                bResult = False
            Finally
                'The response stream is NOT disposable!
                'Make sure you close it always
                If Not RespStream Is Nothing Then
                    RespStream.GetResponseStream.Close()
                End If

                'make sure the File Stream is always closed
                'Unless you do this, you get errors
                If Not FileRespStream Is Nothing Then
                    FileRespStream.Close()
                End If
            End Try

        Catch ex As System.Exception
            Me.Text = "AutoUpdate Error"
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bResult = False
        End Try

        Return bResult
    End Function

    'Copy the data.
    Private Sub CopyData(ByVal FromStream As System.IO.Stream, ByVal ToStream As System.IO.Stream)
        'Create buffer
        Dim Data(4096) As Byte
        Dim CurRow As Integer

        CurRow = FromStream.Read(Data, 0, 4096)


        Do While CurRow > 0
            ToStream.Write(Data, 0, CurRow)
            CurRow = FromStream.Read(Data, 0, 4096)
        Loop

    End Sub

    'Get Version number from XML file, Check To See If Newer, Ask User If They Want The Newer Version
    'Retrun Array Values:
    '~  0 = StatusCode; Show If/Else If Statement below
    '~  1 = Version Number On Server
    '~  2 = Url
    Public Function CheckForUpdate(ByVal productName As String, ByVal releaseType As String) As System.Array

        Dim bUserSelectedOkay As Boolean = True
        Dim asmInfo As New AssemblyInfo
        Dim rtnArr As Array = Array.CreateInstance(GetType(String), 3)  'Array that will store relevant information
        Dim bUpdateStage3 As Boolean
        Dim bReceivedFile As Boolean = False

        bUpdateStage3 = False

        rtnArr.SetValue("0", 0)
        rtnArr.SetValue("unknown", 1)
        rtnArr.SetValue("unknown", 2)

        If releaseType = "Default" Then
            releaseType = asmInfo.ConfigType
        End If

        bReceivedFile = receiveXMLFile()
        If bReceivedFile = False Then
            rtnArr.SetValue("1", 0)
        Else
            rtnArr.SetValue("0", 0)
            Dim tVerMan As New XMLSettings.Settings("VersionManifest")
            rtnArr.SetValue(tVerMan.GetSettingStr(releaseType, productName, ""), 1)
            rtnArr.SetValue(tVerMan.GetSettingStr("Webpages", productName, "http://www.vendor.example"), 2)

            Try
                System.IO.File.Delete("VersionManifest.xml")
            Catch
            End Try

            Dim serverVersion As Version = Nothing
            If Version.TryParse(rtnArr.GetValue(1), serverVersion) AndAlso serverVersion > New Version(asmInfo.Version) Then
                'ie Current Version (5.2.4.30) is less than (newer) than Version On Server (5.2.5.1), then ask to update.
                rtnArr.SetValue("3", 0)
                bUpdateStage3 = Me.AutoUpdate_Dialog(rtnArr.GetValue(2))
                If bUpdateStage3 = bUserSelectedOkay Then
                    rtnArr.SetValue("4", 0)
                End If
            Else
                rtnArr.SetValue("2", 0)
            End If
        End If

        'setup timer to run everyday to check for updates
        If CDbl(myPrefs.GetSettingStr("Preferences", "AutoUpdate", "1")) = 1 Then
            fNoteIcon.timer_AutoUpdate.Enabled = True
            fNoteIcon.timer_AutoUpdate.Interval = (1000 * 60 * 60 * 24)
        End If

        Return rtnArr

    End Function

    'Show the dialog and open the download page if the user agrees
    Public Function AutoUpdate_Dialog(ByVal targetURL As String) As Boolean
        'declaration
        Dim AutoUpdateForm As New AutoUpdate
        Dim bUserAccepted As Boolean = False


        'load dialog
        If AutoUpdateForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.Yes Then
            bUserAccepted = True

            'open the download page in Internet Explorer
            Shell("C:\Program Files\Internet Explorer\iexplore.exe """ & Replace(targetURL, """", "%22") & """", AppWinStyle.NormalFocus, False)

        Else    'Not Now clicked
            bUserAccepted = False
        End If

        AutoUpdateForm.Dispose()

        Return bUserAccepted
    End Function

    Private Sub AutoUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim AsmInfo As New AssemblyInfo

        Me.Text = Me.Text & AsmInfo.Title
        lbl_Title.Text = AsmInfo.Title
        lbl_CurrentVersion.Text = String.Format("You are currently running version {0}", AsmInfo.Version)

    End Sub

    Public Sub AutoUpdate_OnAppStart()

        If CDbl(myPrefs.GetSettingStr("Preferences", "AutoUpdate", "1")) = 1 Then

            fNoteIcon.timer_AutoUpdate.Enabled = True
            Dim dateLastChecked As Date = CDate(myPrefs.GetSettingStr("AutoUpdate", "LastChecked", CStr(Now)))

            ' If session was closed more than a day ago, check for updates 10 minutes after program start, 
            ' otherwise check once every 24 hours
            If DateDiff(DateInterval.Hour, dateLastChecked, Now) > 24 Then
                fNoteIcon.timer_AutoUpdate.Interval = (1000 * 60 * 10)   'clock signal in milliseconds
            Else
                fNoteIcon.timer_AutoUpdate.Interval = (1000 * 60 * 60 * 24)  ' run every day
            End If
        End If

    End Sub

    Private Sub btn_Yes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Yes.Click
        Me.DialogResult = DialogResult.Yes
    End Sub

    Private Sub btn_No_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_No.Click
        Me.DialogResult = DialogResult.No
    End Sub
End Class
