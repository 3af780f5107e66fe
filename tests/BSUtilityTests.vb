''' <summary>
''' Checks BSUtility's AD to BS conversion, its month table, its day and month differences and its
''' focus-loss check, against known pairs of AD and BS dates.
''' </summary>
<TestFixture> Public Class BSUtilityTests
    Private Bl As New BSUtility

    ' Callers pass a Date or a date's text. 2082/12/30 to 2083/01/01 is a BS year's turn,
    ' 2083/07/30 to 2083/08/01 a month's last and first day.
    <TestCase("2026-12-15", "2083/08/29")>
    <TestCase("2018-03-27", "2074/12/13")>
    <TestCase("2026-04-14", "2083/01/01")>
    <TestCase("2026-04-13", "2082/12/30")>
    <TestCase("2026-11-16", "2083/07/30")>
    <TestCase("2026-11-17", "2083/08/01")>
    Public Sub GetADToBSGivesTheBSDate(ByVal StrAD As String, ByVal StrBS As String)
        Assert.AreEqual(StrBS, Bl.GetADToBS(StrAD))
        ' Late in the day gives the same BS date, since GetADToBS counts whole days from the date
        ' part only.
        Assert.AreEqual(StrBS, Bl.GetADToBS(CDate(StrAD).AddHours(23)))
    End Sub

    <Test> Public Sub BSYearGivesTheMonthLengths()
        Assert.AreEqual({30, 32, 31, 32, 31, 30, 30, 30, 29, 30, 29, 31}, Enumerable.Range(1, 12).Select(Function(m) Bl.BSYear(2000).Month(m)))
        Assert.AreEqual({31, 31, 32, 31, 31, 31, 30, 29, 30, 29, 30, 30}, Enumerable.Range(1, 12).Select(Function(m) Bl.BSYear(2083).Month(m)))
        ' The last month of the table, at the end of the covered range.
        Assert.AreEqual(30, Bl.BSYear(2090).Month(12))
    End Sub

    <Test> Public Sub DateDiffInDaysForBSCountsTheDaysEitherWay()
        Assert.AreEqual(1, Bl.DateDiffInDaysForBS("2082/12/30", "2083/01/01"))
        Assert.AreEqual(1, Bl.DateDiffInDaysForBS("2083/01/01", "2082/12/30"))
        ' The BS dates of the two AD test cases above lie as many days apart as the AD dates do.
        Assert.AreEqual((#12/15/2026# - #3/27/2018#).Days, Bl.DateDiffInDaysForBS("2074/12/13", "2083/08/29"))
    End Sub

    ''' <summary>
    ''' Worked: 2083/09 against 2082/08 is (2083 - 2082) x 12 + 9 - 8 = 13; the days of the month
    ''' play no part.
    ''' </summary>
    <TestCase("2083/08/01", "2083/08/29", 0)>
    <TestCase("2083/01/01", "2082/12/30", 1)>
    <TestCase("2083/09/15", "2082/08/30", 13)>
    Public Sub GetDateDiffInMonthForBSCountsTheMonths(ByVal StrToday As String, ByVal StrEnd As String, ByVal IntMonths As Integer)
        Assert.AreEqual(IntMonths, Bl.GetDateDiffInMonthForBS(StrToday, StrEnd))
    End Sub

    ' As on the forms: checked when the date box loses the focus.
    <TestCase("2026/02/30", True)>
    <TestCase("2026/02/28", False)>
    Public Sub CheckForvalidityRefusesADateThatDoesNotExist(ByVal StrDate As String, ByVal IsRefused As Boolean)
        Using Frm As New Form
            Dim TxtDate As New MaskedTextBox With {.Mask = "####/##/##", .Text = StrDate}
            Dim TxtOther As New TextBox With {.Top = 40}
            Dim Check As EventHandler = Sub() Bl.CheckForvalidity(TxtDate, 1)
            Frm.Controls.AddRange({TxtDate, TxtOther})
            AddHandler TxtDate.LostFocus, Check
            Frm.Show()
            TxtDate.Focus()
            ' Moving the focus to the other box raises TxtDate's LostFocus, so the check runs
            ' while the dialog texts are collected.
            Dim Texts As List(Of String) = AnswerDialogs(Sub() TxtOther.Focus())
            ' The handler comes off so that later focus changes do not run the check.
            RemoveHandler TxtDate.LostFocus, Check
            Assert.AreEqual(If(IsRefused, {"Invalid date: " & StrDate}, New String() {}), Texts)
            Assert.AreEqual(IsRefused, TxtDate.Focused)
        End Using
    End Sub
End Class
