Imports Xunit

Public Class ApplicationBasePageTests

    <Fact> _
    Public Sub ResolveTypeIgnoresCaseAndGivesNothingForAnUnknownName()
        Dim loPage As New ApplicationBasePage()
        Assert.Same(GetType(M01.cTable01), loPage.ResolveType("webapplication1.m01.CTABLE01"))
        Assert.Null(loPage.ResolveType("WebApplication1.M01.NoSuchTable"))
    End Sub

End Class
