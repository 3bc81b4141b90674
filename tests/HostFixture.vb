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

    Public ReadOnly PageAddress As String
    Private ReadOnly _Host As Process

    Public Sub New()
        Dim lcRoot As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        Dim loStart As New ProcessStartInfo("bash", Path.Combine(lcRoot, "tools", "start.sh")) With {.UseShellExecute = False}
        loStart.EnvironmentVariables("PORT") = FreePort().ToString()
        loStart.EnvironmentVariables("FASTCGI_PORT") = FreePort().ToString()
        PageAddress = "http://127.0.0.1:" & loStart.EnvironmentVariables("PORT") & "/_Default.aspx"
        _Host = Process.Start(loStart)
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

    Private Shared Function FreePort() As Integer
        Dim loListener As New TcpListener(IPAddress.Loopback, 0)
        loListener.Start()
        FreePort = DirectCast(loListener.LocalEndpoint, IPEndPoint).Port
        loListener.Stop()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' SIGTERM lets the start command stop both of its servers.
        Process.Start("kill", "-TERM " & _Host.Id).WaitForExit()
        _Host.WaitForExit(30000)
    End Sub

End Class
