Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports Xunit

' The start builds the application, so it runs apart from the other tests that start it.
<Collection("TestDB")> _
Public Class StartTests

    <Fact> _
    Public Sub TheStartEndsWhenNginxCannotListenOnItsPort()
        Dim loListener As New TcpListener(IPAddress.Loopback, 0)
        loListener.Start()
        Dim loHost As Process = HostFixture.Start(DirectCast(loListener.LocalEndpoint, IPEndPoint).Port)
        Try
            Assert.True(loHost.WaitForExit(120000))
            Assert.NotEqual(0, loHost.ExitCode)
        Finally
            HostFixture.Stop(loHost)
            loListener.Stop()
        End Try
    End Sub

End Class
