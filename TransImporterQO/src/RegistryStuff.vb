Option Strict Off
Option Explicit On
Imports System.Security.AccessControl

Module RegistryStuff

    'Declarations in the GENERAL section of the module.
    'Winreg.h
    '  Registry types (dwType)
    Public Const REG_NONE As Integer = 0
    Public Const REG_SZ As Integer = 1
    Public Const REG_EXPAND_SZ As Integer = 2
    Public Const REG_BINARY As Integer = 3
    Public Const REG_DWORD As Integer = 4
    Public Const REG_DWORD_LITTLE_ENDIAN As Integer = 4
    Public Const REG_DWORD_BIG_ENDIAN As Integer = 5
    Public Const REG_LINK As Integer = 6
    Public Const REG_MULTI_SZ As Integer = 7
    Public Const REG_RESOURCE_LIST As Integer = 8
    Public Const REG_FULL_RESOURCE_DESCRIPTOR As Integer = 9
    Public Const REG_RESOURCE_REQUIREMENTS_LIST As Integer = 10

    'Registry Specific Access Rights.
    Const KEY_QUERY_VALUE As Integer = &H1S
    Const KEY_SET_VALUE As Integer = &H2S
    Const KEY_CREATE_SUB_KEY As Integer = &H4S
    Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8S
    Const KEY_NOTIFY As Integer = &H10S
    Const KEY_CREATE_LINK As Integer = &H20S
    Const KEY_ALL_ACCESS As Integer = &H3FS

    ''' <summary>
    ''' Predefined root handles. Values from &amp;H80000000 up do not fit a positive 32-bit Integer,
    ''' so these are negative numbers with the high bit set, which is the bit pattern the API
    ''' expects.
    ''' </summary>
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000 'Registry Root for file name extensions
    Public Const HKEY_CURRENT_USER As Integer = &H80000001 'Registry Root for settings specific to the current user
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002 'Registry Root for system settings
    Public Const HKEY_USERS As Integer = &H80000003 'Registry Root for configuration of new users &
    Public Const HKEY_PERFORMANCE_DATA As Integer = &H80000004 'Used to retrieve performance data
    Public Const HKEY_CURRENT_CONFIG As Integer = &H80000005 'Registry Root for current hardware configuration (Win9x Only)
    Public Const HKEY_DYN_DATA As Integer = &H80000006 'Registry Root for performance data

    Const ERROR_SUCCESS As Integer = 0
    '  Reg Error Codes
    Const ERROR_NONE As Integer = 0
    Const ERROR_BADDB As Integer = 1
    Const ERROR_BADKEY As Integer = 2
    Const ERROR_CANTOPEN As Integer = 3
    Const ERROR_CANTREAD As Integer = 4
    Const ERROR_CANTWRITE As Integer = 5
    Const ERROR_OUTOFMEMORY As Integer = 6
    Const ERROR_INVALID_PARAMETER As Integer = 7
    Const ERROR_ACCESS_DENIED As Integer = 8
    Const ERROR_INVALID_PARAMETERS As Integer = 87
    Const ERROR_NO_MORE_ITEMS As Integer = 259

    Const REG_OPTION_NON_VOLATILE As Integer = 0
    Const REG_OPTION_VOLATILE As Integer = 1

    Private m_lngRetVal As Integer

    ''' <summary>
    ''' The two 32-bit halves of a 64-bit Win32 file time, low part first as in the Win32 layout.
    ''' </summary>
    Private Structure FILETIME
        Dim intLow As Integer
        Dim intHigh As Integer
    End Structure


    '------------------------------------------------------------------------------
    'PURPOSE: Opens the indicated registry key for read access.
    'INPUT: HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
    '       Registry Key path (no tailing "\" is allowed)
    '       Subkey name.  Sub keys will be created as needed for Set
    'RETURNS:   0 True
    'NOTE:      If the Key does not exist a False will be returned.
    '           Using RegQueryValue always fails for subkeys thus NT/2000 version is needed
    '------------------------------------------------------------------------------
    Public Function RegOpenKey(ByVal lngRootKey As Integer, ByVal lpSubKey As String, ByRef phkResult As Integer) As Integer
        Return RegOpenManaged(lngRootKey, lpSubKey, phkResult)
    End Function

    Public Function RegDeleteKey(ByVal lngRootKey As Integer, ByVal lpSubKey As String) As Integer
        Return RegDeleteManaged(lngRootKey, lpSubKey, False)
    End Function

    '------------------------------------------------------------------------------
    'PURPOSE: Closes the indicated registry key.
    'INPUT: HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
    'NOTE:  Key path (no tailing "\" is allowed)
    'RETURNS: ERROR_SUCCESS
    '------------------------------------------------------------------------------
    Public Function RegCloseKey(ByVal lngRootKey As Integer) As Integer
        Return RegCloseManaged(lngRootKey)
    End Function

    '------------------------------------------------------------------------------
    'Creates the indicated registry key (and subkey as needed.
    'NOTE:  This does not Set a variable value.
    'NOTE:  Key path (no tailing "\" allowed)
    'INPUT: Subkey name.  Sub keys will be created as needed
    '       HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
    'NOTE:  Key path (no tailing "\" allowed)
    'RETURNS:ERROR_SUCCESS
    '------------------------------------------------------------------------------
    Public Function RegCreateKey(ByVal lngRootKey As Integer, ByVal lpSubKey As String, ByRef phkResult As Integer) As Integer
        Return RegOpenManaged(lngRootKey, lpSubKey, phkResult, True)
    End Function


    '------------------------------------------------------------------------------
    'Delete the indicated registry value.
    'INPUT: HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
    '           Because the windows API won't delete the entry if there are sub keys
    '           under the current one, this has to be done from the bottom of the tree,
    '           up.  Besides that, of course, the sub keys must be emptied out before
    '           they can be deleted.
    '       Registry Key path (no tailing "\" allowed)
    '       Subkey name.  Sub keys will be created as needed for Set
    'RETURNS:  0 False, True
    ' NOTE:    Need to address Error Checking.
    '       This should also detect and delete sub-keys & values an Admin pwd
    '------------------------------------------------------------------------------
    Public Function RegDeleteValue(ByVal lngRootKey As Integer, ByVal lpValueName As String) As Integer
        Return RegDeleteManaged(lngRootKey, lpValueName, True)
    End Function

    '------------------------------------------------------------------------------
    'Enumerates the value of the indicated registry key.
    'INPUT: HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
    '       Registry Key path (no tailing "\" is allowed)
    '       Subkey name. Sub keys will be created as needed to store the value
    'RETURNS: subkey name & value
    'NOTE:  This is a private scan routine
    '------------------------------------------------------------------------------
    Private Function RegEnumValue(ByVal hKey As Integer, ByVal dwIndex As Integer, ByRef lpValueName As String, _
    ByRef lpcbValueName As Integer, ByVal lpReserved As Integer, ByRef lpType As Integer, _
    ByVal lpData As String, ByRef lpcbData As Integer) As Integer
        RegEnumValue = RegEnumManaged(hKey, dwIndex)
        If RegEnumValue = ERROR_SUCCESS Then lpValueName = RegKeyOf(hKey).GetValueNames()(dwIndex) : lpcbValueName = Len(lpValueName)
    End Function

    Private Function RegEnumKey(ByVal hKey As Integer, ByVal dwIndex As Integer, ByRef lpName As String, ByVal cbName As Integer) As Integer
        Dim k As Microsoft.Win32.RegistryKey = RegKeyOf(hKey)
        If k Is Nothing Then Return 6
        If dwIndex >= k.SubKeyCount Then Return ERROR_NO_MORE_ITEMS
        lpName = k.GetSubKeyNames()(dwIndex) & vbNullChar
        Return ERROR_SUCCESS
    End Function

    '------------------------------------------------------------------------------
    'Enumerates registry subkey values and names (both)
    'INPUT: long Registry handle.
    '           ( HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc)
    '       string Subkey name.
    ' OUTPUT: Boolean True/False
    ' NOTE:  This is a private scan routine
    '------------------------------------------------------------------------------

    Public Function RegOpenKeyExnn(ByVal lngRootKey As IntPtr, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
        Return RegOpenManaged(lngRootKey.ToInt32, lpSubKey, phkResult)
    End Function

    Public Function RegOpenKeyEx(ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
        Return RegOpenManaged(hKey, lpSubKey, phkResult)
    End Function

    '------------------------------------------------------------------------------
    'PURPOSE: Return the value of the Variable.
    'INPUTS: HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
    '       Registry Key path (no tailing "\" is allowed)
    '       Subkey name.  Sub keys will be created as needed to store the value
    'RETURNS: strData(1)), Value1 & " " & strData(2), Value2
    'RUN STATE: Run or Design
    '------------------------------------------------------------------------------
    Public Function RegQueryValueExByte(ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByRef szData As Byte, ByRef lpcbData As Integer) As Integer
        Dim v As Object = Nothing, n As Integer
        RegQueryValueExByte = RegQueryManaged(hKey, lpValueName, lpType, v, n)
        If RegQueryValueExByte <> ERROR_SUCCESS Then Exit Function
        If TypeOf v Is Byte() Then
            If n > 0 Then szData = CType(v, Byte())(0)
        ElseIf TypeOf v Is String Then
            If Len(v) > 0 Then szData = AscW(CStr(v)(0)) And 255
        Else
            szData = CByte(CLng(v) And 255)
        End If
        lpcbData = n
    End Function

    ''' <summary>
    ''' Only HKEY_CURRENT_USER and HKEY_LOCAL_MACHINE are checked; any other root returns False.
    ''' OpenSubKey opens read-only and gives Nothing for a missing key, but throws if access is
    ''' denied.
    ''' </summary>
    Function regDoes_Key_Exist(lngRootKey As Integer, strRegKeyPath As String) As Boolean
        ' does a Reg Key Exist?
        Select Case lngRootKey
            Case HKEY_CURRENT_USER
                oJunk = My.Computer.Registry.CurrentUser.OpenSubKey(strRegKeyPath)
                If IsNothing(oJunk) Then
                    regDoes_Key_Exist = False
                Else
                    regDoes_Key_Exist = True
                    oJunk.Close()
                End If

            Case HKEY_LOCAL_MACHINE
                oJunk = My.Computer.Registry.LocalMachine.OpenSubKey(strRegKeyPath)
                If IsNothing(oJunk) Then
                    regDoes_Key_Exist = False
                Else
                    regDoes_Key_Exist = True
                    oJunk.Close()
                End If
        End Select
    End Function

    ''' <summary>
    ''' Reads one value as text. pOutType receives the registry type code once the key is open.
    ''' Returns "" when the key cannot be opened, the query fails or the type is not handled.
    ''' </summary>
    Function regQuery_A_Key(lngRootKey As Long, strRegKeyPath As String, strRegSubKey As String, Optional pTruncate As Boolean = True, Optional ByRef pOutType As Object = Nothing) As String
        'PURPOSE: Return the value of the Sub Key.
        'INPUTS: HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
        '       Registry Key path (no tailing "\" is allowed)
        '       Sub key
        'NOTE:  path & values are case sensitive except the .dll & date.  They will be converted to UCase
        'RETURNS: strData(1)), Value1 & " " & strData(2), Value2
        'RUN STATE: Run or Design
        On Error GoTo LocalError
        Dim lngRetVal As Integer
        Dim lngValue1 As Integer
        Dim lngValue2 As Integer
        Dim hKey As Integer
        Dim lngData As Integer
        Dim lngType As Integer
        Dim intZeroPos As Integer
        Dim lngValue As Integer
        ' 257 is &H101: KEY_QUERY_VALUE (1) plus &H100, which Win32 defines as KEY_WOW64_64KEY, so
        ' a 32-bit process reads the 64-bit registry view instead of the redirected one.
        Const mc_lngKEY_READ As Integer = 257 'KEY_READ (1+256)

        lngRetVal = RegOpenKeyEx(CInt(lngRootKey), strRegKeyPath, CInt(0), mc_lngKEY_READ, hKey)
        ' 2 is also the Win32 code RegOpenKeyEx returns when the key does not exist; only that
        ' code triggers the retry through RegOpenKey.
        If lngRetVal = ERROR_BADKEY Then
            lngRetVal = RegOpenKey(CInt(lngRootKey), strRegKeyPath, hKey)
        ElseIf lngRetVal <> 0 Then
            L = L             ' ???
        End If

        ' An unopened key and an absent or empty value both give "", so callers cannot tell them
        ' apart from the result.
        If (hKey = 0) OrElse (lngRetVal <> 0) Then
            regQuery_A_Key = ""
            lngRetVal = RegCloseKey(hKey)
            Exit Function
        End If

        'get the data type and length
        lngRetVal = RegistryClass.RegQueryValueEx(hKey, strRegSubKey, 0, lngType, Nothing, lngData)

        Select Case lngRetVal
            Case Else
                ' search for the key
                L = L             ' ???
        End Select
        If hKey = 0 Then
            regQuery_A_Key = ""
            lngRetVal = RegCloseKey(hKey)
            Exit Function
        Else
            pOutType = lngType
            lngRetVal = 0 ' ???
        End If

        Select Case lngType
            Case REG_SZ
                Dim tempT As Object = Space(lngData)
                Dim strData As Integer
                lngRetVal = RegistryClass.RegQueryValueEx(hKey, strRegSubKey, 0, strData, Nothing, lngData)
                If lngRetVal <> 0 Then
                    RegCloseKey(hKey)
                    Return "" ' probably ERROR_MORE_DATA
                Else
                    ' A zero-length REG_SZ skips this block and leaves the return unset, so the
                    ' caller gets Nothing, not "".
                    If lngData > 0 Then
                        Dim strBuf As New System.Text.StringBuilder(lngData)
                        L3 = RegistryClass.RegQueryValueEx(hKey, strRegSubKey, 0, strData, strBuf, lngData)
                        RegCloseKey(hKey)
                        regQuery_A_Key = strBuf.ToString()
                        Exit Function
                    End If
                End If


            Case REG_DWORD
                Dim objValue As Object = Nothing
                lngRetVal = RegQueryManaged(hKey, strRegSubKey, lngType, objValue, lngData)
                If lngRetVal <> 0 Then
                    regQuery_A_Key = ""
                Else
                    lngValue = objValue
                    regQuery_A_Key = lngValue
                End If

            ' REG_EXPAND_SZ, REG_MULTI_SZ, REG_BINARY and every other type come back as "".
            Case Else
                regQuery_A_Key = ""

        End Select

        lngRetVal = RegCloseKey(hKey)

        Exit Function

' With MyTesting set, execution stops in the debugger and Resume retries the failing line.
' Otherwise the user gets a Yes/No prompt through ErrorHandling.
LocalError:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Req Query A Key Err=" & CStr(Ern) & " " & Erd
        If MyTesting Then Stop : Resume : Return ""
        ErrorHandling.DoErrorsNoReturn(Msg, "CRITICAL", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, True, False, Nothing)
    End Function


    ''' <summary>
    ''' Writes varRegData with Registry.SetValue (the key is created as needed), then reads it back:
    ''' the result is True only when the stored value equals varRegData.
    ''' </summary>
    Function regCreate_Key_Value(lngRootKey As Integer, strRegKeyPath As String, strRegSubKey As String, varRegData As String, Optional ByVal pType As Integer = REG_SZ) As Boolean
        'PURPOSE: Create A Key & Add the value for variables that are Strings
        'INPUTS: HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
        '       Registry Key path (no tailing "\" is allowed)
        '       sub key
        'NOTE:  path & values are case sensitive except the .dll & date.  They will be converted to UCase
        'Returns 0=Unsuccessful; 1=Successful
        'NOTE:  This should also detect and add the key, set a Admin pwd for Vista etc.
        Dim sSetting As String, s1 As String
        Dim RegKey As Microsoft.Win32.RegistryKey
        Dim sKeyName As String
        Dim lngRetVal As Int16

        sKeyName = "" ' replace HKEY_CURRENT_USER 
        Select Case lngRootKey
            Case HKEY_CURRENT_USER
                ' SetValue and GetValue need a full key name that begins with a hive name. For any
                ' root other than these two, sKeyName stays the bare path and SetValue throws
                ' ArgumentException.
                sKeyName = "HKEY_CURRENT_USER" & "\"
            Case HKEY_LOCAL_MACHINE
                sKeyName = "HKEY_LOCAL_MACHINE" & "\"
                sSetting = strRegKeyPath & "\" & strRegSubKey
        End Select

        sKeyName = sKeyName & strRegKeyPath

        My.Computer.Registry.SetValue(sKeyName, strRegSubKey, varRegData)

        Dim s As String

        ' Registry.GetValue returns Nothing when the key is absent and the "" default when only
        ' the value is absent. CStr turns both into "", so a missing value equals an empty
        ' varRegData and the function returns True.
        s = CStr(My.Computer.Registry.GetValue(sKeyName, strRegSubKey, ""))

        If varRegData <> s Then
            regCreate_Key_Value = False
        Else
            regCreate_Key_Value = True
        End If
    End Function

    Function regDelete_Sub_Key(lngRootKey As Integer, strRegKeyPath As String, strRegSubKey As String)
        ' Does not work yet.
        'PURPOSE: Delete A Key & Add the value for variables that are Strings
        'INPUTS: 1st long Registry handle.  HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
        '       2nd string Registry Key path (no tailing "\" is allowed)
        '       3rd string Sub key

        Dim RegKey As Microsoft.Win32.RegistryKey

        Select Case lngRootKey
            Case HKEY_CURRENT_USER
                oJunk = My.Computer.Registry.CurrentUser.OpenSubKey(strRegKeyPath & "\" & strRegSubKey)
                If Not IsNothing(oJunk) Then My.Computer.Registry.CurrentUser.DeleteSubKey(strRegKeyPath)
                My.Computer.Registry.CurrentUser.Close()

            Case HKEY_LOCAL_MACHINE
                oJunk = My.Computer.Registry.LocalMachine.OpenSubKey(strRegKeyPath & "\" & strRegSubKey)
                If Not IsNothing(oJunk) Then My.Computer.Registry.LocalMachine.DeleteSubKey(strRegKeyPath)
                My.Computer.Registry.LocalMachine.Close()
        End Select
    End Function


    ''' <summary>
    ''' Deletes the key with every subkey and value beneath it. Any exception, including a missing
    ''' key, yields False. An unhandled root deletes nothing and still returns True.
    ''' </summary>
    Function regDelete_A_KeyTree(lngRootKey As Integer, strRegKeyPath As String, strRegKeyName As String) As Boolean
        'PURPOSE: Delete A Key & Add the value for variables that are Strings
        'INPUTS: 1st long Registry handle.  HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
        '       2nd string Registry Key path (no tailing "\" is allowed)
        '       3rd string Sub key

        Dim sKeyName As String = ""
        Dim sKeySubTreePath As String = ""

        sKeySubTreePath = strRegKeyPath & "\" & strRegKeyName

        Try
            Select Case lngRootKey
                Case HKEY_CURRENT_USER
                    My.Computer.Registry.CurrentUser.DeleteSubKeyTree(sKeySubTreePath)

                Case HKEY_LOCAL_MACHINE
                    My.Computer.Registry.LocalMachine.DeleteSubKeyTree(sKeySubTreePath)
            End Select
            regDelete_A_KeyTree = True
        Catch ex As Exception
            regDelete_A_KeyTree = False
        End Try
    End Function

    ''' <summary>
    ''' DeleteSubKey throws when the key has subkeys or does not exist, so both cases return False.
    ''' An unhandled root deletes nothing and returns True.
    ''' </summary>
    Function regDelete_A_Key(lngRootKey As Integer, strRegKeyPath As String, strRegKeyName As String) As Boolean
        'PURPOSE: Delete A Key
        'INPUTS: 1st long Registry handle.  HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
        '       2nd string Registry Key path (no tailing "\" is allowed)
        '       3rd string Sub key

        Dim sKeySubPath As String = ""

        sKeySubPath = strRegKeyPath & "\" & strRegKeyName

        Try
            Select Case lngRootKey
                Case HKEY_CURRENT_USER
                    My.Computer.Registry.CurrentUser.DeleteSubKey(sKeySubPath)

                Case HKEY_LOCAL_MACHINE
                    My.Computer.Registry.LocalMachine.DeleteSubKey(sKeySubPath)
            End Select
            regDelete_A_Key = True
        Catch ex As Exception
            regDelete_A_Key = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes key trees under HKEY_LOCAL_MACHINE with no handler. DeleteSubKeyTree throws when a
    ''' key is absent or write access is denied, and the exception leaves this Sub.
    ''' </summary>
    Private Sub MiscStuff()
        Dim iErr As Integer
        Dim sKeyName As String
        Dim sKeySubTreePath As String = "Software\LorveTor\dd\BBBB"
        Dim sIsReg As String
        Dim oJunk As Object

        sIsReg = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & sKeySubTreePath, "Conxtrol", Nothing))
        If IsNothing(oJunk) Then
            iErr = iErr
        End If

        oJunk = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & sKeySubTreePath, "Control", "bbb")
        sKeyName = sKeySubTreePath

        My.Computer.Registry.LocalMachine.DeleteSubKeyTree(sKeyName)
        sKeyName = "Software\LorveTor\BBBB"
        My.Computer.Registry.LocalMachine.DeleteSubKeyTree(sKeyName)
        Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\LorveTor\AAAA")

        Dim oTemp As Object = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\LorveTor")
        If IsNothing(oTemp) Then iErr = iErr

    End Sub

    ''' <summary>
    ''' A FullControl open needs rights to change the key's security. Any exception returns Nothing;
    ''' a returned key is open and is the caller's to close.
    ''' </summary>
    Function regOpen_A_Key(lngRootKey As Integer, strRegKeyPath As String, strRegKeyName As String)
        Dim jhh As Object = Nothing
        Try
            'PURPOSE: Delete A Key & Add the value for variables that are Strings
            'INPUTS: 1st long Registry handle.  HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
            '       2nd string Registry Key path (no tailing "\" is allowed)
            '       3rd string Sub key


            Select Case lngRootKey
                Case HKEY_CURRENT_USER
                    jhh = My.Computer.Registry.CurrentUser.OpenSubKey(strRegKeyPath & "\" & strRegKeyName, Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree, RegistryRights.FullControl)

                Case HKEY_LOCAL_MACHINE
                    jhh = My.Computer.Registry.LocalMachine.OpenSubKey(strRegKeyPath & "\" & strRegKeyName, Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree, RegistryRights.FullControl)

            End Select
            regOpen_A_Key = jhh
        Catch ex As Exception
            regOpen_A_Key = jhh
        End Try
    End Function

    ''' <summary>
    ''' Returns the match count and fills the two ByRef arrays in step. At GetOut both are trimmed
    ''' to bound idx, so 3 matches give bounds 0 to 3 with slot 3 empty. Negative results: -22 start
    ''' key not opened, -3 reopen failed in value mode, -33 key enumeration failed.
    ''' </summary>
    Public Function RegistryScan(ByRef pSearch As String,
                                 ByRef pOutKeyNameAR() As String,
                                 Optional ByRef pkey As Integer = HKEY_LOCAL_MACHINE,
                                 Optional ByRef pSubKey As String = "Software\Intuit\QBOEQBXMLRP",
                                 Optional ByRef pOutKeyIndexAR As Object = Nothing,
                                 Optional ByRef pCaseSensitive As Boolean = False,
                                 Optional ByRef pPortion As String = "P",   ' P A, L  R  (part any, all, left or right
                                 Optional ByRef pDoValue As Boolean = False,
                                 Optional ByRef pValKey As String = "", ' leave Blank to get the (Default) value
                                 Optional ByRef pOutReason As String = "") As Short
        'PURPOSE: Enumerates all values or all keys, filter either,
        '       return  names & indexs Eg "Common.AssemblyPath" _
        '               and key index Eg 4
        'INPUT:  1. pKey    -- which way, HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc
        '        2. pSubKey  -- start Key Eg"root\common"
        '        3. pSearch -- search value. Eg "common.assembly"
        '        4. pOutKeyNameAR() -- return the program name array
        '        5. pOutKeyIndexAR() -- return the program name entry number
        '        6. pCaseSensitive  -- looking for hard value
        '        7. pPortion -- "P" -- search for portion (default)
        '                       "A" -- search for complete String - hard say False
        '                       "L" -- search for String is String begins with the string
        '                       "R" -- search for String is String ends with the string
        ' Output is the array pre-Loaded with the name of user program and the Value at that index
        ' Return The number of entries found.
        '   this will be a new key entry "pValKey", if to be found, will be an empty string, then all values will be returned,
        '   0 if complete failure,
        '   negative numbers if error - see below

        Dim i2 As Integer
        Dim lngVal1 As Integer                     ' not used for sub functions (key Scan)
        Dim lngValue1 As Integer                  ' "
        Dim hKey As Integer
        Dim lngData As Integer
        Dim lngType As Integer
        Dim intZeroPos As Integer
        Dim KeyNameX As String
        Dim I As Integer
        Dim lngRetVal As Integer
        Dim name As String                ' substituted for i2 in 1 spot
        Dim idx As Int16
        Dim lngValue2 As Integer
        Dim lngValue As Integer
        Dim L As Int16
        Dim L2 As Int16
        Dim S1 As String
        Dim kname As String
        Dim strTemp As String
        Dim S As String
        Dim n As Int16

        Dim bFoundIt As Boolean

        On Error GoTo LocalError

        ' The ByRef arrays are replaced, not added to. Whatever the caller passed is lost, and
        ' each array starts with 201 empty slots.
        ReDim pOutKeyNameAR(200)           ' starts it
        ReDim pOutKeyIndexAR(200)

        S1 = pSearch
        L2 = Len(S1)

        ' becc need to add defaults
        Dim sKeySubTreePath As String = pSubKey       '   "Software\intuit\QuickBooks"
        ' Open Subkey
        lngRetVal = RegOpenKey(pkey, sKeySubTreePath, hKey)
        If lngRetVal <> ERROR_SUCCESS Then
            ' No separator is added, so the reason reads like "Cannot open
            ' key.Software\Intuit\QBOEQBXMLRP".
            pOutReason = "Cannot open key." & sKeySubTreePath
            RegistryScan = -22  ' (Unable to read the Subkey)
            GoTo GetOut
        End If

        i2 = 0 : I = 0
nextone:
        ' fills KeyName() with next name
        i2 = i2 + 1
        lngData = 2000                             ' allows a 250 names
        KeyNameX = New String(vbNullChar, lngData)
        lngValue = lngData
        kname = New String(vbNullChar, lngData)

        If pDoValue Then
            lngValue1 = lngVal1           ' starts with Sec Sett Values
            lngRetVal = RegOpenKey(pkey, sKeySubTreePath, lngValue1)
            If lngRetVal <> ERROR_SUCCESS Then MsgBox("Cannot open key")
            If lngRetVal <> ERROR_SUCCESS Then RegistryScan = -3 : Exit Function
            I = 0
            Do  ' loop until there are no more values
                lngData = 2000 : KeyNameX = New String(vbNullChar, lngData) ' allows a 250 names
                lngValue2 = lngData

                lngRetVal = RegEnumValue(lngValue1, I, KeyNameX, lngData, 0, lngType, Nothing, lngValue2)
                I = I + 1
                If lngRetVal = ERROR_SUCCESS Then
                    strTemp = Left(KeyNameX, lngData)
                    strTemp = I & ": " & KeyNameX

                    KeyNameX = Left(KeyNameX, lngData)
                    ' Value mode ignores pPortion and pCaseSensitive. An empty pSearch lists every
                    ' value; anything else is a case-insensitive substring test.
                    If pSearch = "" OrElse InStr(LCase(KeyNameX), LCase(pSearch), CompareMethod.Binary) > 0 Then
                        S = regQuery_A_Key(pkey, sKeySubTreePath, KeyNameX)
                        ' Each entry is the trimmed value name, a tab, then the text from
                        ' regQuery_A_Key, which is empty for anything but a non-empty REG_SZ or a REG_DWORD.
                        If idx > UBound(pOutKeyNameAR) Then
                            ReDim Preserve pOutKeyNameAR(idx + 100)
                            ReDim Preserve pOutKeyIndexAR(idx + 100)
                        End If
                        pOutKeyNameAR(idx) = Trim(KeyNameX) & vbTab & S
                        pOutKeyIndexAR(idx) = I
                        idx = idx + 1
                    End If
                End If
            Loop Until lngRetVal <> ERROR_SUCCESS
            RegistryScan = idx
            GoTo GetOut
        End If

        lngRetVal = RegEnumKey(hKey, I, KeyNameX, lngData)
        If lngRetVal = ERROR_SUCCESS Then lngData = InStr(KeyNameX, vbNullChar) - 1
        I = I + 1
        If lngRetVal <> ERROR_SUCCESS Then
            If pDoValue Then
            ElseIf lngRetVal = ERROR_NO_MORE_ITEMS Then
                RegistryScan = idx
                GoTo GetOut
            Else
                pOutReason = "Failed on Enum keys "
                RegistryScan = -33 ' (Enum Failed)
                Exit Function
            End If

        End If

        strTemp = Left(KeyNameX, lngData)
        bFoundIt = False
        kname = strTemp
        If pCaseSensitive = False Then
            strTemp = LCase(strTemp)
            S1 = LCase(S1)
        End If

        ' Only the first letter of pPortion counts, in either case; any letter other than P, A, L
        ' or R matches nothing. L2 is the search length, so "L" with "qboe" compares the first 4
        ' characters of each name.
        Select Case UCase(Left(pPortion, 1))
            Case "P"
                ' InStr gives the match position or 0, and a nonzero position counts as True. An
                ' empty search matches every name under P, L and R, but under A only an empty
                ' name.
                If InStr(strTemp, S1) Then bFoundIt = True
            Case "A"
                If strTemp = S1 Then bFoundIt = True
            Case "L"
                If Left(strTemp, L2) = S1 Then bFoundIt = True
            Case "R"
                If Right(strTemp, L2) = S1 Then bFoundIt = True
        End Select


        If bFoundIt OrElse pDoValue Then
            ' to allow all next line to execute.
            If pDoValue Then
                ' debug ..  Find programming error here ...
                Debug.Print(strTemp & " " & kname)
            End If

            n = UBound(pOutKeyNameAR)
            ' The name array grows in steps of 100 once idx passes its upper bound. pOutKeyIndexAR
            ' is resized on every match, so its bound is always idx + 100.
            If idx > n Then ReDim Preserve pOutKeyNameAR(idx + 100)
            ReDim Preserve pOutKeyIndexAR(idx + 100)

            If pDoValue Then GoTo GetOut
            pOutKeyNameAR(idx) = Trim$(kname)
            pOutKeyIndexAR(idx) = I
            idx = idx + 1
        End If
        If lngRetVal = ERROR_SUCCESS Then
            GoTo nextone
        End If
        RegistryScan = idx

' Errors are ignored from here on so that a failed close cannot re-enter LocalError. Both arrays
' are then cut to bound idx.
GetOut:     ' closes the registry
        On Error Resume Next
        lngRetVal = RegCloseKey(lngValue1)
        lngRetVal = RegCloseKey(hKey)
        ReDim Preserve pOutKeyNameAR(idx)
        ReDim Preserve pOutKeyIndexAR(idx)

        Exit Function

' This path returns 0 and leaves the arrays untrimmed, so their bounds do not match the count.
LocalError:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Registry Scan Err=" & CStr(Ern) & " " & Erd
        If MyTesting Then Stop : Resume
        Exit Function

    End Function

    ''' <summary>
    ''' RegCreateKey opens the key if it exists and creates any missing keys on the path. The handle
    ''' is closed at once. The result code is kept only in m_lngRetVal, and the function returns
    ''' Nothing.
    ''' </summary>
    Function regCreate_A_Key(lngRootKey As Integer, strRegKeyPath As String)
        'IN: HKEY_CURRENT_USER, HKEY_LOCAL_MACHINE, etc.
        '    Registry Key path (no tailing "\" is allowed)
        Dim lngKeyHandle As Integer

        m_lngRetVal = RegCreateKey(lngRootKey, strRegKeyPath, lngKeyHandle)
        m_lngRetVal = RegCloseKey(lngKeyHandle)

    End Function

End Module
