Imports WebApplication1.M01
Imports WebApplication1.M02
Imports WebApplication1.M03
Imports WebApplication1.M04
Imports Xunit

' The tests replace the rows of TestDB's tables, so they run one after another.
<Collection("TestDB")> _
Public Class BusinessObjectTests

    <Fact> _
    Public Sub FillAllLoadsEachTableRowsThroughTheTypedProperties()
        ' Clears all four tables so that each FillAll below loads exactly the one row inserted
        ' here, and FillDataTable makes that row the current one. The rows of Table02 to Table04
        ' carry 11 in their second column, the same value as Table01's t01ID.
        Execute("DELETE FROM M01.Table01; DELETE FROM M02.Table02; DELETE FROM M03.Table03; DELETE FROM M04.Table04")
        ' Execute binds the trailing values by position as p0, p1, p2, so the SQL must name them
        ' @p0, @p1 and @p2 in the same order.
        Execute("INSERT INTO M01.Table01 VALUES (@p0, @p1, @p2)", 11, "first", True)
        Execute("INSERT INTO M02.Table02 VALUES (@p0, @p1, @p2, @p3)", 21, 11, "second", False)
        Execute("INSERT INTO M03.Table03 VALUES (@p0, @p1, @p2, @p3)", 31, 11, "third", True)
        Execute("INSERT INTO M04.Table04 VALUES (@p0, @p1, @p2, @p3)", 41, 11, "fourth", True)

        Dim loTable01 As New cTable01()
        loTable01.FillAll()
        Assert.Equal({11, "first", True}, New Object() {loTable01.t01ID, loTable01.t01Col1, loTable01.t01Col2})
        Dim loTable02 As New cTable02()
        loTable02.FillAll()
        Assert.Equal({21, 11, "second", False}, New Object() {loTable02.t02ID, loTable02.t01ID, loTable02.t02Col1, loTable02.t02Col2})
        Dim loTable03 As New cTable03()
        loTable03.FillAll()
        Assert.Equal({31, 11, "third", True}, New Object() {loTable03.t03ID, loTable03.t01ID, loTable03.t03Col1, loTable03.t03Col02})
        Dim loTable04 As New cTable04()
        loTable04.FillAll()
        Assert.Equal({41, 11, "fourth", True}, New Object() {loTable04.t04ID, loTable04.t01ID, loTable04.t04Col1, loTable04.t04Col2})
    End Sub

    <Fact> _
    Public Sub AddStartsANewCurrentRowWithItsDefaults()
        Dim loTable02 As New cTable02()
        Dim loTable03 As New cTable03()
        Dim loTable04 As New cTable04()
        loTable02.Add()
        loTable03.Add()
        loTable04.Add()
        Assert.Equal({0, 0, 0}, {loTable02.t01ID, loTable03.t01ID, loTable04.t01ID})
        Assert.True(loTable02.CurrentRow.IsNull("t02ID"))

        ' This sets t02ID on the first row only. Add then appends a second row and moves the
        ' current index to it, so the count is 2 and the new current row's t02ID is null again.
        loTable02.t02ID = 7
        loTable02.Add()
        Assert.Equal(2, loTable02.CurrentRow.Table.Rows.Count)
        Assert.True(loTable02.CurrentRow.IsNull("t02ID"))
    End Sub

    <Fact> _
    Public Sub FieldEventsSubstituteValuesAndChangedFiresOnlyOnARealChange()
        Dim loTable03 As New cTable03()
        loTable03.Add()
        Dim lnChanged As Integer = 0
        ' The Changing handler replaces FieldValue before it is stored, so the row holds "ABC".
        ' The Accessing handler wraps only the value returned on read, while the row keeps "ABC".
        AddHandler loTable03.t03Col1Changing, Sub(sender, e) e.FieldValue = CStr(e.FieldValue).ToUpper()
        AddHandler loTable03.t03Col1Accessing, Sub(sender, e) e.ValueToReturn = "<" & CStr(e.ValueToReturn) & ">"
        Dim loChanged As EventHandler = Sub(sender, e) lnChanged += 1
        AddHandler loTable03.t03Col1Changed, loChanged

        loTable03.t03Col1 = "abc"
        Assert.Equal("ABC", loTable03.CurrentRow("t03Col1"))
        Assert.Equal("<ABC>", loTable03.t03Col1)
        Assert.Equal(1, lnChanged)

        ' "Abc" is uppercased to "ABC", which equals the stored value. Changed must not fire, so
        ' the count stays at 1.
        loTable03.t03Col1 = "Abc"
        Assert.Equal(1, lnChanged)

        RemoveHandler loTable03.t03Col1Changed, loChanged
        loTable03.t03Col1 = "xyz"
        Assert.Equal(1, lnChanged)
    End Sub

    <Fact> _
    Public Sub FieldSecurityIsCheckedWithTheTypedFieldOrCustomField()
        Dim loTable01 As New cTable01()
        Dim loFields As New List(Of cTable01.cTable01FieldNames)
        Dim loCustomFields As New List(Of String)
        ' CheckSecurityOnField raises CheckFieldSecurity once per call. A column name comes with
        ' its own field enum value, and any other name comes as CUSTOM_FIELD.
        AddHandler loTable01.CheckFieldSecurity, Sub(sender, e)
                                                     loFields.Add(e.Field)
                                                     loCustomFields.Add(e.CustomField)
                                                 End Sub

        loTable01.CheckSecurityOnField("t01Col1")
        loTable01.CheckSecurityOnField("NoSuchColumn")

        Assert.Equal({cTable01.cTable01FieldNames.t01Col1, cTable01.cTable01FieldNames.CUSTOM_FIELD}, loFields.ToArray())
        ' CustomField is Nothing for a real column, because lcCustomField is set only when
        ' FieldEnums lacks the name.
        Assert.Equal({Nothing, "NoSuchColumn"}, loCustomFields)
    End Sub

End Class
