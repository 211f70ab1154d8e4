' Stand-in for the Office automation objects (Word, Excel, PowerPoint and Outlook), which are not
' on this machine. CreateObject finds these classes by their ProgId; each records what it is asked
' to do in the stand-in log: the file that XMENU_STANDIN_LOG names, else xmenu-standins.log in the
' temp folder. Only the members that form_NoteIcon calls are here.
Namespace Stubs.Office

    Public Module StandInLog
        Public Sub Record(ByVal line As String)
            Dim logFile As String = Environment.GetEnvironmentVariable("XMENU_STANDIN_LOG")
            If String.IsNullOrEmpty(logFile) Then logFile = IO.Path.Combine(IO.Path.GetTempPath(), "xmenu-standins.log")
            IO.File.AppendAllText(logFile, line & Environment.NewLine)
        End Sub
    End Module

    Public Class OfficeApplication
        Protected ReadOnly progId As String
        Private isVisible As Boolean

        Protected Sub New(ByVal progId As String)
            Me.progId = progId
        End Sub

        Public Property Visible() As Boolean
            Get
                Return isVisible
            End Get
            Set(ByVal value As Boolean)
                isVisible = value
                Record(progId & " Visible=" & value)
            End Set
        End Property
    End Class

    ''' <summary>Documents, Workbooks or Presentations: Add records a new, empty one.</summary>
    Public Class DocumentCollection
        Private ReadOnly name As String

        Public Sub New(ByVal name As String)
            Me.name = name
        End Sub

        Public Sub Add()
            Record(name & ".Add")
        End Sub
    End Class

    <Runtime.InteropServices.ProgId("Word.Application")> _
    Public Class WordApplication
        Inherits OfficeApplication
        Public ReadOnly Documents As New DocumentCollection("Word.Application Documents")
        Public Sub New()
            MyBase.New("Word.Application")
        End Sub
    End Class

    <Runtime.InteropServices.ProgId("Excel.Application")> _
    Public Class ExcelApplication
        Inherits OfficeApplication
        Public ReadOnly Workbooks As New DocumentCollection("Excel.Application Workbooks")
        Public Sub New()
            MyBase.New("Excel.Application")
        End Sub
    End Class

    <Runtime.InteropServices.ProgId("PowerPoint.Application")> _
    Public Class PowerPointApplication
        Inherits OfficeApplication
        Public ReadOnly Presentations As New DocumentCollection("PowerPoint.Application Presentations")
        Public Sub New()
            MyBase.New("PowerPoint.Application")
        End Sub
    End Class

    ''' <summary>Outlook: CreateItem(0) is a mail, 1 an appointment, 3 a task.</summary>
    <Runtime.InteropServices.ProgId("Outlook.Application")> _
    Public Class OutlookApplication
        Public Function CreateItem(ByVal itemType As Integer) As OutlookItem
            Return New OutlookItem(itemType)
        End Function
    End Class

    Public Class OutlookItem
        Private ReadOnly itemType As Integer

        Public Sub New(ByVal itemType As Integer)
            Me.itemType = itemType
        End Sub

        Public Sub Display()
            Record("Outlook.Application CreateItem(" & itemType & ").Display")
        End Sub
    End Class

End Namespace
