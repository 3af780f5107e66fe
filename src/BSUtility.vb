''' <summary>
''' The Bikram Sambat (Nepali) calendar from BS 2000/01/01 (AD 1943/04/14) to BS 2090/12/30.
''' BS dates are text "yyyy/MM/dd"; any one character may stand between the parts.
''' </summary>
Public Class BSUtility
    ' Days of the twelve months of each BS year from 2000 to 2090, two digits a month, five years a
    ' line (the published month table of the npm package nepali-date-converter 3.4.0).
    Private Shared ReadOnly StrMonthDays() As String = {
        "303231323130303029302931", "313132313131302930293030", "313132323130302930293030", "313231323130303029293031", "303231323130303029302931",
        "313132313131302930293030", "313132323130302930293030", "313231323130303029293031", "313131323131293030292931", "313132313131302930293030",
        "313132323130302930293030", "313231323130303029293031", "313131323131293030293030", "313132313131302930293030", "313132323130302930293030",
        "313231323130303029293031", "313131323131293030293030", "313132313131302930293030", "313231323130302930293030", "313231323130303029302931",
        "313131323131302930293030", "313132313131302930293030", "313231323130303029293030", "313231323130303029302931", "313131323131302930293030",
        "313132313131302930293030", "313231323130303029293031", "303231323130303029302931", "313132313131302930293030", "313132313230302930293030",
        "313231323130303029293031", "303231323130303029302931", "313132313131302930293030", "313132323130302930293030", "313231323130303029293031",
        "303231323131293030292931", "313132313131302930293030", "313132323130302930293030", "313231323130303029293031", "313131323131293030293030",
        "313132313131302930293030", "313132323130302930293030", "313231323130303029293031", "313131323131293030293030", "313132313131302930293030",
        "313231323130302930293030", "313231323130303029293031", "313131323131302930293030", "313132313131302930293030", "313231323130303029293030",
        "313231323130303029302931", "313131323131302930293030", "313132313131302930293030", "313231323130303029293030", "313231323130303029302931",
        "313132313131302930293030", "313132313230302930293030", "313231323130303029293031", "303231323130303029302931", "313132313131302930293030",
        "313132323130302930293030", "313231323130303029293031", "303231323131293029302931", "313132313131302930293030", "313132323130302930293030",
        "313231323130303029293031", "313131323131293030292931", "313132313131302930293030", "313132323130302930293030", "313231323130303029293031",
        "313131323131293030293030", "313132313131302930293030", "313231323130302930293030", "313231323130303029293031", "313131323131302930293030",
        "313132313131302930293030", "313231323130303029293030", "313231323130303029302931", "313131323131302930293030", "313132313131302930293030",
        "313231323130303029293030", "313231323130303029302931", "313132313131302930293030", "313132313131302930293030", "313231323130303029293031",
        "303231323130303029302931", "313132313131302930293030", "313132313131303029303030", "303132323031303029303030", "303231323130303029303030",
        "303231323130303029303030"}
    Private Shared ReadOnly DtFirstAD As Date = #4/14/1943#

    ''' <summary>The month lengths of one BS year.</summary>
    Public Class BSMonths
        Private IntYear As Integer
        Public Sub New(ByVal Year As Integer)
            IntYear = Year
        End Sub
        Public Function Month(ByVal IntMonth As Integer) As Integer
            Return MonthDays((IntYear - 2000) * 12 + IntMonth - 1)
        End Function
    End Class

    ' Days of a month counted from BS 2000/01 (0).
    Private Shared Function MonthDays(ByVal IntIndex As Integer) As Integer
        Return Val(Mid(StrMonthDays(IntIndex \ 12), (IntIndex Mod 12) * 2 + 1, 2))
    End Function

    ' Days from BS 2000/01/01 to a BS date.
    Private Function GetBSDays(ByVal StrBS As String) As Integer
        Dim IntDays As Integer = Val(Mid(StrBS, 9, 2)) - 1
        For i As Integer = 0 To (Val(Left(StrBS, 4)) - 2000) * 12 + Val(Mid(StrBS, 6, 2)) - 2
            IntDays = IntDays + MonthDays(i)
        Next
        Return IntDays
    End Function

    Public Function BSYear(ByVal IntYear As Integer) As BSMonths
        Return New BSMonths(IntYear)
    End Function

    ''' <summary>The BS date of an AD date, as "yyyy/MM/dd".</summary>
    Public Function GetADToBS(ByVal DtAD As Date) As String
        Dim IntDays As Integer = DateDiff(DateInterval.Day, DtFirstAD, DtAD.Date)
        Dim i As Integer = 0
        Do While IntDays >= MonthDays(i)
            IntDays = IntDays - MonthDays(i)
            i = i + 1
        Loop
        Return (2000 + i \ 12) & "/" & Format(i Mod 12 + 1, "00") & "/" & Format(IntDays + 1, "00")
    End Function

    ''' <summary>Days between two BS dates, in either order.</summary>
    Public Function DateDiffInDaysForBS(ByVal StrDate1 As String, ByVal StrDate2 As String) As Integer
        Return Math.Abs(GetBSDays(StrDate2) - GetBSDays(StrDate1))
    End Function

    ''' <summary>Months from StrDate2's month to StrDate1's month: 0 in the same month.</summary>
    Public Function GetDateDiffInMonthForBS(ByVal StrDate1 As String, ByVal StrDate2 As String) As Integer
        Return (Val(Left(StrDate1, 4)) - Val(Left(StrDate2, 4))) * 12 + Val(Mid(StrDate1, 6, 2)) - Val(Mid(StrDate2, 6, 2))
    End Function

    ''' <summary>
    ''' Called when a date box loses the focus. IntType 1 (all callers): the box holds an AD date.
    ''' A date that does not exist is told to the user and the focus goes back to the box.
    ''' </summary>
    Public Sub CheckForvalidity(ByVal TxtBox As MaskedTextBox, ByVal IntType As Integer)
        If Not IsDate(TxtBox.Text) Then
            MsgBox("Invalid date: " & TxtBox.Text, MsgBoxStyle.Critical)
            TxtBox.Focus()
        End If
    End Sub
End Class
