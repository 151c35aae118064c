Imports System.IO

''' <summary>
''' Tests that drive the member registration, organisation, member certificate and
''' certificate-number screens through their controls, then check the messages they raise and the
''' rows and files they leave behind.
''' </summary>
Public Class MembersTests

    ''' <summary>
    ''' Returns the registration screen opened from the member menu entry, typed so its controls can
    ''' be reached directly.
    ''' </summary>
    Private Shared Function registration() As frmMemberRegistration
        Return Screen(Of frmMemberRegistration)(Forms.MainMenu.mnuMember)
    End Function

    ''' <summary>A small one-colour picture file (JPEG) in the temp folder; gives back its path.</summary>
    Private Shared Function Picture(ByVal name As String, ByVal colour As Drawing.Color) As String
        ' The file sits in the temp folder under the given name, so a later call with the same
        ' name replaces it.
        Dim file = Path.Combine(Path.GetTempPath(), name & ".jpg")
        ' The callers only read the centre pixel (8, 8) and test a channel against 200 rather than
        ' 255, because JPEG compression can shift a flat colour slightly.
        Using b As New Drawing.Bitmap(16, 16)
            Using g = Drawing.Graphics.FromImage(b)
                g.Clear(colour)
            End Using
            ' The Graphics object is disposed before saving, so the fill is complete when the
            ' bitmap is written out.
            b.Save(file, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Return file
    End Function

    ''' <summary>When the next file dialog is up, types the file's path as its name and opens it.</summary>
    Private Shared Sub ChooseFile(ByVal file As String)
        ' The handler is registered before the action that opens the dialog; every caller here
        ' calls ChooseFile first and clicks afterwards.
        OnDialog(Of Form)(Sub(f)
                              ' In the standard open dialog, the first drop-down combo box is the
                              ' file-name box, so typing a full path there names the file
                              ' directly.
                              Descendants(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                              ' Ampersands are stripped because the button caption may carry a
                              ' mnemonic marker, such as "&Open".
                              Descendants(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                          End Sub)
    End Sub

    ''' <summary>
    ''' Fills the number box and preference box, then clicks Add, leaving the form to accept or
    ''' refuse the number; any refusal shows up in Ui.Messages.
    ''' </summary>
    Private Shared Sub mobile(ByVal r As frmMemberRegistration, ByVal number As String, ByVal preferred As Boolean)
        r.txtMobNo.Text = number
        r.chkMobPref.Checked = preferred
        r.btnaddMob.PerformClick()
    End Sub

    Private Shared Sub email(ByVal r As frmMemberRegistration, ByVal address As String, ByVal preferred As Boolean)
        r.txtEmailId.Text = address
        r.chkEmailPref.Checked = preferred
        r.btnAddEmail.PerformClick()
    End Sub

    ''' <summary>
    ''' Selects exactly the row at the index and clears every other row, so handlers that act on the
    ''' selection see one item; an index past the end leaves nothing selected.
    ''' </summary>
    Private Shared Sub selectRow(ByVal list As ListView, ByVal index As Integer)
        For Each item As ListViewItem In list.Items
            item.Selected = item.Index = index
        Next
    End Sub

    ''' <summary>The rows a query on the year database gives (values @p0, @p1 ...), as "a|b;c|d".</summary>
    Friend Shared Function Rows(ByVal sql As String, ByVal ParamArray values() As Object) As String
        ' Parameters are named by position, so the first value is @p0 and the second @p1.
        Using cmd As New SqlClient.SqlCommand(sql, conMember)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim table As New DataTable
            table.Load(cmd.ExecuteReader())
            ' Columns are joined with "|" and rows with ";", and DBNull is written as NULL; for
            ' example, rows (1, "x") and (2, NULL) give "1|x;2|NULL", and an empty result gives
            ' "". Dates are formatted in the SQL itself, so the culture used by Convert.ToString
            ' does not matter.
            Return String.Join(";", table.Rows.Cast(Of DataRow).Select(Function(row) String.Join("|", row.ItemArray.Select(Function(v) If(IsDBNull(v), "NULL", Convert.ToString(v))))))
        End Using
    End Function

    <Fact>
    Public Sub AddsAMemberWithMobilesEmailsNomineeAndTheProposedNumber()
        Session.Start()
        Dim area = AddRow("AreaMaster", "AreaId,Area", "mb Area")
        Dim relation = AddRow("RelationshipMaster", "RelationshipId,RelationshipName", "mb Brother")
        Go(Sub()
               Dim r = registration()
               ' The proposed number must be one more than the stored MEMBERSHIP_SERIALNO
               ' parameter.
               Dim serial = CLng(r.txtMembershipNo.Text)
               Assert.Equal(CLng(getParams("MEMBERSHIP_SERIALNO", conMember, Nothing)) + 1, serial)
               r.txtName.Text = "MB ASHA"
               r.ddlArea.SelectedValue = area
               r.ddlGender.Text = "Female"
               r.dtpDOB.Value = #3/5/1980#
               r.dtpDOB.Checked = True
               r.txtNomineeName.Text = "MB RAVI"
               r.ddlRelationship.SelectedValue = relation
               mobile(r, "9800000001", True)
               ' A five-digit number is refused with the ten-digit message, and the list stays
               ' [01].
               mobile(r, "98000", False)
               mobile(r, "9800000002", True)
               ' A repeated number is refused, which leaves the list as [01, 02].
               mobile(r, "9800000001", False)
               selectRow(r.lstviewMobNos, 1)
               ' Moving the second row up gives [02, 01].
               r.btnMobUp.PerformClick()
               selectRow(r.lstviewMobNos, 1)
               ' Double-clicking takes 9800000001 out of the list without a question; neither the
               ' saved rows nor the messages show it again.
               Raise(r.lstviewMobNos, "OnDoubleClick", EventArgs.Empty)
               mobile(r, "9800000003", False)
               mobile(r, "9800000004", False)
               selectRow(r.lstviewMobNos, 2)
               ' Deleting row 2 (9800000004) asks first; the Yes answer leaves [02, 03], which is
               ' saved with 02 marked preferred.
               Raise(r.lstviewMobNos, "OnKeyDown", New KeyEventArgs(Keys.Delete))
               email(r, "asha@mb.example", False)
               ' Addresses without a dot in the domain are refused, so the list ends as [asha,
               ' asha2, old] before the delete.
               email(r, "asha@mb", True)
               email(r, "asha2@mb.example", True)
               email(r, "asha2@mb", True)
               email(r, "old@mb.example", False)
               selectRow(r.lstViewEmail, 2)
               Raise(r.lstViewEmail, "OnKeyDown", New KeyEventArgs(Keys.Delete))
               selectRow(r.lstViewEmail, 1)
               r.btnEmailUp.PerformClick()
               r.btnSave.PerformClick()
               ' The messages appear in the order the steps raised them; the two confirmation
               ' questions go with the DialogResult.Yes passed to Go, and the deletes they ask
               ' about are asserted to have happened.
               Assert.Equal({"Mobile number must contain 10 digits", "Mobile Number already added", "Are you sure you want to Delete 9800000004?",
                             "Invalid Email-ID", "Invalid Email-ID", "Are you sure you want to Delete old@mb.example?"}, Ui.Messages)
               Dim id = Sql("SELECT MemberId FROM Member WHERE MemberName='MB ASHA'")
               ' SerialNo and MembershipNo both take the proposed number, and Gender is stored as
               ' "F". DOB style 106 gives "05 Mar 1980" with spaces, which are turned into
               ' slashes. TypeOfMember "I" and FeesCategoryId 1 come from the form, since the test
               ' never sets them.
               Assert.Equal(serial & "|" & serial & "|" & area & "|F|05/Mar/1980|MB RAVI|" & relation & "|I|1",
                            Rows("SELECT SerialNo, MembershipNo, AreaId, Gender, REPLACE(CONVERT(VARCHAR(11),DOB,106),' ','/'), NomineeName, NomRelationshipId, TypeOfMember, FeesCategoryId FROM Member WHERE MemberId=@p0", id))
               Assert.Equal("1|9800000002|Y;2|9800000003|N", Rows("SELECT SlNo, MobNo, PrefredMob FROM MemberMob WHERE MemberId=@p0 ORDER BY SlNo", id))
               Assert.Equal("1|asha2@mb.example|Y;2|asha@mb.example|N", Rows("SELECT SlNo, EmailId, PrefredId FROM MemberEmail WHERE MemberId=@p0 ORDER BY SlNo", id))
               ' Once the save succeeds, the form proposes the next number for the next member.
               Assert.Equal(CStr(serial + 1), r.txtMembershipNo.Text)
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub SaveRefusesBlankNameNoSalutationNoGenderABadEmailAndATakenNumber()
        Session.Start()
        ' Gives another member membership number "99001", so the last save attempt collides with
        ' it.
        AddRow("Member", "MemberId,MemberName,FeesCategoryId,SerialNo,MembershipNo", "MB TAKEN", 1, 99001, "99001")
        Go(Sub()
               Dim r = registration()
               ' A fresh form passes every check except the name, so its default salutation and
               ' gender are accepted; each later save stops at the first failing check and adds
               ' one message.
               r.btnSave.PerformClick()
               r.txtName.Text = "MB REFUSED"
               r.ddlSalutation.SelectedIndex = -1
               r.btnSave.PerformClick()
               r.ddlSalutation.SelectedValue = 1
               r.ddlGender.SelectedIndex = -1
               r.btnSave.PerformClick()
               r.ddlGender.Text = "Male"
               ' The email box is checked on save even though nothing was added to the list.
               r.txtEmailId.Text = "mb@refused"
               r.btnSave.PerformClick()
               r.txtEmailId.Text = ""
               r.txtMembershipNo.Text = "99001"
               r.btnSave.PerformClick()
               ' Five refused saves give five messages and no row.
               Assert.Equal({"Enter Name", "Select Salutation", "Select Gender", "Invalid Email-ID", "Membership No. Already Exists"}, Ui.Messages)
               Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Member WHERE MemberName='MB REFUSED'")))
           End Sub)
    End Sub

    <Fact>
    Public Sub EditFindsAMemberInThePickListAndDeleteRemovesOnlyOneWithNoCollections()
        Session.Start()
        ' The bill below refers to this member, so deleting the member must be refused.
        Dim payer = AddMember("MB PAYER", 1)
        ' A bill of the member's (taken away at the end: bill numbers are the collection tests').
        Dim bill = AddRow("FeesCollection", "BillNoId,BillNo,BillSerialNo,BillDate,BillTime,MemberId,TotalAmount,BillAmount,PaymentMode,CancelStatus,CreateUserId,CreateDateTime",
                          "9999", 9999, Today, "10:00", payer, 0, 0, "C", "N", 1, Now)
        Try
            Go(Sub()
                   Dim r = registration()
                   ' Delete on an unsaved form is refused with the 'New' mode message.
                   r.btnDelete.PerformClick()
                   r.txtName.Text = "MB EDIT ME"
                   mobile(r, "9800000011", True)
                   ' Thirty years ago tomorrow: the birthday is still to come, so the age is 29.
                   r.dtpDOB.Checked = True
                   ' Focus moves to the date picker before its value changes; the age check that
                   ' follows depends on that change.
                   r.ActiveControl = r.dtpDOB
                   r.dtpDOB.Value = Today.AddDays(1).AddYears(-30)
                   Assert.Equal("29", r.txtAge.Text)
                   r.btnSave.PerformClick()
                   Dim id = Sql("SELECT MemberId FROM Member WHERE MemberName='MB EDIT ME'")
                   ' Pick names the entry before the Edit click that asks for it, the same order
                   ' ChooseFile keeps.
                   Pick("MB EDIT ME")
                   r.btnEdit.PerformClick()
                   ' On edit, the age is worked out again from the stored date of birth.
                   Assert.Equal("MB EDIT ME|29", r.txtName.Text & "|" & r.txtAge.Text)
                   ' Sub-item 3 holds the number column of the mobile list.
                   Assert.Equal("9800000011", r.lstviewMobNos.Items(0).SubItems(3).Text)
                   r.txtName.Text = "MB EDITED"
                   r.btnSave.PerformClick()
                   ' The inner join gives a single row, so the edit kept exactly one mobile row
                   ' with its preference.
                   Assert.Equal("MB EDITED|9800000011|Y", Rows("SELECT MemberName, MobNo, PrefredMob FROM Member INNER JOIN MemberMob ON Member.MemberId=MemberMob.MemberId WHERE Member.MemberId=@p0", id))
                   Pick("MB EDITED")
                   r.btnEdit.PerformClick()
                   r.btnDelete.PerformClick()
                   Pick("MB PAYER")
                   r.btnEdit.PerformClick()
                   ' The in-use refusal comes after the confirmation question, so the message list
                   ' shows both for MB PAYER.
                   r.btnDelete.PerformClick()
                   Assert.Equal({"Deletion is not possible in 'New' Mode", "Are you sure you want to Delete MB EDITED?",
                                 "Are you sure you want to Delete MB PAYER?", "This Name is in use, it can't be deleted"}, Ui.Messages)
                   ' Both the member row and its mobile rows must be gone, so the two counts are
                   ' added and must total 0.
                   Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Member WHERE MemberId=@p0", id) + Sql("SELECT COUNT(*) FROM MemberMob WHERE MemberId=@p0", id)))
                   Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM Member WHERE MemberId=@p0", payer)))
               End Sub, DialogResult.Yes)
        Finally
            Sql("DELETE FROM FeesCollection WHERE BillNoId=@p0", bill)
        End Try
    End Sub

    <Fact>
    Public Sub APhotoIsSavedWithTheMemberShownOnEditAndRemoved()
        Session.Start()
        Dim folder = Path.Combine(Application.StartupPath, "ContactPhotos")
        ' Clearing the photo folder means the File.Exists checks see only what this run wrote.
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Go(Sub()
               Dim r = registration()
               Dim addPhoto = Sub(file As String)
                                  ChooseFile(file)
                                  Raise(r.lnkAddPhoto, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(r.lnkAddPhoto.Links(0)))
                              End Sub
               r.txtName.Text = "MB PHOTO"
               Dim text = Path.Combine(Path.GetTempPath(), "mb not a picture.jpg")
               File.WriteAllText(text, "text")
               addPhoto(text)
               ' A text file with a .jpg name is reported through Ui.Errors rather than as a
               ' message.
               Assert.Equal(1, Ui.Errors.Count)
               addPhoto(Picture("mb photo", Drawing.Color.Red))
               r.btnSave.PerformClick()
               ' The photo is stored as the member's id with a .jpg extension in the ContactPhotos
               ' folder beside the program.
               Dim photo = Path.Combine(folder, Sql("SELECT MemberId FROM Member WHERE MemberName='MB PHOTO'") & ".jpg")
               Assert.True(File.Exists(photo))
               Pick("MB PHOTO")
               r.btnEdit.PerformClick()
               ' A strong red channel at the centre shows that the red picture, not the refused
               ' file, was saved and reloaded.
               Assert.True(CType(r.pbContactImg.Image, Drawing.Bitmap).GetPixel(8, 8).R > 200)
               Raise(r.lnkRemovePhoto, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(r.lnkRemovePhoto.Links(0)))
               Assert.Null(r.pbContactImg.Image)
               Assert.False(File.Exists(photo))
               ' One message is raised over the whole run.
               Assert.Equal(1, Ui.Messages.Count)
           End Sub)
    End Sub

    <Fact>
    Public Sub EachNewMemberIsProposedTheNumberAfterTheLastNewOneEvenAfterAnEdit()
        Session.Start()
        Go(Sub()
               Dim r = registration()
               Dim serial = CLng(r.txtMembershipNo.Text)
               r.txtName.Text = "MB SERIAL A"
               r.btnSave.PerformClick()
               r.txtName.Text = "MB SERIAL B"
               r.btnSave.PerformClick()
               Pick("MB SERIAL A")
               r.btnEdit.PerformClick()
               r.txtPhoneNo.Text = "555"
               r.btnSave.PerformClick()
               ' Editing and re-saving member A leaves the proposal at two past the first number;
               ' the edit does not advance it.
               Assert.Equal(CStr(serial + 2), r.txtMembershipNo.Text)
               r.txtName.Text = "MB SERIAL C"
               r.btnSave.PerformClick()
               Assert.Empty(Ui.Messages)
               ' The "&" operator binds looser than "+", so the sums are computed first; with a
               ' starting number of 500 the expected text is "500;501;502". The single "_"
               ' wildcard matches A, B and C.
               Assert.Equal(serial & ";" & serial + 1 & ";" & serial + 2, Rows("SELECT SerialNo FROM Member WHERE MemberName LIKE 'MB SERIAL _' ORDER BY MemberName"))
           End Sub)
    End Sub

    <Fact>
    Public Sub OrganisationsAreAddedWithStrengthContactsAndEmailsThenEditedAndDeleted()
        Session.Start()
        Dim designation = AddRow("DesignationMaster", "DesignationId,Designation", "mb Secretary")
        Go(Sub()
               ' Setting TYPE_OF_MEMBERS to "O" makes the member menu open the organisation form;
               ' the old value is put back in Finally even if an assertion fails.
               Dim kind As String = getParams("TYPE_OF_MEMBERS", conMember, Nothing)
               setParams("TYPE_OF_MEMBERS", "O", conMember, Nothing)
               Try
                   Dim o = Screen(Of frmOrganization)(Forms.MainMenu.mnuMember)
                   Dim contact = Sub(name As String, preferred As Boolean)
                                     o.ddlDesignation.SelectedValue = designation
                                     o.txtContName.Text = name
                                     o.txtContMob.Text = "9800000021"
                                     o.chkContPrefer.Checked = preferred
                                     o.btnAddContacts.PerformClick()
                                 End Sub
                   Dim serial = CLng(o.txtMembershipNo.Text)
                   o.txtName.Text = "MB CLUB"
                   o.txtAddress.Text = "MB Street 1"
                   o.txtMale.Text = "12"
                   o.txtFemale.Text = "8"
                   o.txtContName.Text = "MB SEC"
                   ' Adding a contact with no designation chosen gives "Select Designation".
                   o.btnAddContacts.PerformClick()
                   contact("MB SEC", True)
                   ' The name is compared without regard to case or the trailing space, and the
                   ' message echoes it trimmed.
                   contact("mb sec ", False)
                   ' Marking MB TREASURER as preferred takes the preference away from MB SEC, as
                   ' the saved rows show.
                   contact("MB TREASURER", True)
                   o.txtEmailId.Text = "club@mb.example"
                   o.txtContEmail.Text = "contact@mb"
                   ' An invalid contact email stops the save; after the box is cleared, Add Email
                   ' puts the organisation's own address in the list and the save goes through.
                   o.btnSave.PerformClick()
                   o.txtContEmail.Text = ""
                   o.btnAddEmail.PerformClick()
                   o.btnSave.PerformClick()
                   Dim id = Sql("SELECT MemberId FROM Member WHERE MemberName='MB CLUB'")
                   Const saved = "SELECT SerialNo, TypeOfMember, PermanentAdress, StrengthMale, StrengthFemale FROM Member WHERE MemberId=@p0"
                   ' Organisations are stored with TypeOfMember "O", the address in
                   ' PermanentAdress, and the male and female strengths.
                   Assert.Equal(serial & "|O|MB Street 1|12|8", Rows(saved, id))
                   Assert.Equal("1|MB SEC|9800000021|N;2|MB TREASURER|9800000021|Y", Rows("SELECT SlNo, Name, MobNo, PreferedContact FROM MemberContacts WHERE MemberId=@p0 ORDER BY SlNo", id))
                   Assert.Equal("club@mb.example", Sql("SELECT EmailId FROM MemberEmail WHERE MemberId=@p0", id))
                   Pick("MB CLUB")
                   o.btnEdit.PerformClick()
                   Assert.Equal(2, o.lstviewContacts.Items.Count)
                   o.txtMale.Text = "15"
                   o.btnSave.PerformClick()
                   Assert.Equal(serial & "|O|MB Street 1|15|8", Rows(saved, id))
                   ' Saving after an edit rewrites the contacts without duplicating them, so the
                   ' count stays at 2.
                   Assert.Equal(2, CInt(Sql("SELECT COUNT(*) FROM MemberContacts WHERE MemberId=@p0", id)))
                   Pick("MB CLUB")
                   o.btnEdit.PerformClick()
                   o.btnDelete.PerformClick()
                   Assert.Equal({"Select Designation", "mb sec Already Exists", "Invalid Contact Email-ID", "Are you sure you want to Delete MB CLUB?"}, Ui.Messages)
                   ' Deletion removes the contacts together with the member.
                   Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM Member WHERE MemberId=@p0", id) + Sql("SELECT COUNT(*) FROM MemberContacts WHERE MemberId=@p0", id)))
               Finally
                   setParams("TYPE_OF_MEMBERS", kind, conMember, Nothing)
               End Try
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub F12OnTheReasonDesignationAndMemberTypeListsAddsAnEntryTheListThenOffers()
        Session.Start()
        Go(Sub()
               Dim quickAdd = Sub(list As ComboBox, name As String, table As String)
                                  Detail(name)
                                  Raise(list, "OnKeyDown", New KeyEventArgs(Keys.F12))
                                  ' The id column, table and name column are all built from one
                                  ' word; for example, "Designation" queries DesignationId from
                                  ' DesignationMaster where Designation matches. Selecting that id
                                  ' by value proves the new entry is now among the list's items.
                                  list.SelectedValue = Sql("SELECT " & table & "Id FROM " & table & "Master WHERE " & table & "=@p0", name)
                                  Assert.Equal(name, list.Text)
                              End Sub
               quickAdd(registration().ddlReason, "mb F12 Reason", "ReleavingReason")
               Dim kind As String = getParams("TYPE_OF_MEMBERS", conMember, Nothing)
               setParams("TYPE_OF_MEMBERS", "O", conMember, Nothing)
               Try
                   Dim o = Screen(Of frmOrganization)(Forms.MainMenu.mnuMember)
                   quickAdd(o.ddlDesignation, "mb F12 Designation", "Designation")
                   quickAdd(o.ddlMemberType, "mb F12 Member Type", "MemberType")
                   quickAdd(o.ddlReason, "mb F12 Org Reason", "ReleavingReason")
               Finally
                   setParams("TYPE_OF_MEMBERS", kind, conMember, Nothing)
               End Try
               ' None of the four quick additions may raise an error.
               Assert.Empty(Ui.Errors)
           End Sub)
    End Sub

    <Fact>
    Public Sub CertificatePagesAreAttachedViewedPageByPageReplacedAndDeleted()
        Session.Start()
        Dim member = AddMember("MB SCHOLAR", 1)
        Dim degree = AddRow("CertificateMaster", "CertificateId,CertificateDesc", "mb Degree")
        Dim diploma = AddRow("CertificateMaster", "CertificateId,CertificateDesc", "mb Diploma")
        ' Each member's certificate pages are kept in a folder named after the member id.
        Dim folder = Path.Combine(Application.StartupPath, "Certificate Images", CStr(member))
        Dim red = Picture("mb page red", Drawing.Color.Red), blue = Picture("mb page blue", Drawing.Color.Blue)
        Go(Sub()
               Dim c = Screen(Of frmMemberCertificate)(Forms.MainMenu.mnuMemberCertificates)
               Dim browse = Sub(page As Integer, file As String)
                                ' Page numbers start at 1, while the list index starts at 0.
                                c.ddlPageNo.SelectedIndex = page - 1
                                ChooseFile(file)
                                c.btnBrowse.PerformClick()
                            End Sub
               Dim shown = Function() CType(c.pbCertificate.Image, Drawing.Bitmap).GetPixel(8, 8)
               Dim reopenDegree = Sub()
                                      Pick("MB SCHOLAR")
                                      c.btnEdit.PerformClick()
                                      c.ddlCertificate.SelectedValue = degree
                                      c.ddlPageNo.SelectedIndex = 0
                                  End Sub
               ' Browsing before a member is chosen gives "Select Name"; after the member is
               ' picked, browsing without a certificate gives "Select Certificate". Neither call
               ' reaches a file dialog.
               c.btnBrowse.PerformClick()
               Pick("MB SCHOLAR")
               c.btnPopupName.PerformClick()
               c.btnBrowse.PerformClick()
               c.ddlCertificate.SelectedValue = degree
               c.txtTotPages.Text = "2"
               browse(1, red)
               browse(2, red)
               c.ddlCertificate.SelectedValue = diploma
               c.txtTotPages.Text = "1"
               browse(1, blue)
               c.btnSave.PerformClick()
               Assert.Equal(degree & "|2|1;" & degree & "|2|2;" & diploma & "|1|1", Rows("SELECT CertificateId, TotalPageNo, PageNo FROM MemberCertificate INNER JOIN MemberCertificateDet ON MemberCertificate.MemberCertificateId=MemberCertificateDet.MemberCertificateId WHERE MemberId=@p0 ORDER BY CertificateId, PageNo", member))
               ' Page files are named by certificate id and page number, such as "<id>.2.jpg".
               Assert.Equal({degree & ".1.jpg", degree & ".2.jpg", diploma & ".1.jpg"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
               reopenDegree()
               Assert.True(shown().R > 200)
               ' Only page 2 of the degree is replaced; page 1 keeps its red picture.
               browse(2, blue)
               c.btnSave.PerformClick()
               reopenDegree()
               ' Next and Previous step between the stored pages: page 2 is now blue and page 1
               ' still red.
               c.btnNext.PerformClick()
               Assert.True(shown().B > 200)
               c.btnPrevious.PerformClick()
               Assert.True(shown().R > 200)
               browse(1, blue)
               ' Refresh throws away the unsaved blue page 1, so reopening still shows red.
               c.btnRefresh.PerformClick()
               reopenDegree()
               Assert.True(shown().R > 200)
               c.btnDelete.PerformClick()
               Assert.Equal({"Select Name", "Select Certificate", "Are you sure you want to Delete all certificate details of member ' MB SCHOLAR '?"}, Ui.Messages)
               Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM MemberCertificate WHERE MemberId=@p0", member)))
               ' The delete removes all certificate rows and the member's picture folder.
               Assert.False(Directory.Exists(folder))
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub ACertificateNumberIsGivenToAMemberAndPreviewed()
        Session.Start()
        AddRow("Member", "MemberId,MemberName,FeesCategoryId,SalutationId,MembershipNo", "MB GRADUATE", 1, 1, "MB-7")
        Go(Sub()
               Dim p = Screen(Of frmcertificatePrint)(Forms.MainMenu.mnuMembershipCertificate)
               ' Print with no member chosen gives "Select Member".
               p.btnPrint.PerformClick()
               Pick("MB GRADUATE")
               p.btnPopupName.PerformClick()
               Dim number = p.txtMembershipNo.Text
               ' The proposed certificate number is the next id for the CNo column of
               ' MembershipCertificate.
               Assert.Equal(CStr(getNewId("CNo", "MembershipCertificate")), number)
               p.txtPrefix.Text = "C/"
               p.btnPrint.PerformClick()
               Assert.Equal({"Select Member"}, Ui.Messages)
               ' The report text, with " | " separators narrowed to "|", must show the salutation
               ' for SalutationId 1, the name, the membership number and the prefixed certificate
               ' number.
               Assert.Contains("Mr.|MB GRADUATE|MB-7|C/" & number & "|", Forms.frmReportViewer.rptViewer.Text.Replace(" | ", "|"))
               Pick("MB GRADUATE")
               p.btnPopupName.PerformClick()
               ' Choosing the member again shows the stored prefix and number rather than
               ' proposing a new one, and a single certificate row exists for it.
               Assert.Equal("C/|" & number, p.txtPrefix.Text & "|" & p.txtMembershipNo.Text)
               Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM MembershipCertificate WHERE CertificateNo=@p0", "C/" & number)))
           End Sub)
    End Sub

End Class
