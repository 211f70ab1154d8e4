Option Strict Off
Option Explicit On


Module SpecialFolders

	Public Structure SHITEMID
		'// Size of this item ID
		Dim cb As Long
		'// Identifier of object is returned by IShellFolder enumeration functions.
		Dim abID As Byte
	End Structure

	Public Structure ITEMIDLIST
        '//Handle to an identifier list
        Dim mkid As SHITEMID
	End Structure

    '//' Max Path
    Public Const MAX_PATH As Integer = 260

	Private Const CSIDL_DESKTOP As Integer = &H0
	Private Const CSIDL_PROGRAMS As Integer = &H2
	Private Const CSIDL_CONTROLS As Integer = &H3
	Private Const CSIDL_PRINTERS As Integer = &H4
	Private Const CSIDL_DOCUMENTS As Integer = &H5
	Private Const CSIDL_FAVORITES As Integer = &H6
	Private Const CSIDL_STARTUP As Integer = &H7
	Private Const CSIDL_RECENT As Integer = &H8
	Private Const CSIDL_SENDTO As Integer = &H9
	Private Const CSIDL_BITBUCKET As Integer = &HA
	Private Const CSIDL_STARTMENU As Integer = &HB
	Private Const CSIDL_DESKTOPFOLDER As Integer = &H10
	Private Const CSIDL_DRIVES As Integer = &H11
    Private Const CSIDL_NETWORK As Integer = &H12
    Private Const CSIDL_NETHOOD As Integer = &H13
    Private Const CSIDL_FONTS As Integer = &H14
    Private Const CSIDL_SHELLNEW As Integer = &H15

    Declare Function SHGetSpecialFolderLocation Lib "Shell32.dll" (ByVal hwndOwner As IntPtr, ByVal nFolder As Integer, ByRef pidl As ITEMIDLIST) As Integer
    Declare Function SHGetPathFromIDList Lib "Shell32.dll" Alias "SHGetPathFromIDListA" (ByVal pidl As IntPtr, ByVal pszPath As String) As Integer


    '//' Returns a special folder path, such as CSIDL_DESKTOP
    Public Function fGetSpecialFolder(ByVal CSIDL As Long) As String
        Dim lResult As Long
        Dim IDL As ITEMIDLIST
        ' Starts empty so that any failed step returns an empty string.
        Dim sPath As String = ""
        Dim sBuffer As String

        '// Retrieve the item ID's
        lResult = SHGetSpecialFolderLocation(0, CSIDL, IDL)
        ' Zero means the folder location was found.
        If lResult = 0 Then

            '// Prepare the buffer and get the path
            sBuffer = Space(MAX_PATH)

            '// Retrieve the path from the ID(s)
            lResult = SHGetPathFromIDList(IDL.mkid.cb, sBuffer)
            If lResult Then

                '// Trim & return
                sPath = Left(sBuffer, InStr(sBuffer, Chr(0)) - 1) + ""
            End If
        End If

        fGetSpecialFolder = sPath
    End Function

End Module
