Imports System.Data
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic


Module GlobalSub
    ''' <summary>
    ''' StrSoftType, StrServer, StrDatabase, StrUser, StrPassword and StrSender are filled by
    ''' LoadSetting from Database_Setting. StrSender is appended as the signature of several
    ''' replies, and GetCleanMeDue also tests it to choose which fine routine to call.
    ''' </summary>
    Public StrDatabaseType, StrSoftType As String
    Public StrSender As String
    Public StrServer, StrDatabase, StrUser, StrPassword As String
    ''' <summary>
    ''' ExamNo is the exam filter GetReplySchool puts into its Examination queries. LoadSetting sets
    ''' it through Val, so it is 0 when the stored Exam value is empty or not numeric.
    ''' </summary>
    Public ExamNo As Integer
    Public StrDatabaseFile As String

    ''' <summary>
    ''' CUSTOMER_ID scopes the keyperson, DMR, Database_Setting and SMS_IN queries. LoadSetting does
    ''' nothing while it is 0.
    ''' </summary>
    Public CUSTOMER_ID As Integer
    Public StrUName As String
    Public StrUserName, StrUserPassword As String
    ''' <summary>
    ''' LngUserID and StrAddress are written only as side effects of GetUserName. The last matching
    ''' Customer row wins.
    ''' </summary>
    Public LngUserID As Long
    Public StrAddress As String
    Public IsGetData As Boolean
    Public StopSMS As Boolean
    ''' <summary>
    ''' PerSMS is written by both GetUserName and GetPerSMS. When no row matches, it keeps whatever
    ''' value an earlier call left in it.
    ''' </summary>
    Public PerSMS As Double
    Public IsSuper As Boolean
    Public SendForProcess As Boolean

    ''' <summary>
    ''' RTotal1 and RadvDue are running state for one due statement. GetCleanMeDue resets RTotal1 to
    ''' 0 and sets RadvDue to the customer's advance. Each fine call then adds its bill to RTotal1,
    ''' and FineFD also draws RadvDue down, so the order of the fine calls changes their results.
    ''' </summary>
    Public RTotal1, RadvDue As Double
    Public SendSMS As Boolean
    Public AlertOK As Boolean
    Public CriticalMsg As String = ""
    ''' <summary>
    ''' Scount and GrCount hold how many entries of su and Gr that SubDetails filled for the last
    ''' class it loaded. GetReplySchool loops up to these counts.
    ''' </summary>
    Public Scount As Integer = 0
    Public GrCount As Integer = 0
    ''' <summary>
    ''' su and Gr are used from index 1. With bounds 0 to 18 they hold at most 18 subject names
    ''' each; a class with more makes SubDetails fail into its error box.
    ''' </summary>
    Public su(18) As String
    Public Gr(18) As String

    ''' <summary>
    ''' Doubles each single quote so text can sit inside a quoted SQL literal; for example O'Neil
    ''' becomes O''Neil. Numeric arguments elsewhere in the module are concatenated without it.
    ''' </summary>
    Private Function SqlText(ByVal StrValue As String) As String
        Return Replace(StrValue, "'", "''")
    End Function

    ''' <summary>
    ''' Builds the SMS reply for a school command about student LngCode: MSK lists each mark, RES
    ''' gives a short result summary and DUE gives the fee balance; any other command returns "".
    ''' ExamNo and StrSender must be loaded by LoadSetting first. StrMobile is not read.
    ''' </summary>
    Public Function GetReplySchool(ByVal StrComm As String, ByVal LngCode As Long, ByVal StrMobile As String) As String
        Dim DaoL As New NextDAO
        Dim SDueDate As String = "0000/00/00"
        Dim SLastReadDate As String = "0000/00/00"
        Dim StrSMS As String = ""
        Dim DblAdv As Double = 0.0
        Dim DblBalDue As Double = 0.0
        Dim LngMI As Long = 0
        Dim LngRIn(4), StrTemp, StrSN As String
        Dim StrClass As String = ""
        Dim StrSub As String = ""
        Dim DblTotal As Double = 0.0
        Dim StrDivision As String = ""
        Dim DblPercent As Double = 0.0
        Dim StrMCode As String
        Dim IsFirstOK As Boolean
        ' For MSK, each Examination row of this student and exam has its class's subject lists
        ' reloaded by SubDetails. Columns F1..Fn and G1..Gn are then printed against su(1..Scount)
        ' and Gr(1..GrCount) in Sno order.
        If (UCase(StrComm) = "MSK") Then
            StrMCode = "Select * from Examination Where SID=" & LngCode & " and ExamID=" & ExamNo
            ' The query is keyed on SID and ExamID only, so normally zero or one row comes back.
            Dim DtabL As DataTable = DaoL.ExecuteDataTable(StrMCode)
            For Each row As DataRow In DtabL.Rows
                ' SubDetails overwrites the shared su and Gr arrays and their counts. The inner
                ' loops depend on it having run for this row's class just before them.
                SubDetails(row("Class"))
                For SubNo As Integer = 1 To Scount
                    ' IsFirstOK keeps the first mark line from starting with a line break. It is
                    ' not reset between rows.
                    If IsFirstOK = False Then
                        StrTemp = su(SubNo) & ": " + Format(row("F" & SubNo), "0.00")
                        IsFirstOK = True
                    Else
                        StrTemp = StrTemp & vbCrLf & su(SubNo) & ": " + Format(row("F" & SubNo), "0.00")
                    End If
                Next
                ' Graded subjects are printed as stored, without the 0.00 number format applied to
                ' marks.
                If GrCount > 0 Then
                    For GrNo As Integer = 1 To GrCount
                        StrTemp = StrTemp & vbCrLf & Gr(GrNo) & ": " & row("G" & GrNo)
                    Next
                End If
                ' F24 is read as the total. Format returns text that is converted back into the
                ' Double, so the value ends up rounded to two decimals, and Percent is handled the
                ' same way.
                DblTotal = Format(row("F24"), "0.00")
                StrDivision = row("Division").ToString
                DblPercent = Format(row("Percent"), "0.00")
            Next
            ' This message is built even when no row was found. In that case the mark list is
            ' empty and the total and percent stay 0.
            StrSMS = "DEAR PARENT," & vbCrLf & "RESULT OF YOUR CHILD (SID=" & LngCode & ") AS FOLLOWS:" & vbCrLf & StrTemp & vbCrLf & "TOTAL: " & Format(DblTotal, "0.00") & vbCrLf & "Div: " & StrDivision & vbCrLf & "Percent: " & DblPercent & "%" & vbCrLf & "-" & StrSender
        ElseIf (UCase(StrComm) = "RES") Then
            ' RES runs the same query as MSK but reports only SID, the F24 total, Result, Division
            ' and Percent. When several rows match, the last one wins; with no row the reply is
            ' "".
            StrMCode = "Select * from Examination Where SID=" & LngCode & " and ExamID=" & ExamNo
            Dim DtabL As DataTable = DaoL.ExecuteDataTable(StrMCode)
            For Each row As DataRow In DtabL.Rows
                StrSMS = "RESULT OF ID: " & row("SID") & vbCrLf & "TOTAL MASK: " & row("F24") & vbCrLf & "RESULT: " & UCase(row("Result")) & vbCrLf & "DIV: " & row("Division") & vbCrLf & "PERCENT: " & Format(row("Percent"), "0.00") & "%" & vbCrLf & "-" & StrSender
            Next
        ElseIf (UCase(StrComm) = "DUE") Then
            ' Charges, credits and balance start at 0, so a student without billing rows gets a
            ' 0.00 balance.
            Dim DblCh, DblTl, DblBl As Double
            DblCh = 0
            DblTl = 0
            DblBl = 0
            ' All Billings rows of the student are summed and grouped by the Details columns, so
            ' one row is expected per student. Penal and Tax are summed separately and added to
            ' the charge side below.
            StrMCode = "Select Details.SID,Details.phone,Details.FName,Details.LName,Details.[Class],Details.[Section], " & _
                "Sum(Billings.Gtotal) as Bill,Sum(Billings.Paid) as AmtPaid,Sum(Billings.Scholar) as Scholarship,Sum(Billings.Penal) as Penal,Sum(Billings.Tax) as Tax From Details Inner Join Billings on Details.SID=Billings.SID Where Details.Sid=" & LngCode & _
                " Group By Details.SID, Details.Phone,Details.FName,Details.LName,Details.[Class],Details.[Section]"
            Dim DtabL As DataTable = DaoL.ExecuteDataTable(StrMCode)
            For Each row As DataRow In DtabL.Rows
                ' StrSN reads like "RAM SHARMA, CLASS: 5(A)", with the name upper-cased and the
                ' section in parentheses.
                StrSN = UCase(row("FName") & " " & row("LName")) & ", CLASS: " & row("Class") & "(" & row("Section") & ")"

                ' Balance = (Bill + Penal + Tax) - (AmtPaid + Scholarship), and Val turns a null
                ' sum (empty text) into 0. Example: Bill 5000, Penal 100, Tax 0, AmtPaid 3000 and
                ' Scholarship 500 give 5100 - 3500 = 1600.00.
                DblCh = Val(row("Bill").ToString) + Val(row("Penal").ToString) + Val(row("Tax").ToString)
                DblTl = Val(row("AmtPaid").ToString) + Val(row("Scholarship").ToString)
                DblBl = DblCh - DblTl
            Next
            ' This message is also sent with no matching row, in which case StrSN is empty and the
            ' balance shows 0.00.
            StrSMS = "DEAR PARENT," & vbCrLf & "FEE DETAILS OF YOUR CHILD" & vbCrLf & StrSN & vbCrLf & "TOTAL BALANCE DUE: " & DblBl.ToString("0.00") & vbCrLf & "THANK YOU." & vbCrLf & "-" & StrSender
        End If
        Return StrSMS
    End Function

    ''' <summary>
    ''' Composes the due-statement SMS for customer LngCID. The parts are the advance balance, the
    ''' unpaid opening amount, every unlocked bill, and the fine or discount on each. The message
    ''' ends with a "Payable" or "Remaining Bal" line and today's date from BSUtility. Any exception
    ''' returns "".
    ''' </summary>
    Public Function GetCleanMeDue(ByVal LngCID As Long) As String
        Try
            Dim DblLastAdvance As Double = 0.0
            Dim LngMI As Integer = 0
            ' Resets the shared running total that both fine routines add to. This must happen
            ' before the first fine call of this statement.
            RTotal1 = 0.0
            Dim DaoL As New NextDAO
            Dim DblAdv As Double = 0.0
            ' GetNameMe falls back to "Customer" for blank names, so the greeting always has a
            ' name followed by the account number.
            Dim StrName As String = GetNameMe(LngCID) & " (A/C: " & LngCID & ")"
            Dim StrMCode As String
            ' The advance is total Credit minus total Debit in Advance for the customer. Val turns
            ' a null result into 0.
            StrMCode = "SELECT (Sum(Credit)-Sum(Debit)) as Adv FROM Advance Where cuid=" & LngCID
            Dim DtabL As DataTable = DaoL.ExecuteDataTable(StrMCode)
            For Each row As DataRow In DtabL.Rows
                ' Format rounds the advance to two decimals before it is stored back as a Double.
                DblAdv = Format(Val(row("adv").ToString), "0.00")
            Next
            ' The opening-balance query returns a row only when Opening minus Opaid over all the
            ' customer's Billings is positive. In that row, sno is the highest Billings.SN, tdate
            ' the earliest date and Total the unpaid opening amount.
            Dim StrSQLC As String = "Select CustomerInfo.SN,CustomerInfo.OpFrom,CustomerInfo.TID,CustomerInfo.Ctype,Max(Billings.SN) as sno,Min(Billings.Tdate) as tdate,Max(Billings.Tdate) as Mdate, Min(Billings.Month) as MM, Sum(Billings.Opening) as Op,Sum(Billings.Opaid) as Pp,(Sum(Billings.Opening)-Sum(Billings.Opaid)) as Total " & _
                        "from CustomerInfo Inner Join Billings on CustomerInfo.SN=Billings.CID Where CustomerInfo.SN=" & LngCID & _
                        " Group By CustomerInfo.SN,CustomerInfo.OpFrom,CustomerInfo.TID,CustomerInfo.Ctype Having (Sum(Billings.Opening)-Sum(Billings.Opaid))>0"
            Dim DtabLC As DataTable = DaoL.ExecuteDataTable(StrSQLC)
            Dim StrTYpe As String = ""
            Dim LngTID As Long = 0
            Dim StrFinDate As String = ""
            Dim LngSN As Long
            Dim StrOpTDate As String = ""
            Dim DblOppTotal As Double = 0.0
            ' Hands the advance to FineFD through the shared RadvDue. FineFD consumes it bill by
            ' bill in call order: the opening first, then bills by ascending date.
            RadvDue = DblAdv
            For Each row As DataRow In DtabLC.Rows
                StrTYpe = row("Ctype").ToString
                LngTID = row("TID").ToString
                LngSN = row("sno").ToString
                ' The opening's earliest date is kept as stored for the "Due From" line. Only when
                ' no opening row set it does the first bill date replace it below.
                StrOpTDate = row("tDate")
                DblOppTotal = row("Total")
            Next

            Dim DblFine1 As Double = 0.0
            ' LngSN stays 0 when there is no positive opening balance, so no fine is charged on an
            ' opening amount.
            If LngSN > 0 Then
                ' The fine routine is chosen by whether StrSender contains a fixed marker text.
                ' The same test is repeated for every bill in the loop below.
                If InStr(StrSender, "Eltedor") > 0 Then
                    DblFine1 = FineEltedor(LngCID, DblAdv, True, LngSN)
                Else
                    DblFine1 = FineFD(LngCID, DblAdv, True, LngSN)
                End If
            End If
            ' StrT, DblFree and DblFine are all Doubles here; DblFree collects the bill totals and
            ' DblLastAdvance the net fines.
            Dim StrT, DblFree, DblFine As Double
            DblFree = 0.0
            DblFine = 0.0
            StrT = 0.0
            DblLastAdvance = 0

            ' Lists unlocked rows with Status 'Billing', oldest first. This order decides how
            ' FineFD spreads the advance across the bills.
            StrSQLC = "select CustomerInfo.Ctype,CustomerInfo.TID,Billings.* from CustomerInfo Inner Join Billings on CustomerInfo.SN=Billings.CID " & _
                      "where Billings.Lock=0 and Billings.CID= " & LngCID & " and Billings.Status in('Billing') order by Billings.tdate Asc"
            Dim DtabL1 As DataTable = DaoL.ExecuteDataTable(StrSQLC)
            For Each row As DataRow In DtabL1.Rows
                ' Without an opening date, the first (oldest) bill date becomes "Due From", with
                ' its ÷ separators turned into /.
                If StrOpTDate = "" Then StrOpTDate = Replace(row("tDate"), "÷", "/")
                DblFree = DblFree + row("Total")
                If InStr(StrSender, "Eltedor") > 0 Then
                    DblFine = FineEltedor(LngCID, DblAdv, False, row("SN").ToString)
                Else
                    DblFine = FineFD(LngCID, DblAdv, False, row("SN").ToString)
                End If
                ' DblLastAdvance sums the per-bill results; negative values are discounts and
                ' positive values are penalties.
                DblLastAdvance = DblLastAdvance + DblFine
            Next

            Dim StrDue As Double
            ' StrDue is the unpaid opening plus all bill totals. TOTDUE adds the net of every
            ' fine, including the opening fine DblFine1.
            StrDue = DblOppTotal + DblFree
            DblLastAdvance = DblLastAdvance + DblFine1
            Dim TOTDUE As Double
            TOTDUE = StrDue + DblLastAdvance
            Dim StrFinalDue As String
            ' There are eight message forms. "Payable" is used when TOTDUE exceeds the advance,
            ' otherwise "Remaining Bal" (zero or negative). An "Adv" line appears only for a
            ' nonzero advance. A nonzero net fine appears as "Dis" when negative or "Penal" when
            ' positive, printed as its absolute value. Example: bills 1000, net fine +50, advance
            ' 200 give TOTDUE 1050, "Penal Rs 50.00" and "Payable Rs 850.00".
            If (TOTDUE - DblAdv) > 0 Then
                If (DblAdv <> 0) Then
                    If (DblLastAdvance <> 0) Then
                        If DblLastAdvance < 0 Then
                            StrFinalDue = "Dear " & StrName & vbCrLf & "Due From: " & StrOpTDate & vbCrLf & "Bill Rs: " & Format(StrDue, "0.00") & vbCrLf & "Adv Rs " & Format(DblAdv, "0.00") & vbCrLf & "Dis Rs " & Format(Math.Abs(DblLastAdvance), "0.00") & vbCrLf & "Payable Rs " & Format(TOTDUE - DblAdv, "0.00")
                        Else
                            StrFinalDue = "Dear " & StrName & vbCrLf & "Due From: " & StrOpTDate & vbCrLf & "Bill Rs: " & Format(StrDue, "0.00") & vbCrLf & "Adv Rs " & Format(DblAdv, "0.00") & vbCrLf & "Penal Rs " & Format(Math.Abs(DblLastAdvance), "0.00") & vbCrLf & "Payable Rs " & Format(TOTDUE - DblAdv, "0.00")
                        End If
                    Else
                        StrFinalDue = "Dear " & StrName & vbCrLf & "Due From: " & StrOpTDate & vbCrLf & "Bill Rs: " & Format(StrDue, "0.00") & vbCrLf & "Adv Rs " & Format(DblAdv, "0.00") & vbCrLf & "Payable Rs " & Format(TOTDUE - DblAdv, "0.00")
                    End If
                Else
                    If (DblLastAdvance <> 0) Then
                        If DblLastAdvance < 0 Then
                            StrFinalDue = "Dear " & StrName & vbCrLf & "Due From: " & StrOpTDate & vbCrLf & "Bill Rs: " & Format(StrDue, "0.00") & vbCrLf & "Dis Rs " & Format(Math.Abs(DblLastAdvance), "0.00") & vbCrLf & "Payable Rs " & Format(TOTDUE - DblAdv, "0.00")
                        Else
                            StrFinalDue = "Dear " & StrName & vbCrLf & "Due From: " & StrOpTDate & vbCrLf & "Bill Rs: " & Format(StrDue, "0.00") & vbCrLf & "Penal Rs " & Format(Math.Abs(DblLastAdvance), "0.00") & vbCrLf & "Payable Rs " & Format(TOTDUE - DblAdv, "0.00")
                        End If
                    Else
                        StrFinalDue = "Dear " & StrName & vbCrLf & "Due From: " & StrOpTDate & vbCrLf & "Bill Rs: " & Format(StrDue, "0.00") & vbCrLf & "Payable Rs " & Format(TOTDUE - DblAdv, "0.00")
                    End If
                End If
            Else
                If (DblAdv <> 0) Then
                    If (DblLastAdvance <> 0) Then
                        If DblLastAdvance < 0 Then
                            StrFinalDue = "Dear " & StrName & vbCrLf & "Due From: " & StrOpTDate & vbCrLf & "Bill Rs: " & Format(StrDue, "0.00") & vbCrLf & "Adv Rs " & Format(DblAdv, "0.00") & vbCrLf & "Dis Rs " & Format(Math.Abs(DblLastAdvance), "0.00") & vbCrLf & "Remaining Bal Rs " & Format(TOTDUE - DblAdv, "0.00")
                        Else
                            StrFinalDue = "Dear " & StrName & vbCrLf & "Due From: " & StrOpTDate & vbCrLf & "Bill Rs: " & Format(StrDue, "0.00") & vbCrLf & "Adv Rs " & Format(DblAdv, "0.00") & vbCrLf & "Penal Rs " & Format(Math.Abs(DblLastAdvance), "0.00") & vbCrLf & "Remaining Bal Rs " & Format(TOTDUE - DblAdv, "0.00")
                        End If
                    Else
                        StrFinalDue = "Dear " & StrName & vbCrLf & "Due From: " & StrOpTDate & vbCrLf & "Bill Rs: " & Format(StrDue, "0.00") & vbCrLf & "Adv Rs " & Format(DblAdv, "0.00") & vbCrLf & "Remaining Bal Rs " & Format(TOTDUE - DblAdv, "0.00")
                    End If
                Else
                    If (DblLastAdvance <> 0) Then
                        If DblLastAdvance < 0 Then
                            StrFinalDue = "Dear " & StrName & vbCrLf & "Due From: " & StrOpTDate & vbCrLf & "Bill Rs: " & Format(StrDue, "0.00") & vbCrLf & "Dis Rs " & Format(Math.Abs(DblLastAdvance), "0.00") & vbCrLf & "Remaining Bal Rs " & Format(TOTDUE - DblAdv, "0.00")
                        Else
                            StrFinalDue = "Dear " & StrName & vbCrLf & "Due From: " & StrOpTDate & vbCrLf & "Bill Rs: " & Format(StrDue, "0.00") & vbCrLf & "Penal Rs " & Format(Math.Abs(DblLastAdvance), "0.00") & vbCrLf & "Remaining Bal Rs " & Format(TOTDUE - DblAdv, "0.00")
                        End If
                    Else
                        StrFinalDue = "Dear " & StrName & vbCrLf & "Due From: " & StrOpTDate & vbCrLf & "Bill Rs: " & Format(StrDue, "0.00") & vbCrLf & "Remaining Bal Rs " & Format(TOTDUE - DblAdv, "0.00")
                    End If
                End If
            End If

            ' The closing date stamp comes from BSUtility.GetADToBS for today's date.
            Dim bl As New BSUtility
            Dim StrBSDate As String = bl.GetADToBS(Now.Date)
            GetCleanMeDue = StrFinalDue & vbCrLf & "On " & StrBSDate
        Catch ex As Exception
            ' Any failure in the queries, conversions or fine routines yields an empty reply
            ' rather than a partial statement.
            GetCleanMeDue = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the fine (positive) or discount (negative), in currency, for one billing row: the
    ''' opening row when IsOpening is True, otherwise the unlocked Billing row LngSN. The percentage
    ''' comes from the 'GF' bands of tblfinerate by how long the bill is overdue. The discount rate
    ''' and minimum rule come from the 'LF' row, and the minimum charge from the customer. It also
    ''' adds the row amount to the shared RTotal1 and compares DblAdv with that running total. Any
    ''' exception returns 0.
    ''' </summary>
    Public Function FineEltedor(ByVal LngID As Long, ByVal DblAdv As Double, ByVal IsOpening As Boolean, ByVal LngSN As Long) As Double
        Try
            Dim DaoL As New NextDAO
            Dim Strsql As String
            ' The opening query mirrors the one in GetCleanMeDue but is pinned to Billings.SN =
            ' LngSN. The bill query finds a row only when it is unlocked and has Status 'Billing'.
            If IsOpening Then
                Strsql = "Select CustomerInfo.SN,CustomerInfo.OpFrom,CustomerInfo.TID,CustomerInfo.Ctype,Max(Billings.SN) as sno,Min(Billings.Tdate) as tdate,Max(Billings.Tdate) as Mdate, Min(Billings.Month) as MM, Sum(Billings.Opening) as Op,Sum(Billings.Opaid) as Pp,(Sum(Billings.Opening)-Sum(Billings.Opaid)) as Total " & _
                         "from CustomerInfo Inner Join Billings on CustomerInfo.SN=Billings.CID Where CustomerInfo.SN=" & LngID & " and Billings.SN=" & LngSN & _
                         " Group By CustomerInfo.SN,CustomerInfo.OpFrom,CustomerInfo.TID,CustomerInfo.Ctype Having (Sum(Billings.Opening)-Sum(Billings.Opaid))>0"
            Else
                Strsql = "select CustomerInfo.Ctype,CustomerInfo.TID,Billings.* from CustomerInfo Inner Join Billings on CustomerInfo.SN=Billings.CID " & _
                         "where Billings.Lock=0 and Billings.CID= " & LngID & " and Billings.Status in('Billing') and Billings.SN=" & LngSN & " order by Billings.tdate Asc"
            End If
            Dim bl As New BSUtility
            ' StrLastDate is today as text from GetADToBS. Dates here are compared as strings, so
            ' both sides must share the same yyyy/mm/dd layout to order correctly.
            Dim StrLastDate As String = bl.GetADToBS(Now)
            Dim DtabL1 As DataTable = DaoL.ExecuteDataTable(Strsql)
            Dim NewDate As String = "0000/00/00"
            Dim DblFree As Double = 0.0
            For Each Row As DataRow In DtabL1.Rows
                If IsOpening Then
                    ' For an opening row, the start date is the later of tdate and OpFrom by text
                    ' comparison, falling back to tdate when OpFrom is empty. For a bill it is the
                    ' bill date.
                    If Row("tDate") > Row("OpFrom").ToString Then
                        NewDate = Row("tdate").ToString
                    Else
                        If Row("OpFrom").ToString = "" Then
                            NewDate = Row("tDate").ToString
                        Else
                            NewDate = Row("OpFrom").ToString
                        End If
                    End If
                Else
                    NewDate = Row("tdate").ToString
                End If
                ' With no matching row, NewDate stays "0000/00/00" and DblFree stays 0, so the
                ' bill contributes nothing to RTotal1.
                DblFree = Row("Total")
            Next
            ' StrFirstDate keeps the year and month of NewDate and takes its day part from
            ' bl.BSYear(year).Month(month). For example, "2080/05/10" becomes "2080/05/" followed
            ' by that value.
            Dim StrFirstDate As String = Mid(NewDate, 1, 7) & "/" & bl.BSYear(Val(Left(NewDate, 4))).Month(Val(Mid(NewDate, 6, 2)))
            ' DiffinM is the month difference from StrFirstDate to today, and DiffinD is the day
            ' count tested against the bands. A start date after today skips the day count and
            ' uses 0.
            Dim DiffinM As Double = bl.GetDateDiffInMonthForBS(StrLastDate, StrFirstDate)
            Dim DiffinD As Integer
            If NewDate > StrLastDate Then
                DiffinD = 0
            Else
                DiffinD = bl.DateDiffInDaysForBS(StrFirstDate, StrLastDate)
            End If

            ' Bands are scanned in ascending fPcnt order, and each row sets Fine before its tests.
            ' If no test exits, the last band's rate applies; with no rows, Fine stays 0.
            Strsql = "Select * from tblfinerate where status='GF' order by fpcnt asc"
            Dim DtabF As DataTable = DaoL.ExecuteDataTable(Strsql)
            Dim FromC As Integer = 0
            Dim ToC As Integer = 0
            Dim FPcnt As Double = 0.0
            Dim Fine As Double
            For Each rowc As DataRow In DtabF.Rows
                FromC = rowc("Daysfrom").ToString
                ToC = rowc("Daysto").ToString
                FPcnt = rowc("fPcnt").ToString
                Fine = FPcnt
                ' A future start date means no fine. A month difference of 0 takes the first,
                ' lowest band. Otherwise the first band whose Daysto is above DiffinD wins.
                ' Example: bands (-5 to 15 days), (0 to 30), (10 to 9999) with DiffinD 20 pick 0.
                If NewDate > StrLastDate Then
                    Fine = 0.0
                    Exit For
                Else
                    If DiffinM = 0.0 Then
                        Fine = FPcnt
                        Exit For
                    ElseIf DiffinM > 0.0 And DiffinD < ToC Then
                        Fine = FPcnt
                        Exit For
                    End If
                End If
            Next
            ' RTotal1 grows with each call, so it becomes the total of all bills evaluated so far
            ' in this statement, this one included.
            RTotal1 = RTotal1 + DblFree
            Dim Perdue As Double = 0.0

            ' Adis (discount percent) and DOA (whether the minimum is deducted) come from the 'LF'
            ' row. With several rows the last wins; with none, Perdue stays 0 and IsOk False.
            Strsql = "Select Adis,DOA from tblFineRate Where Status='LF'"
            Dim DtabL3 As DataTable = DaoL.ExecuteDataTable(Strsql)
            Dim IsOk As Boolean
            For Each rowC As DataRow In DtabL3.Rows
                IsOk = rowC("DOA").ToString
                Perdue = rowC("Adis").ToString
            Next
            Dim StrMinimum As Double = 0.0
            Dim StrCtype1, LngTID As Integer
            StrCtype1 = 0
            LngTID = 0
            ' The customer's own Minimum is used when it is nonzero.
            Strsql = "Select TID,Ctype,Minimum from CustomerInfo Where sn=" & LngID
            Dim DtabL2 As DataTable = DaoL.ExecuteDataTable(Strsql)
            For Each r1 As DataRow In DtabL2.Rows
                StrMinimum = r1("Minimum")
                StrCtype1 = r1("Ctype")
                LngTID = r1("TID")
            Next
            If StrMinimum = 0 Then
                ' Otherwise MinimumSetting for the customer's TID supplies PRs, BRs or GRs for
                ' Ctype 2, 3 or 4, and Rs for any other type.
                Strsql = "Select Unit,Rs,Punit,Prs,BUnit,BRs,GUnit,GRs from MinimumSetting Where TID=" & LngTID
                Dim DtabTY As DataTable = DaoL.ExecuteDataTable(Strsql)
                For Each rowTy As DataRow In DtabTY.Rows
                    If StrCtype1 = 2 Then
                        StrMinimum = rowTy("PRs").ToString
                    ElseIf StrCtype1 = 3 Then
                        StrMinimum = rowTy("BRs").ToString
                    ElseIf StrCtype1 = 4 Then
                        StrMinimum = rowTy("GRs").ToString
                    Else
                        StrMinimum = rowTy("Rs").ToString
                    End If
                Next
            End If
            ' When DOA is false, no minimum is subtracted from the discount base.
            If IsOk = False Then
                StrMinimum = 0
            End If

            Dim LngU, LngP, LngC As Integer
            LngU = 0
            LngP = 0
            LngC = 0
            Dim DblFine As Double
            ' If the advance covers every bill seen so far, the rate becomes the discount -Perdue.
            ' With a partial advance, LngU holds the advance; it is an Integer, so fractions are
            ' rounded.
            If Val(DblAdv) >= RTotal1 Then
                Fine = -Perdue
                LngC = Val(DblAdv) - RTotal1
            Else
                If Val(DblAdv) = 0 Then
                    LngU = 0
                Else
                    LngU = Val(DblAdv)
                    LngC = 0
                End If
            End If
            FPcnt = Fine

            ' Discount case: (bill - minimum) × rate / 100, e.g. bill 300, minimum 100, Perdue 2
            ' give -4. Partial-advance case: advance × -Perdue / 100, plus the uncovered part
            ' |advance - RTotal1| × band rate / 100. For example, advance 500, running total 800,
            ' Perdue 2 and band 10 give -10 + 30 = 20. Otherwise the result is bill × band rate /
            ' 100.
            If FPcnt < 0 Then
                DblFine = (DblFree - StrMinimum) * Fine / 100
            Else
                If LngU > 0 And LngP = 0 Then
                    DblFine = (LngU * -Perdue / 100)
                    LngC = Math.Abs(Val(DblAdv) - RTotal1)
                    DblFine = DblFine + (LngC * FPcnt / 100)
                Else
                    DblFine = DblFree * Fine / 100
                End If
                LngU = 0
                LngC = 0
            End If
            FineEltedor = DblFine
        Catch ex As Exception
            FineEltedor = 0
        End Try
    End Function

    ''' <summary>
    ''' Takes the same inputs and runs the same queries as FineEltedor. It differs in two ways: it
    ''' counts overdue days straight from the bill date, and it splits each bill against the
    ''' remaining shared advance RadvDue, reducing it. Callers must set RadvDue before the first
    ''' call and call in bill order. Any exception returns 0.
    ''' </summary>
    Public Function FineFD(ByVal LngID As Long, ByVal DblAdv As Double, ByVal IsOpening As Boolean, ByVal LngSN As Long) As Double
        Try
            Dim DaoL As New NextDAO
            Dim Strsql As String
            If IsOpening Then
                Strsql = "Select CustomerInfo.SN,CustomerInfo.OpFrom,CustomerInfo.TID,CustomerInfo.Ctype,Max(Billings.SN) as sno,Min(Billings.Tdate) as tdate,Max(Billings.Tdate) as Mdate, Min(Billings.Month) as MM, Sum(Billings.Opening) as Op,Sum(Billings.Opaid) as Pp,(Sum(Billings.Opening)-Sum(Billings.Opaid)) as Total " & _
                         "from CustomerInfo Inner Join Billings on CustomerInfo.SN=Billings.CID Where CustomerInfo.SN=" & LngID & " and Billings.SN=" & LngSN & _
                         " Group By CustomerInfo.SN,CustomerInfo.OpFrom,CustomerInfo.TID,CustomerInfo.Ctype Having (Sum(Billings.Opening)-Sum(Billings.Opaid))>0"
            Else
                Strsql = "select CustomerInfo.Ctype,CustomerInfo.TID,Billings.* from CustomerInfo Inner Join Billings on CustomerInfo.SN=Billings.CID " & _
                         "where Billings.Lock=0 and Billings.CID= " & LngID & " and Billings.Status in('Billing') and Billings.SN=" & LngSN & " order by Billings.tdate Asc"
            End If

            Dim bl As New BSUtility
            Dim StrLastDate As String = bl.GetADToBS(Now)
            Dim DtabL1 As DataTable = DaoL.ExecuteDataTable(Strsql)
            Dim NewDate As String = "0000/00/00"
            Dim DblFree As Double = 0.0
            ' Stored dates use ÷ as separator. Each is turned into / so it compares correctly with
            ' the BSUtility date and can be passed to it.
            For Each Row As DataRow In DtabL1.Rows
                If IsOpening Then
                    If Row("tDate") > Row("OpFrom").ToString Then
                        NewDate = Replace(Row("tdate").ToString, "÷", "/")
                    Else
                        If Row("OpFrom").ToString = "" Then
                            NewDate = Replace(Row("tDate").ToString, "÷", "/")
                        Else
                            NewDate = Replace(Row("OpFrom").ToString, "÷", "/")
                        End If
                    End If
                Else
                    NewDate = Replace(Row("tdate").ToString, "÷", "/")
                End If
                ' Only the last returned row is kept; the query is pinned to one SN, so normally
                ' there is one.
                DblFree = Row("Total")
            Next

            Dim DiffinD As Integer
            ' A bill dated after today counts as 0 days overdue.
            If NewDate > StrLastDate Then
                DiffinD = 0
            Else
                DiffinD = bl.DateDiffInDaysForBS(NewDate, StrLastDate)
            End If

            Strsql = "Select * from tblfinerate where status='GF' order by fpcnt asc"
            Dim DtabF As DataTable = DaoL.ExecuteDataTable(Strsql)
            Dim FromC As Integer = 0
            Dim ToC As Integer = 0
            Dim FPcnt As Double = 0.0
            Dim Fine As Double
            ' The first band with Daysto above the day count wins, without any month test. If none
            ' does, the last band's rate stays; with no rows, Fine is 0. Example: 45 days with
            ' bands ending at 15, 30 and 60 picks the third.
            For Each rowc As DataRow In DtabF.Rows
                FromC = rowc("Daysfrom").ToString
                ToC = rowc("Daysto").ToString
                FPcnt = rowc("fPcnt").ToString
                Fine = FPcnt
                If DiffinD < ToC Then
                    Fine = FPcnt
                    Exit For
                End If
            Next
            ' RTotal1 is still accumulated here, though the split below reads RadvDue instead.
            RTotal1 = RTotal1 + DblFree
            Dim Perdue As Double = 0.0

            ' isnull turns a missing DOA into 0, which converts to False, so the minimum is not
            ' deducted in that case.
            Strsql = "Select Adis,isnull(DOA,0) as DOA from tblFineRate Where Status='LF'"
            Dim DtabL3 As DataTable = DaoL.ExecuteDataTable(Strsql)
            Dim IsOk As Boolean
            For Each rowC As DataRow In DtabL3.Rows
                IsOk = rowC("DOA").ToString
                Perdue = rowC("Adis").ToString
            Next
            Dim StrMinimum As Double = 0.0
            Dim StrCtype1, LngTID As Integer
            StrCtype1 = 0
            LngTID = 0
            Strsql = "Select TID,Ctype,Minimum from CustomerInfo Where sn=" & LngID
            Dim DtabL2 As DataTable = DaoL.ExecuteDataTable(Strsql)
            For Each r1 As DataRow In DtabL2.Rows
                StrMinimum = r1("Minimum")
                StrCtype1 = r1("Ctype")
                LngTID = r1("TID")
            Next
            ' Minimum lookup is the same as in FineEltedor: the customer's own value first, then
            ' the MinimumSetting column matching Ctype.
            If StrMinimum = 0 Then
                Strsql = "Select Unit,Rs,Punit,Prs,BUnit,BRs,GUnit,GRs from MinimumSetting Where TID=" & LngTID
                Dim DtabTY As DataTable = DaoL.ExecuteDataTable(Strsql)
                For Each rowTy As DataRow In DtabTY.Rows
                    If StrCtype1 = 2 Then
                        StrMinimum = rowTy("PRs").ToString
                    ElseIf StrCtype1 = 3 Then
                        StrMinimum = rowTy("BRs").ToString
                    ElseIf StrCtype1 = 4 Then
                        StrMinimum = rowTy("GRs").ToString
                    Else
                        StrMinimum = rowTy("Rs").ToString
                    End If
                Next
            End If
            If IsOk = False Then
                StrMinimum = 0
            End If

            Dim DblFine As Double = 0
            Dim DblFine2 As Double = 0
            Dim DblFine1 As Double = 0
            Dim LngU As Double = 0
            Dim DblAdvUse As Double = 0
            Dim LngP As Double = 0


            ' With advance remaining, a bill larger than it uses all of it at the discount -Perdue
            ' and charges the band rate on the rest, leaving RadvDue at 0. A smaller bill is
            ' discounted in full and RadvDue drops by its amount. Example: RadvDue 250, Perdue 2,
            ' band 10, bills 200 then 150. The first bill gives -4 and leaves 50. The second gives
            ' 50 × -2% + 100 × 10% = 9.
            If RadvDue > 0.0 Then
                If DblFree > RadvDue Then
                    DblAdvUse = RadvDue
                    LngU = DblFree - RadvDue
                    RadvDue = 0.0
                    DblFine = (DblAdvUse * -Perdue / 100) + (LngU * Fine / 100)
                Else
                    DblAdvUse = DblFree
                    LngU = 0
                    RadvDue = RadvDue - DblFree
                    DblFine = (DblAdvUse * -Perdue / 100) + (LngU * Fine / 100)
                End If
            Else
                DblAdvUse = 0
                ' With no advance left, a negative band rate applies to the bill less the
                ' customer's minimum, and a positive rate applies to the whole bill.
                If Fine < 0.0 Then
                    LngU = DblFree - StrMinimum
                Else
                    LngU = DblFree
                End If
                DblFine = (DblAdvUse * -Perdue / 100) + (LngU * Fine / 100)
            End If

            FineFD = DblFine
        Catch ex As Exception
            FineFD = 0
        End Try
    End Function

    ''' <summary>
    ''' Opens a new OleDb connection with the Dao connection string and asks the provider's "Tables"
    ''' schema for a matching name. The third restriction slot is the table name; the others stay
    ''' empty to match anything. Any exception returns False.
    ''' </summary>
    Public Function DoesTableExist(ByVal tblName As String) As Boolean
        Try
            Dim objDao As New Dao
            Dim strConnString As String = objDao.Connection.ConnectionString
            Dim DBConn As OleDbConnection = New OleDbConnection(strConnString)
            DBConn.Open()
            'Get Object of Table
            Dim restrictions As String() = New String(3) {}
            restrictions(2) = tblName
            Dim TblMasters As DataTable = DBConn.GetSchema("Tables", restrictions)
            ' Zero schema rows means no table of that name is visible to this connection.
            If TblMasters.Rows.Count = 0 Then
                DoesTableExist = False
            Else
                DoesTableExist = True
            End If
            TblMasters.Dispose()
            DBConn.Close()
            DBConn.Dispose()
        Catch ex As Exception
            DoesTableExist = False
        End Try
    End Function

    ''' <summary>
    ''' Reads at most one row of tblName and checks whether the result set has a column named
    ''' fldName. The connection opens before Try, so a failure to open propagates. Errors inside Try
    ''' propagate as well, and Finally still closes and disposes the connection.
    ''' </summary>
    Public Function DoesFieldExist(ByVal tblName As String, ByVal fldName As String) As Boolean
        Dim objDao As New Dao
        Dim strConnString As String = objDao.Connection.ConnectionString
        Dim DBConn As OleDbConnection = New OleDbConnection(strConnString)
        DBConn.Open()
        Try
            Dim dtTable As DataTable = New DataTable()
            ' tblName goes into the SQL text as is, so it must be a plain table name.
            Dim strSQL As String = "Select TOP 1 * from " & tblName
            Dim DA As OleDbDataAdapter = New OleDbDataAdapter(strSQL, DBConn)
            DA.Fill(dtTable)
            'Get Object of Index
            Dim idxIndex As Integer = dtTable.Columns.IndexOf(fldName)
            ' IndexOf returns -1 when no column has that name; an empty table still yields its
            ' columns.
            If idxIndex = -1 Then
                DoesFieldExist = False
            Else
                DoesFieldExist = True
            End If
            dtTable.Dispose()
        Finally
            DBConn.Close()
            DBConn.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Returns "" for a double quote, "[" , "]" or a single quote, and passes every other key
    ''' through unchanged.
    ''' </summary>
    Public Function GetValidKeys(ByVal StrKey As String) As String
        If StrKey = """" Then
            Return ""
        ElseIf StrKey = "[" Or StrKey = "]" Then
            Return ""
        ElseIf StrKey = "'" Then
            Return ""
        Else
            Return StrKey
        End If
    End Function
    ''' <summary>
    ''' Returns the key when it is a digit 0-9. A "." is returned only when decimals are allowed and
    ''' StrValue has no "." yet. Character codes 8 and 32 are also passed through; anything else
    ''' gives "". Example: StrValue "12.5" with key "." returns "". Asc needs at least one character
    ''' in StrKey. The return type is Object because none is declared.
    ''' </summary>
    Public Function NumericValues(ByVal StrValue As String, ByVal StrKey As String, ByVal IsDecimalValue As Boolean)
        If StrKey = "0" Or StrKey = "1" Or StrKey = "2" Or StrKey = "3" Or StrKey = "4" Or StrKey = "5" Or StrKey = "6" Or StrKey = "7" Or StrKey = "8" Or StrKey = "9" Then
            Return StrKey
        ElseIf IsDecimalValue = True And StrKey = "." And InStr(StrValue, ".", CompareMethod.Text) = 0 Then
            Return StrKey
        ElseIf Asc(StrKey) = 8 Or Asc(StrKey) = 32 Then
            Return StrKey
        Else
            Return ""
        End If
    End Function
    ''''''''Parse String To Int
    Public Function ParseInt(ByVal value As Object) As Integer
        ' num stays 0 when the value does not parse, so a failure and a real 0 look the same to
        ' callers.
        Dim num As Integer
        Integer.TryParse(value, num)
        Return num
    End Function
    ''' <summary>
    ''' Runs the stored procedure sp_getbalance for the ID and returns BalDue from the last row,
    ''' rounded to two decimals. No rows or an error gives 0.
    ''' </summary>
    Public Function GetCurrentBalance(ByVal LngID As Long) As Double
        Try
            Dim DaoL As New Dao
            Dim DblTotal As Double = 0.0
            Dim StrSQL As String = "Exec sp_getbalance " & LngID
            Dim DtabLCrB As DataTable = DaoL.ExecuteDataTable(StrSQL)
            For Each rowCrB As DataRow In DtabLCrB.Rows
                DblTotal = Format(Val(rowCrB("BalDue")), "0.00")
            Next
            GetCurrentBalance = DblTotal
        Catch ex As Exception
            GetCurrentBalance = 0
        End Try
    End Function
    ''' <summary>
    ''' Returns the SecurityCode already stored for a DVDCode in tbl_usercode. It returns "" when
    ''' none exists or the lookup fails, which GetSecurityCode reads as "generate a new one".
    ''' </summary>
    Public Function GetPreCode(ByVal DVDCode As String) As String
        Try
            Dim DaoL As New NextDAO
            Dim StrSQL As String = "select SecurityCode from tbl_usercode where  DVDCode='" & SqlText(DVDCode) & "'"
            Dim Dtab11 As DataTable = DaoL.ExecuteDataTable(StrSQL)
            Dim MySCode As String = ""
            If Dtab11.Rows.Count > 0 Then
                MySCode = Dtab11.Rows(0).Item(0).ToString()
            Else
                MySCode = ""
            End If
            Return MySCode
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns the security code for a DVD code. A code already stored is returned as found by
    ''' GetPreCode; otherwise a new one is derived from UserCode, DVDCode and the code's
    ''' Packed_Table category. The new code is saved to Tbl_UserCode and Tbl_Customer so later calls
    ''' reuse it. Any failure, such as non-digit characters or no Packed_Table row, returns "".
    ''' </summary>
    Public Function GetSecurityCode(ByVal UserCode As String, ByVal DVDCode As String, ByVal MobileNo As String) As String
        Try
            Dim StrUserFmt As String = Left(UserCode, 3) & "-" & Mid(UserCode, 4, 3) & "-" & Mid(UserCode, 7)
            Dim strDVDCode As String = Left(DVDCode, 4) & "-" & Mid(DVDCode, 5, 4) & "-" & Mid(DVDCode, 9)
            Dim StrConfirmPassword As String = GetPreCode(DVDCode)
            ' An existing code short-circuits everything below, so the generation runs only when
            ' no code is stored for this DVD code.
            If StrConfirmPassword <> "" Then
                Return StrConfirmPassword
            End If
            Dim LngSum As Long
            Dim i As Integer
            ' Only the first nine characters of UserCode are used, and each must be a digit; fewer
            ' than nine ends in the catch. Asc of the converted digit gives its character code. An
            ' odd digit adds 48 + digit; an even one adds (48 + digit) × position. For
            ' "123456789", odd digits give 49+51+53+55+57 = 265 and even digits give 50×2 + 52×4 +
            ' 54×6 + 56×8 = 1080, for a sum of 1345.
            For i = 1 To 9
                Dim strDigit As String
                strDigit = CStr(Mid(UserCode, i, 1))
                Dim LngAsc As Integer
                If Int(strDigit) Mod 2 = 0 Then
                    LngAsc = Asc(Convert.ToInt16(strDigit)) * (i - 1 + 1)
                Else
                    LngAsc = Asc(Convert.ToInt16(strDigit))
                End If
                LngSum += LngAsc
            Next
            Dim strSerial As String = LngSum.ToString()
            Dim strReverse As String = ""
            ' The digits of the sum are reversed, so 1345 becomes 5431. That reversed number is
            ' the LngSum used in the formulas below.
            For i = (strSerial.Length - 1) To 0 Step -1
                strReverse += strSerial.Substring(i, 1)
            Next
            LngSum = Convert.ToInt64(strReverse)
            Dim mytype As String = ""
            Dim objDao1 As New NextDAO
            Dim strsql11 As String = "SELECT Category from Packed_Table where DVDCode='" & SqlText(DVDCode) & "'"
            Dim DT11 As DataTable = objDao1.ExecuteDataTable(strsql11)
            ' Rows(0) needs a Packed_Table row for this DVD code; without one, the exception path
            ' returns "".
            mytype = DT11.Rows(0).Item(0).ToString()
            If mytype <> "basic" Then
                If strReverse.Substring(0, 1) = "0" Then
                    Dim myval As String = (strReverse.Substring(1, strReverse.Length - 1))
                    strReverse = "1" + myval
                End If
            End If
            ' DVDCode must be a whole number that fits in Int64. Each category has its own
            ' multipliers and offset; any category not listed uses the same constants as
            ' "account". The category comparisons are case-sensitive.
            Dim LngDVDCode As Long = Convert.ToInt64(DVDCode)
            If mytype = "word" Then
                ' StrConfirmPassword is a String, so each Long result is stored as its decimal
                ' text.
                StrConfirmPassword = LngSum * 15 + ((LngDVDCode - 360) * 15)
            ElseIf mytype = "excel" Then
                StrConfirmPassword = LngSum * 3 + ((LngDVDCode - 50) * 12)
            ElseIf mytype = "photo" Then
                StrConfirmPassword = LngSum * 22 + ((LngDVDCode - 426) * 25)
            ElseIf mytype = "qbasic" Then
                StrConfirmPassword = LngSum * 28 + ((LngDVDCode - 626) * 46)
            ElseIf mytype = "account" Then
                StrConfirmPassword = LngSum * 8 + ((LngDVDCode - 152) * 8)
            ElseIf mytype = "basic" Then
                StrConfirmPassword = LngSum * 38 + ((LngDVDCode - 330) * 220)
            ElseIf mytype = "DOP" Then
                StrConfirmPassword = LngSum * 25 + ((LngDVDCode - 118) * 99)
            ElseIf mytype = "DAP" Then
                StrConfirmPassword = LngSum * 31 + ((LngDVDCode - 39) * 41)
            ElseIf mytype = "DOPL" Then
                StrConfirmPassword = LngSum * 78 + ((LngDVDCode - 241) * 14)
            ElseIf mytype = "DAP-MASTER" Then
                StrConfirmPassword = LngSum * 61 + ((LngDVDCode - 281) * 19)
            ElseIf mytype = "sathi" Then
                StrConfirmPassword = LngSum * 36 + ((LngDVDCode - 238) * 199)
            Else
                StrConfirmPassword = LngSum * 8 + ((LngDVDCode - 152) * 8)
            End If
            Dim SecurityCode As String = ""
            Dim b As Integer = 0
            Dim intTemp As Long
            Dim bs As Boolean
            Dim L As Long
            ' The text is cut into two-character groups joined by "-", and an odd length leaves a
            ' final one-character group. Group Index starts at Index + b with b = Index - 1, i.e.
            ' positions 1, 3, 5 and so on. Example: "1234567" gives "12-34-56-7".
            If Len(StrConfirmPassword) Mod 2 = 0 Then
                L = Len(StrConfirmPassword)
            Else
                L = Len(StrConfirmPassword) + 1
            End If
            For Index = 1 To (L / 2)
                If bs = False Then
                    bs = True
                    SecurityCode = Mid(StrConfirmPassword, (Index + b), 2)
                Else
                    SecurityCode = SecurityCode + "-" + Mid(StrConfirmPassword, (Index + b), 2)
                End If
                b = b + 1
            Next
            StrConfirmPassword = SecurityCode
            ' Both rows are written in one batch through the DAO. The code itself is inserted
            ' without SqlText, since it holds only digits and dashes. Date.Now is inserted as text
            ' in the current culture's format.
            Dim SQLStringInsert As String = "Insert Into Tbl_UserCode(DVDCode,UserCode,SecurityCode,PhoneNo) Values('" + SqlText(DVDCode) + "','" + SqlText(UserCode) + "','" + StrConfirmPassword + "','" + SqlText(MobileNo) + "'); Insert into Tbl_Customer(DVDCode,USerCode,SecurityCode,Phone,DateTime) Values('" + SqlText(DVDCode) + "','" + SqlText(UserCode) + "','" + StrConfirmPassword + "','" + SqlText(MobileNo) + "','" & Date.Now & "')"
            objDao1.ExecuteDataTable(SQLStringInsert)
            Return StrConfirmPassword
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Loads the Customer row for cus_ID and returns its Name, also setting LngUserID, StrAddress
    ''' and PerSMS. With several rows the last one wins; "" comes back when nothing matches or on
    ''' error.
    ''' </summary>
    Public Function GetUserName(ByVal cus_ID) As String
        Dim objDao As New Dao
        Dim StrU As String = ""
        Try
            Dim StrQuery As String = "Select * from Customer Where ID=" & cus_ID & " order by ID"
            Dim DT1 As DataTable = objDao.ExecuteDataTable(StrQuery)
            For Each row As DataRow In DT1.Rows
                StrU = row("Name").ToString
                LngUserID = row("ID").ToString
                StrAddress = row("Address").ToString
                PerSMS = row("PersmsRs").ToString
            Next
            Return StrU
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Runs the same lookup but refreshes only the shared PerSMS and returns it. When no row
    ''' matches, the previous PerSMS value is returned unchanged.
    ''' </summary>
    Public Function GetPerSMS(ByVal cus_ID) As Double
        Dim objDao As New Dao
        Try
            Dim StrQuery As String = "Select * from Customer Where ID=" & cus_ID & " order by ID"
            Dim DT1 As DataTable = objDao.ExecuteDataTable(StrQuery)
            For Each row As DataRow In DT1.Rows
                PerSMS = row("PersmsRs").ToString
            Next
            Return PerSMS
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns PERSMSRS through Val, so a null becomes 0. The Double is returned as text because
    ''' the function is typed String.
    ''' </summary>
    Public Function GetSMSRate(ByVal cus_ID) As String
        Dim objDao As New Dao
        Dim SMSRate As Double = 0
        Try
            Dim StrQuery As String = "Select PERSMSRS from Customer Where ID=" & cus_ID & " order by ID"
            Dim DT1 As DataTable = objDao.ExecuteDataTable(StrQuery)
            For Each row As DataRow In DT1.Rows
                SMSRate = Val(row("PersmsRs").ToString)
            Next
            Return SMSRate
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Copies the connection and sender settings for CUSTOMER_ID from Database_Setting into the
    ''' module fields. It does nothing while CUSTOMER_ID is 0, and errors show a message box instead
    ''' of propagating. It must run before the reply builders that read ExamNo or StrSender.
    ''' </summary>
    Public Sub LoadSetting()
        Try
            If CUSTOMER_ID <> 0 Then
                Dim objDao As New Dao
                Dim strsql As String = "Select * from Database_Setting Where Customer_ID=" & CUSTOMER_ID
                Dim dtab As DataTable = objDao.ExecuteDataTable(strsql)
                For Each rw As DataRow In dtab.Rows
                    StrSoftType = rw("DATABASE_TYPE").ToString()
                    StrServer = rw("Server_Name").ToString()
                    StrDatabase = rw("Database_Name").ToString()
                    StrUser = rw("User_Name").ToString()
                    StrPassword = rw("Password").ToString()
                    StrSender = rw("SEND_BY").ToString()
                    ' Val turns an empty or non-numeric Exam value into 0.
                    ExamNo = Val(IIf(IsNothing(rw("Exam").ToString()), 0, rw("Exam").ToString()))
                Next
            End If
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' True when the mobile is listed in keyperson for the current CUSTOMER_ID; keypersons pass the
    ''' ownership checks in the reply builders. Database errors propagate to the caller.
    ''' </summary>
    Public Function IsKeyperson(ByVal StrMobile As String) As Boolean
        Dim DaoL As New Dao
        Dim StrSQLC As String = "Select * from keyperson where mobile='" & SqlText(StrMobile) & "' and Customer_ID=" & CUSTOMER_ID
        Dim DtabL As DataTable = DaoL.ExecuteDataTable(StrSQLC)
        If DtabL.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Builds the reply for a vehicle command. MST lists recent payments, DTR gives today's totals,
    ''' and MEM, INS, BBD, YBS, INF and HLP report membership, insurance or blue-book expiry.
    ''' Non-keypersons only see a vehicle registered to their own mobile. Errors show a message box
    ''' and return Nothing.
    ''' </summary>
    Public Function GetReply(ByVal DBType As String, ByVal StrComm As String, ByVal StrVehicle As String, ByVal StrMobile As String, ByVal LngBr As Long) As String
        Dim StrSMS As String = ""
        Try
            Dim StrMBExp As String = "0000.00.00"
            Dim StrINSExp As String = "0000.00.00"
            Dim StrInsComp, StrRepName, StrMobile1, StrBBExp As String
            Dim ObjDao As New NextDAO
            StrInsComp = "N/A"
            StrRepName = "N/A"
            StrMobile1 = "N/A"
            StrBBExp = "0000.00.00"
            Dim StrRen(4) As String
            Dim LngRen As Integer = 0
            ' MST takes up to four nonzero receipts, newest first. StrRen has slots 0..4 and only
            ' 1..4 are filled, so TOP 4 keeps LngRen in range.
            If UCase(StrComm) = "MST" Then
                Dim StrTemp As String
                Dim strsql As String
                ' A keyperson may query any vehicle number; anyone else must also match the
                ' vehicle's Mobile.
                If IsKeyperson(StrMobile) Then
                    Strsql = "SELECT Top 4 Tbl_Vehicle_MemberInfo.Vehicle_No,Tbl_Vehicle_MemberInfo.VnoEng,Tbl_Vehicle_MemberInfo.Mobile,Tbl_Vehicle_MemberInfo.RepEng, Tbl_ReceiptMemberAccident.Valid_Till, Tbl_ReceiptMemberAccident.Date, Tbl_ReceiptMemberAccident.InsCom,Tbl_ReceiptMemberAccident.BBDate, Tbl_ReceiptMemberAccident.Total FROM Tbl_Vehicle_MemberInfo INNER JOIN Tbl_ReceiptMemberAccident ON Tbl_Vehicle_MemberInfo.Vehicle_No = Tbl_ReceiptMemberAccident.Vehicle_No WHERE Tbl_Vehicle_MemberInfo.VnoEng='" & SqlText(StrVehicle) & "' and Tbl_ReceiptMemberAccident.Total<>0 ORDER BY Tbl_ReceiptMemberAccident.Date Desc"
                Else
                    Strsql = "SELECT Top 4 Tbl_Vehicle_MemberInfo.Vehicle_No,Tbl_Vehicle_MemberInfo.VnoEng,Tbl_Vehicle_MemberInfo.Mobile,Tbl_Vehicle_MemberInfo.RepEng, Tbl_ReceiptMemberAccident.Valid_Till, Tbl_ReceiptMemberAccident.Date, Tbl_ReceiptMemberAccident.InsCom,Tbl_ReceiptMemberAccident.BBDate, Tbl_ReceiptMemberAccident.Total FROM Tbl_Vehicle_MemberInfo INNER JOIN Tbl_ReceiptMemberAccident ON Tbl_Vehicle_MemberInfo.Vehicle_No = Tbl_ReceiptMemberAccident.Vehicle_No WHERE Tbl_Vehicle_MemberInfo.VnoEng='" & SqlText(StrVehicle) & "' and Tbl_Vehicle_MemberInfo.Mobile='" & SqlText(StrMobile) & "' and Tbl_ReceiptMemberAccident.Total<>0  ORDER BY Tbl_ReceiptMemberAccident.Date Desc"
                End If

                Dim DTab As DataTable = ObjDao.ExecuteDataTable(Strsql)
                Dim IsOK As Boolean
                For Each row As DataRow In DTab.Rows
                    LngRen = LngRen + 1
                    StrRepName = IIf(IsDBNull(row("RepEng")), "N/A", row("RepEng"))
                    If IsOK = False Then
                        IsOK = True
                        ' Mid from 3 drops the first two characters of the date, and ÷ becomes
                        ' ".", so "2080÷05÷15" shows as "80.05.15".
                        StrRen(LngRen) = Replace(Mid(row("Date"), 3), "÷", ".") & "  Rs. " & Format(row("Total"), "0.00")
                    Else
                        StrRen(LngRen) = Replace(Mid(row("Date"), 3), "÷", ".") & "  Rs. " & Format(row("Total"), "0.00")
                    End If
                Next
                If LngRen > 0 Then
                    ' Unfilled slots add empty lines, and lines are separated by vbCr only.
                    StrTemp = StrRen(1) & vbCr & StrRen(2) & vbCr & StrRen(3) & vbCr & StrRen(4)
                    StrSMS = "DEAR " & UCase(StrRepName) & vbCrLf & "Payment of VN: " & StrVehicle & vbCrLf & StrTemp
                End If
            ElseIf StrComm = "DTR" Then
                Dim RecNew As Double = 0
                Dim RecTot As Double = 0
                Dim BillTot As Double = 0
                Dim TotCount As Long = 0
                Dim NDate, Strsql As String
                Dim bl As New BSUtility
                ' Today's date from GetADToBS is rewritten with ÷ to match how Date and tDate are
                ' stored in these tables.
                NDate = Replace(bl.GetADToBS(Now), "/", "÷")
                ' Member_Fee, Total and the receipt count for today come from one aggregate row,
                ' skipping receipts with zero Total.
                Strsql = "Select Sum(Member_Fee) as NewVehicle,Sum(Total) as Total,Count(sn) as NC from Tbl_ReceiptMemberAccident Where Date='" & NDate & "' and Total<>0"
                Dim DtabL1 As DataTable = ObjDao.ExecuteDataTable(Strsql)
                For Each row As DataRow In DtabL1.Rows
                    RecNew = row("NewVehicle").ToString()
                    RecTot = row("Total").ToString()
                    TotCount = row("NC").ToString()
                Next
                Dim Str1 As String
                ' The day's GTotal from MBilling is reported as a separate figure.
                Str1 = "Select Sum(GTotal) as Total from MBilling Where tDate='" & NDate & "'"
                Dim DtabL2 As DataTable = ObjDao.ExecuteDataTable(Str1)
                For Each row As DataRow In DtabL2.Rows
                    BillTot = row("Total").ToString
                Next
                ' The reply text is fixed Devanagari with the figures inserted, and StrSender is
                ' upper-cased as the signature.
                StrSMS = "आजको कारोबार" & vbCrLf & "नया सवारीबाट Rs. " & Format(RecNew, "0.00") & vbCrLf & "जम्मा आम्दानी Rs. " & Format(RecTot, "0.00") & "सवारी संख्या " & TotCount & " वटा" & vbCrLf & "कांटाबाट Rs. " & Format(BillTot, "0.00") & vbCrLf & "Date: " & Replace(NDate, "÷", "/") & vbCrLf & "-" & UCase(StrSender)
            Else
                Dim strsql As String
                ' Only the record with the latest Valid_Till is read. Null fields show as N/A, and
                ' stored ÷ separators become ".".
                If IsKeyperson(StrMobile) Then
                    Strsql = "SELECT Tbl_Vehicle_MemberInfo.Vehicle_No,Tbl_Vehicle_MemberInfo.VnoEng,Tbl_Vehicle_MemberInfo.Mobile,Tbl_Vehicle_MemberInfo.RepEng, Tbl_ReceiptMemberAccident.Valid_Till, Tbl_ReceiptMemberAccident.InsDate, Tbl_ReceiptMemberAccident.InsCom,Tbl_ReceiptMemberAccident.BBDate FROM Tbl_Vehicle_MemberInfo INNER JOIN Tbl_ReceiptMemberAccident ON Tbl_Vehicle_MemberInfo.Vehicle_No = Tbl_ReceiptMemberAccident.Vehicle_No WHERE Tbl_Vehicle_MemberInfo.VnoEng='" & SqlText(StrVehicle) & "' ORDER BY Tbl_ReceiptMemberAccident.Valid_Till Desc"
                    Dim DTab As DataTable = ObjDao.ExecuteDataTable(Strsql)
                    For Each row As DataRow In DTab.Rows
                        StrMBExp = Replace(IIf(IsDBNull(row("Valid_Till")), "N/A", row("Valid_Till")), "÷", ".")
                        StrINSExp = Replace(IIf(IsDBNull(row("InsDate")), "N/A", row("InsDate")), "÷", ".")
                        StrInsComp = IIf(IsDBNull(row("InsCom")), "N/A", row("InsCom"))
                        StrRepName = IIf(IsDBNull(row("RepEng")), "N/A", row("RepEng"))
                        StrMobile1 = IIf(IsDBNull(row("Mobile")), "N/A", row("Mobile"))
                        StrBBExp = Replace(IIf(IsDBNull(row("BBDate")), "N/A", row("BBDate")), "÷", ".")
                        Exit For
                    Next
                Else
                    Strsql = "SELECT Tbl_Vehicle_MemberInfo.Vehicle_No,Tbl_Vehicle_MemberInfo.VnoEng,Tbl_Vehicle_MemberInfo.Mobile,Tbl_Vehicle_MemberInfo.RepEng, Tbl_ReceiptMemberAccident.Valid_Till, Tbl_ReceiptMemberAccident.InsDate, Tbl_ReceiptMemberAccident.InsCom,Tbl_ReceiptMemberAccident.BBDate FROM Tbl_Vehicle_MemberInfo INNER JOIN Tbl_ReceiptMemberAccident ON Tbl_Vehicle_MemberInfo.Vehicle_No = Tbl_ReceiptMemberAccident.Vehicle_No WHERE Tbl_Vehicle_MemberInfo.VnoEng='" & SqlText(StrVehicle) & "' and Tbl_Vehicle_MemberInfo.Mobile='" & SqlText(StrMobile) & "' ORDER BY Tbl_ReceiptMemberAccident.Valid_Till Desc"
                    Dim DTab As DataTable = ObjDao.ExecuteDataTable(Strsql)
                    For Each row As DataRow In DTab.Rows
                        StrMBExp = Replace(IIf(IsDBNull(row("Valid_Till")), "N/A", row("Valid_Till")), "÷", ".")
                        StrINSExp = Replace(IIf(IsDBNull(row("InsDate")), "N/A", row("InsDate")), "÷", ".")
                        StrInsComp = IIf(IsDBNull(row("InsCom")), "N/A", row("InsCom"))
                        StrRepName = IIf(IsDBNull(row("RepEng")), "N/A", row("RepEng"))
                        StrMobile1 = IIf(IsDBNull(row("Mobile")), "N/A", row("Mobile"))
                        StrBBExp = Replace(IIf(IsDBNull(row("BBDate")), "N/A", row("BBDate")), "÷", ".")
                        Exit For
                    Next
                End If

                ' StrMBExp still being "0000.00.00" means no joined membership record was found;
                ' this marker decides between the two reply paths.
                If StrMBExp <> "0000.00.00" Then
                    If UCase(StrComm) = "MEM" Then
                        StrSMS = "DEAR " & UCase(StrRepName) & vbCrLf & "VN: " & StrVehicle & vbCrLf & "MEM TILL: " & StrMBExp
                    ElseIf UCase(StrComm) = "INS" Then
                        StrSMS = "DEAR " & UCase(StrRepName) & vbCrLf & "VN: " & StrVehicle & vbCrLf & "INS TILL: " & StrINSExp & " (" & StrInsComp & ")"
                    ElseIf UCase(StrComm) = "BBD" Then
                        StrSMS = "DEAR " & UCase(StrRepName) & vbCrLf & "VN: " & StrVehicle & vbCrLf & "BLUE BOOK TILL: " & vbCrLf & StrBBExp
                    ElseIf UCase(StrComm) = "YBS" Or UCase(StrComm) = "INF" Or UCase(StrComm) = "HLP" Then
                        StrSMS = "DEAR " & UCase(StrRepName) & vbCrLf & "VN: " & StrVehicle & vbCrLf & "MEM: " & StrMBExp & vbCrLf & "INS : " & StrINSExp & " (" & StrInsComp & ")" & vbCrLf & "Cell: " & StrMobile1
                    Else
                        ' A found vehicle with a command other than MEM, INS, BBD, YBS, INF or HLP
                        ' receives the fixed not-found text.
                        StrSMS = StrVehicle & " सवारी नम्बर सर्भरमा भेटिएन ।"
                    End If
                Else
                    ' For YBS, INF or HLP, the vehicle may be registered without any receipt. A
                    ' member row matching both vehicle and mobile yields a reply with N/A dates;
                    ' otherwise the fixed not-found text is sent.
                    If UCase(StrComm) = "YBS" Or UCase(StrComm) = "INF" Or UCase(StrComm) = "HLP" Then
                        Dim StrSQLQ = ""
                        StrSQLQ = "SELECT Tbl_Vehicle_MemberInfo.Vehicle_No,Tbl_Vehicle_MemberInfo.VnoEng,Tbl_Vehicle_MemberInfo.Mobile,Tbl_Vehicle_MemberInfo.RepEng FROM Tbl_Vehicle_MemberInfo WHERE Tbl_Vehicle_MemberInfo.VnoEng='" & SqlText(StrVehicle) & "' and Tbl_Vehicle_MemberInfo.Mobile='" & SqlText(StrMobile) & "'"
                        Dim dtMa As DataTable = ObjDao.ExecuteDataTable(StrSQLQ)
                        For Each row As DataRow In dtMa.Rows
                            If dtMa.Rows.Count > 0 Then
                                StrMBExp = "N/A"
                                StrINSExp = "N/A"
                                StrInsComp = "N/A"
                                StrRepName = IIf(IsDBNull(row("RepEng")), "N/A", row("RepEng"))
                                StrMobile1 = IIf(IsDBNull(row("Mobile")), "N/A", row("Mobile"))
                                StrBBExp = "N/A"
                                StrSMS = "DEAR SIR" & vbCrLf & "NAME: " & UCase(StrRepName) & vbCrLf & "VN: " & StrVehicle & vbCrLf & "MEM TILL: " & StrMBExp & vbCrLf & "INS TILL: " & StrINSExp & " (" & StrInsComp & ")" & vbCrLf & "Cell: " & StrMobile1
                            Else
                                StrSMS = StrVehicle & " सवारी नम्बर सर्भरमा भेटिएन ।"
                            End If
                        Next
                        ' Covers the case where the member query returned no rows, so the loop
                        ' never set a reply.
                        If StrSMS = "" Then
                            StrSMS = StrVehicle & " सवारी नम्बर सर्भरमा भेटिएन ।"
                        End If
                    Else
                        StrSMS = StrVehicle & " सवारी नम्बर सर्भरमा भेटिएन ।"
                    End If
                End If
            End If
            Return StrSMS
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns CustomerInfo.dName for the serial, using "Customer" when it is empty or one of the
    ''' placeholders "..." and "===". On an error it returns whatever had been read.
    ''' </summary>
    Public Function GetNameMe(ByVal LngSn As Long) As String
        Dim StrReplyN As String = ""
        Try
            Dim DaoL As New NextDAO
            Dim StrSQL As String = "Select dName from CustomerInfo Where sn=" & LngSn
            Dim DtabL As DataTable = DaoL.ExecuteDataTable(StrSQL)
            For Each row As DataRow In DtabL.Rows
                StrReplyN = row("dName").ToString
            Next
            If StrReplyN = "" Or StrReplyN = "..." Or StrReplyN = "===" Then
                StrReplyN = "Customer"
            End If
            Return StrReplyN
        Catch ex As Exception
            Return StrReplyN
        End Try
    End Function
    ''' <summary>
    ''' True only when a CustomerInfo row matches both the serial and the phone and has SMS set to
    ''' 1. The Boolean is returned inside an Object because no type is declared.
    ''' </summary>
    Public Function IsValidCustomerMe(ByVal LngC As Long, ByVal StrMo As String)
        Dim DaoL As New NextDAO
        Dim strSQLC As String = "Select CustomerInfo.SN,CustomerInfo.Phone from CustomerInfo Where sn=" & LngC & " and Phone='" & SqlText(StrMo) & "' and CustomerInfo.SMS=1"
        Dim DtabLC As DataTable = DaoL.ExecuteDataTable(strSQLC)
        Dim IsVal As Boolean
        For Each row As DataRow In DtabLC.Rows
            IsVal = True
        Next
        Return IsVal
    End Function
    ''' <summary>
    ''' Builds the reply for a customer command: PMT recent payments, DUE the due statement, INC an
    ''' income summary for keypersons, MRB recent meter readings. PMT, DUE and MRB require the
    ''' mobile to be the customer's registered phone or a keyperson; otherwise "" is returned.
    ''' LngCode is text and is converted wherever a number is needed. Errors show a message box and
    ''' return Nothing.
    ''' </summary>
    Public Function GetReplyMe(ByVal StrComm As String, ByVal LngCode As String, ByVal StrMobile As String, ByVal LngBr As Long) As String
        Try
            Dim StrSMS As String = ""
            Dim DaoL As New NextDAO
            Dim Bl As New BSUtility
            ' StrBsDate is today's date from BSUtility; INC uses its first seven characters as the
            ' current year and month.
            Dim StrBsDate As String = Bl.GetADToBS(Date.Now)
            Dim DblTotal, DblPaid As Double
            DblTotal = 0
            DblPaid = 0
            Dim LngSNo As Long = 0
            Dim StrFourSMS(5) As String
            ' GetNameMe takes a Long, so a non-numeric LngCode fails here, before any command is
            ' checked.
            Dim StrCName As String = GetNameMe(LngCode)

            If UCase(StrComm) = "PMT" Then
                If IsValidCustomerMe(LngCode, StrMobile) = True Or IsKeyperson(StrMobile) = True Then
                    ' Reads receipts with nonzero Paid, newest first; the loop stops after five,
                    ' matching StrFourSMS slots 1..5.
                    Dim StrSql4 As String = "Select SN,Tdate,Paid from Billings Where cid=" & Val(LngCode) & " and Status='Receipt' and Paid<>0 order by tdate DESC"
                    Dim Dtab4 As DataTable = DaoL.ExecuteDataTable(StrSql4)
                    Dim IsFirst As Boolean
                    For Each Row As DataRow In Dtab4.Rows
                        LngSNo = LngSNo + 1
                        If IsFirst = False Then
                            IsFirst = True
                            ' Uses the same date trimming as elsewhere: "2080÷05÷15" becomes
                            ' "80.05.15".
                            StrFourSMS(LngSNo) = Replace(Mid(Row("tDate"), 3), "÷", ".") & " Rs. " & Format(Row("Paid"), "0.00")
                        Else
                            StrFourSMS(LngSNo) = Replace(Mid(Row("tDate"), 3), "÷", ".") & " Rs. " & Format(Row("Paid"), "0.00")
                        End If
                        If LngSNo = 5 Then Exit For
                    Next
                    ' Fewer than five payments leave empty lines, and the lines are joined with
                    ' vbCr.
                    StrSMS = StrFourSMS(1) & vbCr & StrFourSMS(2) & vbCr & StrFourSMS(3) & vbCr & StrFourSMS(4) & vbCr & StrFourSMS(5)
                    StrSMS = "Dear " & StrCName & ", your 5 times payment as:" & vbCr & StrSMS
                End If
            ElseIf UCase(StrComm) = "DUE" Then
                If IsValidCustomerMe(LngCode, StrMobile) = True Or IsKeyperson(StrMobile) = True Then
                    ' DUE hands off to GetCleanMeDue, which resets and uses the shared RTotal1 and
                    ' RadvDue.
                    StrSMS = GetCleanMeDue(LngCode)
                End If
            ElseIf UCase(StrComm) = "INC" Then
                ' INC is keyperson-only; anyone else gets "" at once.
                If IsKeyperson(StrMobile) = False Then
                    StrSMS = ""
                    Return StrSMS
                End If
                Dim strdate As String = Replace(Bl.GetADToBS(Date.Now), "/", "÷")
                Dim StrFDate, StrTDate As String
                ' The year window starts in month 04. Months 04 to 12 run from this year÷04÷01 to
                ' next year÷03÷32; earlier months use the previous year as the start. Example:
                ' "2080÷02÷15" gives 2079÷04÷01 to 2080÷03÷32. Day 32 as the upper end keeps every
                ' day of month 03 inside the text range.
                Dim LngInMM As String = Mid(strdate, 6, 2)
                ' LngInMM is text compared with numbers, so VB converts it; "04" compares as 4.
                If LngInMM >= 4 And LngInMM <= 12 Then
                    StrFDate = Left(strdate, 4) & "÷04÷01"
                    StrTDate = Left(strdate, 4) + 1 & "÷03÷32"
                Else
                    StrFDate = Left(strdate, 4) - 1 & "÷04÷01"
                    StrTDate = Left(strdate, 4) & "÷03÷32"
                End If

                ' Receipts are selected by comparing tdate as text, which relies on the fixed
                ' yyyy÷mm÷dd layout.
                Dim Strsql As String = "SELECT Sum(Billings.Penalty) as Penal,Sum(Billings.Misc) as Misc,Sum(Billings.Card) as Card,Sum(Billings.Discount) as Dis,Sum(Billings.Opaid) as Opaid,Sum(Billings.paid) as TPaid,Sum(Total) as Total From Billings WHERE Billings.tdate>='" & StrFDate & "' and Billings.tDate<='" & StrTDate & "' AND Billings.status='Receipt'"
                Dim DblOPPaid, DblPaid1, DblTotal1, DblOPFine, DblFine, DblMisc, DblCard, DblDis, DblSAmt, DblActual As Double
                DblOPPaid = 0
                DblPaid1 = 0
                DblTotal1 = 0
                DblOPFine = 0
                DblFine = 0
                DblMisc = 0
                DblCard = 0
                DblDis = 0
                DblSAmt = 0
                DblActual = 0
                Dim Dtab As DataTable = DaoL.ExecuteDataTable(Strsql)
                For Each row As DataRow In Dtab.Rows
                    DblOPPaid = Format(Val(row("Opaid").ToString), "0.00")
                    DblOPFine = Format(Val(row("Penal").ToString), "0.00")
                    DblMisc = Format(Val(row("Misc").ToString), "0.00")
                    DblCard = Format(Val(row("Card").ToString), "0.00")
                    DblDis = Format(Val(row("Dis").ToString), "0.00")
                    DblSAmt = Format(Val(row("TPaid").ToString), "0.00")

                    ' DblPaid1 removes Opaid, Penal, Misc and Card and adds back Dis, and
                    ' DblActual then reverses those steps, so DblActual equals the TPaid sum.
                    ' Example: TPaid 1000, Opaid 200, Penal 50, Misc 30, Card 20, Dis 10 give
                    ' DblPaid1 710 and DblActual 1000.
                    DblPaid1 = Format(DblSAmt - DblOPPaid - DblOPFine - DblMisc - DblCard + DblDis, "0.00")
                    DblActual = DblPaid1 + DblOPPaid + DblOPFine + DblMisc + DblCard - DblDis
                Next

                ' MBilling GTotal for the same window is added to the yearly income.
                Dim StPurchase As String = "SELECT Sum(MBilling.GTotal) as Total From MBilling WHERE MBilling.tdate>='" & StrFDate & "' and MBilling.tDate<='" & StrTDate & "'"
                Dim DblPur As Double = 0.0
                Dim dtpurchase As DataTable = DaoL.ExecuteDataTable(StPurchase)
                For Each row As DataRow In dtpurchase.Rows
                    DblPur = Val(row("Total").ToString)
                Next

                ' ATransaction credits in the window are also added to the yearly income.
                Dim StYaccount As String = "select Sum(CrAmount) as YAmount from ATransaction Where date>='" & StrFDate & "' and date<='" & StrTDate & "'"
                Dim DblYY As Double = 0.0
                Dim dtYaccount As DataTable = DaoL.ExecuteDataTable(StYaccount)
                For Each row As DataRow In dtYaccount.Rows
                    DblYY = Val(row("YAmount").ToString)
                Next
                ' Yearly figure = receipts + MBilling GTotal + ATransaction credits within the
                ' window.
                StrSMS = "INCOME DETAILS" & vbCrLf & "THIS YEAR RS: " & Format((DblActual + DblPur + DblYY), "0.00")

                'MONTH INC'
                Dim strdateInc As String
                ' The first seven characters, e.g. "2080÷05", select the current month by prefix.
                strdateInc = Left(strdate, 7)

                ' Runs the same receipt sum as the year, limited to the month prefix. The totals
                ' are reset first so a month without data shows 0.
                Dim Strsql1 As String = "SELECT Sum(Billings.Penalty) as Penal,Sum(Billings.Misc) as Misc,Sum(Billings.Card) as Card,Sum(Billings.Discount) as Dis,Sum(Billings.Opaid) as Opaid,Sum(Billings.paid) as TPaid,Sum(Total) as Total From Billings WHERE left(Billings.tdate,7)='" & strdateInc & "' AND Billings.status='Receipt'"
                Dim DtabMth As DataTable = DaoL.ExecuteDataTable(Strsql1)
                DblOPPaid = 0
                DblPaid1 = 0
                DblTotal1 = 0
                DblOPFine = 0
                DblFine = 0
                DblMisc = 0
                DblCard = 0
                DblDis = 0
                DblSAmt = 0
                DblActual = 0
                For Each row As DataRow In DtabMth.Rows
                    DblOPPaid = Format(Val(row("Opaid").ToString), "0.00")
                    DblOPFine = Format(Val(row("Penal").ToString), "0.00")
                    DblMisc = Format(Val(row("Misc").ToString), "0.00")
                    DblCard = Format(Val(row("Card").ToString), "0.00")
                    DblDis = Format(Val(row("Dis").ToString), "0.00")
                    DblSAmt = Format(Val(row("TPaid").ToString), "0.00")

                    DblPaid1 = Format(DblSAmt - DblOPPaid - DblOPFine - DblMisc - DblCard + DblDis, "0.00")
                    DblActual = DblPaid1 + DblOPPaid + DblOPFine + DblMisc + DblCard - DblDis
                Next

                Dim StrMonth As String
                ' StrMonth is the same seven-character prefix, reused by the month queries below.
                StrMonth = Left(strdate, 7)
                Dim StrMonthPur As String = "SELECT Sum(MBilling.GTotal) as Total from MBilling WHERE left(MBilling.tdate,7)='" & StrMonth & "'"
                Dim DblPur1 As Double = 0.0
                Dim dtpurchase1 As DataTable = DaoL.ExecuteDataTable(StrMonthPur)
                For Each row As DataRow In dtpurchase1.Rows
                    DblPur1 = Val(row("Total").ToString)
                Next

                Dim StrMonthY As String = "select Sum(CrAmount) as AAmount from ATransaction Where left(date,7)='" & StrMonth & "'"
                Dim DblYY1 As Double = 0.0
                Dim dtYaccount1 As DataTable = DaoL.ExecuteDataTable(StrMonthY)
                For Each row As DataRow In dtYaccount1.Rows
                    DblYY1 = Val(row("AAmount").ToString)
                Next

                ' Monthly figure = month receipts + month MBilling + month ATransaction credits.
                StrSMS = StrSMS & vbCrLf & "THIS MONTH RS: " & Format((DblActual + DblPur1 + DblYY1), "0.00")
                'RACount'
                Dim RToday As Integer, RNA As Double
                RToday = 0
                RNA = 0
                ' Counts the month's Billing rows; the next query sums their Total.
                Dim StrSQLCount As String = "select COUNT(cid) as RCount from Billings Where status='Billing' and left(tdate,7)='" & StrMonth & "'"
                Dim DtabRA As DataTable = DaoL.ExecuteDataTable(StrSQLCount)
                For Each row As DataRow In DtabRA.Rows
                    RToday = Val(row("RCount").ToString)
                Next
                StrSMS = StrSMS & vbCrLf & "READING TAP(s): " & RToday & " NOS"

                Dim StrSQLCTotal As String = "select Sum(Total) as RAmount from Billings Where status='Billing' and left(tdate,7)='" & StrMonth & "'"
                Dim DtabNA As DataTable = DaoL.ExecuteDataTable(StrSQLCTotal)
                For Each row As DataRow In DtabNA.Rows
                    RNA = Val(row("RAmount").ToString)
                Next
                StrSMS = StrSMS & vbCrLf & "READING AMT RS: " & Format(RNA, "0.00")
                'PALIKA PAYMENT'
                Dim StrPalikaI As String = "select Sum(DrAmount) as PAmount from ATransaction Where left(date,7)='" & StrMonth & "'"
                ' ATransaction debits for the month are reported on the PALIKA BILLING line.
                Dim DblPP As Double = 0.0
                Dim dtPalikaYJmt As DataTable = DaoL.ExecuteDataTable(StrPalikaI)
                For Each row As DataRow In dtPalikaYJmt.Rows
                    DblPP = Val(row("PAmount").ToString)
                Next
                StrSMS = StrSMS & vbCrLf & "PALIKA BILLING RS: " & Format(DblPP, "0.00")
                'TODAY RECEIPT'
                Dim strdate1 As String = Replace(Left(StrBsDate, 7) & "/" & Format(Val(LngCode), "00"), "/", "÷")

                ' For INC, LngCode is the day of the current month to report. For example, LngCode
                ' "7" in month 2080/05 gives "2080÷05÷07". Offline receipts are those with Post
                ' null.
                Dim Strsql2 As String = "SELECT Billings.tdate, Sum(Billings.Penalty) as Penal,Sum(Billings.Misc) as Misc,Sum(Billings.Card) as Card,Sum(Billings.Discount) as Dis,Sum(Billings.Opaid) as Opaid,Sum(Billings.paid) as TPaid,Sum(Total) as Total From Billings WHERE Billings.tdate='" & strdate1 & "' AND Billings.status='Receipt' and Billings.Post is null Group by Tdate"
                Dim DtabToday As DataTable = DaoL.ExecuteDataTable(Strsql2)
                DblOPPaid = 0
                DblPaid1 = 0
                DblTotal1 = 0
                DblOPFine = 0
                DblFine = 0
                DblMisc = 0
                DblCard = 0
                DblDis = 0
                DblSAmt = 0
                DblActual = 0
                For Each row As DataRow In DtabToday.Rows
                    DblOPPaid = Format(Val(row("Opaid").ToString), "0.00")
                    DblOPFine = Format(Val(row("Penal").ToString), "0.00")
                    DblMisc = Format(Val(row("Misc").ToString), "0.00")
                    DblCard = Format(Val(row("Card").ToString), "0.00")
                    DblDis = Format(Val(row("Dis").ToString), "0.00")
                    DblSAmt = Format(Val(row("TPaid").ToString), "0.00")

                    DblPaid1 = Format(DblSAmt - DblOPPaid - DblOPFine - DblMisc - DblCard + DblDis, "0.00")
                    DblActual = DblPaid1 + DblOPPaid + DblOPFine + DblMisc + DblCard - DblDis
                Next

                ' The same date is built again for the online, MBilling and ATransaction queries
                ' of that day.
                Dim strdate11 As String = Replace(Left(StrBsDate, 7) & "/" & Format(Val(LngCode), "00"), "/", "÷")
                ' Online receipts are those with Post 'Online', kept apart from the offline total
                ' above.
                Dim Strsql11 As String = "SELECT Billings.tdate, Sum(Billings.Penalty) as Penal,Sum(Billings.Misc) as Misc,Sum(Billings.Card) as Card,Sum(Billings.Discount) as Dis,Sum(Billings.Opaid) as Opaid,Sum(Billings.paid) as TPaid,Sum(Total) as Total From Billings WHERE Billings.tdate='" & strdate11 & "' AND Billings.status='Receipt' and Billings.Post='Online' Group by Tdate"
                Dim DtabTodayOnline As DataTable = DaoL.ExecuteDataTable(Strsql11)
                DblOPPaid = 0
                DblPaid1 = 0
                DblTotal1 = 0
                DblOPFine = 0
                DblFine = 0
                DblMisc = 0
                DblCard = 0
                DblDis = 0
                DblSAmt = 0
                DblTotal = 0
                Dim DblOnline As Double = 0
                For Each row As DataRow In DtabTodayOnline.Rows
                    DblOPPaid = Format(Val(row("Opaid").ToString), "0.00")
                    DblOPFine = Format(Val(row("Penal").ToString), "0.00")
                    DblMisc = Format(Val(row("Misc").ToString), "0.00")
                    DblCard = Format(Val(row("Card").ToString), "0.00")
                    DblDis = Format(Val(row("Dis").ToString), "0.00")
                    DblSAmt = Format(Val(row("TPaid").ToString), "0.00")
                    DblPaid1 = Format(DblSAmt - DblOPPaid - DblOPFine - DblMisc - DblCard + DblDis, "0.00")
                    DblOnline = DblPaid1 + DblOPPaid + DblOPFine + DblMisc + DblCard - DblDis
                Next

                ' MBilling GTotal for the day feeds the OTHER INC line.
                Dim StrTodayPur As String = "SELECT Sum(MBilling.GTotal) as Total From MBilling WHERE MBilling.tdate='" & strdate11 & "'"
                Dim DblOnline1 As Double = 0.0
                Dim dtOnline1 As DataTable = DaoL.ExecuteDataTable(StrTodayPur)
                For Each row As DataRow In dtOnline1.Rows
                    DblOnline1 = Val(row("Total").ToString)
                Next

                ' ATransaction credits for the day feed the PALIKA INC line.
                Dim StrOtherInc As String = "select Sum(CrAmount) as AmountR from ATransaction Where date='" & strdate11 & "'"
                Dim DblOIncome As Double = 0.0
                Dim dtOincome As DataTable = DaoL.ExecuteDataTable(StrOtherInc)
                For Each row As DataRow In dtOincome.Rows
                    DblOIncome = Val(row("AmountR").ToString)
                Next

                ' TODAY INC adds offline receipts, online receipts, the day's MBilling total and
                ' ATransaction credits. The four lines below show each part separately.
                StrSMS = StrSMS & vbCrLf & "TODAY INC RS: " & Format(DblActual + DblOnline1 + DblOnline + DblOIncome, "0.00")
                StrSMS = StrSMS & vbCrLf & "OFFLINE INC RS: " & Format(DblActual, "0.00")
                StrSMS = StrSMS & vbCrLf & "ONLINE INC RS: " & Format(DblOnline, "0.00")
                StrSMS = StrSMS & vbCrLf & "OTHER INC RS: " & Format(DblOnline1, "0.00")
                StrSMS = StrSMS & vbCrLf & "PALIKA INC RS: " & Format(DblOIncome, "0.00")

                Dim dalno As New NextDAO
                Dim LngCount As Long = 0
                ' Counts customers created on or before the report date whose Pause is 0.
                Dim StrSqlcusno As String = "Select Count(SN) as CusNo from CustomerInfo Where cDate<='" & strdate11 & "' and Pause=0"
                Dim dtabno As DataTable = dalno.ExecuteDataTable(StrSqlcusno)
                For Each rw As DataRow In dtabno.Rows
                    LngCount = Val(rw("CusNo").ToString)
                Next
                StrSMS = StrSMS & vbCrLf & "NO OF TAP(s): " & LngCount & vbCrLf & "DATE: " & Replace(strdate11, "÷", "/")
            ElseIf UCase(StrComm) = "MRB" Then
                If IsValidCustomerMe(LngCode, StrMobile) = True Or IsKeyperson(StrMobile) = True Then
                    ' Lists the latest nonzero Billing rows, with units computed as MiniNum +
                    ' AdNum; at most five are kept.
                    Dim StrSql As String = "Select SN,Tdate,(MiniNum+AdNum) As Unit,Total from Billings Where cid=" & Val(LngCode) & " And Status='Billing' and Total<>0 order by tdate Desc"
                    Dim Dtab As DataTable = DaoL.ExecuteDataTable(StrSql)
                    Dim IsFirst As Boolean
                    For Each Row As DataRow In Dtab.Rows
                        LngSNo = LngSNo + 1
                        If IsFirst = False Then
                            IsFirst = True
                            ' The date is shortened to year and month: "2080÷05÷15" becomes
                            ' "80÷05÷15", then "80.05.15", then "80.05".
                            StrFourSMS(LngSNo) = Left(Replace(Mid(Row("tDate"), 3), "÷", "."), 5) & " U-" & Row("Unit") & " = Rs. " & Format(Row("Total"), "0.00")
                        Else
                            StrFourSMS(LngSNo) = Left(Replace(Mid(Row("tDate"), 3), "÷", "."), 5) & " U-" & Row("Unit") & " = Rs. " & Format(Row("Total"), "0.00")
                        End If
                        If LngSNo >= 5 Then Exit For
                    Next
                    StrSMS = StrFourSMS(1) & vbCr & StrFourSMS(2) & vbCr & StrFourSMS(3) & vbCr & StrFourSMS(4) & vbCr & StrFourSMS(5)
                    ' The header is fixed; fewer than five readings leave empty lines after it.
                    StrSMS = "Dear " & StrCName & " your 5 months Reading as:" & vbCr & StrSMS
                End If
            End If
            Return StrSMS
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads the subject names of a class into su (Grading false) and Gr (Grading true), in Sno
    ''' order, with counts in Scount and GrCount. GetReplySchool reads these right after calling it.
    ''' Errors show a message box, leaving the arrays as far as they were filled.
    ''' </summary>
    Public Sub SubDetails(ByVal StrClass As String)
        Try
            Dim ODao As New NextDAO
            Dim strsql As String
            Dim SCnt As Integer = 0
            'Get Others Subjects
            strsql = "Select SN,SubJect,SNo From Subjects Where Class='" & StrClass & "' and Grading=false order by Sno"
            Dim DtabSub As DataTable = ODao.ExecuteDataTable(strsql)
            ' The count is set from the row count before filling, so indexes 1..count line up with
            ' the F columns of Examination.
            Scount = DtabSub.Rows.Count
            SCnt = 0
            For Each row As DataRow In DtabSub.Rows
                SCnt = SCnt + 1
                su(SCnt) = row("SubJect")
            Next
            'Get Gradding Subjects
            SCnt = 0
            strsql = "Select SN,SubJect,Sno From Subjects Where Class='" & StrClass & "' and Grading=true order by Sno"
            Dim DtabGr As DataTable = ODao.ExecuteDataTable(strsql)
            ' GrCount likewise matches the G columns that GetReplySchool prints.
            GrCount = DtabGr.Rows.Count
            For Each row As DataRow In DtabGr.Rows
                SCnt = SCnt + 1
                Gr(SCnt) = row("SubJect")
            Next
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True as soon as any of seven tables has a row for the customer ID, checked in this
    ''' order: Customer_Transaction, KeyPerson, Database_Setting, MemberCAT, Member, DMR, SMS_OUT.
    ''' Returns False when none has, or on error.
    ''' </summary>
    Public Function FoundRecord(ByVal LngCode As Long) As Boolean
        Try
            Dim ObjDao As New Dao
            Dim Strsql As String

            Dim IsFound As Boolean
            Strsql = "Select * from Customer_Transaction Where Customer_ID=" & LngCode
            Dim DTab As DataTable = ObjDao.ExecuteDataTable(Strsql)
            For Each rowr As DataRow In DTab.Rows
                IsFound = True
            Next
            If IsFound = True Then
                Return True
            End If

            Strsql = "Select * from KeyPerson Where Customer_ID=" & LngCode
            Dim DTabK As DataTable = ObjDao.ExecuteDataTable(Strsql)
            For Each rowr As DataRow In DTabK.Rows
                IsFound = True
            Next
            If IsFound = True Then
                Return True
            End If

            Strsql = "Select * from Database_Setting Where Customer_ID=" & LngCode
            Dim DtabD As DataTable = ObjDao.ExecuteDataTable(Strsql)
            For Each rowW As DataRow In DtabD.Rows
                IsFound = True
            Next
            If IsFound = True Then
                Return True
            End If

            Strsql = "Select * from MemberCAT Where Customer_ID=" & LngCode
            Dim DtabM As DataTable = ObjDao.ExecuteDataTable(Strsql)
            For Each rowI As DataRow In DtabM.Rows
                IsFound = True
            Next
            If IsFound = True Then
                Return True
            End If

            Strsql = "Select * from Member Where Customer_ID=" & LngCode
            Dim DtabMb As DataTable = ObjDao.ExecuteDataTable(Strsql)
            For Each rowI As DataRow In DtabMb.Rows
                IsFound = True
            Next
            If IsFound = True Then
                Return True
            End If

            Strsql = "Select * from DMR Where Customer_ID=" & LngCode
            Dim DtabDMR As DataTable = ObjDao.ExecuteDataTable(Strsql)
            For Each rowI As DataRow In DtabDMR.Rows
                IsFound = True
            Next
            If IsFound = True Then
                Return True
            End If


            Strsql = "Select * from SMS_OUT Where Customer_ID=" & LngCode
            Dim DtabSMS As DataTable = ObjDao.ExecuteDataTable(Strsql)
            For Each rowI As DataRow In DtabSMS.Rows
                IsFound = True
            Next
            If IsFound = True Then
                Return True
            End If
            Return IsFound
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' For DMR or DKN, returns the Details of the active DMR row for the current CUSTOMER_ID, or
    ''' the last one when several are active. Other commands give "". StrMobile is not read. Errors
    ''' show a message box and return Nothing.
    ''' </summary>
    Public Function GetReplyKeyNotice(ByVal StrComm As String, ByVal StrMobile As String) As String
        Try
            Dim ObjDao As New Dao
            Dim StrSMS As String = ""
            Dim Strsql As String
            If UCase(StrComm) = "DMR" Or UCase(StrComm) = "DKN" Then
                Strsql = "Select * from DMR Where Active=1 and Customer_ID=" & CUSTOMER_ID
                Dim DTab As DataTable = ObjDao.ExecuteDataTable(Strsql)
                For Each row As DataRow In DTab.Rows
                    StrSMS = row("Details")
                Next
            End If
            Return StrSMS
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Builds the reply for an account command. MST gives a mini statement of up to five entries
    ''' and BAL the balance. DTR gives ledger totals when LngCode is 0 (keyperson only), or a
    ''' member's account balances otherwise. LST queues a request in SMSService. MST, BAL and member
    ''' DTR only match when the account's MasterAc.Mobile equals StrMobile. Errors show a message
    ''' box and return "".
    ''' </summary>
    Public Function GetReplyCAS(ByVal StrComm As String, ByVal LngCode As Long, ByVal StrMobile As String, ByVal LngBr As Long) As String
        Dim StrSMS As String = ""
        Dim strName As String = ""
        Try
            Dim ObjDao As New NextDAO
            Dim BSU As New BSUtility
            Dim DblDr, DblCr As Double
            Dim LngSNo As Long
            Dim StrAcName, StrEN1, StrEN2, StrEN3 As String
            Dim StrEName, StrENam As Long
            DblDr = 0
            DblCr = 0
            LngSNo = 0
            Dim StrTDate As String = BSU.GetADToBS(Now)
            ' MST and BAL are upper-cased before comparing and need a nonzero account code.
            If UCase(StrComm) = "MST" And LngCode <> 0 Then
                Dim StrSQL As String = "Select Top 5 MasterAc.Mcode,MasterAc.Name,Acc.Accode,Master.Date,Master.Debit as Dr,Master.Credit as Cr " & _
                                       "from MasterAc Inner Join Acc on MasterAc.Mcode=Acc.MID " & _
                                       "Inner Join Master on Acc.Accode=Master.Code Where Acc.Accode=" & LngCode & " and Acc.Active=1 and MasterAc.Mobile='" & SqlText(StrMobile) & "' Order by Master.Date Desc"
                Dim DtabAcc As DataTable = ObjDao.ExecuteDataTable(StrSQL)
                Dim IsFound As Boolean
                For Each Rowac As DataRow In DtabAcc.Rows
                    DblDr = Rowac("Dr").ToString
                    DblCr = Rowac("Cr").ToString
                    ' Spaces are removed and Val reads any leading number; that many digits are
                    ' skipped in the original name, and the text up to and including the next
                    ' space is kept. Example: "12 Ram Bahadur" gives Val 12, skip 2 characters,
                    ' "Ram Bahadur", then "Ram ".
                    StrEN1 = Replace(Rowac("Name").ToString, " ", "")
                    StrENam = Val(StrEN1)
                    If StrENam = 0 Then
                        StrEN1 = LTrim(Mid(Rowac("Name").ToString, StrENam + 1))
                        StrEN2 = InStr(StrEN1, " ", CompareMethod.Text)
                        StrEN3 = Mid(StrEN1, 1, StrEN2)
                        StrEN1 = StrEN3
                    Else
                        StrENam = Val(StrEN1)
                        StrENam = Len(CStr(Val(StrEN1)))
                        StrEN1 = LTrim(Mid(Rowac("Name").ToString, StrENam + 1))
                        StrEN2 = InStr(StrEN1, " ", CompareMethod.Text)
                        StrEN3 = Mid(StrEN1, 1, StrEN2)
                        StrEN1 = StrEN3

                    End If
                    ' The first row writes the greeting and account code, and later rows append.
                    ' Each line shows the larger of Dr and Cr with D or C; ties show C.
                    If IsFound = False Then
                        If DblDr > DblCr Then
                            StrSMS = "Dear " & StrEN1 & vbCrLf & "Mini Statement on A/C Code: " & Rowac("Accode") & vbCrLf & Replace(Mid(Rowac("date"), 3), "÷", "/") & " D " & Format(Rowac("Dr"), "0.00")
                        Else
                            StrSMS = "Dear " & StrEN1 & vbCrLf & "Mini Statement on A/C Code: " & Rowac("Accode") & vbCrLf & Replace(Mid(Rowac("date"), 3), "÷", "/") & " C " & Format(Rowac("Cr"), "0.00")
                        End If
                        IsFound = True
                    Else
                        If DblDr > DblCr Then
                            StrSMS = StrSMS & vbCrLf & Replace(Mid(Rowac("date"), 3), "÷", "/") & " D " & Format(Rowac("Dr"), "0.00")
                        Else
                            StrSMS = StrSMS & vbCrLf & Replace(Mid(Rowac("date"), 3), "÷", "/") & " C " & Format(Rowac("Cr"), "0.00")
                        End If

                    End If

                Next
            ElseIf UCase(StrComm) = "BAL" And LngCode <> 0 Then
                ' BAL sums all Master entries for the account; TDate is the latest entry date.
                Dim StrSQL As String = "Select MasterAc.Mcode,MasterAc.Name,Acc.Accode,Acc.Alias,Max(Master.Date) as TDate," & _
                    "Sum(Master.Debit) as Dr,Sum(Master.Credit) as cr " & _
                                      "from MasterAc Inner Join Acc on MasterAc.Mcode=Acc.MID " & _
                                      "Inner Join Master on Acc.Accode=Master.Code Where Acc.Accode=" & LngCode & " and Acc.Active=1 and MasterAc.Mobile='" & SqlText(StrMobile) & "' Group by MasterAc.Mcode,MasterAc.Name,Acc.Accode,Acc.Alias"
                Dim DtabAcc As DataTable = ObjDao.ExecuteDataTable(StrSQL)
                For Each Rowac As DataRow In DtabAcc.Rows
                    DblDr = Rowac("Dr").ToString
                    DblCr = Rowac("Cr").ToString
                    StrEN1 = Replace(Rowac("Name").ToString, " ", "")
                    StrENam = Val(StrEN1)
                    If StrENam = 0 Then
                        StrEN1 = LTrim(Mid(Rowac("Name").ToString, StrENam + 1))
                        StrEN2 = InStr(StrEN1, " ", CompareMethod.Text)
                        StrEN3 = Mid(StrEN1, 1, StrEN2)
                        StrEN1 = StrEN3
                    Else
                        StrENam = Val(StrEN1)
                        StrENam = Len(CStr(Val(StrEN1)))
                        StrEN1 = LTrim(Mid(Rowac("Name").ToString, StrENam + 1))
                        StrEN2 = InStr(StrEN1, " ", CompareMethod.Text)
                        StrEN3 = Mid(StrEN1, 1, StrEN2)
                        StrEN1 = StrEN3
                    End If
                    ' Equal sums give just "0.00 N". Otherwise the difference is shown as Dr or
                    ' Cr, with the latest date's ÷ turned into /.
                    If DblDr = DblCr Then
                        StrSMS = "0.00 N"
                    ElseIf DblDr > DblCr Then
                        StrSMS = "Dear " & StrEN1 & vbCrLf & "Your A/C (" & Rowac("Alias") & ") Balance is Rs.  " & Format(DblDr - DblCr, "0.00") & " Dr till date: " & Replace(Rowac("Tdate"), "÷", "/") & "."
                    Else
                        StrSMS = "Dear " & StrEN1 & vbCrLf & "Your A/C (" & Rowac("Alias") & ") Balance is Rs.  " & Format(DblCr - DblDr, "0.00") & " Cr till date: " & Replace(Rowac("Tdate"), "÷", "/") & "."
                    End If
                Next
            ElseIf StrComm = "DTR" And LngCode = 0 Then
                ' DTR is compared without UCase here. LngCode 0 asks for totals per ledger AcNum,
                ' and only keypersons receive them.
                If IsKeyperson(StrMobile) = True Then
                    ' AcNum is matched in both padded and unpadded forms. Val("010") is 10, so
                    ' both forms print under the same label below, and every AcNum in the list has
                    ' a label.
                    Dim StrSQL As String = "Select Ledger.AcNum, Sum(Master.Debit) as Dr,Sum(Master.Credit) as cr " & _
                                           "from Ledger Inner Join SubLedger on Ledger.Lcode=SubLedger.Lcode " & _
                                           "Inner Join Acc on SubLedger.SubCode=Acc.SubCode " & _
                                           "Inner Join Master on Acc.Accode=master.Code Where Ledger.AcNum in('010','030','080','090','110','10','30','80','90') Group by Ledger.AcNum order by Ledger.AcNum"
                    Dim DtabAcc As DataTable = ObjDao.ExecuteDataTable(StrSQL)
                    Dim IsFound As Boolean = False
                    Dim LngAlias As Double
                    Dim UCD As String = ""
                    For Each Rowac As DataRow In DtabAcc.Rows
                        DblDr = Rowac("Dr").ToString
                        DblCr = Rowac("Cr").ToString
                        ' The sign is dropped by removing "-" from the number's text, so LngAlias
                        ' is the absolute difference. UCD carries the side: N when equal, D when
                        ' debits are larger, C otherwise.
                        LngAlias = DblDr - DblCr
                        LngAlias = Replace(LngAlias, "-", "")
                        If DblDr = DblCr Then
                            UCD = " N"
                        ElseIf DblDr > DblCr Then
                            UCD = " D"
                        Else
                            UCD = " C"
                        End If

                        ' The first row adds the "DETAILS:" header, and later rows append one line
                        ' each.
                        If IsFound = False Then
                            If Val(Rowac("AcNum")) = 10 Then
                                StrSMS = "DETAILS:" & vbCrLf & "SHARE: " & LngAlias.ToString("0.00") & UCD
                            ElseIf Val(Rowac("AcNum")) = 30 Then
                                StrSMS = "DETAILS:" & vbCrLf & "DEPOSIT: " & LngAlias.ToString("0.00") & UCD
                            ElseIf Val(Rowac("AcNum")) = 80 Then
                                StrSMS = "DETAILS:" & vbCrLf & "CASH: " & LngAlias.ToString("0.00") & UCD
                            ElseIf Val(Rowac("AcNum")) = 90 Then
                                StrSMS = "DETAILS:" & vbCrLf & "BANK: " & LngAlias.ToString("0.00") & UCD
                            ElseIf Val(Rowac("AcNum")) = 110 Then
                                StrSMS = "DETAILS:" & vbCrLf & "LOAN: " & LngAlias.ToString("0.00") & UCD
                            End If
                            IsFound = True
                        Else
                            If Val(Rowac("AcNum")) = 10 Then
                                StrSMS = StrSMS & vbCrLf & "SHARE: " & LngAlias.ToString("0.00") & UCD
                            ElseIf Val(Rowac("AcNum")) = 30 Then
                                StrSMS = StrSMS & vbCrLf & "DEPOSIT: " & LngAlias.ToString("0.00") & UCD
                            ElseIf Val(Rowac("AcNum")) = 80 Then
                                StrSMS = StrSMS & vbCrLf & "CASH: " & LngAlias.ToString("0.00") & UCD
                            ElseIf Val(Rowac("AcNum")) = 90 Then
                                StrSMS = StrSMS & vbCrLf & "BANK: " & LngAlias.ToString("0.00") & UCD
                            ElseIf Val(Rowac("AcNum")) = 110 Then
                                StrSMS = StrSMS & vbCrLf & "LOAN: " & LngAlias.ToString("0.00") & UCD
                            End If
                        End If
                    Next
                End If
            ElseIf UCase(StrComm) = "DTR" And LngCode <> 0 Then
                ' Lists per-account balances for member LngCode with AcNum 10, 30 or 110 (also
                ' '010' and '030'), only when MasterAc.Mobile matches. Rows are ordered by AcNum,
                ' account code and alias.
                Dim StrSQL As String = "Select Ledger.AcNum, Acc.Accode,Acc.Name,Acc.Alias,Sum(Master.Debit) as Dr,Sum(Master.Credit) as cr " & _
                                       "from Ledger Inner Join SubLedger on Ledger.Lcode=SubLedger.Lcode " & _
                                       "Inner Join Acc on SubLedger.SubCode=Acc.SubCode " & _
                                       "Inner Join Master on Acc.Accode=master.Code Inner Join MasterAc on Acc.MID=MasterAc.Mcode Where Ledger.AcNum in('010','030','110','10','30') and MasterAc.Mcode=" & LngCode & " and MasterAc.Mobile='" & SqlText(StrMobile) & "' and Acc.Active=1 Group by Ledger.AcNum,Acc.Accode,Acc.Name,Acc.Alias order by Ledger.AcNum,Acc.Accode,Acc.Alias"
                Dim DtabAcc As DataTable = ObjDao.ExecuteDataTable(StrSQL)
                Dim IsFound As Boolean = False
                Dim LngAlias As Double
                Dim UCD As String = ""

                For Each Rowac As DataRow In DtabAcc.Rows
                    DblDr = Rowac("Dr").ToString
                    DblCr = Rowac("Cr").ToString
                    LngAlias = DblDr - DblCr
                    LngAlias = Replace(LngAlias, "-", "")
                    ' Applies the same first-word extraction as the MST branch, here to Acc.Name.
                    StrAcName = Replace(Rowac("Name").ToString, " ", "")
                    StrEName = Val(StrAcName)
                    If StrEName = 0 Then
                        StrAcName = LTrim(Mid(Rowac("Name").ToString, StrEName + 1))
                        StrEN2 = InStr(StrAcName, " ", CompareMethod.Text)
                        StrEN3 = Mid(StrAcName, 1, StrEN2)
                        StrAcName = StrEN3

                    Else
                        StrEName = Val(StrAcName)
                        StrEName = Len(CStr(Val(StrAcName)))
                        StrAcName = LTrim(Mid(Rowac("Name").ToString, StrEName + 1))
                        StrEN2 = InStr(StrAcName, " ", CompareMethod.Text)
                        StrEN3 = Mid(StrAcName, 1, StrEN2)
                        StrAcName = StrEN3
                    End If

                    Dim LngACNum As Long = Rowac("Accode").ToString
                    Dim StrACAlias As String = Rowac("Alias").ToString
                    If DblDr = DblCr Then
                        UCD = " N"
                    ElseIf DblDr > DblCr Then
                        UCD = " D"
                    Else
                        UCD = " C"
                    End If
                    ' The greeting uses the first row's name; later rows only append lines.
                    If IsFound = False Then
                        If Val(Rowac("AcNum")) = 10 Then
                            StrSMS = "Dear " & StrAcName & ", your balance as" & vbCrLf & "SHARE (" & StrACAlias & "): " & LngAlias.ToString("0.00") & UCD
                        ElseIf Val(Rowac("AcNum")) = 30 Then
                            StrSMS = "Dear " & StrAcName & ", your balance as" & vbCrLf & "DEPOSIT (" & StrACAlias & "): " & LngAlias.ToString("0.00") & UCD
                        ElseIf Val(Rowac("AcNum")) = 110 Then
                            StrSMS = "Dear " & StrAcName & ", your balance as" & vbCrLf & "LOAN (" & StrACAlias & "): " & LngAlias.ToString("0.00") & UCD
                        End If
                        IsFound = True
                    Else
                        If Val(Rowac("AcNum")) = 10 Then
                            StrSMS = StrSMS & vbCrLf & "SHARE (" & StrACAlias & "): " & LngAlias.ToString("0.00") & UCD
                        ElseIf Val(Rowac("AcNum")) = 30 Then
                            StrSMS = StrSMS & vbCrLf & "DEPOSIT (" & StrACAlias & "): " & LngAlias.ToString("0.00") & UCD
                        ElseIf Val(Rowac("AcNum")) = 110 Then
                            StrSMS = StrSMS & vbCrLf & "LOAN (" & StrACAlias & "): " & LngAlias.ToString("0.00") & UCD
                        End If
                    End If
                Next
            ElseIf StrComm = "LST" And LngCode <> 0 Then
                ' LST (uppercase only) is allowed for the account's registered mobile or a
                ' keyperson. It takes one unprocessed SMS_IN row for CUSTOMER_ID, copies the
                ' request into SMSService, then marks that SMS_IN row processed. StrSMS stays "",
                ' so the caller gets no immediate reply text.
                If IsMobileValidCAS(StrMobile, LngCode) = True Or IsKeyperson(StrMobile) = True Then
                    Dim DaoQ As New Dao
                    Dim LngLID As Integer = 0
                    Dim StrDate As String = ""
                    Dim StrSLNO As Long = 0
                    Dim LngSm As Integer = 0
                    Dim Ldate, StrSQLF As String
                    StrSQLF = "Select Top 1 * from SMS_IN Where Process_Status=0 and OFFICE_CODE=" & CUSTOMER_ID
                    ' Ldate is today's date in yyyy/MM/dd taken directly from Now, unlike the
                    ' BSUtility dates used elsewhere.
                    Ldate = Format(Now, "yyyy/MM/dd")
                    Dim DTabLF As DataTable = DaoQ.ExecuteDataTable(StrSQLF)
                    For Each rowLF As DataRow In DTabLF.Rows
                        ' The new SN is the current maximum SN plus 1.
                        LngSm = ParseInt(ObjDao.GetSingleResult("SELECT MAX(SN) FROM SMSService")) + 1
                        LngLID = rowLF("ID").ToString()
                        ' The request stored is the command text itself, with the branch, account
                        ' code and mobile.
                        StrSQLF = "Insert into SMSService(SN,Date,BranchID,Customer_ID,Mobile,Request,Process_Status) Values(" & LngSm & ",'" & Ldate & "'," & LngBr & "," & Val(LngCode) & ",'" & SqlText(StrMobile) & "','" & SqlText(StrComm) & "',0)"
                        ObjDao.ExecuteDataset(StrSQLF)
                    Next
                    ' Runs after the loop; with no pending SMS_IN row, LngLID is 0 and the update
                    ' names ID 0.
                    DaoQ.ExecuteDataset("Update SMS_IN set Process_Status=1 Where ID=" & LngLID)
                End If
            End If
            Return StrSMS
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' True when some account with code LngC belongs to a master whose Mobile equals StrMo, through
    ''' the Ledger, SubLedger and Acc joins. Errors propagate to the caller.
    ''' </summary>
    Public Function IsMobileValidCAS(ByVal StrMo As String, ByVal LngC As Long) As Boolean
        Dim IsValid As Boolean
        IsValid = False
        Dim ODao As New NextDAO
        Dim Str As String = "Select MasterAc.Mobile from Ledger Inner Join SubLedger on Ledger.Lcode=SubLedger.Lcode Inner Join Acc on SubLedger.SubCode=Acc.SubCode Inner Join MasterAc on Acc.MID=MasterAc.Mcode Where MasterAc.Mobile='" & SqlText(StrMo) & "' and Acc.Accode=" & LngC
        Dim DtabM As DataTable = ODao.ExecuteDataTable(Str)
        For Each row As DataRow In DtabM.Rows
            IsValid = True
        Next
        Return IsValid
    End Function

    ''' <summary>
    ''' Returns the IntRate of the SubLedger the account belongs to, or 0 when there is none. Errors
    ''' show a message box and return 0.
    ''' </summary>
    Public Function GetIntRate(ByVal LngCode As Long) As Double
        Try
            Dim ODao As New NextDAO
            Dim DblIRate As Double
            DblIRate = 0
            Dim Str As String = "Select SubLedger.IntRate from SubLedger Inner Join Acc on SubLedger.SubCode=Acc.SubCode Where Acc.Accode=" & LngCode
            Dim DtabI As DataTable = ODao.ExecuteDataTable(Str)
            For Each row As DataRow In DtabI.Rows
                DblIRate = row("IntRate")
            Next
            Return DblIRate
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns the account alias, "" when no row exists, and a single space after an error.
    ''' </summary>
    Public Function GetAlias(ByVal LngCode As Long) As String
        Dim StrAlias As String = ""
        Try
            Dim ODao As New NextDAO
            Dim Str As String = "Select Alias from Acc Where Accode=" & LngCode
            Dim DtabI As DataTable = ODao.ExecuteDataTable(Str)
            For Each row As DataRow In DtabI.Rows
                StrAlias = row("Alias")
            Next
            Return StrAlias
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Return " "
        End Try
    End Function
    ''' <summary>
    ''' Returns the date interest was last posted (Status 'IntPosting') for the account. When there
    ''' is none, MAX yields null, which reads as "", and the earliest entry date is used instead. No
    ''' entries at all gives "", and an error gives "0000/00/00".
    ''' </summary>
    Public Function GetIntFrom(ByVal LngCode As Long) As String
        Try
            Dim ODao As New NextDAO
            Dim StrDate As String = ""
            Dim Str As String = "Select max([Date]) as Date from [Master] Where Code=" & LngCode & " and Status='IntPosting' Order by Date desc"
            Dim DtabI As DataTable = ODao.ExecuteDataTable(Str)
            For Each row As DataRow In DtabI.Rows
                StrDate = row("Date").ToString
            Next
            If StrDate = "" Then
                Dim Str1 As String = "Select  [Date] from [Master] Where Code=" & LngCode & " Order by Date"
                Dim DtabI1 As DataTable = ODao.ExecuteDataTable(Str1)
                For Each row As DataRow In DtabI1.Rows
                    StrDate = row("Date")
                    Exit For
                Next
            End If
            Return StrDate
        Catch ex As Exception
            Return "0000/00/00"
        End Try
    End Function
    ''' <summary>
    ''' Balance up to and including SDate, as total Credit minus total Debit, with dates compared as
    ''' text. With no matching entries the sums are null, which ends in the catch, so 0 is returned.
    ''' </summary>
    Public Function GetFstVal(ByVal LngCode As Long, ByVal SDate As String) As Double
        Try
            Dim ODao As New NextDAO
            Dim DblFirstVal As Double = 0
            Dim Str As String = "Select Sum(Credit) as Cr, Sum(Debit) as Dr from [Master] Where Code=" & LngCode & " and [Date]<='" & SDate & "'"
            Dim DtabF As DataTable = ODao.ExecuteDataTable(Str)
            For Each row As DataRow In DtabF.Rows
                DblFirstVal = row("Cr") - row("Dr")
            Next
            Return DblFirstVal
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Interest on a running balance. The balance at Date1 comes from GetFstVal. For each entry
    ''' after Date1 up to Date2, balance × IntRate / 100 × days / 365 is added for the days since
    ''' the previous entry, then the balance moves by Credit - Debit. A final term covers the last
    ''' entry to Date2. Day counts come from BSUtility.DateDiffInDaysForBS. Example: 10000 at 6% for
    ''' 30 days adds 10000 × 6 / 100 × 30 / 365 ≈ 49.32. Errors return 0.
    ''' </summary>
    Public Function GetInterest(ByVal LngCode As Long, ByVal Date1 As String, ByVal Date2 As String, ByVal IntRate As Double) As Double
        Try
            Dim DblFirst As Double = GetFstVal(LngCode, Date1)

            Dim D1 As String = Date1
            Dim D2 As String = Date1
            Dim D3 As String = Date1
            Dim Intr As Double = 0
            Dim DiffI As Integer = 0
            Dim DI1 As Double = 0
            Dim DblPyt As Double = 0
            Dim DblRcp As Double = 0
            Dim DI2 As Double = 0
            Dim ODao As New NextDAO
            Dim Bl As New BSUtility
            Dim Str As String = ""
            ' The ledger name literal is chosen by whether Date1 uses the ÷ separator. Entries are
            ' taken strictly after Date1 and up to Date2, in date order.
            If InStr(Date1, "÷") > 0 Then
                Str = "Select [Master].[Date],Master.Debit, Master.Credit from Ledger Inner Join SubLedger on Ledger.Lcode=SubLedger.Lcode Inner Join Acc on SubLedger.SubCode=Acc.SubCode Inner join Master on Acc.Accode=Master.Code where Ledger.Name='lgIf]k÷l*kf]lh^' and Master.code=" & LngCode & " and Master.[Date]>'" & Date1 & "' and Master.[Date]<='" & Date2 & "' order by Master.[Date]"
            Else
                Str = "Select [Master].[Date],Master.Debit, Master.Credit from Ledger Inner Join SubLedger on Ledger.Lcode=SubLedger.Lcode Inner Join Acc on SubLedger.SubCode=Acc.SubCode Inner join Master on Acc.Accode=Master.Code where Ledger.Name='Deposit Ledger' and Master.code=" & LngCode & " and Master.[Date]>'" & Date1 & "' and Master.[Date]<='" & Date2 & "' order by Master.[Date]"
            End If
            Dim DtabD As DataTable = ODao.ExecuteDataTable(Str)
            ' D2 and D3 both start at Date1, so this first term passes the same date twice.
            DiffI = Bl.DateDiffInDaysForBS(D2, D3)
            Intr = Intr + (DblFirst * IntRate / 100 * DiffI / 365)
            For Each row As DataRow In DtabD.Rows
                DI1 = row("Credit") - row("Debit")
                D2 = row("Date")
                ' D1 keeps the original Date1, so any earlier date is clamped to it. D3 then
                ' becomes this entry's date for the next step.
                If D2 < D1 Then D2 = Date1
                If D3 < D1 Then D3 = Date1
                DiffI = Bl.DateDiffInDaysForBS(D2, D3)
                Intr = Intr + (DblFirst * IntRate / 100 * DiffI / 365)
                DblPyt = row("Debit")
                DblRcp = row("Credit")
                D3 = row("Date")
                Date1 = row("Date")
                ' The balance is updated after the interest term, so each term uses the balance
                ' that held before that entry.
                DblFirst = DblFirst + DblRcp - DblPyt
            Next
            ' The closing term runs from the last entry date, or Date1 when there were none, to
            ' Date2.
            DiffI = Bl.DateDiffInDaysForBS(Date2, D3)
            Intr = Intr + (DblFirst * IntRate / 100 * DiffI / 365)
            Return Intr
        Catch ex As Exception
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Starts the program registered under the name "Excel" with no arguments.
    ''' </summary>
    Public Sub PasteData()
        Process.Start("Excel", "")
    End Sub

End Module
