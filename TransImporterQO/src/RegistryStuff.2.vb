' The registry calls RegistryStuff and RegistryClass make, done with Microsoft.Win32.Registry instead of advapi32:
' key handles are numbers handed out here for open RegistryKey objects, results are the Win32 codes
' (0 success, 2 not found, 5 access denied, 6 bad handle, 234 more data, 259 no more items).
Partial Module RegistryStuff

    ''' <summary>
    ''' Lets callers use Win32-style integer key handles and numeric result codes on top of managed
    ''' RegistryKey objects. RegOpenManaged stores each opened or created key in this shared
    ''' dictionary under a new handle, and RegCloseManaged closes the key and removes it. Every
    ''' other function resolves its handle through RegKeyOf, acts on the key and turns exceptions
    ''' into codes. A key stays open here until its handle is passed to RegCloseManaged.
    ''' </summary>
    Private ReadOnly RegHandles As New Dictionary(Of Integer, Microsoft.Win32.RegistryKey)
    ''' <summary>
    ''' Bumped by 4 before each use, so the first handle given out is &amp;H104 (260) and the next
    ''' is 264.
    ''' </summary>
    Private RegNextHandle As Integer = &H100

    ''' <summary>
    ''' Handles in the dictionary win; otherwise the predefined root constants map to the shared
    ''' root keys, and anything else gives Nothing, which callers report as 6.
    ''' </summary>
    Friend Function RegKeyOf(ByVal hKey As Integer) As Microsoft.Win32.RegistryKey
        SyncLock RegHandles
            If RegHandles.ContainsKey(hKey) Then Return RegHandles(hKey)
        End SyncLock
        ' A failure while reaching a root key is swallowed, so it also falls through to Nothing.
        Try
            Select Case hKey
                Case HKEY_CLASSES_ROOT : Return Microsoft.Win32.Registry.ClassesRoot
                Case HKEY_CURRENT_USER : Return Microsoft.Win32.Registry.CurrentUser
                Case HKEY_LOCAL_MACHINE : Return Microsoft.Win32.Registry.LocalMachine
                Case HKEY_USERS : Return Microsoft.Win32.Registry.Users
                Case HKEY_CURRENT_CONFIG : Return Microsoft.Win32.Registry.CurrentConfig
            End Select
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens lpSubKey under hKey (writable where allowed, else read-only), or creates it with pCreate.
    ''' </summary>
    Friend Function RegOpenManaged(ByVal hKey As Integer, ByVal lpSubKey As String, ByRef phkResult As Integer, Optional ByVal pCreate As Boolean = False) As Integer
        ' phkResult is cleared first so that every failure path leaves it at 0.
        Dim k As Microsoft.Win32.RegistryKey = RegKeyOf(hKey), sk As Microsoft.Win32.RegistryKey
        phkResult = 0
        If k Is Nothing Then Return 6
        Try
            If pCreate Then
                sk = k.CreateSubKey(If(lpSubKey, ""))
            Else
                ' Asks for write access first; if that throws, the key is reopened read-only, so
                ' the caller may get a handle it cannot write through.
                Try
                    sk = k.OpenSubKey(If(lpSubKey, ""), True)
                Catch ex As Exception
                    sk = k.OpenSubKey(If(lpSubKey, ""), False)
                End Try
            End If
        Catch ex As Exception When TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is Security.SecurityException
            ' Access failures that escape the inner retry, for example when CreateSubKey is
            ' denied, come back as 5.
            Return 5
        Catch ex As Exception
            Return ERROR_BADKEY
        End Try
        ' OpenSubKey returns Nothing for a missing key rather than throwing.
        If sk Is Nothing Then Return ERROR_BADKEY
        SyncLock RegHandles
            ' The counter is advanced inside the lock so two callers never receive the same
            ' handle.
            RegNextHandle += 4
            RegHandles(RegNextHandle) = sk
            phkResult = RegNextHandle
        End SyncLock
        Return ERROR_SUCCESS
    End Function

    ''' <summary>
    ''' Only handles from RegOpenManaged are closed; root keys are never closed here.
    ''' </summary>
    Friend Function RegCloseManaged(ByVal hKey As Integer) As Integer
        SyncLock RegHandles
            If RegHandles.ContainsKey(hKey) Then
                RegHandles(hKey).Close()
                RegHandles.Remove(hKey)
                Return ERROR_SUCCESS
            End If
        End SyncLock
        ' A root constant still counts as a successful close, while an unknown handle gives 6.
        Return If(RegKeyOf(hKey) Is Nothing, 6, ERROR_SUCCESS)
    End Function

    ''' <summary>
    ''' Deletes a key with no subkeys (pValue False) or a value of hKey (pValue True).
    ''' </summary>
    Friend Function RegDeleteManaged(ByVal hKey As Integer, ByVal pName As String, ByVal pValue As Boolean) As Integer
        Dim k As Microsoft.Win32.RegistryKey = RegKeyOf(hKey)
        If k Is Nothing Then Return 6
        Try
            ' With throwOnMissing True, a missing value or subkey raises ArgumentException.
            ' Deleting a key that still has subkeys raises a different exception and ends up as 5.
            If pValue Then k.DeleteValue(If(pName, ""), True) Else k.DeleteSubKey(If(pName, ""), True)
            Return ERROR_SUCCESS
        Catch ex As ArgumentException
            Return ERROR_BADKEY
        Catch ex As Exception
            Return 5
        End Try
    End Function

    ''' <summary>
    ''' Reads one value: its Win32 type code, the value and its size in bytes as the ANSI calls count it.
    ''' </summary>
    Friend Function RegQueryManaged(ByVal hKey As Integer, ByVal pName As String, ByRef pOutType As Integer, ByRef pOutValue As Object, ByRef pOutSize As Integer) As Integer
        Dim k As Microsoft.Win32.RegistryKey = RegKeyOf(hKey)
        If k Is Nothing Then Return 6
        Try
            pOutValue = k.GetValue(pName, Nothing, Microsoft.Win32.RegistryValueOptions.DoNotExpandEnvironmentNames)
        Catch ex As Exception
            Return 5
        End Try
        ' A missing value is reported as ERROR_BADKEY, not as 2.
        If pOutValue Is Nothing Then Return ERROR_BADKEY
        Select Case True
            Case TypeOf pOutValue Is Integer : pOutType = REG_DWORD : pOutSize = 4
            Case TypeOf pOutValue Is Long : pOutType = 11 : pOutSize = 8
            Case TypeOf pOutValue Is Byte() : pOutType = REG_BINARY : pOutSize = CType(pOutValue, Byte()).Length
            ' Joins the strings with nulls and adds one more null, then counts a final terminator:
            ' {"a","bc"} gives "a" & vbNullChar & "bc" & vbNullChar, Len 5, size 6.
            Case TypeOf pOutValue Is String() : pOutType = REG_MULTI_SZ : pOutValue = Join(CType(pOutValue, String()), vbNullChar) & vbNullChar : pOutSize = Len(pOutValue) + 1
            Case Else
                pOutType = REG_SZ
                Try
                    ' GetValue does not say whether a string was expandable, so the kind is
                    ' queried separately, and REG_SZ is kept if that check fails.
                    If k.GetValueKind(pName) = Microsoft.Win32.RegistryValueKind.ExpandString Then pOutType = REG_EXPAND_SZ
                Catch ex As Exception
                End Try
                ' The size counts the terminating null: "abc" gives 4.
                pOutValue = CStr(pOutValue) : pOutSize = Len(pOutValue) + 1
        End Select
        Return ERROR_SUCCESS
    End Function

    Friend Function RegSetManaged(ByVal hKey As Integer, ByVal pName As String, ByVal pType As Integer, ByVal pData As String) As Integer
        Dim k As Microsoft.Win32.RegistryKey = RegKeyOf(hKey)
        If k Is Nothing Then Return 6
        Try
            Select Case pType
                ' Val reads the leading number, so "12abc" stores 12; a number too large for CInt
                ' throws and is returned as 5.
                Case REG_DWORD : k.SetValue(pName, CInt(Val(pData)), Microsoft.Win32.RegistryValueKind.DWord)
                Case REG_EXPAND_SZ : k.SetValue(pName, pData, Microsoft.Win32.RegistryValueKind.ExpandString)
                Case Else : k.SetValue(pName, If(pData, ""), Microsoft.Win32.RegistryValueKind.String)
            End Select
            Return ERROR_SUCCESS
        Catch ex As Exception
            Return 5
        End Try
    End Function

    ''' <summary>
    ''' ERROR_SUCCESS while dwIndex names a value of hKey, ERROR_NO_MORE_ITEMS after the last.
    ''' </summary>
    Friend Function RegEnumManaged(ByVal hKey As Integer, ByVal dwIndex As Integer) As Integer
        Dim k As Microsoft.Win32.RegistryKey = RegKeyOf(hKey)
        If k Is Nothing Then Return 6
        Try
            ' Only checks the index against ValueCount; no value name is returned.
            Return If(dwIndex >= 0 AndAlso dwIndex < k.ValueCount, ERROR_SUCCESS, ERROR_NO_MORE_ITEMS)
        Catch ex As Exception
            Return 5
        End Try
    End Function

End Module
