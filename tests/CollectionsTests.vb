''' <summary>Steps the collections and dues tests share: a fee setup, receipts and what the books and the viewer show.</summary>
Friend Module Books

    ''' <summary>
    ''' A fee category whose members owe a refundable Deposit (500 in the first installment, 200 in
    ''' the second) and a Monthly fee (100 in each), and two members in it.
    ''' </summary>
    Friend Class Setup
        ''' <summary>
        ''' Category, Term1 and Term2 hold the row ids AddRow gives back; Deposit and Monthly are
        ''' fee ids, which Tick and Balances take; Id1 and Id2 are the member ids the queries filter
        ''' on, while Pick and Collection go by the member names.
        ''' </summary>
        Public Category, Term1, Term2, Deposit, Monthly As Integer
        Public Member1, Member2 As String
        Public Id1, Id2 As Integer
    End Class

    ''' <summary>Setup through Fees > Fees Master: a fee; gives back its id.</summary>
    Function NewFee(ByVal name As String, ByVal order As Integer, Optional ByVal refundable As Boolean = False, Optional ByVal misc As Boolean = False) As Integer
        Dim fees = Screen(Of FrmFeesMaster)(Forms.MainMenu.mnuFeesMaster)
        fees.txtFees.Text = name
        fees.txtSlNo.Text = CStr(order)
        fees.chkRefund.Checked = refundable
        ' When misc is False, the fee type options are left untouched.
        If misc Then fees.rbtMiscellaneous.Checked = True
        fees.btnSave.PerformClick()
        ' The id is found again by name, so each fee name must be new; the prefixes the tests pass
        ' (cA, cB, ...) keep names from different tests apart.
        Return Sql("SELECT FeesId FROM Fees WHERE FeesName=@p0", name)
    End Function

    Function NewSetup(ByVal prefix As String) As Setup
        Dim s As New Setup With {.Member1 = prefix & " Member 1", .Member2 = prefix & " Member 2"}
        s.Category = AddRow("FeesCategoryMaster", "FeesCategoryId,FeesCategory", prefix & " Category")
        s.Term1 = AddRow("Installment", "InstallmentId,InstallmentName,SlNo", prefix & " Jan", 1)
        s.Term2 = AddRow("Installment", "InstallmentId,InstallmentName,SlNo", prefix & " Feb", 2)
        s.Deposit = NewFee(prefix & " Deposit", 1, True)
        s.Monthly = NewFee(prefix & " Monthly", 2)
        ' Each triple is installment, fee, amount: a member owes 600 in the first installment (500
        ' + 100) and 300 in the second (200 + 100), 900 in all, the figures the receipt tests
        ' start from.
        For Each fee In {({s.Term1, s.Deposit, 500}), ({s.Term1, s.Monthly, 100}), ({s.Term2, s.Deposit, 200}), ({s.Term2, s.Monthly, 100})}
            AddRow("FeesSchedule", "ScheduleId,FeesCategoryId,InstallmentId,FeesId,Amount", s.Category, fee(0), fee(1), fee(2))
        Next
        ' Members are written straight to the table with membership numbers prefix-1 and prefix-2,
        ' both in the new category, so the collection screen finds the schedule above for them.
        s.Id1 = AddRow("Member", "MemberId,MemberName,MembershipNo,FeesCategoryId", s.Member1, prefix & "-1", s.Category)
        s.Id2 = AddRow("Member", "MemberId,MemberName,MembershipNo,FeesCategoryId", s.Member2, prefix & "-2", s.Category)
        Return s
    End Function

    ''' <summary>Fees Collection with the member picked.</summary>
    Function Collection(ByVal member As String) As frmFeesCollection
        Dim fc = Screen(Of frmFeesCollection)(Forms.MainMenu.mnuFeesCollection)
        Pick(member)
        fc.btnPopMember.PerformClick()
        Return fc
    End Function

    ''' <summary>Clicks an installment's box (fee 0) or one fee's box in it: the grid turns it over.</summary>
    Sub Tick(ByVal fc As frmFeesCollection, ByVal term As Integer, Optional ByVal fee As Integer = 0)
        Dim grid = fc.dgvFeesCollection
        ' Column 0 holds an installment's box and column 1 a fee's box.
        Dim col = If(fee = 0, 0, 1)
        ' Cell 2 holds the installment id and cell 4 the fee id, which is empty on an
        ' installment's own row; Tick(fc, s.Term2, s.Monthly) finds the row with Term2's id and
        ' Monthly's id. First throws when no row matches.
        Dim r = grid.Rows.Cast(Of DataGridViewRow).First(Function(x) Convert.ToString(x.Cells(2).Value) = CStr(term) AndAlso
                                                               Convert.ToString(x.Cells(4).Value) = If(fee = 0, "", CStr(fee))).Index
        Click(grid, col, r)
    End Sub

    ''' <summary>Clicks a grid cell's content (a box turns over).</summary>
    Sub Click(ByVal grid As DataGridView, ByVal col As Integer, ByVal row As Integer)
        ' Making the cell current raises no content click, so OnCellContentClick is raised by name
        ' with the same column and row, after the cell is current, so the handler sees it as the
        ' current one.
        grid.CurrentCell = grid(col, row)
        Raise(grid, "OnCellContentClick", New DataGridViewCellEventArgs(col, row))
    End Sub

    ''' <summary>The pick list: picks the row of the given key.</summary>
    Sub PickKey(ByVal key As Object)
        OnDialog(Of frmSelect)(Sub(f)
                                   ' The current cell goes to column 1 of the row whose column 0
                                   ' holds key, and Select then confirms that row.
                                   f.dgvSelect.CurrentCell = f.dgvSelect(1, RowOf(f.dgvSelect, 0, key))
                                   f.btnSelect.PerformClick()
                               End Sub)
    End Sub

    ''' <summary>Types an amount into a grid cell through its editing box.</summary>
    Sub Type(ByVal grid As DataGridView, ByVal col As Integer, ByVal row As Integer, ByVal text As String)
        grid.CurrentCell = grid(col, row)
        ' The value passes through the editing control and EndEdit, so the grid commits it as it
        ' commits a typed entry; this is how 600 is refused with "Invalid Amount (Max Amount :
        ' 500)" and the cell is left holding 500.00 in the edit test.
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.EndEdit()
    End Sub

    ''' <summary>Types into a box that reacts only while it has the focus.</summary>
    Sub Enter(ByVal form As Form, ByVal box As Control, ByVal text As String)
        form.ActiveControl = box
        box.Text = text
    End Sub

    ''' <summary>Chooses a payment mode as a click on its option does.</summary>
    Sub Mode(ByVal form As Form, ByVal choice As RadioButton)
        form.ActiveControl = choice
        choice.Checked = True
    End Sub

    ''' <summary>A cash receipt of whole installments for a member, dated daysAgo.</summary>
    Sub Bill(ByVal member As String, ByVal daysAgo As Integer, ByVal ParamArray terms() As Integer)
        Dim fc = Collection(member)
        For Each t In terms
            Tick(fc, t)
        Next
        ' daysAgo 0 dates the receipt today, which the statements' date filters rely on.
        fc.dtpDate.Value = Today.AddDays(-daysAgo)
        ' No amount paid, fine or discount is typed; the statement tests show such a receipt saved
        ' at the installments' full total, e.g. 600.00 for the first installment in cash.
        fc.btnSave.PerformClick()
    End Sub

    ''' <summary>The rows a query gives, values joined by "|", rows by "; ".</summary>
    Function Rows(ByVal text As String, ByVal ParamArray values() As Object) As String
        ' The i-th value binds to @p plus i, so queries name their parameters @p0, @p1, ... in the
        ' order the values are passed.
        Using cmd As New SqlClient.SqlCommand(text, conMember)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim table As New DataTable
            table.Load(cmd.ExecuteReader())
            ' DBNull shows as NULL and other values go through CStr, so decimals keep their scale:
            ' a row holding 650.00 and no value reads "650.00|NULL", and a query with no rows
            ' gives an empty string.
            Return String.Join("; ", table.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) If(IsDBNull(v), "NULL", CStr(v))))))
        End Using
    End Function

    ''' <summary>A journal's lines by account name (credits negative), checked to balance to zero.</summary>
    Function Journal(ByVal joId As Object) As String
        ' The journal's lines must sum to zero before they are listed, so an unbalanced journal
        ' fails here rather than in the text comparison.
        Assert.Equal(0D, CDec(Sql("SELECT SUM(Amt) FROM JrnlDet WHERE JoID=@p0", joId)))
        ' Ordering by amount, then name, puts credits first: the first test's receipt reads
        ' Deposit -450, Monthly -200, Fine -20, Discount Given 10, Cash 660, which sum to zero.
        Return Rows("SELECT A.Name, SUM(D.Amt) FROM JrnlDet AS D INNER JOIN CompanyAcs AS C ON D.cmpAcID=C.CmpAcID INNER JOIN Acs AS A ON C.AcID=A.AcID WHERE D.JoID=@p0 GROUP BY A.Name ORDER BY 2, 1", joId)
    End Function

    ''' <summary>A fee's net journal amount over all lines on its account and its members' closing amount.</summary>
    Function Balances(ByVal feeId As Integer) As String
        ' The first value is NULL when the fee's account has no journal lines, as after a receipt
        ' is deleted; while a deposit of 450 is held the result reads "-450.00|450.00", and after
        ' it is cancelled "0.00|0.00".
        Return Rows("SELECT (SELECT SUM(Amt) FROM JrnlDet WHERE cmpAcID=F.CmpAcId), (SELECT SUM(ClAmount) FROM MemberOpeningAmount AS O WHERE O.FeesId=F.FeesId) FROM Fees AS F WHERE FeesId=@p0", feeId)
    End Function

    ''' <summary>Checks that a text holds each of the parts.</summary>
    Sub Shows(ByVal text As String, ByVal ParamArray parts() As String)
        For Each part In parts
            Assert.Contains(part, text)
        Next
    End Sub

    ''' <summary>What the report viewer on a form shows.</summary>
    Function Viewer(ByVal form As Form) As String
        ' The viewer is found by type name; First throws if the form has no such descendant.
        Return Descendants(form).First(Function(c) c.GetType().Name = "ReportViewer").Text
    End Function

    ''' <summary>The fees a collection screen asks for: fee name and amount of each fee row.</summary>
    Function Asks(ByVal fc As frmFeesCollection) As String
        ' Rows with an empty fee id (cell 4) are installment rows and are left out; cell 3 is the
        ' fee name and cell 6 the amount still due, so paid fees drop out, e.g. "cA Deposit=50.00;
        ' cA Deposit=200.00" once 450 of the first Deposit and both Monthly fees are paid.
        Return String.Join("; ", fc.dgvFeesCollection.Rows.Cast(Of DataGridViewRow).Where(Function(r) Convert.ToString(r.Cells(4).Value) <> "").
                           Select(Function(r) r.Cells(3).Value & "=" & r.Cells(6).Value))
    End Function

End Module

''' <summary>
''' Each test starts a session and runs its steps in Go; the tests that pass DialogResult.Yes drop
''' the "Are you sure" prompts from Ui.Messages before comparing, and each test uses its own name
''' prefix (cA to cG) for the rows it makes.
''' </summary>
Public Class CollectionsTests

    <Fact>
    Public Sub FeesCollectionSavesACashReceiptWithItsJournalAndRefundableBalance()
        Session.Start()
        Go(Sub()
               Dim s = NewSetup("cA")
               Dim fc = Screen(Of frmFeesCollection)(Forms.MainMenu.mnuFeesCollection)
               ' Saving before a member is picked gives "Select Name".
               fc.btnSave.PerformClick()
               Pick(s.Member1)
               fc.btnPopMember.PerformClick()
               ' Before any receipt, all four fee rows are due at their scheduled amounts.
               Assert.Equal("cA Deposit=500.00; cA Monthly=100.00; cA Deposit=200.00; cA Monthly=100.00", Asks(fc))
               ' Saving with nothing ticked gives "Select Fees".
               fc.btnSave.PerformClick()
               ' The whole first installment and only the second's Monthly fee are chosen; row 1
               ' is the first installment's Deposit row, just under its installment row.
               Tick(fc, s.Term1)
               Tick(fc, s.Term2, s.Monthly)
               ' 600 is over the 500 due and is refused; 450 stands, making the total 450 + 100 +
               ' 100 = 650.
               Type(fc.dgvFeesCollection, 6, 1, "600")
               Type(fc.dgvFeesCollection, 6, 1, "450")
               ' Bill amount = 650 + 20 fine - 10 discount = 660, so 600 paid is refused as
               ' "Invalid Balance Amount" and 700 saves with a balance of 40.
               Enter(fc, fc.txtFine, "20")
               Enter(fc, fc.txtDiscount, "10")
               Enter(fc, fc.txtAmountPaid, "600")
               fc.btnSave.PerformClick()
               Enter(fc, fc.txtAmountPaid, "700")
               fc.btnSave.PerformClick()
               Assert.Equal({"Select Name", "Select Fees", "Invalid Amount (Max Amount : 500)", "Invalid Balance Amount", "Transaction Saved"}, Ui.Messages)
               Dim saved = Rows("SELECT BillNoId, TotalAmount, Fine, Discount, BillAmount, PaymentMode, AmtPaid, Balance, CancelStatus, CreateUserId, JoId FROM FeesCollection WHERE MemberId=@p0", s.Id1).Split("|"c)
               ' BillNoId and JoId are left out of the comparison; the nine fields are total,
               ' fine, discount, bill amount, mode C, paid, balance, cancel status and creator.
               Assert.Equal("650.00|20.00|10.00|660.00|C|700.00|40.00|N|" & gLoginUserId, String.Join("|", saved.Skip(1).Take(9)))
               Assert.Equal("cA Jan|cA Deposit|450.00; cA Jan|cA Monthly|100.00; cA Feb|cA Monthly|100.00",
                            Rows("SELECT InstallmentName, FeesName, Amount FROM FeesCollectionDet AS D INNER JOIN Fees AS F ON D.FeesId=F.FeesId INNER JOIN Installment AS I ON D.InstallmentId=I.InstallmentId WHERE BillNoId=@p0 ORDER BY I.SlNo, F.SlNo", saved(0)))
               ' Cash is debited 660, the bill amount, not the 700 handed over.
               Assert.Equal("cA Deposit|-450.00; cA Monthly|-200.00; Fine|-20.00; Discount Given|10.00; Cash|660.00", Journal(saved(10)))
               ' The refundable Deposit's 450 is credited on its account and held as the member's
               ' closing amount.
               Assert.Equal("-450.00|450.00", Balances(s.Deposit))
               ' A new screen for the same member asks only for the 50 left on the first Deposit
               ' and the second Deposit's 200.
               Assert.Equal("cA Deposit=50.00; cA Deposit=200.00", Asks(Collection(s.Member1)))
           End Sub)
    End Sub

    <Fact>
    Public Sub ChequeBankAndUpiReceiptsBalanceAndTheirCancelReversesThem()
        Session.Start()
        Go(Sub()
               Dim s = NewSetup("cB")
               Const bill = "SELECT BillNoId, PaymentMode, SerNo, JoId, CollectedBankId, UpiRemarks FROM FeesCollection WHERE CancelStatus='N' AND MemberId=@p0"
               Const cancelled = "SELECT CancelStatus, CancelUserId, CBankId, CChequeNo, CChequeBank, SerNo, CancelJoId FROM FeesCollection WHERE BillNoId=@p0"
               ' Each mode bills both installments with fine 20 and discount 10: 900 + 20 - 10 =
               ' 910.
               For Each choice In {"Q", "B", "U"}
                   Dim fc = Collection(s.Member1)
                   Tick(fc, s.Term1)
                   Tick(fc, s.Term2)
                   Enter(fc, fc.txtFine, "20")
                   Enter(fc, fc.txtDiscount, "10")
                   Mode(fc, If(choice = "Q", fc.rdbCheque, If(choice = "B", fc.rdbBank, fc.rdbUPI)))
                   If choice = "Q" Then
                       fc.btnSave.PerformClick()
                       fc.txtChequeNo.Text = "556677"
                       fc.btnSave.PerformClick()
                       fc.txtChequeBank.Text = "Canara"
                   End If
                   ' The mode's bank box is emptied to get "Select Collection Bank", then given
                   ' back its value before the real save.
                   Dim bank = If(choice = "Q", fc.ddlBank, If(choice = "B", fc.ddlBankcollected, fc.ddlUpiBank))
                   Dim chosen = bank.SelectedValue
                   bank.SelectedIndex = -1
                   fc.btnSave.PerformClick()
                   bank.SelectedValue = chosen
                   ' Remarks are typed for every mode, yet only the UPI receipt keeps them.
                   fc.txtUpiRemarks.Text = "cb@upi"
                   fc.btnSave.PerformClick()
                   Dim saved = Rows(bill, s.Id1).Split("|"c)
                   If choice = "Q" Then
                       ' A cheque receipt has no journal and no collecting bank yet; the cheque
                       ' itself is stored in ReceivedCheques for 910 under SerNo.
                       Assert.Equal("Q|NULL|NULL|NULL", String.Join("|", {saved(1), saved(3), saved(4), saved(5)}))
                       Assert.Equal("1|556677|Canara|910.00|910.00", Rows("SELECT BankId, ChequeNo, ChequeBank, ChequeAmt, (SELECT SUM(Amount) FROM ReceivedChequeDetails AS D WHERE D.SerNo=C.SerNo) FROM ReceivedCheques AS C WHERE SerNo=@p0", saved(2)))
                       ' A bounced cheque blocks edit and delete; once it is unbounced but given a
                       ' journal, as when collected, cancelling is refused; clearing JoId lets the
                       ' cancel below go through.
                       Sql("UPDATE ReceivedCheques SET Bounds='Y' WHERE SerNo=@p0", saved(2))
                       fc.btnSave.PerformClick()
                       fc.btnDelete.PerformClick()
                       Sql("UPDATE ReceivedCheques SET Bounds='N', JoId=(SELECT MAX(JoID) FROM Jrnl) WHERE SerNo=@p0", saved(2))
                       fc.btnCancel.PerformClick()
                       Sql("UPDATE ReceivedCheques SET JoId=NULL WHERE SerNo=@p0", saved(2))
                   Else
                       Assert.Equal(choice & "|NULL|1|" & If(choice = "U", "cb@upi", "NULL"), String.Join("|", {saved(1), saved(2), saved(4), saved(5)}))
                       ' Deposit 500 + 200 = 700 and Monthly 100 + 100 = 200 are credited, and
                       ' Bank Account is debited 910.
                       Assert.Equal("cB Deposit|-700.00; cB Monthly|-200.00; Fine|-20.00; Discount Given|10.00; Bank Account|910.00", Journal(saved(3)))
                   End If
                   fc.btnCancel.PerformClick()
                   Dim undone = Rows(cancelled, saved(0)).Split("|"c)
                   If choice = "Q" Then
                       ' Cancelling a cheque receipt keeps the cheque's bank and number on the
                       ' bill, clears SerNo, posts no cancel journal and removes the
                       ' ReceivedCheques row.
                       Assert.Equal("Y|" & gLoginUserId & "|1|556677|Canara|NULL|NULL", String.Join("|", undone))
                       Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM ReceivedCheques WHERE SerNo=@p0", saved(2))))
                   Else
                       Assert.Equal("Y|" & gLoginUserId & "|1|NULL|NULL|NULL", String.Join("|", undone.Take(6)))
                       ' Bank and UPI cancels post a journal with every line of the receipt's
                       ' journal reversed.
                       Assert.Equal("Bank Account|-910.00; Discount Given|-10.00; Fine|20.00; cB Monthly|200.00; cB Deposit|700.00", Journal(undone(6)))
                   End If
               Next
               Assert.Equal({"Enter Cheque No.", "Enter Cheque Bank", "Select Collection Bank", "Transaction Saved", "Can't edit,bill already bounced", "Can't delete,bill already bounced",
                             "Can't edit,bill already collected", "Select Collection Bank", "Transaction Saved", "Select Collection Bank", "Transaction Saved"},
                            Ui.Messages.Where(Function(m) Not m.StartsWith("Are you sure")))
               ' With all three receipts cancelled, the deposit's account and closing amount are
               ' back at zero.
               Assert.Equal("0.00|0.00", Balances(s.Deposit))
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub AnEditedReceiptIsCappedAtWhatIsDueAndACancelledOneIsDueAgainAndRefused()
        Session.Start()
        Go(Sub()
               Dim s = NewSetup("cC")
               Dim fc = Collection(s.Member1)
               ' Only the first installment's Deposit is ticked, and 300 of it is paid.
               Tick(fc, s.Term1, s.Deposit)
               Type(fc.dgvFeesCollection, 6, 1, "300")
               fc.btnSave.PerformClick()
               Pick(s.Member1)
               fc.btnEdit.PerformClick()
               ' On edit the cap is still 500, since the bill's own 300 counts as due again; the
               ' refused 600 leaves the cell at 500.00.
               Type(fc.dgvFeesCollection, 6, 1, "600")
               Assert.Equal("500.00", CStr(fc.dgvFeesCollection(6, 1).Value))
               Type(fc.dgvFeesCollection, 6, 1, "450")
               Enter(fc, fc.txtAmountPaid, "450")
               fc.btnSave.PerformClick()
               Const bill = "SELECT TotalAmount, BillAmount, AmtPaid, CancelStatus, UpdateUserId FROM FeesCollection WHERE MemberId=@p0"
               ' The edit replaced the 300, so the totals and the deposit held are 450, not 750,
               ' and the bill now records an updating user.
               Assert.Equal("450.00|450.00|450.00|N|" & gLoginUserId, Rows(bill, s.Id1))
               Assert.Equal("-450.00|450.00", Balances(s.Deposit))
               fc = Collection(s.Member1)
               Assert.Equal("cC Deposit=50.00; cC Monthly=100.00; cC Deposit=200.00; cC Monthly=100.00", Asks(fc))
               Pick(s.Member1)
               fc.btnEdit.PerformClick()
               ' Cancelling makes the whole 500 due again and brings the deposit back to 0|0.
               fc.btnCancel.PerformClick()
               Assert.Equal("0.00|0.00", Balances(s.Deposit))
               fc = Collection(s.Member1)
               Assert.Equal("cC Deposit=500.00; cC Monthly=100.00; cC Deposit=200.00; cC Monthly=100.00", Asks(fc))
               Pick(s.Member1)
               ' A cancelled bill can be neither saved, cancelled nor deleted; after Refresh the
               ' screen is in New mode, where cancel, delete and print are refused, and the bill
               ' row still reads as before with CancelStatus Y.
               fc.btnEdit.PerformClick()
               fc.btnSave.PerformClick()
               fc.btnCancel.PerformClick()
               fc.btnDelete.PerformClick()
               fc.btnRefresh.PerformClick()
               fc.btnCancel.PerformClick()
               fc.btnDelete.PerformClick()
               fc.btnPrint.PerformClick()
               Assert.Equal({"Transaction Saved", "Invalid Amount (Max Amount : 500)", "Transaction Saved", "Can't edit,bill already cancelled", "Can't edit,bill already cancelled",
                             "Can't delete,bill already cancelled", "Cancellation is not possible in 'New' Mode", "Deletion is not possible in 'New' Mode", "No data to print"},
                            Ui.Messages.Where(Function(m) Not m.StartsWith("Are you sure")))
               Assert.Equal("450.00|450.00|450.00|Y|" & gLoginUserId, Rows(bill, s.Id1))
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub AReceiptPrintsAndAGroupOneUserDeletesItIntoTheArchive()
        Session.Start()
        Go(Sub()
               Dim s = NewSetup("cD")
               Dim fc = Collection(s.Member1)
               Tick(fc, s.Term1)
               Tick(fc, s.Term2)
               Mode(fc, fc.rdbUPI)
               fc.txtUpiRemarks.Text = "cd@bank"
               fc.btnSave.PerformClick()
               ' The bill number and journal id are kept to check the archive and that the journal
               ' is removed with the receipt.
               Dim no = fc.txtBillNo.Text
               Dim joId = Sql("SELECT JoId FROM FeesCollection WHERE BillNo=@p0", no)
               fc.btnPrint.PerformClick()
               ' The 900 total appears in words, the installments as a range from first to last,
               ' and each fee on its own line with its id and its 700.00 or 200.00 total.
               Shows(Viewer(Forms.frmPreviewFeesCollection), "Report: rdlcFeesCollection", "strAmount=Rupees Nine Hundred Only", "strInstallment=cD Jan To cD Feb", "strPaymentMode=By UPI",
                     "| cD Member 1 | cD-1 | cD Deposit | " & s.Deposit & " | 700.00 |", "| cD Member 1 | cD-1 | cD Monthly | " & s.Monthly & " | 200.00 |")
               ' Delete copies the bill, with its maker's name and the deleting user, into
               ' FeesCollectionDelete and its details into FeesCollectionDetDelete, then removes
               ' the receipt and its journal, leaving no journal lines on the Deposit account
               ' (NULL).
               fc.btnDelete.PerformClick()
               Assert.Equal(no & "|cD Member 1|900.00|U|1|cd@bank|admin|" & gLoginUserId,
                            Rows("SELECT BillNo, MemberName, BillAmount, PaymentMode, CollectedBankId, UpiRemarks, CreateUserName, DeleteUserId FROM FeesCollectionDelete WHERE MemberName='cD Member 1'"))
               Assert.Equal("cD Feb|cD Deposit|200.00; cD Feb|cD Monthly|100.00; cD Jan|cD Deposit|500.00; cD Jan|cD Monthly|100.00",
                            Rows("SELECT InstallmentName, FeesName, Amount FROM FeesCollectionDetDelete WHERE DeleteId=(SELECT DeleteId FROM FeesCollectionDelete WHERE MemberName='cD Member 1') ORDER BY 1, 2"))
               Assert.Equal("0|0", Rows("SELECT (SELECT COUNT(*) FROM FeesCollection WHERE MemberId=@p0), (SELECT COUNT(*) FROM Jrnl WHERE JoID=@p1)", s.Id1, joId))
               Assert.Equal("NULL|0.00", Balances(s.Deposit))
               ' Here the confirmation is compared too; it names the deleted bill's number.
               Assert.Equal({"Transaction Saved", "Are you sure you want to Delete Bill No. " & no & "?"}, Ui.Messages)
               ' A receipt whose maker is no longer a user is archived with no name, and the screen
               ' reads the registry again after it.
               fc = Collection(s.Member2)
               Tick(fc, s.Term2)
               Mode(fc, fc.rdbUPI)
               fc.btnSave.PerformClick()
               ' With the creator id matching no user, the archive gets an empty user name, not
               ' NULL.
               Sql("UPDATE FeesCollection SET CreateUserId=999 WHERE MemberId=@p0", s.Id2)
               fc.btnDelete.PerformClick()
               Assert.Equal("cD Member 2|", Rows("SELECT MemberName, CreateUserName FROM FeesCollectionDelete WHERE MemberName='cD Member 2'"))
               ' The two further messages are this receipt's save and its delete confirmation.
               Assert.Equal(4, Ui.Messages.Count)
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub MiscellaneousReceiptsForAGuestOrAMemberAreEditedPrintedAndCancelled()
        Session.Start()
        Dim memberId = AddMember("cE Member", 1)
        Go(Sub()
               Dim hall = NewFee("cE Hall", 1, misc:=True)
               Dim gift = NewFee("cE Donation", 2, misc:=True)
               Dim mf = Screen(Of frmMiscFeesCollection)(Forms.MainMenu.mnuMiscellaneousFees)
               ' Chooses a fee, types an amount and adds it to the bill's list.
               Dim add = Sub(fee As Integer, amount As String)
                             mf.cmbFees.SelectedValue = fee
                             mf.txtAmount.Text = amount
                             mf.btnAdd.PerformClick()
                         End Sub
               ' Saving with no fees gives "Enter fees details"; a zero amount and a second Hall
               ' are refused, so the guest's bill is 250 + 100 = 350 in cash, with no member id.
               mf.btnSave.PerformClick()
               mf.txtMemberName.Text = "cE Guest"
               add(hall, "0")
               add(hall, "250")
               add(hall, "10")
               add(gift, "100")
               mf.btnSave.PerformClick()
               Pick("cE Member")
               ' The picked member fills the next bill; UPI with remarks confirmed through
               ' btnUpiOk gives a 75 bill posted to Bank Account.
               mf.btnPopMember.PerformClick()
               add(hall, "75")
               Mode(mf, mf.rdbUPI)
               mf.txtUpiRemarks.Text = "ce@upi"
               mf.btnUpiOk.PerformClick()
               mf.btnSave.PerformClick()
               Const bills = "SELECT Name, MemberId, BillAmount, PaymentMode, UpiRemarks, CancelStatus FROM MiscFeesCollection WHERE Name LIKE 'cE %' ORDER BY BillNoId"
               Assert.Equal("cE Guest|NULL|350.00|C|NULL|N; cE Member|" & memberId & "|75.00|U|ce@upi|N", Rows(bills))
               Assert.Equal("cE Hall|-75.00; Bank Account|75.00", Journal(Sql("SELECT JoId FROM MiscFeesCollection WHERE Name='cE Member'")))
               Pick("cE Guest")
               mf.btnEdit.PerformClick()
               ' Double-clicking the Hall row and adding 200 replaces its 250, so the bill becomes
               ' 300 and its journal reads 200 + 100.
               DoubleClickRow(mf.gvFees, 0, hall)
               mf.txtAmount.Text = "200"
               mf.btnAdd.PerformClick()
               mf.btnSave.PerformClick()
               Dim joId = Sql("SELECT JoId FROM MiscFeesCollection WHERE Name='cE Guest'")
               Assert.Equal("cE Hall|-200.00; cE Donation|-100.00; Cash|300.00", Journal(joId))
               Pick("cE Guest")
               mf.btnEdit.PerformClick()
               mf.btnPrint.PerformClick()
               ' Each fee line carries the bill's 300 total, and the amount in words is for 300.
               Shows(Viewer(Forms.frmPreview), "Report: rdlcMiscFees", "AmountInWord=Rupees Three Hundred Only", "strPaymentMode=By Cash", "| cE Guest | ", "| cE Hall | 200.00 | 300.00 |", "| cE Donation | 100.00 | 300.00 |")
               mf.btnCancel.PerformClick()
               ' Cancelling posts a journal that reverses each line; afterwards a second cancel
               ' and a print are refused, and the cancelled bill can be neither saved nor
               ' cancelled again.
               Assert.Equal("Cash|-300.00; cE Donation|100.00; cE Hall|200.00", Journal(Sql("SELECT CancelJoId FROM MiscFeesCollection WHERE Name='cE Guest'")))
               mf.btnCancel.PerformClick()
               mf.btnPrint.PerformClick()
               Pick("cE Guest")
               mf.btnEdit.PerformClick()
               mf.btnSave.PerformClick()
               mf.btnCancel.PerformClick()
               ' The guest's bill ends cancelled at 300, and the member's UPI bill is untouched;
               ' miscellaneous saves give no message, so none is in the list.
               Assert.Equal("cE Guest|NULL|300.00|C|NULL|Y; cE Member|" & memberId & "|75.00|U|ce@upi|N", Rows(bills))
               Assert.Equal({"Enter fees details", "Amount should not be zero", "Fees already added", "Cancellation is not possible in New mode", "Select Bill No.",
                             "Cancelled bill cannot be edited.", "Cancelled bills cannot be edited."}, Ui.Messages.Where(Function(m) Not m.StartsWith("Are you sure")))
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub CollectionStatementListsTheFilteredReceiptsWithTotalsAndPrintsThem()
        Session.Start()
        Go(Sub()
               Dim s = NewSetup("cF")
               Dim hall = NewFee("cF Hall", 3, misc:=True)
               ' Member 1 pays the first installment in cash today (600); Member 2 pays both
               ' installments by bank with a 20 fine (920).
               Bill(s.Member1, 0, s.Term1)
               Dim fc = Collection(s.Member2)
               Tick(fc, s.Term1)
               Tick(fc, s.Term2)
               Enter(fc, fc.txtFine, "20")
               Mode(fc, fc.rdbBank)
               fc.btnSave.PerformClick()
               Dim mf = Screen(Of frmMiscFeesCollection)(Forms.MainMenu.mnuMiscellaneousFees)
               Pick(s.Member1)
               mf.btnPopMember.PerformClick()
               mf.cmbFees.SelectedValue = hall
               mf.txtAmount.Text = "50"
               mf.btnAdd.PerformClick()
               mf.btnSave.PerformClick()
               Dim cr = Screen(Of rptCollectionReport)(Forms.MainMenu.mnuCollectionStatement)
               ' Column 3 is the member, 8 the mode and 12 the amount; a totals row has an empty
               ' name and mode.
               Dim listed = Function() String.Join("; ", cr.dgvCollection.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(3).Value & "|" & r.Cells(8).Value & "|" & r.Cells(12).Value))
               cr.cboFeesCategory.SelectedValue = CLng(s.Category)
               cr.chkBillDate.Checked = True
               ' A from-date two days ahead is refused with "To date should be greater than From
               ' date".
               cr.dtpFromDOJ.Value = Today.AddDays(2)
               cr.btnView.PerformClick()
               cr.dtpFromDOJ.Value = Today
               cr.btnView.PerformClick()
               ' The fees section ends with a total row of 1520 (600 + 920).
               Assert.Equal("cF Member 1|Cash|600.00; cF Member 2|Bank|920.00; ||1520", listed())
               cr.rdbPMBank.Checked = True
               cr.btnView.PerformClick()
               Assert.Equal("cF Member 2|Bank|920.00; ||920", listed())
               cr.rdbPMAll.Checked = True
               cr.chkShowMisc.Checked = True
               cr.btnView.PerformClick()
               ' With miscellaneous receipts shown, the Hall's 50 follows in its own section with
               ' its own total.
               Assert.Equal("cF Member 1|Cash|600.00; cF Member 2|Bank|920.00; ||1520; cF Member 1|Cash|50.00; ||50", listed())
               cr.btnPrint.PerformClick()
               Shows(Viewer(Forms.frmCollectionPreview), "Report: rdlcCollection", "strMisc=YES", "| cF Member 2 | cF-2 |  |  |  | 900.00 | 20.00 | 0.00 | 920.00 | B", "| cF Member 1 | cF-1 |  |  |  | 50.00 | 0.00 | 0.00 | 50.00 | C")
               ' Only the two fees receipts announce their save; the miscellaneous save shows no
               ' message.
               Assert.Equal({"Transaction Saved", "Transaction Saved", "To date should be greater than From date"}, Ui.Messages)
           End Sub)
    End Sub

    <Fact>
    Public Sub FeeWiseStatementPrintsTheDetailsAndTheSummaryOfAFeesCollections()
        Session.Start()
        Go(Sub()
               Dim s = NewSetup("cG")
               ' Member 1 pays the first installment (600), and Member 2 pays both (900).
               Bill(s.Member1, 0, s.Term1)
               Bill(s.Member2, 0, s.Term1, s.Term2)
               Dim fw = Screen(Of frmFeesWiseCollectionStatement)(Forms.MainMenu.mnuFeeWiseCollectionStatement)
               fw.dtpFromDate.Value = Today.AddDays(2)
               fw.btnPrint.PerformClick()
               fw.dtpFromDate.Value = Today
               fw.cboFees.SelectedValue = CLng(s.Monthly)
               fw.btnPrint.PerformClick()
               Dim monthly = " | " & s.Monthly & " | cG Monthly | 0.00 | 0.00 | "
               ' Each member's Monthly amount (100 and 200) stands beside the receipt's total, and
               ' both lines end in 300.00, which is 100 + 200.
               Shows(Viewer(Forms.frmPreviewFeesWiseCollectionStatement), "Report: rdlcFeeWiseCollectionDetails", "strReport=Fee Wise Collection Statement (Details)",
                     "| cG Member 1 | cG-1 |  |  | " & monthly & "100.00 | 600.00 | 300.00", "| cG Member 2 | cG-2 |  |  | " & monthly & "200.00 | 900.00 | 300.00")
               fw.rdbSummary.Checked = True
               fw.btnPrint.PerformClick()
               Shows(Viewer(Forms.frmPreviewFeesWiseCollectionStatement), "Report: rdlcFeeWiseCollectionSummary", "| cG Member 2 | cG-2" & monthly & "200.00 | 900.00 | 300.00")
               ' The two saves are the two Bill receipts; the date message comes from the print
               ' with the later from-date.
               Assert.Equal({"Transaction Saved", "Transaction Saved", "To date should be greater than From date"}, Ui.Messages)
           End Sub)
    End Sub

End Class
