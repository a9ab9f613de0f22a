' Holds shell CSIDL folder numbers and a SpecialFolder helper that turns one into a path. The
' helper casts the number to Environment.SpecialFolder and calls Environment.GetFolderPath.
' Callers pass one of these constants: for example, CSIDL_PERSONAL (&H5) arrives as
' SpecialFolder.Personal, and CSIDL_APPDATA (&H1A, 26) as SpecialFolder.ApplicationData.
Option Strict Off
Option Explicit On
Module ModuleSpecialFolder
	
	
	Private Declare Function SHGetSpecialFolderPath Lib "SHELL32"  Alias "SHGetSpecialFolderPathA"(ByVal hwndOwner As Integer, ByVal lpszPath As String, ByVal nFolder As Integer, ByVal fCreate As Integer) As Integer
	
	Private Const MAX_PATH As Short = 260
	Public Const CSIDL_ALTSTARTUP As Integer = &H1D
	
	
	Public Const CSIDL_APPDATA As Integer = &H1A
	Public Const CSIDL_BITBUCKET As Integer = &HA
	Public Const CSIDL_COMMON_ALTSTARTUP As Integer = &H1E
	Public Const CSIDL_COMMON_DESKTOPDIRECTORY As Integer = &H19
	Public Const CSIDL_COMMON_FAVORITES As Integer = &H1F
	Public Const CSIDL_COMMON_PROGRAMS As Integer = &H17
	Public Const CSIDL_COMMON_STARTMENU As Integer = &H16
	Public Const CSIDL_COMMON_STARTUP As Integer = &H18
	Public Const CSIDL_CONTROLS As Integer = &H3
	Public Const CSIDL_COOKIES As Integer = &H21
	Public Const CSIDL_DESKTOP As Integer = &H0
	Public Const CSIDL_DESKTOPDIRECTORY As Integer = &H10
	Public Const CSIDL_DRIVES As Integer = &H11
	Public Const CSIDL_FAVORITES As Integer = &H6
	Public Const CSIDL_FONTS As Integer = &H14
	Public Const CSIDL_HISTORY As Integer = &H22
	Public Const CSIDL_INTERNET As Integer = &H1
	Public Const CSIDL_INTERNET_CACHE As Integer = &H20
	Public Const CSIDL_NETHOOD As Integer = &H13
	Public Const CSIDL_NETWORK As Integer = &H12
	Public Const CSIDL_PERSONAL As Integer = &H5
	Public Const CSIDL_PRINTERS As Integer = &H4
	Public Const CSIDL_PRINTHOOD As Integer = &H1B
	Public Const CSIDL_PROGRAMS As Integer = &H2
	Public Const CSIDL_RECENT As Integer = &H8
	Public Const CSIDL_SENDTO As Integer = &H9
	Public Const CSIDL_STARTMENU As Integer = &HB
	Public Const CSIDL_STARTUP As Integer = &H7
	Public Const CSIDL_TEMPLATES As Integer = &H15
	
	''' <summary>
	''' Returns "" when the folder is unknown. A missing folder is not created.
	''' The CSIDL values are those of Environment.SpecialFolder.
	''' </summary>
	Public Function SpecialFolder(ByRef FolderNo As Integer) As String
        ' FolderNo is ByRef but only read. The cast keeps the number as it is, so the enum member
        ' used is whichever one has that value.
        Return Environment.GetFolderPath(CType(FolderNo, Environment.SpecialFolder))
    End Function
End Module
