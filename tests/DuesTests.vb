''' <summary>
''' Drives the Fees Refund screen and the due and refund reports through their menu items, then
''' checks saved rows, journal postings, fee balances, grid cells, report viewer text and the
''' messages shown. refund opens the refund screen for a member with the first fee ticked at an
''' amount. duesSetup builds a single two-member scenario and caches it in the shared field dues, so
''' every report test that calls it reads the same bills and refunds. Tests that cancel something
''' pass DialogResult.Yes to Go, and in those tests the confirmation is followed by the cancellation
''' taking effect.
''' </summary>
Public Class DuesTests

    ''' <summary>Fees Refund with the member picked and the first fee ticked at an amount, in a payment mode.</summary>
    Private Shared Function refund(ByVal member As String, ByVal amount As String, Optional ByVal choice As String = "C") As frmFeesRefund
        Dim fr = Screen(Of frmFeesRefund)(Forms.MainMenu.mnuFeesRefund)
        Pick(member)
        fr.btnPopMember.PerformClick()
        ' Clicking column 0 of row 0 ticks the first fee, and column 4 of that row takes the
        ' refund amount.
        Click(fr.dgvFeesCollection, 0, 0)
        Type(fr.dgvFeesCollection, 4, 0, amount)
        ' The default "C" leaves the mode as it opens; "Q" picks cheque, "B" bank, and any other
        ' value UPI.
        If choice <> "C" Then Mode(fr, If(choice = "Q", fr.rdbCheque, If(choice = "B", fr.rdbBank, fr.rdbUPI)))
        Return fr
    End Function

    ''' <summary>
    ''' Set on the first call to duesSetup and returned unchanged afterwards, so the scenario is
    ''' built once and shared by the tests that use it.
    ''' </summary>
    Private Shared dues As Setup

    ''' <summary>
    ''' Shared by the report tests: member 1 paid the first installment two days ago, was refunded
    ''' 120 of the deposit yesterday, paid the second installment's deposit today and was refunded
    ''' 30 today by bank; member 2 paid nothing.
    ''' </summary>
    Private Shared Function duesSetup() As Setup
        If dues IsNot Nothing Then Return dues
        Dim s = NewSetup("dS")
        Bill(s.Member1, 2, s.Term1)
        Dim fr = refund(s.Member1, "120")
        ' Backdating before the save puts the 120 refund on yesterday, which is why a report
        ' filtered from today shows only the 30.
        fr.dtpDate.Value = Today.AddDays(-1)
        fr.btnSave.PerformClick()
        Dim fc = Collection(s.Member1)
        ' Ticks the Deposit fee of the second term, giving the 200 bill the ledger shows.
        Tick(fc, s.Term2, s.Deposit)
        fc.btnSave.PerformClick()
        refund(s.Member1, "30", "B").btnSave.PerformClick()
        dues = s
        Return s
    End Function

    <Fact>
    Public Sub ACashRefundLowersTheClosingAmountAndItsCancelRaisesItAgain()
        Session.Start()
        Go(Sub()
               Dim s = NewSetup("dA")
               ' An opening amount of 1000 on the Deposit fee sets the refund ceiling that appears
               ' as "Max Amount : 1000".
               AddRow("MemberOpeningAmount", "OpeningId,MemberId,FeesId,OpAmount,ClAmount", s.Id1, s.Deposit, 1000, 1000)
               Dim fr = Screen(Of frmFeesRefund)(Forms.MainMenu.mnuFeesRefund)
               Dim grid = fr.dgvFeesCollection
               ' Saving with no member gives "Select Name", and cancelling in new mode gives the
               ' next message.
               fr.btnSave.PerformClick()
               fr.btnCancel.PerformClick()
               Pick(s.Member1)
               fr.btnPopMember.PerformClick()
               ' Saving with nothing ticked gives "Select Fees".
               fr.btnSave.PerformClick()
               Click(grid, 0, 0)
               ' 1200 is over the 1000 ceiling and is refused as it is typed, with no save needed,
               ' as the cheque test also shows.
               Type(grid, 4, 0, "1200")
               Type(grid, 4, 0, "0")
               ' A zero amount is refused with "Invalid amount"; the 300 that follows is saved.
               fr.btnSave.PerformClick()
               Type(grid, 4, 0, "300")
               fr.btnSave.PerformClick()
               Const saved = "SELECT RefundId, TotalAmount, PaymentMode, CancelStatus, CreateUserId, CancelUserId, JoId, CancelJoId FROM FeesRefund WHERE MemberId=@p0"
               Dim row = Rows(saved, s.Id1).Split("|"c)
               ' The five columns after RefundId are TotalAmount, PaymentMode, CancelStatus,
               ' CreateUserId and CancelUserId; row(6) is JoId and row(7) is CancelJoId.
               Assert.Equal("300.00|C|N|" & gLoginUserId & "|NULL", String.Join("|", row.Skip(1).Take(5)))
               Assert.Equal("Cash|-300.00; dA Deposit|300.00", Journal(row(6)))
               ' The closing amount drops from 1000 to 700 after the 300 refund.
               Assert.Equal("300.00|700.00", Balances(s.Deposit))
               PickKey(row(0))
               fr.btnEdit.PerformClick()
               fr.btnCancel.PerformClick()
               row = Rows(saved, s.Id1).Split("|"c)
               Assert.Equal("300.00|C|Y|" & gLoginUserId & "|" & gLoginUserId, String.Join("|", row.Skip(1).Take(5)))
               ' The cancel journal posts the reverse of the save journal, and the closing amount
               ' returns to 1000.
               Assert.Equal("dA Deposit|-300.00; Cash|300.00", Journal(row(7)))
               Assert.Equal("0.00|1000.00", Balances(s.Deposit))
               PickKey(row(0))
               fr.btnEdit.PerformClick()
               fr.btnSave.PerformClick()
               fr.btnCancel.PerformClick()
               ' The final two messages come from trying to edit and save the refund after it was
               ' cancelled.
               Assert.Equal({"Select Name", "Cancellation is not possible in 'New' Mode", "Select Fees", "Invalid Amount (Max Amount : 1000)", "Invalid amount", "Transaction Saved",
                             "Are you sure you want to Cancel Refund No. " & Sql("SELECT RefundNo FROM FeesRefund WHERE RefundId=@p0", row(0)) & "?",
                             "Can't edit,bill already cancelled", "Can't edit,bill already cancelled"}, Ui.Messages)
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub ChequeBankAndUpiRefundsPostOnceAndAnEditedChequeRefundReplacesItsJournal()
        Session.Start()
        Go(Sub()
               Dim s = NewSetup("dB")
               AddRow("MemberOpeningAmount", "OpeningId,MemberId,FeesId,OpAmount,ClAmount", s.Id1, s.Deposit, 1000, 1000)
               Dim fr = refund(s.Member1, "200", "Q")
               ' A cheque refund without a cheque number gives "Enter Cheque No."; clearing the
               ' bank then gives "Select Collection Bank".
               fr.btnSave.PerformClick()
               fr.txtChequeNo.Text = "900001"
               Dim bank = fr.ddlBank.SelectedValue
               fr.ddlBank.SelectedIndex = -1
               fr.btnSave.PerformClick()
               fr.ddlBank.SelectedValue = bank
               fr.btnSave.PerformClick()
               ' The cheque register row is matched on both IssueChequeId and JoId, so it must
               ' carry the same journal as the refund.
               Const cheque = "SELECT C.ChequeNo, C.ChequeAmount, C.BankId, R.JoId FROM FeesRefund AS R INNER JOIN ChequeIssueRegister AS C ON R.IssueChequeId=C.IssueChequeId AND R.JoId=C.JoId WHERE R.MemberId=@p0"
               Dim issued = Rows(cheque, s.Id1).Split("|"c)
               Assert.Equal("900001|200.00|1", String.Join("|", issued.Take(3)))
               Assert.Equal("Bank Account|-200.00; dB Deposit|200.00", Journal(issued(3)))
               PickKey(Sql("SELECT RefundId FROM FeesRefund WHERE MemberId=@p0", s.Id1))
               fr.btnEdit.PerformClick()
               ' 1200 is refused against the ceiling; the edited 250 then replaces the cheque
               ' amount and the journal, leaving no 200 posting.
               Type(fr.dgvFeesCollection, 4, 0, "1200")
               Type(fr.dgvFeesCollection, 4, 0, "250")
               fr.btnSave.PerformClick()
               issued = Rows(cheque, s.Id1).Split("|"c)
               Assert.Equal("900001|250.00|1", String.Join("|", issued.Take(3)))
               Assert.Equal("Bank Account|-250.00; dB Deposit|250.00", Journal(issued(3)))
               ' 1000 - 250 = 750.
               Assert.Equal("250.00|750.00", Balances(s.Deposit))
               fr = refund(s.Member1, "50", "B")
               bank = fr.ddlBankcollected.SelectedValue
               ' A bank refund without a collected bank is refused with the same message as the
               ' cheque test.
               fr.ddlBankcollected.SelectedIndex = -1
               fr.btnSave.PerformClick()
               fr.ddlBankcollected.SelectedValue = bank
               fr.btnSave.PerformClick()
               fr = refund(s.Member1, "40", "U")
               fr.txtUpiRemarks.Text = "db@upi"
               fr.btnSave.PerformClick()
               ' Only the bank and UPI refunds record CollectedBankId, and only the UPI refund
               ' keeps its remarks.
               Assert.Equal("250.00|Q|NULL|NULL; 50.00|B|1|NULL; 40.00|U|1|db@upi",
                            Rows("SELECT TotalAmount, PaymentMode, CollectedBankId, UpiRemarks FROM FeesRefund WHERE MemberId=@p0 ORDER BY RefundId", s.Id1))
               Assert.Equal("Bank Account|-40.00; dB Deposit|40.00", Journal(Sql("SELECT JoId FROM FeesRefund WHERE MemberId=@p0 AND PaymentMode='U'", s.Id1)))
               ' 250 + 50 + 40 = 340 refunded, and 1000 - 340 = 660 remains.
               Assert.Equal("340.00|660.00", Balances(s.Deposit))
               Assert.Equal({"Enter Cheque No.", "Select Collection Bank", "Transaction Saved", "Invalid Amount (Max Amount : 1000)", "Transaction Saved",
                             "Select Collection Bank", "Transaction Saved", "Transaction Saved"}, Ui.Messages)
           End Sub)
    End Sub

    <Fact>
    Public Sub RefundReportFiltersByDateMemberAndFeeAndPrints()
        Session.Start()
        Go(Sub()
               Dim s = duesSetup()
               Dim rr = Screen(Of rptFeesRefundReport)(Forms.MainMenu.mnuFeesRefundReport)
               Dim listed = Function() String.Join("; ", rr.dgvCollection.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(3).Value & "|" & r.Cells(5).Value & "|" & r.Cells(6).Value))
               Pick(s.Member1)
               rr.btnPopMember.PerformClick()
               rr.cboFees.SelectedValue = CLng(s.Deposit)
               rr.chkRefundDate.Checked = True
               ' A from date two days ahead fails the date check, giving the only message this
               ' test expects.
               rr.dtpFromDOJ.Value = Today.AddDays(2)
               rr.btnView.PerformClick()
               rr.dtpFromDOJ.Value = Today
               rr.btnView.PerformClick()
               ' Only today's bank refund of 30 falls in the range; the last row holds the total.
               Assert.Equal("dS Member 1|Bank|30.00; ||30.00", listed())
               rr.chkRefundDate.Checked = False
               rr.btnView.PerformClick()
               ' Without the date filter both refunds are listed, and the total is 120 + 30 = 150.
               Assert.Equal("dS Member 1|Cash|120.00; dS Member 1|Bank|30.00; ||150.00", listed())
               rr.btnPrint.PerformClick()
               Shows(Viewer(Forms.frmFeesRefundPreview), "Report: rdlcFeesRefundReport", "strCriteriaFees=Fees: dS Deposit", "| dS Member 1 | dS-1 | Cash | N | 120.00", "| dS Member 1 | dS-1 | Bank | N | 30.00")
               Assert.Equal({"To date should be greater than From date"}, Ui.Messages)
           End Sub)
    End Sub

    <Fact>
    Public Sub RefundReportClearsTheViewedRefundsWhenThePaymentModeChanges()
        Session.Start()
        Go(Sub()
               duesSetup()
               Dim rr = Screen(Of rptFeesRefundReport)(Forms.MainMenu.mnuFeesRefundReport)
               rr.rdbPMCash.Checked = True
               rr.btnView.PerformClick()
               Assert.NotEqual(0, rr.dgvCollection.RowCount)
               rr.rdbPMCheque.Checked = True
               ' Switching the payment mode clears the viewed rows, so printing finds nothing.
               rr.btnPrint.PerformClick()
               Assert.Equal("No data to print", Ui.Messages.Last())
           End Sub)
    End Sub

    <Fact>
    Public Sub MemberLedgerListsAFeesMovementsInDateOrderWithItsBalanceAndPrints()
        Session.Start()
        Go(Sub()
               Dim s = duesSetup()
               Dim ml = Screen(Of rptMemberLedger)(Forms.MainMenu.mnuMemberLedger)
               Dim listed = Function() String.Join("; ", ml.dgvMemberLedger.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value & "|" & r.Cells(3).Value & "|" & r.Cells(4).Value))
               ' Viewing before a member is picked gives "Select Member".
               ml.btnView.PerformClick()
               Pick(s.Member1)
               ml.btnPopMember.PerformClick()
               ml.cboFees.SelectedValue = s.Deposit
               ml.btnView.PerformClick()
               Dim bills = Rows("SELECT BillNo FROM FeesCollection WHERE MemberId=@p0 ORDER BY BillNoId", s.Id1).Replace("; ", ";").Split(";"c)
               Dim refunds = Rows("SELECT RefundNo FROM FeesRefund WHERE MemberId=@p0 ORDER BY RefundId", s.Id1).Replace("; ", ";").Split(";"c)
               ' Opening 0 + 500 - 120 + 200 - 30 gives a closing balance of 550; the totals row
               ' is 500 + 200 = 700 on one side and 120 + 30 + 550 = 700 on the other.
               Assert.Equal(String.Format("Opening Amount|0.00|; Bill No: {0}|500.00|; Refund No: {2}||120.00; Bill No: {1}|200.00|; Refund No: {3}||30.00; Closing Balance||550.00; |700.00|700.00",
                                          bills(0), bills(1), refunds(0), refunds(1)), listed())
               ml.chkDate.Checked = True
               ml.dtpFromDOJ.Value = Today.AddDays(-1)
               ml.btnView.PerformClick()
               ' From yesterday on, the first bill from two days ago folds into an opening amount
               ' of 500.
               Assert.StartsWith(String.Format("Opening Amount|500.00|; Refund No: {0}||120.00; Bill No: {1}|200.00|", refunds(0), bills(1)), listed())
               ml.btnPrint.PerformClick()
               Shows(Viewer(Forms.frmMemberLedgerPreview), "Report: rdlcMemberLedger", "strMemberName=Name: dS Member 1", "strOpeningAmount=500", "| Refund No: " & refunds(0) & " | 0.00 | 120.00", "| Bill No: " & bills(1) & " | 200.00 | 0.00")
               Assert.Equal({"Select Member"}, Ui.Messages)
           End Sub)
    End Sub

    <Fact>
    Public Sub MemberDueListFallsAsCollectionsAreSavedAndRisesWhenOneIsCancelled()
        Session.Start()
        Go(Sub()
               Dim s = NewSetup("dC")
               ' Reopens the due list each time, so every call reads the amounts as they stand
               ' after the steps before it.
               Dim due = Function() As String
                             Dim md = Screen(Of frmMemberDueList)(Forms.MainMenu.mnuMemberDueList)
                             Pick(s.Member1)
                             md.btnPopupName.PerformClick()
                             md.btnView.PerformClick()
                             Return md.txtAmount.Text & "|" & md.txtPaid.Text & "|" & md.txtBalance.Text
                         End Function
               Assert.Equal("900.00|0.00|900.00", due())
               Bill(s.Member1, 0, s.Term1)
               ' Billing the first term brings the paid amount to 600, leaving 900 - 600 = 300.
               Assert.Equal("900.00|600.00|300.00", due())
               Forms.frmMemberDueList.btnPrint.PerformClick()
               Shows(Viewer(Forms.rptMemberDuePrint), "Report: rdlcMemberDue", "strMemberNameCriteria=:  dC Member 1", "| dC Jan | dC Deposit | 500.00 | 500.00 | 0.00", "| dC Feb | dC Deposit | 200.00 | 0.00 | 200.00")
               Dim fc = Collection(s.Member1)
               Pick(s.Member1)
               fc.btnEdit.PerformClick()
               ' Cancelling the collection restores the full 900 due.
               fc.btnCancel.PerformClick()
               Assert.Equal("900.00|0.00|900.00", due())
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub DueListDetailShowsEachMembersDuesByInstallmentWithTheirTotal()
        Session.Start()
        Go(Sub()
               Dim s = duesSetup()
               Dim dd = Screen(Of frmDueListDetails)(Forms.MainMenu.mnuDueListDetail)
               dd.ddlFeesCategory.SelectedValue = CLng(s.Category)
               dd.btnView.PerformClick()
               ' The grand total is member 1's 100 plus member 2's 900, which makes 1000.
               Shows(Viewer(dd), "Report: rdlcDueListDetails", "strGrandTotal=1000.00", "strCriteria=Fees Category : dS Category",
                        "| dS Member 1 | " & s.Category & " | dS-1 |  |  |  | 1 | " & s.Term2 & " | dS Feb | 100.00 | " & s.Monthly & " | dS Monthly |",
                        "| dS Member 2 | " & s.Category & " | dS-2 |  |  |  | 2 | " & s.Term1 & " | dS Jan | 500.00 | " & s.Deposit & " | dS Deposit |")
               ' Five due rows are listed across the two members.
               Assert.Equal(5, Viewer(dd).Split(CChar(vbLf)).Count(Function(l) l.Contains("| dS Member ")))
           End Sub)
    End Sub

    <Fact>
    Public Sub DueListSummaryShowsEachMembersDuesPerFeeAndPrints()
        Session.Start()
        Go(Sub()
               Dim s = duesSetup()
               Dim ds = Screen(Of rptDueListSummary)(Forms.MainMenu.mnuDueListSummary)
               ds.cboFeesCategory.SelectedValue = CLng(s.Category)
               ds.btnView.PerformClick()
               ' Member 2's 900 is split as 700 Deposit plus 200 Monthly; member 1 owes only the
               ' 100 Monthly.
               Assert.Equal("dS Member 1|dS Monthly|100.00; dS Member 2|dS Deposit|700.00; dS Member 2|dS Monthly|200.00",
                            String.Join("; ", ds.dgvDueList.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value & "|" & r.Cells(7).Value & "|" & r.Cells(8).Value)))
               ' Closes any open preview so that Viewer reads the one this print opens.
               Forms.rptPreviewDueList.Close()
               ds.btnPrint.PerformClick()
               Shows(Viewer(Forms.rptPreviewDueList), "Report: rdlcDueList", "1 | dS Member 1 | dS-1 |  |  |  | dS Monthly | 100.00", "2 | dS Member 2 | dS-2 |  |  |  | dS Deposit | 700.00")
               Forms.rptPreviewDueList.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub MemberwiseDcbShowsDemandCollectionAndBalancePerMember()
        Session.Start()
        Go(Sub()
               Dim s = duesSetup()
               Dim dc = Screen(Of frmMemberwise_DCB)(Forms.MainMenu.mnuMemberwiseDCB)
               dc.cboFeesCategory.SelectedValue = CLng(s.Category)
               dc.btnView.PerformClick()
               ' Member 1 has collected 600 + 200 = 800 of the 900 demand.
               Shows(Viewer(dc), "Report: rdlcMemberwise_DCB", "strCategoryType=Fees Category: dS Category",
                        s.Id1 & " | dS Member 1 | dS-1 |  | 900.00 | 800.00 | 100.00 |", s.Id2 & " | dS Member 2 | dS-2 |  | 900.00 | 0.00 | 900.00 |")
               ' An upto date of yesterday leaves out today's 200, so the collection is 600 and
               ' the balance 300.
               dc.dtpDateUpto.Value = Today.AddDays(-1)
               dc.btnView.PerformClick()
               Shows(Viewer(dc), s.Id1 & " | dS Member 1 | dS-1 |  | 900.00 | 600.00 | 300.00 |")
           End Sub)
    End Sub

End Class
