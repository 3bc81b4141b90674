Imports System.IO
Imports Xunit

''' <summary>
''' The page runs in an application domain set up as Mono's ASP.NET host sets up the application's
''' own (src/ as its path), so that its web configuration reads src/Web.config and leaves the
''' settings of the tests' own domain alone.
''' </summary>
Public Class ApplicationBasePageTests

    <Fact> _
    Public Sub ResolveTypeIgnoresCaseAndGivesNothingForAnUnknownName()
        Assert.Equal({GetType(M01.cTable01).AssemblyQualifiedName, Nothing}, RunInApplicationDomain(AddressOf ResolveTypes))
    End Sub

    <Fact> _
    Public Sub GetCompilationSectionReadsTheApplicationsWebConfig()
        ' debug="true" is the application's own setting; the machine's is false.
        Assert.Equal({"True", "c#"}, RunInApplicationDomain(AddressOf ReadCompilationSection))
    End Sub

    Private Shared Sub ResolveTypes()
        Dim loPage As New ApplicationBasePage()
        AppDomain.CurrentDomain.SetData("Result", {loPage.ResolveType("webapplication1.m01.CTABLE01")?.AssemblyQualifiedName,
                                                   loPage.ResolveType("WebApplication1.M01.NoSuchTable")?.AssemblyQualifiedName})
    End Sub

    Private Shared Sub ReadCompilationSection()
        Dim loSection As System.Web.Configuration.CompilationSection = New ApplicationBasePage().GetCompilationSection()
        AppDomain.CurrentDomain.SetData("Result", {loSection.Debug.ToString(), loSection.DefaultLanguage})
    End Sub

    Private Shared Function RunInApplicationDomain(ByVal Check As CrossAppDomainDelegate) As Object
        Dim loDomain As AppDomain = AppDomain.CreateDomain("WebApplication1", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            loDomain.SetData(".appPath", Path.Combine(HostFixture.ProjectRoot, "src") & "/")
            loDomain.SetData(".appVPath", "/")
            loDomain.SetData(".:!MonoAspNetHostedApp!:.", "yes")
            loDomain.DoCallBack(Check)
            Return loDomain.GetData("Result")
        Finally
            AppDomain.Unload(loDomain)
        End Try
    End Function

End Class
