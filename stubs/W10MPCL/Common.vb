' Replaces the maker's helper library W10MPCL, which can't be had: the program's title, the hosts
' file, the start-up checks, and the network and file helpers that Hosts Editor calls.
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text.RegularExpressions

Namespace W10MPCL

    Public Module Common
        ''' <summary>The system hosts file; a test points it at a file of its own.</summary>
        Public hostsFile As String = If(Environment.OSVersion.Platform = PlatformID.Win32NT,
                                        Path.Combine(Environment.SystemDirectory, "drivers\etc\hosts"), "/etc/hosts")

        ''' <summary>"company - title", from the program's assembly attributes.</summary>
        Public appTitle As String = GetAppTitle()

        Private Function GetAppTitle() As String
            Dim program As Assembly = If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly())
            Dim company As AssemblyCompanyAttribute = program.GetCustomAttribute(Of AssemblyCompanyAttribute)()
            Dim title As AssemblyTitleAttribute = program.GetCustomAttribute(Of AssemblyTitleAttribute)()
            Return If(company Is Nothing, "", company.Company) & " - " & If(title Is Nothing, program.GetName().Name, title.Title)
        End Function

        ''' <summary>Windows 7 or later; under Mono on Unix, where this build runs, always.</summary>
        Public Function WindowsVersionOK() As Boolean
            If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return True
            Return Environment.OSVersion.Version >= New Version(6, 1)
        End Function

        ''' <summary>
        ''' The registration check. No registration exists for this build and none can be made, so
        ''' it tells the user that this copy is not registered and refuses.
        ''' </summary>
        Public Function RegisteredAndPasswordOK(owner As IWin32Window) As Boolean
            MessageBox.Show(owner, "This copy of " & appTitle & " is not registered.", appTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Function

        Public Function IsInternetConnected() As Boolean
            Return NetworkInterface.GetIsNetworkAvailable()
        End Function

        ''' <summary>The host's first IPv4 address, or "" when the name does not resolve.</summary>
        Public Function HostNameToIP(host As String) As String
            Try
                For Each address As IPAddress In Dns.GetHostAddresses(host)
                    If address.AddressFamily = AddressFamily.InterNetwork Then Return address.ToString
                Next
            Catch ex As Exception
            End Try
            Return ""
        End Function

        ''' <summary>Dot-separated labels of letters, digits and hyphens, none starting or ending with a hyphen.</summary>
        Public Function IsDomain(text As String) As Boolean
            Return Regex.IsMatch(text, "^(?=.{1,253}$)[A-Za-z0-9]([A-Za-z0-9-]{0,61}[A-Za-z0-9])?(\.[A-Za-z0-9]([A-Za-z0-9-]{0,61}[A-Za-z0-9])?)*$")
        End Function

        ''' <summary>An IPv4 address of four numbers 0 to 255, or an IPv6 address.</summary>
        Public Function IsIPAddress(text As String) As Boolean
            If Regex.IsMatch(text, "^((25[0-5]|2[0-4][0-9]|1[0-9][0-9]|[1-9]?[0-9])\.){3}(25[0-5]|2[0-4][0-9]|1[0-9][0-9]|[1-9]?[0-9])$") Then Return True
            Dim address As IPAddress = Nothing
            Return text.Contains(":") AndAlso IPAddress.TryParse(text, address) AndAlso address.AddressFamily = AddressFamily.InterNetworkV6
        End Function
    End Module

    Public Module InstanceRunning
        Private lockFile As FileStream

        ''' <summary>
        ''' True when another instance holds the lock on the program's file in the temp folder;
        ''' otherwise this instance takes that lock for its life.
        ''' </summary>
        Public Function InstanceRunning() As Boolean
            If lockFile IsNot Nothing Then Return False
            Dim name As String = If(Assembly.GetEntryAssembly(), Assembly.GetExecutingAssembly()).GetName().Name
            Dim file As New FileStream(Path.Combine(Path.GetTempPath(), name & ".lock"), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
            Try
                file.Lock(0, 1)
            Catch ex As IOException
                file.Close()
                Return True
            End Try
            lockFile = file
            Return False
        End Function
    End Module

    Public Module InternetConnectionCheck
        ''' <summary>One ping; the address that answered, or "" on any failure.</summary>
        Public Function PingHostOrIP(hostOrIP As String, timeout As Integer) As String
            Try
                Using ping As New Ping
                    Dim reply As PingReply = ping.Send(hostOrIP, timeout)
                    If reply.Status = IPStatus.Success Then Return reply.Address.ToString
                End Using
            Catch ex As Exception
            End Try
            Return ""
        End Function
    End Module

    Public Module FilePermission
        ''' <summary>Whether this user may delete or replace the file: it is not read-only and its folder can be written.</summary>
        Public Function CanDeleteFileFolder(path As String) As Boolean
            Try
                If (File.GetAttributes(path) And FileAttributes.ReadOnly) <> 0 Then Return False
                Dim probe As String = IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetFullPath(path)), IO.Path.GetRandomFileName())
                File.Create(probe).Dispose()
                File.Delete(probe)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Makes the file or folder writable, or read-only, for this user; under Mono clearing
        ''' read-only adds the owner's write permission. True when it can then be replaced.
        ''' </summary>
        Public Function ChangeFileDirPermission(path As String, isFolder As Boolean, writable As Boolean) As Boolean
            Try
                Dim attributes As FileAttributes = File.GetAttributes(path)
                File.SetAttributes(path, If(writable, attributes And Not FileAttributes.ReadOnly, attributes Or FileAttributes.ReadOnly))
                Return CanDeleteFileFolder(path) = writable
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Module

End Namespace
