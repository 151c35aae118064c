''' <summary>
''' Drives the program's report screens end to end: each test seeds areas, members and fee rows,
''' opens a screen from MainMenu, sets its filters, clicks View and reads the grid, then prints and
''' reads the report viewer's text. The private helpers keep the setup short: member and area add
''' rows and return their ids, names reads the sorted member names from grid column 3, and tick sets
''' a custom list's check boxes. Rows added here stay in the database that later tests share, so
''' filters and assertions are narrowed to each test's own names and areas. Every test calls
''' Session.Start before anything else and runs its screen steps inside Go.
''' </summary>
Public Class ReportsTests

    ''' <summary>Setup: a member with the given columns (names, then values); gives back its id.</summary>
    Private Shared Function member(ByVal name As String, ByVal columns As String, ByVal ParamArray values() As Object) As Integer
        ' The values line up with the columns after MemberId: the name, fee category 1, then the
        ' caller's values. For example, member("RP TWO", "AreaId", a2) gives MemberName = RP TWO,
        ' FeesCategoryId = 1 and AreaId = a2, and the value AddRow returns becomes the member's
        ' id.
        Return AddRow("Member", "MemberId,MemberName,FeesCategoryId," & columns, {name, CObj(1)}.Concat(values).ToArray())
    End Function

    ''' <summary>
    ''' The id comes back as Long, which is the type the tests use when they set
    ''' cboArea.SelectedValue.
    ''' </summary>
    Private Shared Function area(ByVal name As String) As Long
        Return AddRow("AreaMaster", "AreaId,Area", name)
    End Function

    ''' <summary>The names in a report grid (column 3), sorted.</summary>
    Private Shared Function names(ByVal grid As DataGridView) As String()
        ' Convert.ToString turns a Nothing cell into "", and the Where then drops it, so blank
        ' rows never reach the assertions. Sorting makes the comparisons independent of the grid's
        ' own row order.
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells(3).Value)).Where(Function(n) n <> "").OrderBy(Function(n) n).ToArray()
    End Function

    Private Shared Sub tick(ByVal list As ListView, ByVal ParamArray entries() As String)
        For Each item As ListViewItem In list.Items
            ' Each entry is set from scratch: listed names become checked and every other name is
            ' unchecked, matched on the third column's text.
            item.Checked = entries.Contains(item.SubItems(2).Text)
        Next
    End Sub

    <Fact>
    Public Sub MemberReportListsMembersByFilterPrintsThemAndOpensOneForEditing()
        Session.Start()
        Dim a1 = area("rp Area 1"), a2 = area("rp Area 2")
        Dim one = member("RP ONE", "AreaId,PresentAddress,PermanentAdress", a1, "Present 1", "Home 1")
        Dim two = member("RP TWO", "AreaId", a2)
        Go(Sub()
               Dim report = Screen(Of frmMemberShipReport)(Forms.MainMenu.mnuMemberReport)
               ' Area a1 holds only RP ONE, so this filter alone excludes RP TWO from both the
               ' grid and the print.
               report.cboArea.SelectedValue = a1
               report.rbtnPresentAddr.Checked = True
               report.btnView.PerformClick()
               Assert.Equal({"RP ONE"}, names(report.dgvMember))
               ' Column 8 shows the present address because rbtnPresentAddr is checked, so
               ' "Present 1" rather than "Home 1" appears.
               Assert.Equal("Present 1", report.dgvMember(8, 0).Value)
               report.btnPrint.PerformClick()
               Dim shown = Forms.rptMembershipPrint.rvMembershipReport.Text
               Assert.StartsWith("Report: rdlcMemberShipReport", shown)
               Assert.Contains("strArea= Area : rp Area 1 ", shown)
               ' The print row holds the id, the name, four empty fields, then the permanent
               ' address followed by the present address.
               Assert.Contains(one & " | RP ONE |  |  |  |  | Home 1 | Present 1 |", shown)
               Assert.DoesNotContain("RP TWO", shown)
               Forms.rptMembershipPrint.Close()
               ' The member picked last elsewhere is another one.
               gSelectReturnId = two
               ' The double-click must open the member whose row was clicked, not the one in
               ' gSelectReturnId, so the registration screen shows RP ONE.
               DoubleClickRow(report.dgvMember, 3, "RP ONE")
               Dim registration = Forms.frmMemberRegistration
               Assert.Equal("RP ONE", registration.txtName.Text)
               registration.txtPhoneNo.Text = "4711"
               registration.btnSave.PerformClick()
               registration.Close()
               ' RP TWO's phone still reads NULL, so the save reached only the member opened from
               ' the grid.
               Assert.Equal("RP ONE|4711;RP TWO|NULL", MembersTests.Rows("SELECT MemberName, ResPhone FROM Member WHERE MemberId IN (@p0, @p1) ORDER BY MemberName", one, two))
               Assert.Empty(Ui.Messages)
           End Sub)
    End Sub

    <Fact>
    Public Sub ReportFiltersTakeCustomListsAndDateRangesWithBothEnds()
        Session.Start()
        Dim a1 = area("rp Custom 1"), a2 = area("rp Custom 2"), a3 = area("rp Custom 3")
        ' The join dates are 1, 15 and 31 March and 1 April 2019, and only F3 has a leaving date,
        ' which lets the date and status filters below each drop a different member.
        member("RP F1", "AreaId,DOJ", a1, #3/1/2019#)
        member("RP F2", "AreaId,DOJ", a2, #3/15/2019#)
        member("RP F3", "AreaId,DOJ,DOR", a3, #3/31/2019#, #12/31/2019#)
        member("RP F4", "AreaId,DOJ", a1, #4/1/2019#)
        Go(Sub()
               Dim report = Screen(Of frmMemberShipReport)(Forms.MainMenu.mnuMemberReport)
               ' After -9998L is chosen, View is clicked, then the custom list is ticked and
               ' confirmed with OK before the next View applies the choice.
               report.cboArea.SelectedValue = -9998L
               report.btnView.PerformClick()
               tick(report.lstCustom, "rp Custom 1", "rp Custom 3")
               report.btnCustomOK.PerformClick()
               report.btnView.PerformClick()
               ' Areas 1 and 3 give F1 and F4 from area 1 and F3 from area 3; F2 in area 2 drops
               ' out.
               Assert.Equal({"RP F1", "RP F3", "RP F4"}, names(report.dgvMember))
               report.ChkDOJ.Checked = True
               report.dtpFromDOJ.Value = #3/1/2019#
               ' Both ends count: F1, joined on 1 March, and F3, joined on 31 March, stay, while
               ' F4, joined on 1 April, goes.
               report.dtpToDOJ.Value = #3/31/2019#
               report.btnView.PerformClick()
               Assert.Equal({"RP F1", "RP F3"}, names(report.dgvMember))
               ' rbtnLeft keeps only members with a leaving date, so F3 alone is left from the
               ' March range.
               report.rbtnLeft.Checked = True
               report.btnView.PerformClick()
               Assert.Equal({"RP F3"}, names(report.dgvMember))
               ' A custom list left with nothing ticked, or cancelled, filters nothing.
               report.rbtnAll.Checked = True
               ' Switching away and back selects -9998L afresh, so Cancel has a previous value to
               ' return to, which the next assertion checks is -9999L.
               report.cboArea.SelectedValue = -9999L
               report.cboArea.SelectedValue = -9998L
               report.btnCustomCancel.PerformClick()
               Assert.Equal(-9999L, report.cboArea.SelectedValue)
               report.cboArea.SelectedValue = -9998L
               report.btnCustomOK.PerformClick()
               report.btnView.PerformClick()
               ' The custom list no longer filters, but the March join-date range still does: F2,
               ' joined on 15 March, returns and F4, joined in April, stays out.
               Assert.Equal({"RP F1", "RP F2", "RP F3"}, names(report.dgvMember))
               ' This is the only message raised during the whole sequence.
               Assert.Equal({"Click OK Or Cancel"}, Ui.Messages)
           End Sub)
    End Sub

    <Fact>
    Public Sub OrganisationReportListsOrganisationsByFilterAndPrintsTheListShown()
        Session.Start()
        Dim a1 = area("rp Org Area 1"), a2 = area("rp Org Area 2")
        Dim club = member("RP CLUB A", "AreaId,PermanentAdress,TypeOfMember", a1, "Hall A", "O")
        AddRow("DesignationMaster", "DesignationId,Designation", "rp President")
        ' MAX(DesignationId) picks the designation just added, and the contact is marked preferred
        ' with 'Y', so its mobile is the one the report shows.
        Sql("INSERT INTO MemberContacts(MemberId,SlNo,DesignationId,Name,MobNo,PreferedContact) SELECT @p0,1,MAX(DesignationId),'RP PRESIDENT','9800000031','Y' FROM DesignationMaster", club)
        member("RP CLUB B", "AreaId,TypeOfMember", a2, "O")
        member("RP PERSON", "AreaId", a1)
        Go(Sub()
               ' The lambda writes SHOW_INFO4 to SHOW_INFO6 in order from the three values passed
               ' in.
               Dim shows = Sub(values() As String)
                               For n = 0 To 2
                                   setRegistry("SHOW_INFO" & (n + 4) & "_IN_SELECTWINDOW", values(n))
                               Next
                           End Sub
               ' The old values are saved so they can be written back as soon as the screen has
               ' opened.
               Dim before = {4, 5, 6}.Select(Function(n) getRegistry("SHOW_INFO" & n & "_IN_SELECTWINDOW")).ToArray()
               shows({"TRUE", "TRUE", "FALSE"})
               Dim report = Screen(Of frmOrganizationReport)(Forms.MainMenu.MnuOrganizationReport)
               ' Restoring this early still leaves the test valid, because the column visibility
               ' asserted next holds after the values are put back.
               shows(before)
               ' Information 4 and 5 shown, 6 not.
               Assert.Equal({True, True, False}, {5, 6, 7}.Select(Function(c) report.dgvMember.Columns(c).Visible))
               report.cboArea.SelectedValue = a1
               report.btnView.PerformClick()
               Assert.Equal({"RP CLUB A"}, names(report.dgvMember))
               ' Columns 8 and 9 hold the permanent address and the preferred contact's mobile.
               Assert.Equal("Hall A|9800000031", report.dgvMember(8, 0).Value & "|" & report.dgvMember(9, 0).Value)
               report.btnPrint.PerformClick()
               Assert.Contains(club & " | RP CLUB A |  | Hall A | 9800000031 |", Forms.rptOrganizationPrint.rvOrganizationReport.Text)
               report.cboArea.SelectedValue = a2
               report.btnView.PerformClick()
               report.btnPrint.PerformClick()
               Dim shown = Forms.rptOrganizationPrint.rvOrganizationReport.Text
               ' This report writes the area heading without spaces, unlike the membership
               ' report's "strArea= Area : " form.
               Assert.Contains("strArea=Area:rp Org Area 2", shown)
               Assert.Contains("RP CLUB B", shown)
               ' The print follows the list viewed last, so area 2's view leaves RP CLUB A out.
               Assert.DoesNotContain("RP CLUB A", shown)
               Forms.rptOrganizationPrint.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub AddressListShowsPresentMembersAddressesThroughTheCrystalViewer()
        Session.Start()
        Dim a1 = area("rp Address Area 1"), a2 = area("rp Address Area 2"), a3 = area("rp Address Area 3")
        Dim one = member("RP ADDR 1", "AreaId,PresentAddress", a1, "Lane 1")
        ' RP ADDR 2 has a leaving date, so area a1's list below holds RP ADDR 1 alone.
        member("RP ADDR 2", "AreaId,PresentAddress,DOR", a1, "Lane 2", #1/1/2020#)
        Dim three = member("RP ADDR 3", "AreaId,PresentAddress", a2, "Lane 3")
        Go(Sub()
               Dim list = Screen(Of frmAddressList)(Forms.MainMenu.mnuAddressList)
               ' The viewer text is split into non-blank lines and the first three are skipped,
               ' leaving only the data rows to compare.
               Dim shown = Function() Forms.frmReportViewer.rptViewer.Text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Skip(3).ToArray()
               list.cmbArea.SelectedValue = a1
               list.rdbPresent.Checked = True
               list.btnView.PerformClick()
               Assert.Equal({one & " | RP ADDR 1 | Lane 1"}, shown())
               ' With the area set to -9999L, the member picked through btnPopMember decides the
               ' list, which then holds RP ADDR 3.
               list.cmbArea.SelectedValue = -9999L
               Pick("RP ADDR 3")
               list.btnPopMember.PerformClick()
               list.btnView.PerformClick()
               Assert.Equal({three & " | RP ADDR 3 | Lane 3"}, shown())
               ' Refresh clears the picked member, so area a3, which has no members, yields the
               ' "no data" message rather than a list.
               list.btnRefresh.PerformClick()
               list.cmbArea.SelectedValue = a3
               list.btnView.PerformClick()
               Assert.Equal({"No Data for Specified Condition"}, Ui.Messages)
           End Sub)
    End Sub

    <Fact>
    Public Sub BirthdayReportListsMembersBornOnTheDayWithTheirPresentAddress()
        Session.Start()
        Dim a1 = area("rp Birthday Area")
        ' The member is born on 29 February 1988; viewing 29 February 2000 matches the day and
        ' month whatever the year, and RP BDAY 3, born on 1 March, does not match.
        Dim one = member("RP BDAY 1", "AreaId,DOB,PresentAddress,OfficeAddress", a1, #2/29/1988#, "Home B1", "Office B1")
        member("RP BDAY 2", "DOB", #2/29/1992#)
        member("RP BDAY 3", "AreaId,DOB", a1, #3/1/1988#)
        Go(Sub()
               Dim report = Screen(Of frmBirthdayReport)(Forms.MainMenu.mnuBirthdayReport)
               report.dtpBirthday.Value = #2/29/2000#
               report.btnView.PerformClick()
               ' Other tests' members may share the day, so only this test's names are compared;
               ' RP BDAY 2 has no area and still appears without an area filter.
               Assert.Equal({"RP BDAY 1", "RP BDAY 2"}, names(report.dgvMember).Where(Function(n) n.StartsWith("RP BDAY")))
               report.cboArea.SelectedValue = a1
               report.btnView.PerformClick()
               ' The area filter drops RP BDAY 2, which has no area.
               Assert.Equal({"RP BDAY 1"}, names(report.dgvMember))
               ' Column 8 carries the present address, not the office address.
               Assert.Equal("Home B1", report.dgvMember(8, 0).Value)
               report.btnPrint.PerformClick()
               Dim shown = Forms.rptMembershipPrint.rvMembershipReport.Text
               Assert.StartsWith("Report: rdlcBirthDayReport", shown)
               Assert.Contains("strDob= Birthday         : 29/Feb/2000", shown)
               Assert.Contains(one & " | RP BDAY 1 |", shown)
               Assert.DoesNotContain("RP BDAY 2", shown)
               Forms.rptMembershipPrint.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub FeeReportsShowTheChosenCategorysMembersSchedulesAndChanges()
        Session.Start()
        Dim category = AddRow("FeesCategoryMaster", "FeesCategoryId,FeesCategory", "rp Category")
        Dim installment = AddRow("Installment", "InstallmentId,InstallmentName,SlNo", "rp Term", 60)
        ' The member type is created inline, and its id is the value given for MemberTypeId.
        Dim one = member("RP FEE ONE", "MemberTypeId", AddRow("MemberTypeMaster", "MemberTypeId,MemberType", "rp Life"))
        ' member always sets FeesCategoryId to 1, so the category is moved here; RP FEE TWO keeps
        ' category 1 and stays out of the category reports.
        Sql("UPDATE Member SET FeesCategoryId=@p0 WHERE MemberId=@p1", category, one)
        member("RP FEE TWO", "MemberTypeId", Sql("SELECT MemberTypeId FROM MemberTypeMaster WHERE MemberType='rp Life'"))
        Go(Sub()
               Dim fees = Screen(Of FrmFeesMaster)(Forms.MainMenu.mnuFeesMaster)
               fees.txtFees.Text = "rp Hall Fee"
               ' The fee is made through its own screen, so its id is read back by name on the
               ' next line.
               fees.btnSave.PerformClick()
               Dim fee = Sql("SELECT FeesId FROM Fees WHERE FeesName='rp Hall Fee'")
               Dim schedule = AddRow("FeesSchedule", "ScheduleId,FeesCategoryId,InstallmentId,FeesId,Amount", category, installment, fee, 100)
               Sql("INSERT INTO MemberFeesAdditional(MemberId,InstallmentId,FeesId,Amount) VALUES(@p0,@p1,@p2,25)", one, installment, fee)
               Sql("INSERT INTO MemberFeesAddorLess(MemberId,InstallmentId,FeesId,AmountPer) VALUES(@p0,@p1,@p2,10)", one, installment, fee)
               Dim byCategory = Screen(Of rptFeeCategoryReport)(Forms.MainMenu.mnuFeesCategoryReport)
               ' The id is passed as Long, the same type the area combos are given in this file.
               byCategory.cmbFeesCategory.SelectedValue = CLng(category)
               byCategory.btnView.PerformClick()
               ' Carriage returns are removed so the check works with either line ending; the text
               ' must end with RP FEE ONE's row.
               Assert.EndsWith(vbLf & one & " | RP FEE ONE |  | rp Category | rp Life" & vbLf, byCategory.rvFeeCategory.Text.Replace(vbCr, ""))
               Dim bySchedule = Screen(Of rptFeesSheduleReport)(Forms.MainMenu.mnuFeesSheduleReport)
               bySchedule.cmbFeesCategory.SelectedValue = CLng(category)
               bySchedule.btnView.PerformClick()
               ' The schedule row reads: id, 1, amount 100.00, category, term, fee name,
               ' installment id and the installment's SlNo 60.
               Assert.EndsWith(vbLf & schedule & " | 1 | 100.00 | rp Category | rp Term | rp Hall Fee | " & installment & " | 60" & vbLf, bySchedule.rvFeeSchedule.Text.Replace(vbCr, ""))
               Dim additional = Screen(Of rptAdditionalMemberFees)(Forms.MainMenu.mnuMemberFeesSheduleReport)
               additional.cmbFeesCategory.SelectedValue = CLng(category)
               additional.btnView.PerformClick()
               ' The additional fee of 25 is shown against RP FEE ONE with its installment and fee
               ' ids and names.
               Assert.Contains(one & " | 1 | RP FEE ONE |  | " & installment & " | rp Term | " & fee & " | rp Hall Fee | 25.00 |", additional.rvAdditional.Text)
               Dim addOrLess = Screen(Of rptFessAddorLess)(Forms.MainMenu.mnuMemberFeesAddLessReport)
               addOrLess.cboFeesCategory.SelectedValue = CLng(category)
               addOrLess.btnView.PerformClick()
               ' The schedule's 100.00 appears next to 110.0, the amount after RP FEE ONE's
               ' AmountPer row of 10.
               Assert.Contains(one & " | RP FEE ONE |  | rp Category | rp Term | rp Hall Fee | 100.00 | 110.0", addOrLess.rvFeeAddOrLess.Text)
               ' Only one line names an RP FEE member, so RP FEE TWO, still in category 1, is not
               ' listed.
               Assert.Single(addOrLess.rvFeeAddOrLess.Text.Split(CChar(vbLf)).Where(Function(l) l.Contains(" | RP FEE ")))
               Assert.Empty(Ui.Messages)
           End Sub)
    End Sub

End Class
