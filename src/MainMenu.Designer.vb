<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainMenu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainMenu))
        Me.staMain = New System.Windows.Forms.StatusStrip()
        Me.stripDate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stripVersion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stripUs = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuItemReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCustomerReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSupplierReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSalesOrderReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPendingSalesOrderReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdvanceReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSalesReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPurchaseOrderReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPendingPurchaseOrderReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPurchaseReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPurchaseReturnReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuProductionReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStockIssueReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDamageReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuROLReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuStockLedgerReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuMasters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSalutation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReligion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBloodGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQualification = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOccupation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDesignation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResponsibility = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuArea = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDistrict = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMemberType = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFeesCategory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRelationship = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReleavingReason = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInformation1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInformation2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInformation3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCertificate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRegistration = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMember = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMemberCertificates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCertificatePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMembershipCertificate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSMS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSMSPackUserDetails = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSMSPassword = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSMSFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEasySMS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFees = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFeesMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInstallmentMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChangeFeesCategory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFeesAmount = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFeesShedule = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddorLess = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMemberFeesShedule = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetOpeningAmount = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFeesCollection = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMiscellaneousFees = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFeesRefund = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAccounts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuOrganizationReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMemberReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAddressList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFeesCategoryReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFeesSheduleReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMemberFeesSheduleReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMemberFeesAddLessReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCollectionStatement = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFeeWiseCollectionStatement = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFeesRefundReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMemberLedger = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMemberwiseDCB = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDueListSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDueListDetail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMemberDueList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUtilities = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFormSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlbMain = New System.Windows.Forms.ToolStrip()
        Me.tblMember = New System.Windows.Forms.ToolStripButton()
        Me.tblSchedule = New System.Windows.Forms.ToolStripButton()
        Me.tblFeesCollection = New System.Windows.Forms.ToolStripButton()
        Me.tblMiscellaneous = New System.Windows.Forms.ToolStripButton()
        Me.mnuBirthdayReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.staMain.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.tlbMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'staMain
        '
        Me.staMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.staMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.staMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stripDate, Me.stripVersion, Me.stripUs})
        Me.staMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.staMain.Location = New System.Drawing.Point(0, 432)
        Me.staMain.Name = "staMain"
        Me.staMain.Size = New System.Drawing.Size(916, 21)
        Me.staMain.TabIndex = 7
        Me.staMain.Text = "StatusStrip"
        '
        'stripDate
        '
        Me.stripDate.AutoSize = False
        Me.stripDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.stripDate.ForeColor = System.Drawing.Color.White
        Me.stripDate.Margin = New System.Windows.Forms.Padding(22, 3, 0, 3)
        Me.stripDate.Name = "stripDate"
        Me.stripDate.Size = New System.Drawing.Size(75, 15)
        Me.stripDate.Text = "Login Date"
        '
        'stripVersion
        '
        Me.stripVersion.AutoSize = False
        Me.stripVersion.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.stripVersion.ForeColor = System.Drawing.Color.White
        Me.stripVersion.Margin = New System.Windows.Forms.Padding(5, 3, 0, 3)
        Me.stripVersion.Name = "stripVersion"
        Me.stripVersion.Size = New System.Drawing.Size(130, 15)
        Me.stripVersion.Text = "Application Version"
        '
        'stripUs
        '
        Me.stripUs.AutoToolTip = True
        Me.stripUs.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.stripUs.ForeColor = System.Drawing.Color.White
        Me.stripUs.Margin = New System.Windows.Forms.Padding(5, 3, 0, 3)
        Me.stripUs.Name = "stripUs"
        Me.stripUs.Size = New System.Drawing.Size(58, 15)
        Me.stripUs.Text = "About Us"
        Me.stripUs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mnuItemReport
        '
        Me.mnuItemReport.Name = "mnuItemReport"
        Me.mnuItemReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuCustomerReport
        '
        Me.mnuCustomerReport.Name = "mnuCustomerReport"
        Me.mnuCustomerReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuSupplierReport
        '
        Me.mnuSupplierReport.Name = "mnuSupplierReport"
        Me.mnuSupplierReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuSalesOrderReport
        '
        Me.mnuSalesOrderReport.Name = "mnuSalesOrderReport"
        Me.mnuSalesOrderReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuPendingSalesOrderReport
        '
        Me.mnuPendingSalesOrderReport.Name = "mnuPendingSalesOrderReport"
        Me.mnuPendingSalesOrderReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuAdvanceReport
        '
        Me.mnuAdvanceReport.Name = "mnuAdvanceReport"
        Me.mnuAdvanceReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuSalesReport
        '
        Me.mnuSalesReport.Name = "mnuSalesReport"
        Me.mnuSalesReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuPurchaseOrderReport
        '
        Me.mnuPurchaseOrderReport.Name = "mnuPurchaseOrderReport"
        Me.mnuPurchaseOrderReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuPendingPurchaseOrderReport
        '
        Me.mnuPendingPurchaseOrderReport.Name = "mnuPendingPurchaseOrderReport"
        Me.mnuPendingPurchaseOrderReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuPurchaseReport
        '
        Me.mnuPurchaseReport.Name = "mnuPurchaseReport"
        Me.mnuPurchaseReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuPurchaseReturnReport
        '
        Me.mnuPurchaseReturnReport.Name = "mnuPurchaseReturnReport"
        Me.mnuPurchaseReturnReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuProductionReport
        '
        Me.mnuProductionReport.Name = "mnuProductionReport"
        Me.mnuProductionReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuStockIssueReport
        '
        Me.mnuStockIssueReport.Name = "mnuStockIssueReport"
        Me.mnuStockIssueReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuDamageReport
        '
        Me.mnuDamageReport.Name = "mnuDamageReport"
        Me.mnuDamageReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuROLReport
        '
        Me.mnuROLReport.Name = "mnuROLReport"
        Me.mnuROLReport.Size = New System.Drawing.Size(32, 19)
        '
        'mnuStockLedgerReport
        '
        Me.mnuStockLedgerReport.Name = "mnuStockLedgerReport"
        Me.mnuStockLedgerReport.Size = New System.Drawing.Size(32, 19)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 410)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(916, 22)
        Me.StatusStrip1.TabIndex = 13
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'mnuMain
        '
        Me.mnuMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMasters, Me.mnuRegistration, Me.mnuSMS, Me.mnuFees, Me.mnuAccounts, Me.mnuReports, Me.mnuUtilities, Me.mnuExit})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(916, 30)
        Me.mnuMain.TabIndex = 17
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuMasters
        '
        Me.mnuMasters.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSalutation, Me.mnuReligion, Me.mnuCaste, Me.mnuBloodGroup, Me.mnuQualification, Me.mnuOccupation, Me.mnuDesignation, Me.mnuResponsibility, Me.mnuArea, Me.mnuDistrict, Me.mnuMemberType, Me.mnuFeesCategory, Me.mnuRelationship, Me.mnuReleavingReason, Me.mnuInformation1, Me.mnuInformation2, Me.mnuInformation3, Me.mnuCertificate})
        Me.mnuMasters.Image = CType(resources.GetObject("mnuMasters.Image"), System.Drawing.Image)
        Me.mnuMasters.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mnuMasters.Margin = New System.Windows.Forms.Padding(5, 3, 0, 3)
        Me.mnuMasters.Name = "mnuMasters"
        Me.mnuMasters.Size = New System.Drawing.Size(76, 20)
        Me.mnuMasters.Text = "Masters"
        Me.mnuMasters.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mnuSalutation
        '
        Me.mnuSalutation.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuSalutation.Name = "mnuSalutation"
        Me.mnuSalutation.Size = New System.Drawing.Size(166, 22)
        Me.mnuSalutation.Text = "Salutation"
        '
        'mnuReligion
        '
        Me.mnuReligion.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuReligion.Name = "mnuReligion"
        Me.mnuReligion.Size = New System.Drawing.Size(166, 22)
        Me.mnuReligion.Text = "Religion"
        '
        'mnuCaste
        '
        Me.mnuCaste.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuCaste.Name = "mnuCaste"
        Me.mnuCaste.Size = New System.Drawing.Size(166, 22)
        Me.mnuCaste.Text = "Caste"
        '
        'mnuBloodGroup
        '
        Me.mnuBloodGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuBloodGroup.Name = "mnuBloodGroup"
        Me.mnuBloodGroup.Size = New System.Drawing.Size(166, 22)
        Me.mnuBloodGroup.Text = "Blood Group"
        '
        'mnuQualification
        '
        Me.mnuQualification.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuQualification.Name = "mnuQualification"
        Me.mnuQualification.Size = New System.Drawing.Size(166, 22)
        Me.mnuQualification.Text = "Qualification"
        '
        'mnuOccupation
        '
        Me.mnuOccupation.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuOccupation.Name = "mnuOccupation"
        Me.mnuOccupation.Size = New System.Drawing.Size(166, 22)
        Me.mnuOccupation.Text = "Occupation"
        '
        'mnuDesignation
        '
        Me.mnuDesignation.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuDesignation.Name = "mnuDesignation"
        Me.mnuDesignation.Size = New System.Drawing.Size(166, 22)
        Me.mnuDesignation.Text = "Designation"
        '
        'mnuResponsibility
        '
        Me.mnuResponsibility.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuResponsibility.Name = "mnuResponsibility"
        Me.mnuResponsibility.Size = New System.Drawing.Size(166, 22)
        Me.mnuResponsibility.Text = "Responsibility"
        '
        'mnuArea
        '
        Me.mnuArea.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuArea.Name = "mnuArea"
        Me.mnuArea.Size = New System.Drawing.Size(166, 22)
        Me.mnuArea.Text = "Area"
        '
        'mnuDistrict
        '
        Me.mnuDistrict.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuDistrict.Name = "mnuDistrict"
        Me.mnuDistrict.Size = New System.Drawing.Size(166, 22)
        Me.mnuDistrict.Text = "District"
        '
        'mnuMemberType
        '
        Me.mnuMemberType.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuMemberType.Name = "mnuMemberType"
        Me.mnuMemberType.Size = New System.Drawing.Size(166, 22)
        Me.mnuMemberType.Text = "Member Type"
        '
        'mnuFeesCategory
        '
        Me.mnuFeesCategory.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuFeesCategory.Name = "mnuFeesCategory"
        Me.mnuFeesCategory.Size = New System.Drawing.Size(166, 22)
        Me.mnuFeesCategory.Text = "Fees Category"
        '
        'mnuRelationship
        '
        Me.mnuRelationship.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuRelationship.Name = "mnuRelationship"
        Me.mnuRelationship.Size = New System.Drawing.Size(166, 22)
        Me.mnuRelationship.Text = "Relationship"
        '
        'mnuReleavingReason
        '
        Me.mnuReleavingReason.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuReleavingReason.Name = "mnuReleavingReason"
        Me.mnuReleavingReason.Size = New System.Drawing.Size(166, 22)
        Me.mnuReleavingReason.Text = "Releaving Reason"
        '
        'mnuInformation1
        '
        Me.mnuInformation1.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuInformation1.Name = "mnuInformation1"
        Me.mnuInformation1.Size = New System.Drawing.Size(166, 22)
        Me.mnuInformation1.Text = "Information1"
        '
        'mnuInformation2
        '
        Me.mnuInformation2.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuInformation2.Name = "mnuInformation2"
        Me.mnuInformation2.Size = New System.Drawing.Size(166, 22)
        Me.mnuInformation2.Text = "Information2"
        '
        'mnuInformation3
        '
        Me.mnuInformation3.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuInformation3.Name = "mnuInformation3"
        Me.mnuInformation3.Size = New System.Drawing.Size(166, 22)
        Me.mnuInformation3.Text = "Information 3"
        '
        'mnuCertificate
        '
        Me.mnuCertificate.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuCertificate.Name = "mnuCertificate"
        Me.mnuCertificate.Size = New System.Drawing.Size(166, 22)
        Me.mnuCertificate.Text = "Certificate"
        '
        'mnuRegistration
        '
        Me.mnuRegistration.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMember, Me.mnuMemberCertificates, Me.mnuCertificatePrint})
        Me.mnuRegistration.Image = My.Resources.Resources.sde
        Me.mnuRegistration.Name = "mnuRegistration"
        Me.mnuRegistration.Size = New System.Drawing.Size(98, 26)
        Me.mnuRegistration.Text = "Registration"
        '
        'mnuMember
        '
        Me.mnuMember.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuMember.Name = "mnuMember"
        Me.mnuMember.Size = New System.Drawing.Size(181, 22)
        Me.mnuMember.Text = "Member"
        '
        'mnuMemberCertificates
        '
        Me.mnuMemberCertificates.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuMemberCertificates.Name = "mnuMemberCertificates"
        Me.mnuMemberCertificates.Size = New System.Drawing.Size(181, 22)
        Me.mnuMemberCertificates.Text = "Member Certificates"
        '
        'mnuCertificatePrint
        '
        Me.mnuCertificatePrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuCertificatePrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMembershipCertificate})
        Me.mnuCertificatePrint.Name = "mnuCertificatePrint"
        Me.mnuCertificatePrint.Size = New System.Drawing.Size(181, 22)
        Me.mnuCertificatePrint.Text = "Certificate Print"
        '
        'mnuMembershipCertificate
        '
        Me.mnuMembershipCertificate.Name = "mnuMembershipCertificate"
        Me.mnuMembershipCertificate.Size = New System.Drawing.Size(141, 22)
        Me.mnuMembershipCertificate.Text = "Membership"
        '
        'mnuSMS
        '
        Me.mnuSMS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSMSPackUserDetails, Me.mnuSMSPassword, Me.mnuSMSFormat, Me.ToolStripSeparator6, Me.mnuEasySMS})
        Me.mnuSMS.Image = My.Resources.Resources.mail
        Me.mnuSMS.Name = "mnuSMS"
        Me.mnuSMS.Size = New System.Drawing.Size(58, 26)
        Me.mnuSMS.Text = "SMS"
        Me.mnuSMS.Visible = False
        '
        'mnuSMSPackUserDetails
        '
        Me.mnuSMSPackUserDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuSMSPackUserDetails.Name = "mnuSMSPackUserDetails"
        Me.mnuSMSPackUserDetails.Size = New System.Drawing.Size(189, 22)
        Me.mnuSMSPackUserDetails.Text = "SMS Pack User Details"
        '
        'mnuSMSPassword
        '
        Me.mnuSMSPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuSMSPassword.Name = "mnuSMSPassword"
        Me.mnuSMSPassword.Size = New System.Drawing.Size(189, 22)
        Me.mnuSMSPassword.Text = "SMS Password"
        '
        'mnuSMSFormat
        '
        Me.mnuSMSFormat.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuSMSFormat.Name = "mnuSMSFormat"
        Me.mnuSMSFormat.Size = New System.Drawing.Size(189, 22)
        Me.mnuSMSFormat.Text = "SMS Format"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(186, 6)
        '
        'mnuEasySMS
        '
        Me.mnuEasySMS.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuEasySMS.Name = "mnuEasySMS"
        Me.mnuEasySMS.Size = New System.Drawing.Size(189, 22)
        Me.mnuEasySMS.Text = "Easy SMS"
        '
        'mnuFees
        '
        Me.mnuFees.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFeesMaster, Me.mnuInstallmentMaster, Me.ToolStripSeparator1, Me.mnuChangeFeesCategory, Me.mnuFeesAmount, Me.mnuFeesShedule, Me.mnuAddorLess, Me.mnuMemberFeesShedule, Me.mnuSetOpeningAmount, Me.ToolStripSeparator2, Me.mnuFeesCollection, Me.mnuMiscellaneousFees, Me.mnuFeesRefund})
        Me.mnuFees.Image = CType(resources.GetObject("mnuFees.Image"), System.Drawing.Image)
        Me.mnuFees.Name = "mnuFees"
        Me.mnuFees.ShowShortcutKeys = False
        Me.mnuFees.Size = New System.Drawing.Size(58, 26)
        Me.mnuFees.Text = "Fees"
        '
        'mnuFeesMaster
        '
        Me.mnuFeesMaster.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuFeesMaster.Name = "mnuFeesMaster"
        Me.mnuFeesMaster.Size = New System.Drawing.Size(232, 22)
        Me.mnuFeesMaster.Text = "Fees Master"
        '
        'mnuInstallmentMaster
        '
        Me.mnuInstallmentMaster.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuInstallmentMaster.Name = "mnuInstallmentMaster"
        Me.mnuInstallmentMaster.Size = New System.Drawing.Size(232, 22)
        Me.mnuInstallmentMaster.Text = "Installment Master"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(229, 6)
        '
        'mnuChangeFeesCategory
        '
        Me.mnuChangeFeesCategory.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuChangeFeesCategory.Name = "mnuChangeFeesCategory"
        Me.mnuChangeFeesCategory.Size = New System.Drawing.Size(232, 22)
        Me.mnuChangeFeesCategory.Text = "Change Fees Category"
        '
        'mnuFeesAmount
        '
        Me.mnuFeesAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuFeesAmount.Name = "mnuFeesAmount"
        Me.mnuFeesAmount.Size = New System.Drawing.Size(232, 22)
        Me.mnuFeesAmount.Text = "Fees Amount "
        '
        'mnuFeesShedule
        '
        Me.mnuFeesShedule.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuFeesShedule.Name = "mnuFeesShedule"
        Me.mnuFeesShedule.Size = New System.Drawing.Size(232, 22)
        Me.mnuFeesShedule.Text = "Fees Schedule"
        '
        'mnuAddorLess
        '
        Me.mnuAddorLess.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuAddorLess.Name = "mnuAddorLess"
        Me.mnuAddorLess.Size = New System.Drawing.Size(232, 22)
        Me.mnuAddorLess.Text = "Fees Add or Less - Member"
        '
        'mnuMemberFeesShedule
        '
        Me.mnuMemberFeesShedule.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuMemberFeesShedule.Name = "mnuMemberFeesShedule"
        Me.mnuMemberFeesShedule.Size = New System.Drawing.Size(232, 22)
        Me.mnuMemberFeesShedule.Text = "Fees Schedule - Member"
        '
        'mnuSetOpeningAmount
        '
        Me.mnuSetOpeningAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuSetOpeningAmount.Name = "mnuSetOpeningAmount"
        Me.mnuSetOpeningAmount.Size = New System.Drawing.Size(232, 22)
        Me.mnuSetOpeningAmount.Text = "Set Opening Amount"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(229, 6)
        '
        'mnuFeesCollection
        '
        Me.mnuFeesCollection.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuFeesCollection.Name = "mnuFeesCollection"
        Me.mnuFeesCollection.Size = New System.Drawing.Size(232, 22)
        Me.mnuFeesCollection.Text = "Fees Collection"
        '
        'mnuMiscellaneousFees
        '
        Me.mnuMiscellaneousFees.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuMiscellaneousFees.Name = "mnuMiscellaneousFees"
        Me.mnuMiscellaneousFees.Size = New System.Drawing.Size(232, 22)
        Me.mnuMiscellaneousFees.Text = "Miscellaneous Fees Collection"
        '
        'mnuFeesRefund
        '
        Me.mnuFeesRefund.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuFeesRefund.Name = "mnuFeesRefund"
        Me.mnuFeesRefund.Size = New System.Drawing.Size(232, 22)
        Me.mnuFeesRefund.Text = "Fees Refund"
        '
        'mnuAccounts
        '
        Me.mnuAccounts.Image = CType(resources.GetObject("mnuAccounts.Image"), System.Drawing.Image)
        Me.mnuAccounts.Name = "mnuAccounts"
        Me.mnuAccounts.Size = New System.Drawing.Size(85, 26)
        Me.mnuAccounts.Text = "Accounts"
        '
        'mnuReports
        '
        Me.mnuReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuOrganizationReport, Me.mnuMemberReport, Me.mnuBirthdayReport, Me.mnuAddressList, Me.ToolStripSeparator3, Me.mnuFeesCategoryReport, Me.mnuFeesSheduleReport, Me.mnuMemberFeesSheduleReport, Me.mnuMemberFeesAddLessReport, Me.ToolStripSeparator4, Me.mnuCollectionStatement, Me.mnuFeeWiseCollectionStatement, Me.mnuFeesRefundReport, Me.mnuMemberLedger, Me.mnuMemberwiseDCB, Me.ToolStripSeparator5, Me.mnuDueListSummary, Me.mnuDueListDetail, Me.mnuMemberDueList})
        Me.mnuReports.Image = CType(resources.GetObject("mnuReports.Image"), System.Drawing.Image)
        Me.mnuReports.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mnuReports.Name = "mnuReports"
        Me.mnuReports.Size = New System.Drawing.Size(75, 26)
        Me.mnuReports.Text = "Reports"
        '
        'MnuOrganizationReport
        '
        Me.MnuOrganizationReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.MnuOrganizationReport.Name = "MnuOrganizationReport"
        Me.MnuOrganizationReport.Size = New System.Drawing.Size(235, 22)
        Me.MnuOrganizationReport.Text = "Organization Report"
        '
        'mnuMemberReport
        '
        Me.mnuMemberReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuMemberReport.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.mnuMemberReport.Name = "mnuMemberReport"
        Me.mnuMemberReport.Size = New System.Drawing.Size(235, 22)
        Me.mnuMemberReport.Text = "Member Report"
        '
        'mnuAddressList
        '
        Me.mnuAddressList.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuAddressList.Name = "mnuAddressList"
        Me.mnuAddressList.Size = New System.Drawing.Size(235, 22)
        Me.mnuAddressList.Text = "Address List"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ToolStripSeparator3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(232, 6)
        '
        'mnuFeesCategoryReport
        '
        Me.mnuFeesCategoryReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuFeesCategoryReport.Name = "mnuFeesCategoryReport"
        Me.mnuFeesCategoryReport.Size = New System.Drawing.Size(235, 22)
        Me.mnuFeesCategoryReport.Text = "Fees Category Report"
        '
        'mnuFeesSheduleReport
        '
        Me.mnuFeesSheduleReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuFeesSheduleReport.Name = "mnuFeesSheduleReport"
        Me.mnuFeesSheduleReport.Size = New System.Drawing.Size(235, 22)
        Me.mnuFeesSheduleReport.Text = "Fees Schedule Report"
        '
        'mnuMemberFeesSheduleReport
        '
        Me.mnuMemberFeesSheduleReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuMemberFeesSheduleReport.Name = "mnuMemberFeesSheduleReport"
        Me.mnuMemberFeesSheduleReport.Size = New System.Drawing.Size(235, 22)
        Me.mnuMemberFeesSheduleReport.Text = "Member Fees Schedule Report"
        '
        'mnuMemberFeesAddLessReport
        '
        Me.mnuMemberFeesAddLessReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuMemberFeesAddLessReport.Name = "mnuMemberFeesAddLessReport"
        Me.mnuMemberFeesAddLessReport.Size = New System.Drawing.Size(235, 22)
        Me.mnuMemberFeesAddLessReport.Text = "Member Fees Add/Less Report"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(232, 6)
        '
        'mnuCollectionStatement
        '
        Me.mnuCollectionStatement.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuCollectionStatement.Name = "mnuCollectionStatement"
        Me.mnuCollectionStatement.Size = New System.Drawing.Size(235, 22)
        Me.mnuCollectionStatement.Text = "Collection Statement"
        '
        'mnuFeeWiseCollectionStatement
        '
        Me.mnuFeeWiseCollectionStatement.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuFeeWiseCollectionStatement.Name = "mnuFeeWiseCollectionStatement"
        Me.mnuFeeWiseCollectionStatement.Size = New System.Drawing.Size(235, 22)
        Me.mnuFeeWiseCollectionStatement.Text = "Fee Wise Collection Statement"
        '
        'mnuFeesRefundReport
        '
        Me.mnuFeesRefundReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuFeesRefundReport.Name = "mnuFeesRefundReport"
        Me.mnuFeesRefundReport.Size = New System.Drawing.Size(235, 22)
        Me.mnuFeesRefundReport.Text = "Fees Refund Report"
        '
        'mnuMemberLedger
        '
        Me.mnuMemberLedger.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuMemberLedger.Name = "mnuMemberLedger"
        Me.mnuMemberLedger.Size = New System.Drawing.Size(235, 22)
        Me.mnuMemberLedger.Text = "Member Ledger"
        '
        'mnuMemberwiseDCB
        '
        Me.mnuMemberwiseDCB.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuMemberwiseDCB.Name = "mnuMemberwiseDCB"
        Me.mnuMemberwiseDCB.Size = New System.Drawing.Size(235, 22)
        Me.mnuMemberwiseDCB.Text = "Member-wise DCB"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(232, 6)
        '
        'mnuDueListSummary
        '
        Me.mnuDueListSummary.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuDueListSummary.Name = "mnuDueListSummary"
        Me.mnuDueListSummary.Size = New System.Drawing.Size(235, 22)
        Me.mnuDueListSummary.Text = "Due list Summary"
        '
        'mnuDueListDetail
        '
        Me.mnuDueListDetail.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuDueListDetail.Name = "mnuDueListDetail"
        Me.mnuDueListDetail.Size = New System.Drawing.Size(235, 22)
        Me.mnuDueListDetail.Text = "Due list Detail"
        Me.mnuDueListDetail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mnuMemberDueList
        '
        Me.mnuMemberDueList.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuMemberDueList.Name = "mnuMemberDueList"
        Me.mnuMemberDueList.Size = New System.Drawing.Size(235, 22)
        Me.mnuMemberDueList.Text = "Member Due list"
        '
        'mnuUtilities
        '
        Me.mnuUtilities.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBackup, Me.mnuPatch, Me.mnuFormSettings})
        Me.mnuUtilities.Image = CType(resources.GetObject("mnuUtilities.Image"), System.Drawing.Image)
        Me.mnuUtilities.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mnuUtilities.Margin = New System.Windows.Forms.Padding(5, 3, 0, 3)
        Me.mnuUtilities.Name = "mnuUtilities"
        Me.mnuUtilities.Size = New System.Drawing.Size(74, 20)
        Me.mnuUtilities.Text = "Utilities"
        Me.mnuUtilities.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mnuBackup
        '
        Me.mnuBackup.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuBackup.Name = "mnuBackup"
        Me.mnuBackup.Size = New System.Drawing.Size(116, 22)
        Me.mnuBackup.Text = "Backup"
        Me.mnuBackup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mnuPatch
        '
        Me.mnuPatch.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuPatch.Name = "mnuPatch"
        Me.mnuPatch.Size = New System.Drawing.Size(116, 22)
        Me.mnuPatch.Text = "Patch"
        '
        'mnuFormSettings
        '
        Me.mnuFormSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuFormSettings.Name = "mnuFormSettings"
        Me.mnuFormSettings.Size = New System.Drawing.Size(116, 22)
        Me.mnuFormSettings.Text = "Settings"
        '
        'mnuExit
        '
        Me.mnuExit.Image = CType(resources.GetObject("mnuExit.Image"), System.Drawing.Image)
        Me.mnuExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mnuExit.Margin = New System.Windows.Forms.Padding(5, 3, 0, 3)
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(53, 20)
        Me.mnuExit.Text = "Exit"
        Me.mnuExit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlbMain
        '
        Me.tlbMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.tlbMain.Dock = System.Windows.Forms.DockStyle.Left
        Me.tlbMain.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.tlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tblMember, Me.tblSchedule, Me.tblFeesCollection, Me.tblMiscellaneous})
        Me.tlbMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tlbMain.Location = New System.Drawing.Point(0, 30)
        Me.tlbMain.Name = "tlbMain"
        Me.tlbMain.Size = New System.Drawing.Size(32, 380)
        Me.tlbMain.TabIndex = 18
        '
        'tblMember
        '
        Me.tblMember.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tblMember.Image = CType(resources.GetObject("tblMember.Image"), System.Drawing.Image)
        Me.tblMember.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tblMember.Margin = New System.Windows.Forms.Padding(5, 5, 3, 2)
        Me.tblMember.Name = "tblMember"
        Me.tblMember.Size = New System.Drawing.Size(21, 20)
        Me.tblMember.Text = "Contacts"
        Me.tblMember.ToolTipText = "Member"
        '
        'tblSchedule
        '
        Me.tblSchedule.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tblSchedule.Image = CType(resources.GetObject("tblSchedule.Image"), System.Drawing.Image)
        Me.tblSchedule.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tblSchedule.Name = "tblSchedule"
        Me.tblSchedule.Size = New System.Drawing.Size(29, 20)
        Me.tblSchedule.Text = "ToolStripButton2"
        Me.tblSchedule.ToolTipText = "Fees Schedule"
        '
        'tblFeesCollection
        '
        Me.tblFeesCollection.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tblFeesCollection.Image = CType(resources.GetObject("tblFeesCollection.Image"), System.Drawing.Image)
        Me.tblFeesCollection.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tblFeesCollection.Name = "tblFeesCollection"
        Me.tblFeesCollection.Size = New System.Drawing.Size(29, 20)
        Me.tblFeesCollection.Text = "ToolStripButton3"
        Me.tblFeesCollection.ToolTipText = "Fees Collection"
        '
        'tblMiscellaneous
        '
        Me.tblMiscellaneous.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tblMiscellaneous.Image = CType(resources.GetObject("tblMiscellaneous.Image"), System.Drawing.Image)
        Me.tblMiscellaneous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tblMiscellaneous.Name = "tblMiscellaneous"
        Me.tblMiscellaneous.Size = New System.Drawing.Size(29, 20)
        Me.tblMiscellaneous.Text = "ToolStripButton4"
        Me.tblMiscellaneous.ToolTipText = "Miscellaneous Fees"
        '
        'mnuBirthdayReport
        '
        Me.mnuBirthdayReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.mnuBirthdayReport.Name = "mnuBirthdayReport"
        Me.mnuBirthdayReport.Size = New System.Drawing.Size(235, 22)
        Me.mnuBirthdayReport.Text = "Birthday Report"
        '
        'MainMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(916, 453)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.staMain)
        Me.IsMdiContainer = True
        Me.Name = "MainMenu"
        Me.Text = "Membership Management"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.staMain.ResumeLayout(False)
        Me.staMain.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.tlbMain.ResumeLayout(False)
        Me.tlbMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents stripDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents staMain As System.Windows.Forms.StatusStrip
    Friend WithEvents stripUs As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuItemReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCustomerReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSupplierReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalesOrderReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPendingSalesOrderReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdvanceReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalesReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPurchaseOrderReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPendingPurchaseOrderReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPurchaseReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPurchaseReturnReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProductionReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStockIssueReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDamageReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuROLReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStockLedgerReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents stripVersion As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuMasters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUtilities As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlbMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tblMember As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFees As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSalutation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReligion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQualification As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDesignation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResponsibility As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuArea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDistrict As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMemberType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFeesCategory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReleavingReason As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInformation1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInformation2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInformation3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBloodGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFeesMaster As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAccounts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInstallmentMaster As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFeesAmount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFeesCollection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFeesShedule As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddorLess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMemberFeesShedule As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOccupation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChangeFeesCategory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMemberReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFeesCategoryReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMiscellaneousFees As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFeesSheduleReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMemberFeesSheduleReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMemberFeesAddLessReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tblSchedule As System.Windows.Forms.ToolStripButton
    Friend WithEvents tblFeesCollection As System.Windows.Forms.ToolStripButton
    Friend WithEvents tblMiscellaneous As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuCollectionStatement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFeeWiseCollectionStatement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDueListSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDueListDetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMemberDueList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRegistration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMember As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMemberCertificates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSMS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSMSPackUserDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSMSPassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSMSFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCertificate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEasySMS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCertificatePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMembershipCertificate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelationship As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetOpeningAmount As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFeesRefund As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFeesRefundReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMemberLedger As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuOrganizationReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMemberwiseDCB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddressList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBirthdayReport As System.Windows.Forms.ToolStripMenuItem
End Class
