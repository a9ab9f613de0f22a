' Thin wrapper over the Win32 ANSI registry API. RegSetValue creates or opens a subkey under one
' of the predefined root handles and, for REG_DWORD, writes an integer value. RegGetValue opens an
' existing subkey and reads either a DWORD or a string, falling back to a default the caller
' supplies. Each call opens its own key handle and closes it before returning, so no handle is
' kept between calls. The paired Declare overloads let one API entry point take either a String or
' an Integer buffer, chosen by the argument's type at each call site.
Option Strict Off
Option Explicit On
Module ModuleRegistory
	
	Private Structure SECURITY_ATTRIBUTES
		Dim nLength As Integer
		Dim lpSecurityDescriptor As Integer
		Dim bInheritHandle As Integer
	End Structure
	
	Private Declare Function RegCreateKeyEx Lib "advapi32"  Alias "RegCreateKeyExA"(ByVal hKey As Integer, ByVal lpSubKey As String, ByVal Reserved As Integer, ByVal lpClass As String, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByRef phkResult As Integer, ByRef lpdwDisposition As Integer) As Integer
	''' <summary>
	''' Two declarations of the same entry point differ only in the data parameter: passing an
	''' Integer marshals a 4-byte buffer, and passing a String marshals an ANSI string buffer.
	''' </summary>
	Private Declare Function RegSetValueEx Lib "advapi32"  Alias "RegSetValueExA"(ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByRef szData As String, ByVal cbData As Integer) As Integer
	Private Declare Function RegSetValueEx Lib "advapi32"  Alias "RegSetValueExA"(ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByRef szData As Integer, ByVal cbData As Integer) As Integer
	Private Declare Function RegOpenKeyEx Lib "advapi32"  Alias "RegOpenKeyExA"(ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
	Private Declare Function RegQueryValueEx Lib "advapi32"  Alias "RegQueryValueExA"(ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByRef lpData As String, ByRef lpcbData As Integer) As Integer
	Private Declare Function RegQueryValueEx Lib "advapi32"  Alias "RegQueryValueExA"(ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByRef lpData As Integer, ByRef lpcbData As Integer) As Integer
	Private Declare Function RegCloseKey Lib "advapi32" (ByVal hKey As Integer) As Integer
	
	Private Const ERROR_SUCCESS As Integer = 0
	Private Const REG_OPTION_NON_VOLATILE As Integer = 0
	Private Const KEY_CREATE_LINK As Integer = &H20
	Private Const KEY_CREATE_SUB_KEY As Integer = &H4
	Private Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8
	Private Const KEY_NOTIFY As Integer = &H10
	Private Const KEY_SET_VALUE As Integer = &H2
	Private Const KEY_QUERY_VALUE As Integer = &H1
	Private Const KEY_WRITE As Integer = ((KEY_SET_VALUE Or KEY_CREATE_SUB_KEY))
	Private Const KEY_READ As Integer = ((KEY_NOTIFY Or KEY_QUERY_VALUE Or KEY_ENUMERATE_SUB_KEYS))
	''' <summary>
	''' KEY_READ is &amp;H19 and KEY_WRITE is &amp;H6, so this combined mask is &amp;H3F. It is
	''' requested both when creating and when opening keys below.
	''' </summary>
	Private Const KEY_ALL_ACCESS As Integer = ((KEY_READ Or KEY_WRITE Or KEY_CREATE_LINK))
	
	Public Enum hKeyConstants
		''' <summary>
		''' As Integer literals these values are negative (&amp;H80000000 is -2147483648), and they
		''' are passed unchanged as the hKey argument.
		''' </summary>
		HKEY_CLASSES_ROOT = &H80000000
		HKEY_CURRENT_USER = &H80000001
		HKEY_LOCAL_MACHINE = &H80000002
		HKEY_USERS = &H80000003
		HKEY_PERFORMANCE_DATA = &H80000004
		HKEY_CURRENT_CONFIG = &H80000005
		HKEY_DYN_DATA = &H80000006
	End Enum
	Public Enum RegTypeConstants
		REG_SZ = 1
		''' <summary>
		''' Both DWORD names share the value 4, so a Select Case on either lands in the same branch.
		''' </summary>
		REG_DWORD = 4
		REG_DWORD_LITTLE_ENDIAN = 4
	End Enum
	
	''' <summary>
	''' The result starts at False. The REG_DWORD branch returns True when RegSetValueEx reports
	''' ERROR_SUCCESS, and a type with no matching Case leaves False. The key handle is closed after
	''' the Select, whatever the write returned.
	''' </summary>
	Public Function RegSetValue(ByRef lnghInKey As hKeyConstants, ByVal strSubKey As String, ByVal strValName As String, ByRef lngType As RegTypeConstants, ByVal varValue As Object) As Boolean
		
		Dim lngKeyValue As Integer
		Dim lngSuccess As Integer
		Dim lngData As Integer
		Dim lngNull As Integer
		Dim tSA As SECURITY_ATTRIBUTES
		Dim lngDisposition As Integer
		Dim strData As String
		Dim strLinkKey As String
		
        RegSetValue = False
        strLinkKey = ""

        ' RegCreateKeyEx opens the subkey if it already exists and otherwise creates it, along
        ' with any missing intermediate keys. lngDisposition reports which happened but is not
        ' read.
        lngSuccess = RegCreateKeyEx(lnghInKey, strSubKey, 0, strLinkKey, 0, KEY_ALL_ACCESS, tSA, _
            lngKeyValue, lngDisposition)

        ' On failure no handle was returned, so the function leaves before RegCloseKey with the
        ' False set above.
        If lngSuccess <> ERROR_SUCCESS Then Exit Function

        Select Case lngType
            Case RegTypeConstants.REG_DWORD
                ' CInt rounds and range-checks the object, so 2.5 becomes 2 (banker's rounding)
                ' and non-numeric text throws.
                lngData = CInt(varValue)
                ' Len of an Integer is 4, the byte count RegSetValueEx expects for REG_DWORD.
                lngSuccess = RegSetValueEx(lngKeyValue, strValName, 0, RegTypeConstants.REG_DWORD, lngData, Len(lngData))
                RegSetValue = (lngSuccess = ERROR_SUCCESS)
            Case RegTypeConstants.REG_SZ
                strData = CStr(varValue)
                RegSetValue = (lngSuccess = ERROR_SUCCESS)
        End Select
        lngSuccess = RegCloseKey(lngKeyValue)
    End Function
	
	''' <summary>
	''' Returns varDefault unless the key opens and the query succeeds, so a missing key, a missing
	''' value or a refused open all yield the default. The Object holds an Integer for REG_DWORD and
	''' a String for REG_SZ.
	''' </summary>
	Public Function RegGetValue(ByRef lnghInKey As hKeyConstants, ByVal strSubKey As String, ByVal strValName As String, ByRef lngType As RegTypeConstants, ByVal varDefault As Object) As Object
		
		Dim lngKeyValue As Integer
		Dim lngSuccess As Integer
		Dim lngData As Integer
		Dim strData As String
		Dim lngDataLenB As Integer
		
		
		RegGetValue = varDefault
        ' The open requests the full &H3F mask, so a key the caller may read but not write fails
        ' to open, and the default comes back.
        lngSuccess = RegOpenKeyEx(lnghInKey, strSubKey, 0, KEY_ALL_ACCESS, lngKeyValue)
        If lngSuccess = ERROR_SUCCESS Then
            Select Case lngType
                Case RegTypeConstants.REG_DWORD
                    lngData = 0
                    lngDataLenB = Len(lngData)
                    ' lngDataLenB goes in as 4, the size of the Integer buffer.
                    lngSuccess = RegQueryValueEx(lngKeyValue, strValName, 0, RegTypeConstants.REG_DWORD, lngData, lngDataLenB)
                    If lngSuccess = ERROR_SUCCESS Then
                        RegGetValue = lngData
                    End If
                Case RegTypeConstants.REG_SZ
                    ' This is a buffer of 256 NUL characters. A stored string that does not fit
                    ' makes the query fail, and the default is returned.
                    strData = New String(Chr(0), 256)
                    lngDataLenB = Len(strData)
                    lngSuccess = RegQueryValueEx(lngKeyValue, strValName, 0, RegTypeConstants.REG_SZ, strData, lngDataLenB)
                    If lngSuccess = ERROR_SUCCESS Then
                        ' The API leaves the string followed by NULs, so it is cut before the
                        ' first one: a stored "abc" gives InStr 4 and Left(..., 3) = "abc".
                        RegGetValue = Left(strData, InStr(strData, Chr(0)) - 1)
                    End If
            End Select
            ' The key is closed only in this branch, since no handle exists when the open failed.
            lngSuccess = RegCloseKey(lngKeyValue)
        End If
    End Function
End Module
