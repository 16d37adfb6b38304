Imports System.Runtime.InteropServices

''' <summary>
''' Wraps Win32 calls to start a process as another account (RunAs) or to impersonate one on the
''' current thread (SwitchUser, reversed by UndoSwitch); the impersonation context is the only state
''' kept between calls.
''' </summary>
Public Class SwitchUser

    Private Declare Function LogonUserA Lib "advapi32.dll" (ByVal lpszUsername As String, _
    ByVal lpszDomain As String, ByVal lpszPassword As String, _
    ByVal dwLogonType As Integer, ByVal dwLogonProvider As Integer, _
    ByRef phToken As IntPtr) As Integer

    Private Declare Auto Function LogonUser Lib "advapi32.dll" (<MarshalAs(UnmanagedType.LPWStr)> ByVal lpszUsername As [String], _
        <MarshalAs(UnmanagedType.LPWStr)> ByVal lpszDomain As [String], <MarshalAs(UnmanagedType.LPWStr)> ByVal lpszPassword As [String], _
        ByVal dwLogonType As Integer, ByVal dwLogonProvider As Integer, _
        ByRef phToken As IntPtr) As Boolean

    Private Declare Auto Function DuplicateToken Lib "advapi32.dll" (ByVal ExistingTokenHandle As IntPtr, _
        ByVal ImpersonationLevel As Integer, _
        ByRef DuplicateTokenHandle As IntPtr) As Integer

    Private Declare Auto Function RevertToSelf Lib "advapi32.dll" () As Long
    Private Declare Auto Function CloseHandle Lib "kernel32.dll" (ByVal handle As IntPtr) As Boolean

    Const LOGON32_LOGON_INTERACTIVE As Integer = 2
    Const LOGON32_LOGON_NETWORK As Integer = 3
    Const LOGON32_LOGON_BATCH As Integer = 4
    Const LOGON32_LOGON_SERVICE As Integer = 5
    Const LOGON32_LOGON_UNLOCK As Integer = 7
    Const LOGON32_LOGON_NETWORK_CLEARTEXT As Integer = 8
    Const LOGON32_LOGON_NEW_CREDENTIALS As Integer = 9


    Const LOGON32_PROVIDER_DEFAULT As Integer = 0
    Const LOGON32_PROVIDER_WINNT35 As Integer = 1
    Const LOGON32_PROVIDER_WINNT40 As Integer = 2
    Const LOGON32_PROVIDER_WINNT50 As Integer = 3

    ''' <summary>
    ''' lpApplicationName is passed as Nothing, so the first token of lpCommandLine names the
    ''' program, which is why Module1 wraps the path in quotes.
    ''' </summary>
    Private Declare Function CreateProcessWithLogonW Lib "advapi32.dll" ( _
    <MarshalAs(UnmanagedType.LPWStr)> ByVal lpUsername As String, _
    <MarshalAs(UnmanagedType.LPWStr)> ByVal lpDomain As String, _
    <MarshalAs(UnmanagedType.LPWStr)> ByVal lpPassword As String, _
    ByVal dwLogonFlags As Integer, _
    <MarshalAs(UnmanagedType.LPWStr)> ByVal lpApplicationName As String, _
    <MarshalAs(UnmanagedType.LPWStr)> ByVal lpCommandLine As String, _
    ByVal lpCreationFlags As Integer, _
    ByVal lpEnvironment As IntPtr, _
    <MarshalAs(UnmanagedType.LPWStr)> ByVal lpCurrentDirectory As String, _
    ByRef lpStartupInfo As STARTUPINFO, _
    ByRef lpProcessInfo As PROCESS_INFORMATION) As Boolean

    ''' <summary>
    ''' Filled in by CreateProcessWithLogonW; the caller owns both handles and has to close them.
    ''' </summary>
    Private Structure PROCESS_INFORMATION

        Public hProcess As IntPtr        '// プロセスハンドル
        Public hThread As IntPtr         '// プライマリースレッドのハンドル
        Public dwProcessId As Integer   '// プロセスID
        Public dwThreadId As Integer     '// プライマリースレッドのスレッドID

    End Structure

    ''' <summary>
    ''' Field order and types must follow the Win32 STARTUPINFO layout, because the structure is
    ''' passed by reference and cb gives the API its size.
    ''' </summary>
    Public Structure STARTUPINFO

        Public cb As Integer
        <MarshalAs(UnmanagedType.LPTStr)> Public lpReserved As String
        <MarshalAs(UnmanagedType.LPTStr)> Public lpDesktop As String
        <MarshalAs(UnmanagedType.LPTStr)> Public lpTitle As String
        Public dwX As Integer
        Public dwY As Integer
        Public dwXSize As Integer
        Public dwYSize As Integer
        Public dwXCountChars As Integer
        Public dwYCountChars As Integer
        Public dwFillAttribute As Integer
        Public dwFlags As Integer
        Public wShowWindow As Short
        Public cbReserved2 As Short
        Public lpReserved2 As IntPtr
        Public hStdInput As IntPtr
        Public hStdOutput As IntPtr
        Public hStdError As IntPtr

    End Structure

    '// 関連定数
    Const LOGON_WITH_PROFILE As Long = &H1
    Const LOGON_NETCREDENTIALS_ONLY As Integer = &H2

    Const CREATE_DEFAULT_ERROR_MODE As Integer = &H4000000
    Const CREATE_NEW_CONSOLE As Long = &H10L
    Const CREATE_NEW_PROCESS_GROUP As Long = &H200L
    Const CREATE_SEPARATE_WOW_VDM As Long = &H800L
    Const CREATE_SUSPENDED As Long = &H4L
    Const CREATE_UNICODE_ENVIRONMENT As Long = &H400L
    ''' <summary>
    ''' Set by SwitchUser and read by UndoSwitch, so only the instance that impersonated can undo
    ''' it.
    ''' </summary>
    Dim impersonationContext As System.Security.Principal.WindowsImpersonationContext

    Public Function RunAs(ByVal UserName As String, ByVal Password As String, ByVal Domain As String, ByVal Command As String) As Boolean
        Dim pi As PROCESS_INFORMATION
        Try
            Dim si As New STARTUPINFO()

            ' cb is the marshalled size of the structure, computed from the managed layout.
            si.cb = Marshal.SizeOf(si)
            si.lpTitle = Nothing
            si.dwYCountChars = 50

            Dim Ret As Boolean

            ' LOGON_WITH_PROFILE loads the user's profile, and the flags give the child its own
            ' console and process group. A zero environment pointer makes the child use an
            ' environment built from the new user's profile, and a Nothing directory keeps the
            ' caller's current directory.
            Ret = CreateProcessWithLogonW( _
                    UserName, _
                    Domain, _
                    Password, _
                    LOGON_WITH_PROFILE, _
                    Nothing, _
                    Command, _
                    CREATE_DEFAULT_ERROR_MODE Or CREATE_NEW_CONSOLE Or CREATE_NEW_PROCESS_GROUP, _
                    IntPtr.Zero, _
                    Nothing, _
                    si, _
                    pi)

            ' Only the handles are closed here; the process keeps running and is not waited on, so
            ' True means started, not finished.
            If Ret Then
                CloseHandle(pi.hProcess)
                CloseHandle(pi.hThread)
                Return True
            End If
            Return False
        Catch ex As Exception
            Dim fnc As New MyFunc
            fnc.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".RunAs" & vbTab & ex.Message)
            Return False
        End Try
    End Function

    Public Function SwitchUser(ByVal UserName As String, ByVal Password As String, ByVal Domain As String) As Boolean
        Try
            Dim token As IntPtr = IntPtr.Zero
            Dim tokenDuplicate As IntPtr = IntPtr.Zero

            ' The function name serves as its result, which stays False unless every nested step
            ' succeeds.
            SwitchUser = False
            ' Any impersonation already on the thread is dropped first, so the logon runs under
            ' the process identity.
            If RevertToSelf() <> 0 Then
                If LogonUserA(UserName, Domain, Password, LOGON32_LOGON_INTERACTIVE, LOGON32_PROVIDER_DEFAULT, token) <> 0 Then
                    ' The second argument is an impersonation level, not a logon type; the value 2
                    ' it passes is SecurityImpersonation.
                    If DuplicateToken(token, LOGON32_LOGON_INTERACTIVE, tokenDuplicate) <> 0 Then
                        ' WindowsIdentity duplicates the handle it is given, so closing
                        ' tokenDuplicate below leaves the impersonation in place.
                        Dim tempWindowsIdentity As New System.Security.Principal.WindowsIdentity(tokenDuplicate)
                        impersonationContext = tempWindowsIdentity.Impersonate()
                        If Not impersonationContext Is Nothing Then
                            SwitchUser = True 'success
                        End If
                    End If
                End If
            End If

            ' Each handle is closed only if it was obtained, whether or not the later steps
            ' succeeded.
            If Not tokenDuplicate.Equals(IntPtr.Zero) Then
                CloseHandle(tokenDuplicate)
            End If

            If Not token.Equals(IntPtr.Zero) Then
                CloseHandle(token)
            End If
        Catch ex As Exception
            Dim fnc As New MyFunc
            fnc.CreateLog("Exception" & vbTab & Me.GetType.ToString & ".SwitchUser" & vbTab & ex.Message)
            Return False
        End Try
    End Function

    Public Sub UndoSwitch()
        ' Does nothing if SwitchUser never succeeded on this instance.
        If Not impersonationContext Is Nothing Then
            impersonationContext.Undo()
        End If
    End Sub

    Public Sub Undo()
        Finalize()
    End Sub

End Class
