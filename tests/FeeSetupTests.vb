''' <summary>
''' Drives the fee setup screens end to end. Each test starts a session, prepares rows directly
''' through AddRow or Sql, then clicks through a screen inside Go and checks both the stored rows
''' and the Ui.Messages texts in order. Setup that only runs SQL happens before Go, while addFee and
''' collectionAsks open screens and so run inside Go's body. Dialog steps such as Pick are armed
''' before the click that opens the pick list, because that click does not return until the dialog
''' closes. Screen closes every open MDI child, so opening a second screen discards the first. The
''' last test combines schedules, add-or-less rows and additional fees and checks the amounts Fees
''' Collection asks.
''' </summary>
Public Class FeeSetupTests

    ''' <summary>Setup through Fees > Fees Master: a general fee; gives back its id.</summary>
    Private Shared Function addFee(ByVal name As String, Optional ByVal refundable As Boolean = False) As Integer
        Dim fees = Screen(Of FrmFeesMaster)(Forms.MainMenu.mnuFeesMaster)
        fees.txtFees.Text = name
        fees.chkRefund.Checked = refundable
        fees.btnSave.PerformClick()
        ' The screen does not hand back the new id, so it is read back by name; Sql returns the
        ' first matching FeesId, converted to Integer on return.
        Return Sql("SELECT FeesId FROM Fees WHERE FeesName=@p0", name)
    End Function

    Private Shared Function addCategory(ByVal name As String) As Integer
        ' AddRow fills FeesCategoryId with a new id and FeesCategory with the name, bypassing the
        ' category screen, and returns that id.
        Return AddRow("FeesCategoryMaster", "FeesCategoryId,FeesCategory", name)
    End Function

    Private Shared Function addInstallment(ByVal name As String) As Integer
        ' Same as addCategory for Installment, with a fixed SlNo of 50 as the third column.
        Return AddRow("Installment", "InstallmentId,InstallmentName,SlNo", name, 50)
    End Function

    Private Shared Sub schedule(ByVal categoryId As Integer, ByVal installmentId As Integer, ByVal feesId As Integer, ByVal amount As Decimal)
        ' Inserts the schedule row directly, so a test can give a category, installment and fee an
        ' amount without the Fees Schedule screen.
        AddRow("FeesSchedule", "ScheduleId,FeesCategoryId,InstallmentId,FeesId,Amount", categoryId, installmentId, feesId, amount)
    End Sub

    ''' <summary>What Fees Collection asks of the member for each fee: fee id and amount.</summary>
    Private Shared Function collectionAsks(ByVal member As String) As Dictionary(Of String, String)
        ' Opening Fees Collection through Screen closes whatever screen the caller had open, so
        ' callers reopen their own screen afterwards.
        Dim collection = Screen(Of frmFeesCollection)(Forms.MainMenu.mnuFeesCollection)
        ' Pick is armed before btnPopMember because that click brings up the pick list and waits
        ' for it to close.
        Pick(member)
        collection.btnPopMember.PerformClick()
        ' Rows with an empty column 4 are skipped; the rest map column 4 (fee id) to column 6
        ' (amount) as strings, so callers look up with CStr(fee) and compare formatted text such
        ' as "450.00". A fee listed twice would make ToDictionary throw.
        Return collection.dgvFeesCollection.Rows.Cast(Of DataGridViewRow).Where(Function(r) Convert.ToString(r.Cells(4).Value) <> "").
            ToDictionary(Function(r) Convert.ToString(r.Cells(4).Value), Function(r) Convert.ToString(r.Cells(6).Value))
    End Function

    Private Shared Function row(ByVal sql As String, ByVal ParamArray values() As Object) As String
        ' Values are formatted into the text with String.Format rather than passed as parameters,
        ' so queries use {0}, {1} placeholders, unlike Sql's @p0.
        Dim table = getDataTable(String.Format(sql, values), conMember)
        ' Only the first row is read, so the query must return one; each column becomes text, with
        ' NULL for DBNull, joined by |. For example the fs Hall ledger row gives "fs Hall|M|Y|7|fs
        ' Hall|4|0.00".
        Return String.Join("|", table.Rows(0).ItemArray.Select(Function(v) If(IsDBNull(v), "NULL", CStr(v))))
    End Function

    <Fact>
    Public Sub FeesMasterAddsEditsAndDeletesAFeeWithItsLedgerAccount()
        Session.Start()
        Go(Sub()
               Dim fees = Screen(Of FrmFeesMaster)(Forms.MainMenu.mnuFeesMaster)
               ' A save with nothing typed expects "Enter Fees"; the next save, with a name but a
               ' blank SlNo, expects "Enter Sl Order". These are the first two texts asserted at
               ' the end.
               fees.btnSave.PerformClick()
               fees.txtFees.Text = "fs Hall"
               fees.txtSlNo.Text = ""
               fees.btnSave.PerformClick()
               fees.txtSlNo.Text = "7"
               fees.rbtMiscellaneous.Checked = True
               fees.chkRefund.Checked = True
               ' With SlNo 7, Miscellaneous and Refundable set, this save stores the fee together
               ' with its ledger account.
               fees.btnSave.PerformClick()
               Dim id As Integer = Sql("SELECT FeesId FROM Fees WHERE FeesName='fs Hall'")
               ' Joins the fee to its account through CompanyAcs, so one row checks the fee
               ' columns and the account's Name, group and opening balance.
               Const ledger = "SELECT FeesName, FeesType, Refundable, SlNo, Name, AcGroupID, OpeningBalance FROM Fees INNER JOIN CompanyAcs ON Fees.CmpAcId=CompanyAcs.CmpAcID INNER JOIN Acs ON CompanyAcs.AcID=Acs.AcID WHERE FeesId={0}"
               Assert.Equal("fs Hall|M|Y|7|fs Hall|4|0.00", row(ledger, id))
               fees.txtFees.Text = "fs Hall"
               ' Saving the same name again on the still-new form expects "fs Hall Already
               ' Exists". Deleting in that state expects the 'New' Mode refusal.
               fees.btnSave.PerformClick()
               fees.btnDelete.PerformClick()
               ' Double-clicking the row whose column 0 holds the id loads the fee for editing, so
               ' the rename that follows updates it rather than adding a new one.
               DoubleClickRow(fees.dgvFees, 0, id)
               fees.txtFees.Text = "fs Hall Rent"
               fees.rbtGeneral.Checked = True
               fees.btnSave.PerformClick()
               ' The account Name is expected to follow the renamed fee, while SlNo and Refundable
               ' keep their saved values.
               Assert.Equal("fs Hall Rent|G|Y|7|fs Hall Rent|4|0.00", row(ledger, id))
               ' The account id is read before deleting, because the Fees row that links to it is
               ' gone afterwards.
               Dim account = Sql("SELECT CmpAcId FROM Fees WHERE FeesId=@p0", id)
               DoubleClickRow(fees.dgvFees, 0, id)
               fees.btnDelete.PerformClick()
               Assert.Equal({"Enter Fees", "Enter Sl Order", "fs Hall Already Exists", "Deletion is not possible in 'New' Mode",
                             "Are you sure you want to Delete fs Hall Rent?"}, Ui.Messages)
               ' Both counts are added, so zero means the fee and its CompanyAcs row were both
               ' removed.
               Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Fees WHERE FeesId=@p0", id) + Sql("SELECT COUNT(*) FROM CompanyAcs WHERE CmpAcID=@p0", account)))
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub InstallmentMasterKeepsOrderAndMonthOfEachInstallment()
        Session.Start()
        Go(Sub()
               Dim installments = Screen(Of frmInsatllmentMaster)(Forms.MainMenu.mnuInstallmentMaster)
               ' A month of 0 leaves ddlColMonth untouched, so Term 2 is expected to be stored
               ' with a NULL month.
               Dim add = Sub(name As String, order As String, month As Integer)
                             installments.txtInstallment.Text = name
                             installments.txtSlNo.Text = order
                             If month > 0 Then installments.ddlColMonth.SelectedValue = month
                             installments.btnSave.PerformClick()
                         End Sub
               add("fs Term 1", "1", 3)
               add("fs Term 2", "2", 0)
               ' Reusing the name "fs Term 1" with another order expects "fs Term 1 Already
               ' Exists" and leaves the first row at SlNo 1, month 3.
               add("fs Term 1", "3", 0)
               Const saved = "SELECT SlNo, ColMonthId FROM Installment WHERE InstallmentName='{0}'"
               Assert.Equal("1|3", row(saved, "fs Term 1"))
               Assert.Equal("2|NULL", row(saved, "fs Term 2"))
               ' Term 2 loaded after Term 1 keeps no month of Term 1's.
               DoubleClickRow(installments.dgvInstallment, 2, "fs Term 1")
               ' Column 2 holds the installment name; saving only a new order for Term 2 must give
               ' "4|NULL".
               DoubleClickRow(installments.dgvInstallment, 2, "fs Term 2")
               installments.txtSlNo.Text = "4"
               installments.btnSave.PerformClick()
               Assert.Equal("4|NULL", row(saved, "fs Term 2"))
               ' Pick is armed before btnEdit, which opens the pick list; the chosen installment
               ' is then renamed and given month 4, keeping SlNo 1.
               Pick("fs Term 1")
               installments.btnEdit.PerformClick()
               installments.txtInstallment.Text = "fs Term One"
               installments.ddlColMonth.SelectedValue = 4
               installments.btnSave.PerformClick()
               Assert.Equal("1|4", row(saved, "fs Term One"))
               Pick("fs Term One")
               installments.btnEdit.PerformClick()
               installments.btnDelete.PerformClick()
               Assert.Equal({"fs Term 1 Already Exists", "Are you sure you want to Delete fs Term One?"}, Ui.Messages)
               ' LIKE 'fs Term O%' matches the renamed "fs Term One" but not "fs Term 1" or "fs
               ' Term 2", so zero confirms the delete.
               Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Installment WHERE InstallmentName LIKE 'fs Term O%'")))
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub FeesAmountKeepsOneAmountPerCategoryAndFee()
        Session.Start()
        Dim category = addCategory("fs Amount Category")
        Go(Sub()
               Dim fee = addFee("fs Amount Fee")
               Dim amounts = Screen(Of frmFeesAmount)(Forms.MainMenu.mnuFeesAmount)
               ' Three saves, missing first the category, then the fee, then the amount, expect
               ' the first three texts of the final list in that order.
               amounts.btnSave.PerformClick()
               amounts.ddlFeesCategory.SelectedValue = category
               amounts.btnSave.PerformClick()
               amounts.ddlFees.SelectedValue = fee
               amounts.btnSave.PerformClick()
               ' Amount 0 expects "Enter Valid  Amount ". 250 is stored. 300 for the same pair
               ' expects "Fees amount already exist", so 250 remains, as the check below shows.
               For Each amount In {"0", "250", "300"}
                   ' Category and fee are set again on each pass so every attempt targets the same
                   ' pair, whatever the previous save left on the form.
                   amounts.ddlFeesCategory.SelectedValue = category
                   amounts.ddlFees.SelectedValue = fee
                   amounts.txtFeesAmount.Text = amount
                   amounts.btnSave.PerformClick()
               Next
               Const saved = "SELECT Amount FROM FeesAmountSetting WHERE FeesCategoryId=@p0 AND FeesId=@p1"
               Assert.Equal(250D, CDec(Sql(saved, category, fee)))
               Pick("fs Amount Category")
               amounts.btnEdit.PerformClick()
               amounts.txtFeesAmount.Text = "275"
               amounts.btnSave.PerformClick()
               Assert.Equal(275D, CDec(Sql(saved, category, fee)))
               Pick("fs Amount Category")
               amounts.btnEdit.PerformClick()
               amounts.btnDelete.PerformClick()
               ' Sql gives Nothing once no row matches, so Assert.Null confirms the delete.
               Assert.Null(Sql(saved, category, fee))
               Assert.Equal({"Select Fees Category", "Select Fees ", "Enter  Amount ", "Enter Valid  Amount ", "Fees amount already exist",
                             "Are you sure you want to Delete Fees Amount?"}, Ui.Messages)
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub FeesScheduleSavesTheTickedAmountsAndDeletesTickedRows()
        Session.Start()
        Dim category = addCategory("fs Schedule Category")
        Dim installment = addInstallment("fs Schedule Term")
        Dim member = AddMember("fs Schedule Member", category)
        Go(Sub()
               Dim fee = addFee("fs Schedule Fee")
               ' The category's amount for the fee is set to 400 directly, so the schedule grid
               ' can be checked to offer it.
               AddRow("FeesAmountSetting", "SettingId,FeesCategoryId,FeesId,Amount", category, fee, 400)
               Dim form = Screen(Of frmFeesShedule)(Forms.MainMenu.mnuFeesShedule)
               form.ddlInstallment.SelectedValue = CLng(installment)
               form.ddlFeesCategory.SelectedValue = CLng(category)
               form.btnShow.PerformClick()
               Dim grid = form.dgvFeesShedule
               ' Column 2 holds the fee id; in that row, column 4 is the amount and column 0 is
               ' the tick box.
               Dim r = RowOf(grid, 2, fee)
               Assert.Equal(400D, CDec(grid(4, r).Value))
               ' Saving with nothing ticked expects "Select Fees". Deleting a ticked row that is
               ' not yet scheduled expects "Fees should not scheduled".
               form.btnSave.PerformClick()
               grid(0, r).Value = True
               form.btnDelete.PerformClick()
               ' Changing the offered 400 to 450 on the ticked row and saving stores 450, and the
               ' row stays ticked.
               grid(4, r).Value = "450"
               form.btnSave.PerformClick()
               Const saved = "SELECT Amount FROM FeesSchedule WHERE FeesCategoryId=@p0 AND InstallmentId=@p1 AND FeesId=@p2"
               Assert.Equal(450D, CDec(Sql(saved, category, installment, fee)))
               Assert.True(CBool(grid(0, r).Value))
               ' An add-or-less row for a member of this category makes the delete refused; once
               ' that row is removed, the confirmed delete clears the schedule row.
               Sql("INSERT INTO MemberFeesAddorLess(MemberId,InstallmentId,FeesId,Amount) VALUES(@p0,@p1,@p2,-50)", member, installment, fee)
               form.btnDelete.PerformClick()
               Sql("DELETE FROM MemberFeesAddorLess WHERE MemberId=@p0", member)
               form.btnDelete.PerformClick()
               Assert.Null(Sql(saved, category, installment, fee))
               Assert.Equal({"Select Fees", "Fees should not scheduled", "Fees Schedule saved", "Can't delete,already set fees add or less for member",
                             "Are you sure you want to Delete selected Fees Schedule?"}, Ui.Messages)
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub MemberFeesScheduleAddsEditsAndDeletesAMembersAdditionalFees()
        Session.Start()
        Dim installment = addInstallment("fs Additional Term")
        Dim member = AddMember("fs Additional Member", 1)
        Go(Sub()
               Dim fee = addFee("fs Additional Fee")
               Dim form = Screen(Of frmMemberFeesShedule)(Forms.MainMenu.mnuMemberFeesShedule)
               Pick("fs Additional Member")
               form.btnPopMember.PerformClick()
               ' Adding before an installment is chosen expects "Select Installment". With
               ' installment and fee but no amount it expects "Enter Amount". The third click adds
               ' the 150 line.
               form.btnAdd.PerformClick()
               form.cboInstallment.SelectedValue = installment
               form.cboFees.SelectedValue = fee
               form.btnAdd.PerformClick()
               form.txtAmount.Text = "150"
               form.btnAdd.PerformClick()
               form.btnSave.PerformClick()
               Const saved = "SELECT Amount FROM MemberFeesAdditional WHERE MemberId=@p0 AND InstallmentId=@p1 AND FeesId=@p2"
               Assert.Equal(150D, CDec(Sql(saved, member, installment, fee)))
               Pick("fs Additional Member")
               form.btnEdit.PerformClick()
               ' Column 1 holds the fee id; double-clicking loads that line so the next Add
               ' replaces its amount.
               DoubleClickRow(form.dgvFeesAmount, 1, fee)
               form.txtAmount.Text = "175"
               form.btnAdd.PerformClick()
               form.btnSave.PerformClick()
               Assert.Equal(175D, CDec(Sql(saved, member, installment, fee)))
               ' A pasted amount that the database refuses leaves the stored schedule as it was.
               Pick("fs Additional Member")
               form.btnEdit.PerformClick()
               DoubleClickRow(form.dgvFeesAmount, 1, fee)
               ' The text reaches the database as typed, and the resulting error text is expected
               ' to begin with "Incorrect syntax".
               form.txtAmount.Text = "180abc"
               form.btnAdd.PerformClick()
               form.btnSave.PerformClick()
               Assert.Equal(175D, CDec(Sql(saved, member, installment, fee)))
               Pick("fs Additional Member")
               form.btnEdit.PerformClick()
               form.btnDelete.PerformClick()
               Assert.Null(Sql(saved, member, installment, fee))
               ' Texts that begin with "Incorrect syntax" are cut down to that prefix, so the rest
               ' of the database's error text does not affect the comparison.
               Assert.Equal({"Select Installment", "Enter Amount", "Incorrect syntax", "Are you sure you want to Delete all fees scheduled to fs Additional Member?"},
                            Ui.Messages.Select(Function(m) If(m.StartsWith("Incorrect syntax"), "Incorrect syntax", m)))
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub AddOrLessChangesTheAmountFeesCollectionAsks()
        Session.Start()
        Dim category = addCategory("fs Adjust Category")
        Dim installment = addInstallment("fs Adjust Term")
        Dim member = AddMember("fs Adjust Member", category)
        Go(Sub()
               Dim fee = addFee("fs Adjust Fee")
               schedule(category, installment, fee, 500)
               Dim form = Screen(Of frmMemberFeesAddorLess)(Forms.MainMenu.mnuAddorLess)
               Pick("fs Adjust Member")
               form.btnPopMember.PerformClick()
               form.cboInstallment.SelectedValue = installment
               form.cboFees.SelectedValue = fee
               ' Choosing installment and fee shows the 500 scheduled for this member's category.
               Assert.Equal("500.00", form.txtSchAmount.Text)
               form.rbtPercent.Checked = True
               ' In percent mode, -120 would take 600 off 500 and expects "Less should not exceed
               ' the scheduled amount". -10 is accepted, so the saved row has AmountPer -10.00 and
               ' no flat Amount.
               For Each percent In {"-120", "-10"}
                   form.txtAmount.Text = percent
                   form.btnAdd.PerformClick()
               Next
               form.btnSave.PerformClick()
               Const saved = "SELECT AmountPer, Amount FROM MemberFeesAddorLess WHERE MemberId={0}"
               Assert.Equal("-10.00|NULL", row(saved, member))
               ' Fees Collection then asks 500 less 10 percent, which is 450.00.
               Assert.Equal("450.00", collectionAsks("fs Adjust Member")(CStr(fee)))
               ' collectionAsks opened another screen, which closed this one, so it is opened
               ' again.
               form = Screen(Of frmMemberFeesAddorLess)(Forms.MainMenu.mnuAddorLess)
               Pick("fs Adjust Member")
               form.btnEdit.PerformClick()
               DoubleClickRow(form.dgvAddorLess, 1, fee)
               ' Switching to flat amount mode and re-adding -50 replaces the percent, leaving
               ' AmountPer NULL and Amount -50.00.
               form.rbtAmount.Checked = True
               form.txtAmount.Text = "-50"
               form.btnAdd.PerformClick()
               form.btnSave.PerformClick()
               Assert.Equal("NULL|-50.00", row(saved, member))
               Pick("fs Adjust Member")
               form.btnEdit.PerformClick()
               form.btnDelete.PerformClick()
               Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM MemberFeesAddorLess WHERE MemberId=@p0", member)))
               Assert.Equal({"Less should not exceed the scheduled amount", "Are you sure you want to Delete all fees add or less of fs Adjust Member?"}, Ui.Messages)
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub ChangeFeeCategoryMovesTheTickedMembersOnly()
        Session.Start()
        Dim fromCategory = addCategory("fs From Category")
        Dim toCategory = addCategory("fs To Category")
        Dim moved = AddMember("fs Moved Member", fromCategory)
        Dim stays = AddMember("fs Staying Member", fromCategory)
        Go(Sub()
               Dim form = Screen(Of frmChangeFeeCategory)(Forms.MainMenu.mnuChangeFeesCategory)
               form.cmbFeesCategory.SelectedValue = CLng(fromCategory)
               form.btnView.PerformClick()
               Dim grid = form.gvChangeFee
               ' Column 3 holds member names; both members of the source category are expected, in
               ' this order.
               Assert.Equal({"fs Moved Member", "fs Staying Member"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)).Where(Function(n) n <> ""))
               ' Saving first with no target category and then with no member ticked expects the
               ' first two texts; nobody moves yet.
               form.btnSave.PerformClick()
               form.cmbChangeFeeCategory.SelectedValue = toCategory
               form.btnSave.PerformClick()
               ' Column 0 holds the member id and column 1 the tick box, so only the moved member
               ' is ticked.
               grid(1, RowOf(grid, 0, moved)).Value = True
               form.btnSave.PerformClick()
               Assert.Equal({"Select Change to Fees Category ", "Select Name", "Selected Members Changed to Fees Category fs To Category"}, Ui.Messages)
               Assert.Equal(toCategory, CInt(Sql("SELECT FeesCategoryId FROM Member WHERE MemberId=@p0", moved)))
               ' The unticked member keeps its original category.
               Assert.Equal(fromCategory, CInt(Sql("SELECT FeesCategoryId FROM Member WHERE MemberId=@p0", stays)))
           End Sub)
    End Sub

    <Fact>
    Public Sub OpeningAmountMovesTheClosingAmountAndStaysOnceCollected()
        Session.Start()
        Dim member = AddMember("fs Deposit Member", 1)
        Dim installment = addInstallment("fs Deposit Term")
        Go(Sub()
               Dim fee = addFee("fs Deposit", True)
               Dim form = Screen(Of frmSetOpeningAmount)(Forms.MainMenu.mnuSetOpeningAmount)
               ' Saving before a member is picked expects "Enter Member".
               form.btnSave.PerformClick()
               ' The first pass stores 1000 as both opening and closing amount. The second pass,
               ' for the same member and fee, expects "fs Deposit Already Exists" and changes
               ' nothing.
               For Each amount In {"1000", "5"}
                   Pick("fs Deposit Member")
                   form.btnPopMember.PerformClick()
                   form.ddlFees.SelectedValue = fee
                   form.txtOpeningAmt.Text = amount
                   form.btnSave.PerformClick()
               Next
               Const saved = "SELECT OpAmount, ClAmount FROM MemberOpeningAmount WHERE MemberId={0}"
               Assert.Equal("1000.00|1000.00", row(saved, member))
               ' Closing is set to 400, as if 600 had been used, so later edits must move the
               ' closing amount by the change in opening.
               Sql("UPDATE MemberOpeningAmount SET ClAmount=400 WHERE MemberId=@p0", member)
               ' Raising the opening from 1000 to 1200 moves closing from 400 to 600. Lowering it
               ' to 300 would take closing to 600 - 900 = -300, which expects "Not Enough Amount"
               ' and leaves 1200|600.
               For Each amount In {"1200", "300"}
                   Pick("fs Deposit Member")
                   form.btnEdit.PerformClick()
                   form.txtOpeningAmt.Text = amount
                   form.btnSave.PerformClick()
               Next
               Assert.Equal("1200.00|600.00", row(saved, member))
               ' A bill with a detail line for this fee makes the delete refused with "Deletion is
               ' not possible"; after the line is removed, the confirmed delete clears the row.
               Dim bill = AddRow("FeesCollection", "BillNoId,BillNo,BillSerialNo,BillDate,BillTime,MemberId,TotalAmount,Fine,Discount,BillAmount,PaymentMode,CancelStatus,CreateUserId,CreateDateTime",
                                 "9001", 1, Today, "10:00", member, 100, 0, 0, 100, "C", "N", 1, Today)
               Sql("INSERT INTO FeesCollectionDet(BillNoId,InstallmentId,FeesId,Amount) VALUES(@p0,@p1,@p2,100)", bill, installment, fee)
               form.btnDelete.PerformClick()
               Sql("DELETE FROM FeesCollectionDet WHERE BillNoId=@p0", bill)
               form.btnDelete.PerformClick()
               Assert.Null(Sql("SELECT OpAmount FROM MemberOpeningAmount WHERE MemberId=@p0", member))
               Assert.Equal({"Enter Member", "fs Deposit Already Exists", "Not Enough Amount", "Deletion is not possible", "Are you sure you want to delete?"}, Ui.Messages)
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub CollectionAsksTheCategorysScheduleWithPercentBeforeFlatAndAdditionalFees()
        Session.Start()
        Dim category = addCategory("fs Rule Category")
        Dim other = addCategory("fs Other Category")
        Dim installment = addInstallment("fs Rule Term")
        Dim member = AddMember("fs Rule Member", category)
        Go(Sub()
               ' Fees 1 to 3 are scheduled for the member's category, and fee 4 only for the other
               ' category.
               Dim fee = {addFee("fs Rule Fee 1"), addFee("fs Rule Fee 2"), addFee("fs Rule Fee 3"), addFee("fs Rule Fee 4")}
               schedule(category, installment, fee(0), 500)
               schedule(category, installment, fee(1), 200)
               schedule(category, installment, fee(2), 300)
               schedule(other, installment, fee(3), 999)
               Const adjust = "INSERT INTO MemberFeesAddorLess(MemberId,InstallmentId,FeesId,AmountPer,Amount) VALUES(@p0,@p1,@p2,@p3,@p4)"
               Sql(adjust, member, installment, fee(0), -10, 100)
               Sql(adjust, member, installment, fee(1), Nothing, -50)
               Sql("INSERT INTO MemberFeesAdditional(MemberId,InstallmentId,FeesId,Amount) VALUES(@p0,@p1,@p2,75)", member, installment, fee(3))
               Dim asks = collectionAsks("fs Rule Member")
               ' Fee 1 has both -10 percent and +100 flat and is asked 450.00, so the percent
               ' applies and the flat amount does not. Fee 2 is 200 - 50 = 150.00. Fee 3 keeps
               ' 300.00. Fee 4's 999 belongs to another category, so only its additional 75.00 is
               ' asked.
               Assert.Equal({"450.00", "150.00", "300.00", "75.00"}, fee.Select(Function(f) asks(CStr(f))))
               Assert.Empty(Ui.Errors)
           End Sub)
    End Sub

End Class
