Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Serves the application with the README's start command (tools/start.sh) on a free loopback
''' port while the tests that use it run.
''' </summary>
Public Class HostFixture
    Implements IDisposable

    ''' <summary>The project's root folder, above the tests' build output.</summary>
    Public Shared ReadOnly ProjectRoot As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))

    Public ReadOnly PageAddress As String
    Private ReadOnly _Host As Process

    Public Sub New()
        Dim lnPort As Integer = FreePort()
        PageAddress = "http://127.0.0.1:" & lnPort & "/_Default.aspx"
        _Host = Start(lnPort)
        ' The first request compiles the page, so the host may take a while to answer.
        Dim ldUntil As DateTime = DateTime.Now.AddMinutes(3)
        Do
            Try
                Using loClient As New WebClient()
                    loClient.DownloadString(PageAddress)
                End Using
                Exit Do
            Catch ex As WebException When DateTime.Now < ldUntil AndAlso Not _Host.HasExited
                Threading.Thread.Sleep(1000)
            End Try
        Loop
    End Sub

    ''' <summary>Runs the start command with nginx on the port given.</summary>
    Public Shared Function Start(ByVal Port As Integer) As Process
        Dim loStart As New ProcessStartInfo("bash", Path.Combine(ProjectRoot, "tools", "start.sh")) With {.UseShellExecute = False}
        loStart.EnvironmentVariables("PORT") = Port.ToString()
        loStart.EnvironmentVariables("FASTCGI_PORT") = FreePort().ToString()
        Return Process.Start(loStart)
    End Function

    Private Shared Function FreePort() As Integer
        Dim loListener As New TcpListener(IPAddress.Loopback, 0)
        loListener.Start()
        FreePort = DirectCast(loListener.LocalEndpoint, IPEndPoint).Port
        loListener.Stop()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        [Stop](_Host)
    End Sub

    Public Shared Sub [Stop](ByVal Host As Process)
        ' SIGTERM lets the start command stop both of its servers.
        If Not Host.HasExited Then Process.Start("kill", "-TERM " & Host.Id).WaitForExit()
        Host.WaitForExit(30000)
    End Sub

End Class
