Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' These tests share the TestDB collection with the tests that empty Table01, so none of them runs
''' at the same time as another.
''' </summary>
<Collection("TestDB")> _
Public Class DefaultPageTests
    Implements IClassFixture(Of HostFixture)

    Private ReadOnly _Host As HostFixture

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with exactly rows 51 and 52.
    ''' The one HostFixture, and so the one host, serves the whole class.
    ''' </summary>
    Public Sub New(ByVal Host As HostFixture)
        _Host = Host
        Execute("DELETE FROM M01.Table01")
        Execute("INSERT INTO M01.Table01 VALUES (@p0, @p1, @p2), (@p3, @p4, @p5)", 51, "red", True, 52, "green", False)
    End Sub

    <Fact> _
    Public Sub TheFirstRequestListsTable01InEachList()
        Dim lcPage As String = New HttpClient().GetStringAsync(_Host.PageAddress).Result
        For Each lcList As String In {"DropDownList2", "DropDownList3", "DropDownList4"}
            ' Each list must show Table01's rows as value=text, in the order 51 then 52.
            Assert.Equal({"51=red", "52=green"}, Options(lcPage, lcList).Select(Function(m) m.Groups("value").Value & "=" & m.Groups("text").Value))
        Next
        Assert.Contains("name=""Button1""", lcPage)
    End Sub

    ' With 300 more rows of Table01, the lists' view state makes the post larger than nginx keeps in
    ' memory, so that nginx writes it to a file first.
    <Theory> _
    <InlineData(0)> _
    <InlineData(300)> _
    Public Sub APostbackKeepsTheChoiceOfEachList(ByVal MoreRows As Integer)
        ' The series runs from 53 to 52 + MoreRows. With 0 that range is empty and no row is
        ' added; with 300 it adds ids 53 to 352.
        Execute("INSERT INTO M01.Table01 SELECT g, 'row ' || g, false FROM generate_series(@p0, @p1) g", 53, 52 + MoreRows)
        Dim loClient As New HttpClient()
        ' HttpClient's default handler keeps cookies, so the post sent on the same client carries
        ' the session cookie of this GET.
        Dim loForm As Dictionary(Of String, String) = PostbackForm(loClient.GetStringAsync(_Host.PageAddress).Result)

        Dim loResponse As HttpResponseMessage = loClient.PostAsync(_Host.PageAddress, New FormUrlEncodedContent(loForm)).Result
        Dim lcPage As String = loResponse.Content.ReadAsStringAsync().Result

        ' Single requires exactly one selected option per list. The posted choices 52, 51 and 52
        ' differ, so a list that took another list's value would fail.
        Assert.Equal({"52", "51", "52"}, {"DropDownList2", "DropDownList3", "DropDownList4"}.Select(
                     Function(lcList) Options(lcPage, lcList).Single(Function(m) m.Groups("selected").Success).Groups("value").Value))
    End Sub

    <Fact> _
    Public Sub APostbackWhoseSessionIsGoneStartsThePageAnew()
        ' The client that did the GET is dropped. The post below goes out on a new client that has
        ' no session cookie.
        Dim loForm As Dictionary(Of String, String) = PostbackForm(New HttpClient().GetStringAsync(_Host.PageAddress).Result)

        ' Another client has no session, as when the session has ended or the host restarted.
        Dim loResponse As HttpResponseMessage = New HttpClient().PostAsync(_Host.PageAddress, New FormUrlEncodedContent(loForm)).Result

        ' BasePage redirects the postback to the same address. HttpClient follows the redirect
        ' with a GET, so the test sees a 200 and a freshly listed page with both rows.
        Assert.Equal(Net.HttpStatusCode.OK, loResponse.StatusCode)
        Assert.Equal(2, Options(loResponse.Content.ReadAsStringAsync().Result, "DropDownList2").Count())
    End Sub

    Private Shared Function PostbackForm(ByVal Page As String) As Dictionary(Of String, String)
        Dim loForm As New Dictionary(Of String, String)
        ' Collects every hidden input whose attributes appear in the order type, name, id, value;
        ' a hidden input rendered in another order is skipped.
        For Each loHidden As Match In Regex.Matches(Page, "<input type=""hidden"" name=""(?<name>[^""]+)"" id=""[^""]*"" value=""(?<value>[^""]*)""")
            loForm(loHidden.Groups("name").Value) = loHidden.Groups("value").Value
        Next
        ' The chosen values are ids of Table01's rows. They are not all alike, so each list's
        ' binding is checked on its own.
        loForm("DropDownList2") = "52"
        loForm("DropDownList3") = "51"
        loForm("DropDownList4") = "52"
        ' Posts Button1 as the button that submitted the form.
        loForm("Button1") = "Button"
        Return loForm
    End Function

    Private Shared Function Options(ByVal Page As String, ByVal List As String) As IEnumerable(Of Match)
        ' Singleline lets . cross line ends, and the lazy .*? stops at the first </select>, so
        ' only the named list's options are taken. A list that is missing gives an empty string
        ' and no matches.
        Dim lcSelect As String = Regex.Match(Page, "<select name=""" & List & """.*?</select>", RegexOptions.Singleline).Value
        ' The selected group is optional, so its Success flag shows whether an option is selected.
        ' This relies on the selected attribute being written before value.
        Return Regex.Matches(lcSelect, "<option (?<selected>selected=""selected"" )?value=""(?<value>[^""]*)"">(?<text>[^<]*)<").Cast(Of Match)()
    End Function

End Class
