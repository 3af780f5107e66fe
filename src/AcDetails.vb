''' <summary>
''' Builds a comma-separated list of mobile numbers from one of several contact tables and hands it
''' to SMSService.TxtMobile. Checking ChAll shows the group combo and LoadGroups fills it.
''' CmdShow_Click then uses the combo's visibility to choose between the KeyPerson table and the
''' selected group. Each branch fills LstMember with four columns, the last always being the mobile,
''' and keeps only rows whose mobile is ten characters starting with 98 or 97. Picking Membership
''' shows two filter combos, whose text GetTCode and GetCatCode turn into ids for the query.
''' CmdSubmit_Click replaces the target box with the fourth column of every listed row and
''' CmdAppend_Click adds to it, so a list must be shown first.
''' </summary>
Public Class AcDetails
    ''' <summary>
    ''' Checking ChAll shows the group combo and rebuilds its items. Unchecking does nothing here,
    ''' so hiding the combo is left to the ChServicing handler.
    ''' </summary>
    Private Sub ChAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChAll.CheckedChanged
        If ChAll.Checked Then
            TxtGroup.Visible = True
            LoadGroups()
        End If
    End Sub

    ''' <summary>
    ''' Hiding the group combo is what sends CmdShow_Click to its KeyPerson branch, because that
    ''' method tests TxtGroup.Visible rather than either check box.
    ''' </summary>
    Private Sub ChServicing_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChServicing.CheckedChanged
        If ChServicing.Checked Then
            TxtGroup.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the group combo in two parts: one item per MemberCAT row for CUSTOMER_ID, then the
    ''' fixed group names that CmdShow_Click matches by exact text for the current StrSoftType.
    ''' </summary>
    Public Sub LoadGroups()
        Dim DBase As New Dao
        Dim StrSql As String
        Dim tblTemp As DataTable

        ' CUSTOMER_ID is joined into the SQL without quotes, so it must hold a numeric value.
        StrSql = "Select * from MemberCAT Where Customer_ID=" & CUSTOMER_ID & " order by SN"
        tblTemp = DBase.ExecuteDataTable(StrSql)
        TxtGroup.Items.Clear()
        For Each dRow As DataRow In tblTemp.Rows
            ' The SN is padded to three digits, so SN 12 named Staff becomes "012 Staff".
            ' CmdShow_Click later reads that leading number back as the group id.
            TxtGroup.Items.Add(Format(dRow.Item("SN"), "000") & " " & dRow.Item("Name"))
        Next
        ' These literals must match the branch strings in CmdShow_Click exactly. Otherwise the
        ' item falls through to the numeric branch, where Val gives 0.
        If StrSoftType = "Transport" Then
            TxtGroup.Items.Add("Vehicle_Owner")
            TxtGroup.Items.Add("Vehicles")
        ElseIf StrSoftType = "Cooperative" Then
            TxtGroup.Items.Add("Members")
        ElseIf StrSoftType = "School" Then
            TxtGroup.Items.Add("Students")
        ElseIf StrSoftType = "CleanMe" Then
            TxtGroup.Items.Add("CustomerInfo")
        End If
    End Sub

    ''' <summary>
    ''' Refills LstMember for the current selection. Every branch clears the list first and applies
    ''' the same mobile test. The counter i grows only for rows that pass, so LblCount reports
    ''' listed rows, not queried rows.
    ''' </summary>
    Private Sub CmdShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdShow.Click
        Try
            Dim DBase As New Dao
            Dim NDBase As New NextDAO
            Dim StrSql As String
            Dim TblTemp As DataTable
            Dim i As Integer
            Dim SN As Integer
            Dim CustomerName, Address, Mobile As String
            Dim StrSearch, StrGroup As String


            ' Single quotes are doubled so the text can sit inside the quoted LIKE patterns. For
            ' example, O'Neil becomes O''Neil.
            StrSearch = Replace(TxtSearch.Text, "'", "''")
            StrGroup = TxtGroup.Text

            ' A visible combo means a group was chosen via ChAll. A hidden combo means the
            ' KeyPerson search below.
            If TxtGroup.Visible Then
                If StrGroup = "Vehicle_Owner" Then
                    ' This branch ignores StrSearch and reads every Member row through NextDAO.
                    ' The numeric-group branch reads Member through Dao instead.
                    StrSql = "Select * from Member"
                    TblTemp = NDBase.ExecuteDataTable(StrSql)
                    LstMember.Items.Clear()
                    For Each dRow As DataRow In TblTemp.Rows
                        ' "9812345678" passes this test, while "981234567" (nine characters) and
                        ' "0112345678" fail. An empty phone gives an empty prefix and is skipped.
                        If (Mid(dRow.Item("Phone").ToString, 1, 2) = "98" Or Mid(dRow.Item("Phone").ToString, 1, 2) = "97") And Len(dRow.Item("Phone").ToString) = 10 Then
                            i += 1

                            Dim Owner, Name As String


                            Owner = dRow.Item("MID").ToString
                            Name = dRow.Item("Name").ToString
                            Address = dRow.Item("Address").ToString
                            Mobile = dRow.Item("Phone").ToString

                            ' The first column here is the row's MID, not a running number as in
                            ' the other group branches.
                            Dim li As ListViewItem = LstMember.Items.Add(Owner)
                            li.SubItems.Add(Name)
                            li.SubItems.Add(Address)
                            li.SubItems.Add(Mobile)
                        End If

                    Next
                ElseIf StrGroup = "Vehicles" Then
                    StrSql = "SELECT VnoEng,Mobile,RepEng from Tbl_Vehicle_MemberInfo order by VnoEng"
                    TblTemp = NDBase.ExecuteDataTable(StrSql)
                    LstMember.Items.Clear()
                    If TblTemp.Rows.Count > 0 Then
                        For Each dRow As DataRow In TblTemp.Rows
                            If (Mid(dRow.Item("Mobile").ToString, 1, 2) = "98" Or Mid(dRow.Item("Mobile").ToString, 1, 2) = "97") And Len(dRow.Item("Mobile").ToString) = 10 Then
                                i += 1
                                ' SN is the count of kept rows, so numbering has no gaps. If only
                                ' rows 1 and 3 pass the mobile test, they show as 1 and 2.
                                SN = i
                                CustomerName = dRow.Item("VnoEng").ToString
                                Address = dRow.Item("RepEng").ToString
                                Mobile = dRow.Item("Mobile").ToString


                                Dim li As ListViewItem = LstMember.Items.Add(SN)
                                li.SubItems.Add(CustomerName)
                                li.SubItems.Add(Address)
                                li.SubItems.Add(Mobile)
                            End If
                        Next
                    End If
                ElseIf StrGroup = "Members" Then
                    ' Lists only accounts posted under the ledger named Share Capital, with the
                    ' sub-ledger name in the address column. StrSearch is not applied.
                    StrSql = "Select MasterAc.Name,SubLedger.Name as Address,MasterAc.Mobile from Ledger Inner Join SubLedger on Ledger.Lcode=SubLedger.Lcode Inner Join Acc on SubLedger.SubCode=Acc.SubCode Inner Join MasterAc on Acc.MID=MasterAc.Mcode Where Ledger.Name ='Share Capital' order by MasterAc.MemID"
                    TblTemp = NDBase.ExecuteDataTable(StrSql)
                    LstMember.Items.Clear()
                    For Each dRow As DataRow In TblTemp.Rows
                        If (Mid(dRow.Item("Mobile").ToString, 1, 2) = "98" Or Mid(dRow.Item("Mobile").ToString, 1, 2) = "97") And Len(dRow.Item("Mobile").ToString) = 10 Then
                            i += 1
                            SN = i
                            CustomerName = dRow.Item("Name").ToString
                            Address = dRow.Item("Address").ToString
                            Mobile = dRow.Item("Mobile").ToString


                            Dim li As ListViewItem = LstMember.Items.Add(SN)
                            li.SubItems.Add(CustomerName)
                            li.SubItems.Add(Address)
                            li.SubItems.Add(Mobile)
                        End If
                    Next
                ElseIf StrGroup = "Membership" Then
                    Dim lngTID, lngCatCode As Long
                    ' Each filter's text becomes an id. Text with no matching row gives 0, and the
                    ' branches below then leave that condition out.
                    lngTID = GetTCode(TxtFilter.Text)
                    lngCatCode = GetCatCode(TxtFilter1.Text)
                    If lngTID = 0 Then
                        If lngCatCode = 0 Then
                            ' With neither filter set, only the search on Firm or Owner applies.
                            StrSql = "Select Firm,Owner,FAddress,FTel from Membership Where firm like '%" & StrSearch & "%' or Owner like '%" & StrSearch & "%' order by Firm"
                        Else
                            ' The parentheses keep the OR together, so the TID condition limits
                            ' both name matches.
                            StrSql = "Select Firm,Owner,FAddress,FTel from Membership Where (firm like '%" & StrSearch & "%' or Owner like '%" & StrSearch & "%') and TID=" & lngCatCode & " order by Firm"
                        End If
                    Else
                        If lngCatCode = 0 Then
                            StrSql = "Select Firm,Owner,FAddress,FTel from Membership Where (firm like '%" & StrSearch & "%' or Owner like '%" & StrSearch & "%') and TID=" & lngTID & " order by Firm"
                        Else
                            StrSql = "Select Firm,Owner,FAddress,FTel from Membership Where (firm like '%" & StrSearch & "%' or Owner like '%" & StrSearch & "%') and TID=" & lngCatCode & " and TID=" & lngTID & " order by Firm"
                        End If
                    End If

                    TblTemp = NDBase.ExecuteDataTable(StrSql)
                    LstMember.Items.Clear()
                    For Each dRow As DataRow In TblTemp.Rows
                        If (Mid(dRow.Item("Ftel").ToString, 1, 2) = "98" Or Mid(dRow.Item("Ftel").ToString, 1, 2) = "97") And Len(dRow.Item("Ftel").ToString) = 10 Then
                            i += 1
                            SN = i
                            ' Firm and owner share one column, so firm Ace Traders with owner Ram
                            ' shows as "Ace Traders (Ram)".
                            CustomerName = dRow.Item("Firm").ToString & " (" & dRow.Item("Owner").ToString & ")"
                            Address = dRow.Item("FAddress").ToString
                            Mobile = dRow.Item("Ftel").ToString


                            Dim li As ListViewItem = LstMember.Items.Add(SN)
                            li.SubItems.Add(CustomerName)
                            li.SubItems.Add(Address)
                            li.SubItems.Add(Mobile)
                        End If
                    Next
                ElseIf StrGroup = "CustomerInfo" Then
                    ' The SQL already keeps only ten-character phones starting with 98, so numbers
                    ' starting with 97 never reach the loop in this branch.
                    StrSql = "Select SN,dName,WardNo,Phone from CustomerInfo Where len(Phone)=10 and left(Phone,2)='98' order by sn"
                    TblTemp = NDBase.ExecuteDataTable(StrSql)
                    LstMember.Items.Clear()
                    For Each dRow As DataRow In TblTemp.Rows
                        If (Mid(dRow.Item("Phone").ToString, 1, 2) = "98" Or Mid(dRow.Item("Phone").ToString, 1, 2) = "97") And Len(dRow.Item("Phone").ToString) = 10 Then
                            i += 1
                            SN = i
                            CustomerName = dRow.Item("dName").ToString
                            ' The address column carries the row's own SN padded to five digits
                            ' plus the ward. For example, SN 42 in ward 5 gives "00042 - 5".
                            Address = Format(Val(dRow.Item("SN")), "00000") & " - " & dRow.Item("WardNo")
                            Mobile = dRow.Item("Phone").ToString

                            Dim li As ListViewItem = LstMember.Items.Add(SN)
                            li.SubItems.Add(CustomerName)
                            li.SubItems.Add(Address)
                            li.SubItems.Add(Mobile)
                        End If
                    Next
                ElseIf StrGroup = "Students" Then
                    ' StrSearch is not applied here. The SQL narrows to ten-character phones and
                    ' the loop then checks the 98/97 prefix.
                    StrSql = "Select SID,FName,LName,[Class],[Section],[Phone] from Details Where len(Phone)=10 order by SID"
                    TblTemp = NDBase.ExecuteDataTable(StrSql)
                    LstMember.Items.Clear()
                    For Each dRow As DataRow In TblTemp.Rows
                        If (Mid(dRow.Item("Phone").ToString, 1, 2) = "98" Or Mid(dRow.Item("Phone").ToString, 1, 2) = "97") And Len(dRow.Item("Phone").ToString) = 10 Then
                            i += 1
                            SN = i
                            ' The name column joins first and last names with a hyphen, and the
                            ' address column shows class and section, such as "5-A".
                            CustomerName = dRow.Item("FName").ToString & "-" & dRow.Item("LName").ToString
                            Address = dRow.Item("Class").ToString & "-" & dRow.Item("Section").ToString
                            Mobile = dRow.Item("Phone").ToString


                            Dim li As ListViewItem = LstMember.Items.Add(SN)
                            li.SubItems.Add(CustomerName)
                            li.SubItems.Add(Address)
                            li.SubItems.Add(Mobile)
                        End If
                    Next
                Else
                    Dim StrGroup1 As Double
                    ' Reads the number before the first space, so "007 Drivers" gives 7. Text that
                    ' does not start with digits gives 0, and the query then lists every member.
                    StrGroup1 = Val(Split(TxtGroup.Text, " ")(0))
                    If StrGroup1 = 0 Then
                        ' Group 0 searches all members by name. Any other number also limits the
                        ' search to that MID.
                        StrSql = "Select * from Member Where MName like '%" & StrSearch & "%' order by MName"
                    Else
                        StrSql = "Select * from Member Where MID=" & StrGroup1 & " and MName like '%" & StrSearch & "%' order by MName"
                    End If
                    TblTemp = DBase.ExecuteDataTable(StrSql)
                    LstMember.Items.Clear()
                    For Each dRow As DataRow In TblTemp.Rows
                        If (Mid(dRow.Item("Mobile").ToString, 1, 2) = "98" Or Mid(dRow.Item("Mobile").ToString, 1, 2) = "97") And Len(dRow.Item("Mobile").ToString) = 10 Then
                            i += 1
                            SN = i
                            CustomerName = dRow.Item("MName").ToString
                            Address = dRow.Item("Address").ToString
                            Mobile = dRow.Item("Mobile").ToString


                            Dim li As ListViewItem = LstMember.Items.Add(SN)
                            li.SubItems.Add(CustomerName)
                            li.SubItems.Add(Address)
                            li.SubItems.Add(Mobile)
                        End If
                    Next
                End If
            Else
                ' KeyPerson rows are limited to the current CUSTOMER_ID and searched by name. The
                ' first column shows the row's own SN.
                StrSql = "Select * from KeyPerson Where Name like '%" & StrSearch & "%' and Customer_ID=" & CUSTOMER_ID & " order by Name"
                TblTemp = DBase.ExecuteDataTable(StrSql)
                LstMember.Items.Clear()
                For Each dRow As DataRow In TblTemp.Rows
                    If (Mid(dRow.Item("Mobile").ToString, 1, 2) = "98" Or Mid(dRow.Item("Mobile").ToString, 1, 2) = "97") And Len(dRow.Item("Mobile").ToString) = 10 Then
                        i += 1

                        Dim CustomerSN As String


                        CustomerSN = dRow.Item("SN").ToString
                        CustomerName = dRow.Item("Name").ToString
                        Address = dRow.Item("Address").ToString
                        Mobile = dRow.Item("Mobile").ToString

                        Dim li As ListViewItem = LstMember.Items.Add(CustomerSN)
                        li.SubItems.Add(CustomerName)
                        li.SubItems.Add(Address)
                        li.SubItems.Add(Mobile)
                    End If

                Next
            End If
            ' Shows the count of rows kept by whichever branch ran, such as "3 Record(s)". An
            ' exception skips this line, so the label keeps its previous text.
            LblCount.Text = i & " Record(s)"


        Catch ex As Exception
            ' Any error, such as a column missing from a returned table, is shown in a message.
            ' The list keeps the rows added before the error.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the TID of the MemberType row whose MTypeE equals the text. If several rows match,
    ''' the last one read wins, and no match returns 0. A database error stops the application
    ''' through End instead of returning.
    ''' </summary>
    Public Function GetTCode(ByVal StrText As String) As Long
        Dim StrSql As String
        Dim tblTemp As DataTable
        Dim TNo As Long = 0
        Try
            Dim NDBase As New NextDAO
            StrSql = "Select TID from MemberType Where MTypeE='" & Replace(StrText, "'", "''") & "'"
            tblTemp = NDBase.ExecuteDataTable(StrSql)
            For Each dRow As DataRow In tblTemp.Rows
                ' The database value is converted implicitly to Long, so a null TID would raise
                ' here and reach the End in the Catch.
                TNo = dRow.Item("TID")
            Next
            Return TNo
        Catch ex As Exception
            End
        End Try
    End Function

    ''' <summary>
    ''' Same lookup pattern against Category, returning its SN, or 0 when no name matches. Errors
    ''' also end the application.
    ''' </summary>
    Public Function GetCatCode(ByVal StrText As String) As Long
        Dim StrSql As String
        Dim tblTemp As DataTable
        Dim TNo As Long = 0
        Try
            Dim NDBase As New NextDAO
            StrSql = "Select SN from Category Where Name='" & Replace(StrText, "'", "''") & "'"
            tblTemp = NDBase.ExecuteDataTable(StrSql)
            For Each dRow As DataRow In tblTemp.Rows
                TNo = dRow.Item("SN")
            Next
            Return TNo
        Catch ex As Exception
            End
        End Try
    End Function

    Private Sub AcDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Joins the fourth column (the mobile) of each listed row with commas and replaces
    ''' SMSService.TxtMobile with the result, then closes. When IsGetData is false nothing is
    ''' written and the form stays open.
    ''' </summary>
    Private Sub CmdSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSubmit.Click
        Dim strMobiles As String
        Dim strMobile As String
        Dim i As Integer
        strMobile = ""
        strMobiles = ""

        Try
            For i = 0 To LstMember.Items.Count - 1
                strMobile = LstMember.Items(i).SubItems(3).Text
                strMobiles = strMobiles & strMobile & ","
            Next
            ' Removes the trailing comma, so "9811111111,9822222222," becomes
            ' "9811111111,9822222222". With an empty list the length passed to Mid is -1, which
            ' raises and is shown by the Catch.
            strMobiles = Mid(strMobiles, 1, Len(strMobiles) - 1)
            If IsGetData Then
                SMSService.TxtMobile.Text = strMobiles
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub CmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSend.Click

    End Sub

    Private Sub TxtGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtGroup.Click

    End Sub

    ''' <summary>
    ''' Only the Membership item shows the filter controls. Both filter combos are refilled with
    ''' "&lt;All&gt;" first and then the names from the database, which GetTCode and GetCatCode
    ''' later look up by exact text.
    ''' </summary>
    Private Sub TxtGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtGroup.SelectedIndexChanged
        Try
            Dim NDBase As New NextDAO
            Dim StrSql, StrGroup As String
            Dim TblCategory As DataTable
            Dim TblType As DataTable
            StrSql = ""

            StrGroup = TxtGroup.Text
            Select Case StrGroup
                Case "Membership"
                    Me.LblFilter.Visible = True
                    Me.TxtFilter.Visible = True
                    Me.TxtFilter1.Visible = True
                    StrSql = "Select MTypeE from MemberType order by MTypeE"
                    TblType = NDBase.ExecuteDataTable(StrSql)
                    TxtFilter.Items.Clear()
                    TxtFilter.Items.Add("<All>")
                    For Each dRow As DataRow In TblType.Rows
                        Dim CatType As String = dRow.Item("MTypeE").ToString
                        TxtFilter.Items.Add(CatType)
                    Next

                    StrSql = "Select Name from Category order by Name"
                    TblCategory = NDBase.ExecuteDataTable(StrSql)
                    TxtFilter1.Items.Clear()
                    TxtFilter1.Items.Add("<All>")
                    For Each dRow As DataRow In TblCategory.Rows
                        Dim CatType1 As String = dRow.Item("Name").ToString
                        TxtFilter1.Items.Add(CatType1)
                    Next

                Case Else
                    Me.LblFilter.Visible = False
                    Me.TxtFilter.Visible = False
                    Me.TxtFilter1.Visible = False
            End Select

        Catch ex As Exception
            ' After the message, End stops the whole application rather than leaving the form
            ' open.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            End
        End Try
    End Sub

    Private Sub TxtFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFilter.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Builds the same comma list as CmdSubmit_Click. If the target box is empty, it is filled and
    ''' this form stays open. If it already holds numbers, the new list is added after a comma and
    ''' the form closes.
    ''' </summary>
    Private Sub CmdAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAppend.Click
        Dim strMobiles As String
        Dim strMobile As String
        Dim i As Integer
        strMobile = ""
        strMobiles = ""

        Try
            For i = 0 To LstMember.Items.Count - 1
                strMobile = LstMember.Items(i).SubItems(3).Text
                strMobiles = strMobiles & strMobile & ","
            Next
            strMobiles = Mid(strMobiles, 1, Len(strMobiles) - 1)
            If IsGetData Then
                If SMSService.TxtMobile.Text = "" Then
                    SMSService.TxtMobile.Text = strMobiles
                Else
                    ' Existing "9811111111" plus a new list "9822222222" gives
                    ' "9811111111,9822222222". Numbers already present are not checked, so repeats
                    ' can appear.
                    SMSService.TxtMobile.Text = SMSService.TxtMobile.Text & "," & strMobiles
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub TxtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtSearch.KeyPress
        ' Each typed character is replaced by whatever GetValidKeys returns before it reaches the
        ' search box.
        e.KeyChar = GetValidKeys(e.KeyChar)
    End Sub

    Private Sub TxtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSearch.TextChanged

    End Sub
End Class
