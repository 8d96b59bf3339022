<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWelcomeScreen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWelcomeScreen))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblCurVer = New System.Windows.Forms.Label()
        Me.lblCurVerNum = New System.Windows.Forms.Label()
        Me.lblCloseTxt = New System.Windows.Forms.Label()
        Me.lblGettingStarted = New System.Windows.Forms.Label()
        Me.lblNewsHeader = New System.Windows.Forms.Label()
        Me.lblResourcesHeader = New System.Windows.Forms.Label()
        Me.lblRegistrationHeader = New System.Windows.Forms.Label()
        Me.lblLicensingHeader = New System.Windows.Forms.Label()
        Me.btnClearRegistration = New System.Windows.Forms.Button()
        Me.tmrMain = New System.Windows.Forms.Timer(Me.components)
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.grpClassicCaldeNex = New ctlNDImageGroup()
        Me.lblClassicCaldeNex = New System.Windows.Forms.Label()
        Me.grpLicensing = New ctlNDImageGroup()
        Me.lblProductTwo = New System.Windows.Forms.Label()
        Me.lblManageLicenses = New ctlNDRolloverLabel()
        Me.lblProductOne = New System.Windows.Forms.Label()
        Me.lblProductThree = New System.Windows.Forms.Label()
        Me.lblProductFour = New System.Windows.Forms.Label()
        Me.grpRegistration = New ctlNDImageGroup()
        Me.lblEmailAddress = New System.Windows.Forms.Label()
        Me.lblFullName = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.lblManageRegistration = New ctlNDRolloverLabel()
        Me.grpResources = New ctlNDImageGroup()
        Me.lblTechSupport = New ctlNDRolloverLabel()
        Me.lblHelpDoc = New ctlNDRolloverLabel()
        Me.lblOnlineTut = New ctlNDRolloverLabel()
        Me.lblUtilities = New ctlNDRolloverLabel()
        Me.grpNews = New ctlNDImageGroup()
        Me.lblViewOnlineContent = New ctlNDRolloverLabel()
        Me.lblNews4 = New ctlNDRolloverLabel()
        Me.lblNews3 = New ctlNDRolloverLabel()
        Me.lblNews2 = New ctlNDRolloverLabel()
        Me.lblNews1 = New ctlNDRolloverLabel()
        Me.btnNeuralBuilder = New ctlNDImageButton()
        Me.btnCaldeNex = New ctlNDImageButton()
        Me.btnNeuralExpert = New ctlNDImageButton()
        Me.btnInfinity = New ctlNDImageButton()
        Me.btnNS4XL = New ctlNDImageButton()
        Me.grpClassicCaldeNex.SuspendLayout()
        Me.grpLicensing.SuspendLayout()
        Me.grpRegistration.SuspendLayout()
        Me.grpResources.SuspendLayout()
        Me.grpNews.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.Location = New System.Drawing.Point(769, 519)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(22, 22)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "X"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblCurVer
        '
        Me.lblCurVer.AutoSize = True
        Me.lblCurVer.BackColor = System.Drawing.Color.Transparent
        Me.lblCurVer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurVer.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurVer.Location = New System.Drawing.Point(20, 519)
        Me.lblCurVer.Name = "lblCurVer"
        Me.lblCurVer.Size = New System.Drawing.Size(91, 13)
        Me.lblCurVer.TabIndex = 32
        Me.lblCurVer.Text = "Current Version:"
        '
        'lblCurVerNum
        '
        Me.lblCurVerNum.AutoSize = True
        Me.lblCurVerNum.BackColor = System.Drawing.Color.Transparent
        Me.lblCurVerNum.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurVerNum.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurVerNum.Location = New System.Drawing.Point(110, 519)
        Me.lblCurVerNum.Name = "lblCurVerNum"
        Me.lblCurVerNum.Size = New System.Drawing.Size(31, 13)
        Me.lblCurVerNum.TabIndex = 33
        Me.lblCurVerNum.Text = "7.0.0"
        '
        'lblCloseTxt
        '
        Me.lblCloseTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCloseTxt.AutoSize = True
        Me.lblCloseTxt.BackColor = System.Drawing.Color.Transparent
        Me.lblCloseTxt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCloseTxt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCloseTxt.ForeColor = System.Drawing.Color.DarkRed
        Me.lblCloseTxt.Location = New System.Drawing.Point(740, 525)
        Me.lblCloseTxt.Name = "lblCloseTxt"
        Me.lblCloseTxt.Size = New System.Drawing.Size(35, 13)
        Me.lblCloseTxt.TabIndex = 39
        Me.lblCloseTxt.Text = "Close"
        Me.lblCloseTxt.Visible = False
        '
        'lblGettingStarted
        '
        Me.lblGettingStarted.AutoSize = True
        Me.lblGettingStarted.Font = New System.Drawing.Font("Segoe UI Semibold", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGettingStarted.Location = New System.Drawing.Point(18, 106)
        Me.lblGettingStarted.Name = "lblGettingStarted"
        Me.lblGettingStarted.Size = New System.Drawing.Size(161, 30)
        Me.lblGettingStarted.TabIndex = 40
        Me.lblGettingStarted.Text = "Getting Started"
        '
        'lblNewsHeader
        '
        Me.lblNewsHeader.AutoSize = True
        Me.lblNewsHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewsHeader.Location = New System.Drawing.Point(19, 250)
        Me.lblNewsHeader.Name = "lblNewsHeader"
        Me.lblNewsHeader.Size = New System.Drawing.Size(89, 20)
        Me.lblNewsHeader.TabIndex = 41
        Me.lblNewsHeader.Text = "Latest News"
        '
        'lblResourcesHeader
        '
        Me.lblResourcesHeader.AutoSize = True
        Me.lblResourcesHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResourcesHeader.Location = New System.Drawing.Point(401, 250)
        Me.lblResourcesHeader.Name = "lblResourcesHeader"
        Me.lblResourcesHeader.Size = New System.Drawing.Size(77, 20)
        Me.lblResourcesHeader.TabIndex = 42
        Me.lblResourcesHeader.Text = "Resources"
        '
        'lblRegistrationHeader
        '
        Me.lblRegistrationHeader.AutoSize = True
        Me.lblRegistrationHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegistrationHeader.Location = New System.Drawing.Point(19, 389)
        Me.lblRegistrationHeader.Name = "lblRegistrationHeader"
        Me.lblRegistrationHeader.Size = New System.Drawing.Size(206, 20)
        Me.lblRegistrationHeader.TabIndex = 43
        Me.lblRegistrationHeader.Text = "This Product is Registered to:"
        '
        'lblLicensingHeader
        '
        Me.lblLicensingHeader.AutoSize = True
        Me.lblLicensingHeader.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicensingHeader.Location = New System.Drawing.Point(401, 389)
        Me.lblLicensingHeader.Name = "lblLicensingHeader"
        Me.lblLicensingHeader.Size = New System.Drawing.Size(130, 20)
        Me.lblLicensingHeader.TabIndex = 44
        Me.lblLicensingHeader.Text = "Product Licensing"
        '
        'btnClearRegistration
        '
        Me.btnClearRegistration.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearRegistration.Location = New System.Drawing.Point(322, 525)
        Me.btnClearRegistration.Name = "btnClearRegistration"
        Me.btnClearRegistration.Size = New System.Drawing.Size(157, 23)
        Me.btnClearRegistration.TabIndex = 45
        Me.btnClearRegistration.Text = "ND: Clear Registration"
        Me.btnClearRegistration.UseVisualStyleBackColor = True
        Me.btnClearRegistration.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Blue
        Me.lblStatus.Location = New System.Drawing.Point(20, 534)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(714, 14)
        Me.lblStatus.TabIndex = 52
        Me.lblStatus.Text = "Status"
        Me.lblStatus.Visible = False
        '
        'grpClassicCaldeNex
        '
        Me.grpClassicCaldeNex.BackColor = System.Drawing.Color.WhiteSmoke
        Me.grpClassicCaldeNex.Controls.Add(Me.lblClassicCaldeNex)
        Me.grpClassicCaldeNex.Location = New System.Drawing.Point(405, 142)
        Me.grpClassicCaldeNex.Name = "grpClassicCaldeNex"
        Me.grpClassicCaldeNex.Size = New System.Drawing.Size(371, 30)
        Me.grpClassicCaldeNex.TabIndex = 51
        Me.grpClassicCaldeNex.TabStop = False
        '
        'lblClassicCaldeNex
        '
        Me.lblClassicCaldeNex.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblClassicCaldeNex.BackColor = System.Drawing.Color.Transparent
        Me.lblClassicCaldeNex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClassicCaldeNex.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClassicCaldeNex.Location = New System.Drawing.Point(6, 4)
        Me.lblClassicCaldeNex.Name = "lblClassicCaldeNex"
        Me.lblClassicCaldeNex.Size = New System.Drawing.Size(359, 23)
        Me.lblClassicCaldeNex.TabIndex = 30
        Me.lblClassicCaldeNex.Text = "Classic CaldeNex"
        Me.lblClassicCaldeNex.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'grpLicensing
        '
        Me.grpLicensing.BackgroundImage = Global.WelbeRa.My.Resources.Resources.contentBGEdit
        Me.grpLicensing.Controls.Add(Me.lblProductTwo)
        Me.grpLicensing.Controls.Add(Me.lblManageLicenses)
        Me.grpLicensing.Controls.Add(Me.lblProductOne)
        Me.grpLicensing.Controls.Add(Me.lblProductThree)
        Me.grpLicensing.Controls.Add(Me.lblProductFour)
        Me.grpLicensing.Location = New System.Drawing.Point(406, 412)
        Me.grpLicensing.Name = "grpLicensing"
        Me.grpLicensing.Size = New System.Drawing.Size(370, 100)
        Me.grpLicensing.TabIndex = 50
        Me.grpLicensing.TabStop = False
        '
        'lblProductTwo
        '
        Me.lblProductTwo.AutoSize = True
        Me.lblProductTwo.BackColor = System.Drawing.Color.Transparent
        Me.lblProductTwo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductTwo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductTwo.Location = New System.Drawing.Point(8, 27)
        Me.lblProductTwo.Name = "lblProductTwo"
        Me.lblProductTwo.Size = New System.Drawing.Size(71, 13)
        Me.lblProductTwo.TabIndex = 36
        Me.lblProductTwo.Text = "Product Two"
        Me.lblProductTwo.Visible = False
        '
        'lblManageLicenses
        '
        Me.lblManageLicenses.BackColor = System.Drawing.Color.Transparent
        Me.lblManageLicenses.ChangeColorOnRollover = True
        Me.lblManageLicenses.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblManageLicenses.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblManageLicenses.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblManageLicenses.Location = New System.Drawing.Point(6, 78)
        Me.lblManageLicenses.Name = "lblManageLicenses"
        Me.lblManageLicenses.Size = New System.Drawing.Size(358, 19)
        Me.lblManageLicenses.TabIndex = 34
        Me.lblManageLicenses.Text = "Manage Licenses"
        Me.lblManageLicenses.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProductOne
        '
        Me.lblProductOne.AutoSize = True
        Me.lblProductOne.BackColor = System.Drawing.Color.Transparent
        Me.lblProductOne.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductOne.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductOne.Location = New System.Drawing.Point(8, 9)
        Me.lblProductOne.Name = "lblProductOne"
        Me.lblProductOne.Size = New System.Drawing.Size(58, 13)
        Me.lblProductOne.TabIndex = 35
        Me.lblProductOne.Text = "Loading..."
        '
        'lblProductThree
        '
        Me.lblProductThree.AutoSize = True
        Me.lblProductThree.BackColor = System.Drawing.Color.Transparent
        Me.lblProductThree.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductThree.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductThree.Location = New System.Drawing.Point(8, 45)
        Me.lblProductThree.Name = "lblProductThree"
        Me.lblProductThree.Size = New System.Drawing.Size(78, 13)
        Me.lblProductThree.TabIndex = 37
        Me.lblProductThree.Text = "Product Three"
        Me.lblProductThree.Visible = False
        '
        'lblProductFour
        '
        Me.lblProductFour.AutoSize = True
        Me.lblProductFour.BackColor = System.Drawing.Color.Transparent
        Me.lblProductFour.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductFour.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductFour.Location = New System.Drawing.Point(8, 63)
        Me.lblProductFour.Name = "lblProductFour"
        Me.lblProductFour.Size = New System.Drawing.Size(74, 13)
        Me.lblProductFour.TabIndex = 38
        Me.lblProductFour.Text = "Product Four"
        Me.lblProductFour.Visible = False
        '
        'grpRegistration
        '
        Me.grpRegistration.BackgroundImage = Global.WelbeRa.My.Resources.Resources.contentBGEdit
        Me.grpRegistration.Controls.Add(Me.lblEmailAddress)
        Me.grpRegistration.Controls.Add(Me.lblFullName)
        Me.grpRegistration.Controls.Add(Me.lblCompany)
        Me.grpRegistration.Controls.Add(Me.lblManageRegistration)
        Me.grpRegistration.Location = New System.Drawing.Point(23, 412)
        Me.grpRegistration.Name = "grpRegistration"
        Me.grpRegistration.Size = New System.Drawing.Size(370, 100)
        Me.grpRegistration.TabIndex = 49
        Me.grpRegistration.TabStop = False
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.AutoSize = True
        Me.lblEmailAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblEmailAddress.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEmailAddress.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmailAddress.Location = New System.Drawing.Point(6, 45)
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.lblEmailAddress.Size = New System.Drawing.Size(78, 13)
        Me.lblEmailAddress.TabIndex = 27
        Me.lblEmailAddress.Text = "Email Address"
        Me.lblEmailAddress.Visible = False
        '
        'lblFullName
        '
        Me.lblFullName.AutoSize = True
        Me.lblFullName.BackColor = System.Drawing.Color.Transparent
        Me.lblFullName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFullName.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFullName.Location = New System.Drawing.Point(6, 9)
        Me.lblFullName.Name = "lblFullName"
        Me.lblFullName.Size = New System.Drawing.Size(58, 13)
        Me.lblFullName.TabIndex = 25
        Me.lblFullName.Text = "Loading..."
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.BackColor = System.Drawing.Color.Transparent
        Me.lblCompany.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCompany.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompany.Location = New System.Drawing.Point(6, 27)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(87, 13)
        Me.lblCompany.TabIndex = 26
        Me.lblCompany.Text = "Company Name"
        Me.lblCompany.Visible = False
        '
        'lblManageRegistration
        '
        Me.lblManageRegistration.BackColor = System.Drawing.Color.Transparent
        Me.lblManageRegistration.ChangeColorOnRollover = True
        Me.lblManageRegistration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblManageRegistration.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblManageRegistration.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblManageRegistration.Location = New System.Drawing.Point(6, 78)
        Me.lblManageRegistration.Name = "lblManageRegistration"
        Me.lblManageRegistration.Size = New System.Drawing.Size(358, 19)
        Me.lblManageRegistration.TabIndex = 28
        Me.lblManageRegistration.Text = "Change Registration"
        Me.lblManageRegistration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpResources
        '
        Me.grpResources.BackgroundImage = Global.WelbeRa.My.Resources.Resources.contentBGEdit
        Me.grpResources.Controls.Add(Me.lblTechSupport)
        Me.grpResources.Controls.Add(Me.lblHelpDoc)
        Me.grpResources.Controls.Add(Me.lblOnlineTut)
        Me.grpResources.Controls.Add(Me.lblUtilities)
        Me.grpResources.Location = New System.Drawing.Point(406, 273)
        Me.grpResources.Name = "grpResources"
        Me.grpResources.Size = New System.Drawing.Size(370, 100)
        Me.grpResources.TabIndex = 48
        Me.grpResources.TabStop = False
        '
        'lblTechSupport
        '
        Me.lblTechSupport.AutoSize = True
        Me.lblTechSupport.BackColor = System.Drawing.Color.Transparent
        Me.lblTechSupport.ChangeColorOnRollover = True
        Me.lblTechSupport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTechSupport.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTechSupport.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblTechSupport.Location = New System.Drawing.Point(8, 41)
        Me.lblTechSupport.Name = "lblTechSupport"
        Me.lblTechSupport.Size = New System.Drawing.Size(99, 13)
        Me.lblTechSupport.TabIndex = 20
        Me.lblTechSupport.Text = "Technical Support"
        '
        'lblHelpDoc
        '
        Me.lblHelpDoc.AutoSize = True
        Me.lblHelpDoc.BackColor = System.Drawing.Color.Transparent
        Me.lblHelpDoc.ChangeColorOnRollover = True
        Me.lblHelpDoc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblHelpDoc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpDoc.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblHelpDoc.Location = New System.Drawing.Point(8, 7)
        Me.lblHelpDoc.Name = "lblHelpDoc"
        Me.lblHelpDoc.Size = New System.Drawing.Size(114, 13)
        Me.lblHelpDoc.TabIndex = 18
        Me.lblHelpDoc.Text = "Help Documentation"
        '
        'lblOnlineTut
        '
        Me.lblOnlineTut.AutoSize = True
        Me.lblOnlineTut.BackColor = System.Drawing.Color.Transparent
        Me.lblOnlineTut.ChangeColorOnRollover = True
        Me.lblOnlineTut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOnlineTut.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnlineTut.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblOnlineTut.Location = New System.Drawing.Point(8, 24)
        Me.lblOnlineTut.Name = "lblOnlineTut"
        Me.lblOnlineTut.Size = New System.Drawing.Size(89, 13)
        Me.lblOnlineTut.TabIndex = 19
        Me.lblOnlineTut.Text = "Online Tutorials"
        '
        'lblUtilities
        '
        Me.lblUtilities.AutoSize = True
        Me.lblUtilities.BackColor = System.Drawing.Color.Transparent
        Me.lblUtilities.ChangeColorOnRollover = True
        Me.lblUtilities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUtilities.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUtilities.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblUtilities.Location = New System.Drawing.Point(8, 58)
        Me.lblUtilities.Name = "lblUtilities"
        Me.lblUtilities.Size = New System.Drawing.Size(46, 13)
        Me.lblUtilities.TabIndex = 21
        Me.lblUtilities.Text = "Utilities"
        '
        'grpNews
        '
        Me.grpNews.BackgroundImage = Global.WelbeRa.My.Resources.Resources.contentBGEdit
        Me.grpNews.Controls.Add(Me.lblViewOnlineContent)
        Me.grpNews.Controls.Add(Me.lblNews4)
        Me.grpNews.Controls.Add(Me.lblNews3)
        Me.grpNews.Controls.Add(Me.lblNews2)
        Me.grpNews.Controls.Add(Me.lblNews1)
        Me.grpNews.Location = New System.Drawing.Point(23, 273)
        Me.grpNews.Name = "grpNews"
        Me.grpNews.Size = New System.Drawing.Size(370, 100)
        Me.grpNews.TabIndex = 47
        Me.grpNews.TabStop = False
        '
        'lblViewOnlineContent
        '
        Me.lblViewOnlineContent.BackColor = System.Drawing.Color.Transparent
        Me.lblViewOnlineContent.ChangeColorOnRollover = True
        Me.lblViewOnlineContent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblViewOnlineContent.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblViewOnlineContent.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblViewOnlineContent.Location = New System.Drawing.Point(6, 81)
        Me.lblViewOnlineContent.Name = "lblViewOnlineContent"
        Me.lblViewOnlineContent.Size = New System.Drawing.Size(358, 19)
        Me.lblViewOnlineContent.TabIndex = 33
        Me.lblViewOnlineContent.Text = "View All Online Content"
        Me.lblViewOnlineContent.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNews4
        '
        Me.lblNews4.AutoSize = True
        Me.lblNews4.BackColor = System.Drawing.Color.Transparent
        Me.lblNews4.ChangeColorOnRollover = True
        Me.lblNews4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNews4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNews4.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblNews4.Location = New System.Drawing.Point(6, 58)
        Me.lblNews4.Name = "lblNews4"
        Me.lblNews4.Size = New System.Drawing.Size(62, 13)
        Me.lblNews4.TabIndex = 32
        Me.lblNews4.Text = "News Four"
        Me.lblNews4.Visible = False
        '
        'lblNews3
        '
        Me.lblNews3.AutoSize = True
        Me.lblNews3.BackColor = System.Drawing.Color.Transparent
        Me.lblNews3.ChangeColorOnRollover = True
        Me.lblNews3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNews3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNews3.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblNews3.Location = New System.Drawing.Point(6, 41)
        Me.lblNews3.Name = "lblNews3"
        Me.lblNews3.Size = New System.Drawing.Size(66, 13)
        Me.lblNews3.TabIndex = 31
        Me.lblNews3.Text = "News Three"
        Me.lblNews3.Visible = False
        '
        'lblNews2
        '
        Me.lblNews2.AutoSize = True
        Me.lblNews2.BackColor = System.Drawing.Color.Transparent
        Me.lblNews2.ChangeColorOnRollover = True
        Me.lblNews2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNews2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNews2.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblNews2.Location = New System.Drawing.Point(6, 24)
        Me.lblNews2.Name = "lblNews2"
        Me.lblNews2.Size = New System.Drawing.Size(59, 13)
        Me.lblNews2.TabIndex = 30
        Me.lblNews2.Text = "News Two"
        Me.lblNews2.Visible = False
        '
        'lblNews1
        '
        Me.lblNews1.AutoSize = True
        Me.lblNews1.BackColor = System.Drawing.Color.Transparent
        Me.lblNews1.ChangeColorOnRollover = True
        Me.lblNews1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNews1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNews1.ForeColorRollover = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.lblNews1.Location = New System.Drawing.Point(6, 7)
        Me.lblNews1.Name = "lblNews1"
        Me.lblNews1.Size = New System.Drawing.Size(58, 13)
        Me.lblNews1.TabIndex = 29
        Me.lblNews1.Text = "Loading..."
        '
        'btnNeuralBuilder
        '
        Me.btnNeuralBuilder.BackgroundImage = Global.WelbeRa.My.Resources.Resources.classicnsUpEdit
        Me.btnNeuralBuilder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnNeuralBuilder.BackgroundRolloverImage = Global.WelbeRa.My.Resources.Resources.classicnsHoverEdit
        Me.btnNeuralBuilder.FlatAppearance.BorderSize = 0
        Me.btnNeuralBuilder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNeuralBuilder.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNeuralBuilder.Location = New System.Drawing.Point(540, 178)
        Me.btnNeuralBuilder.Name = "btnNeuralBuilder"
        Me.btnNeuralBuilder.Size = New System.Drawing.Size(102, 66)
        Me.btnNeuralBuilder.TabIndex = 8
        Me.btnNeuralBuilder.Text = "NeuralBuilder" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wizard"
        Me.btnNeuralBuilder.UseVisualStyleBackColor = True
        '
        'btnCaldeNex
        '
        Me.btnCaldeNex.BackgroundImage = Global.WelbeRa.My.Resources.Resources.classicnsUpEdit
        Me.btnCaldeNex.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCaldeNex.BackgroundRolloverImage = Global.WelbeRa.My.Resources.Resources.classicnsHoverEdit
        Me.btnCaldeNex.FlatAppearance.BorderSize = 0
        Me.btnCaldeNex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCaldeNex.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCaldeNex.Location = New System.Drawing.Point(674, 178)
        Me.btnCaldeNex.Name = "btnCaldeNex"
        Me.btnCaldeNex.Size = New System.Drawing.Size(102, 66)
        Me.btnCaldeNex.TabIndex = 7
        Me.btnCaldeNex.Text = "Launch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CaldeNex"
        Me.btnCaldeNex.UseVisualStyleBackColor = True
        '
        'btnNeuralExpert
        '
        Me.btnNeuralExpert.BackgroundImage = Global.WelbeRa.My.Resources.Resources.classicnsUpEdit
        Me.btnNeuralExpert.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnNeuralExpert.BackgroundRolloverImage = Global.WelbeRa.My.Resources.Resources.classicnsHoverEdit
        Me.btnNeuralExpert.FlatAppearance.BorderSize = 0
        Me.btnNeuralExpert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNeuralExpert.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNeuralExpert.Location = New System.Drawing.Point(405, 178)
        Me.btnNeuralExpert.Name = "btnNeuralExpert"
        Me.btnNeuralExpert.Size = New System.Drawing.Size(102, 66)
        Me.btnNeuralExpert.TabIndex = 6
        Me.btnNeuralExpert.Text = "NeuralExpert" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wizard"
        Me.btnNeuralExpert.UseVisualStyleBackColor = True
        '
        'btnInfinity
        '
        Me.btnInfinity.BackgroundImage = Global.WelbeRa.My.Resources.Resources.nsinfEdit
        Me.btnInfinity.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnInfinity.BackgroundRolloverImage = Global.WelbeRa.My.Resources.Resources.nsinfHoverEdit
        Me.btnInfinity.FlatAppearance.BorderSize = 0
        Me.btnInfinity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfinity.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInfinity.Location = New System.Drawing.Point(211, 142)
        Me.btnInfinity.Name = "btnInfinity"
        Me.btnInfinity.Size = New System.Drawing.Size(182, 102)
        Me.btnInfinity.TabIndex = 4
        Me.btnInfinity.Text = "Launch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CaldeNex " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Infinity"
        Me.btnInfinity.UseVisualStyleBackColor = True
        '
        'btnNS4XL
        '
        Me.btnNS4XL.BackgroundImage = Global.WelbeRa.My.Resources.Resources.ns4xlEdit
        Me.btnNS4XL.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnNS4XL.BackgroundRolloverImage = Global.WelbeRa.My.Resources.Resources.ns4xlHoverEdit
        Me.btnNS4XL.FlatAppearance.BorderSize = 0
        Me.btnNS4XL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNS4XL.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNS4XL.Location = New System.Drawing.Point(23, 142)
        Me.btnNS4XL.Name = "btnNS4XL"
        Me.btnNS4XL.Size = New System.Drawing.Size(182, 102)
        Me.btnNS4XL.TabIndex = 3
        Me.btnNS4XL.Text = "Launch Excel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CaldeNex"
        Me.btnNS4XL.UseVisualStyleBackColor = True
        '
        'frmWelcomeScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(800, 550)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.grpClassicCaldeNex)
        Me.Controls.Add(Me.grpLicensing)
        Me.Controls.Add(Me.grpRegistration)
        Me.Controls.Add(Me.grpResources)
        Me.Controls.Add(Me.grpNews)
        Me.Controls.Add(Me.btnClearRegistration)
        Me.Controls.Add(Me.lblLicensingHeader)
        Me.Controls.Add(Me.lblRegistrationHeader)
        Me.Controls.Add(Me.lblResourcesHeader)
        Me.Controls.Add(Me.lblCloseTxt)
        Me.Controls.Add(Me.lblCurVerNum)
        Me.Controls.Add(Me.lblCurVer)
        Me.Controls.Add(Me.btnNeuralBuilder)
        Me.Controls.Add(Me.btnCaldeNex)
        Me.Controls.Add(Me.btnNeuralExpert)
        Me.Controls.Add(Me.btnInfinity)
        Me.Controls.Add(Me.btnNS4XL)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblGettingStarted)
        Me.Controls.Add(Me.lblNewsHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWelcomeScreen"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CaldeNex Launcher"
        Me.grpClassicCaldeNex.ResumeLayout(False)
        Me.grpLicensing.ResumeLayout(False)
        Me.grpLicensing.PerformLayout()
        Me.grpRegistration.ResumeLayout(False)
        Me.grpRegistration.PerformLayout()
        Me.grpResources.ResumeLayout(False)
        Me.grpResources.PerformLayout()
        Me.grpNews.ResumeLayout(False)
        Me.grpNews.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnNeuralExpert As ctlNDImageButton
    Friend WithEvents btnCaldeNex As ctlNDImageButton
    Friend WithEvents btnNeuralBuilder As ctlNDImageButton
    Friend WithEvents lblHelpDoc As ctlNDRolloverLabel
    Friend WithEvents lblOnlineTut As ctlNDRolloverLabel
    Friend WithEvents lblTechSupport As ctlNDRolloverLabel
    Friend WithEvents lblUtilities As ctlNDRolloverLabel
    Friend WithEvents lblFullName As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblEmailAddress As System.Windows.Forms.Label
    Friend WithEvents lblManageRegistration As ctlNDRolloverLabel
    Friend WithEvents lblNews1 As ctlNDRolloverLabel
    Friend WithEvents lblNews2 As ctlNDRolloverLabel
    Friend WithEvents lblNews3 As ctlNDRolloverLabel
    Friend WithEvents lblCurVer As System.Windows.Forms.Label
    Friend WithEvents lblCurVerNum As System.Windows.Forms.Label
    Friend WithEvents lblProductOne As System.Windows.Forms.Label
    Friend WithEvents lblProductTwo As System.Windows.Forms.Label
    Friend WithEvents lblProductThree As System.Windows.Forms.Label
    Friend WithEvents lblProductFour As System.Windows.Forms.Label
    Friend WithEvents lblCloseTxt As System.Windows.Forms.Label
    Friend WithEvents lblGettingStarted As System.Windows.Forms.Label
    Friend WithEvents lblNewsHeader As System.Windows.Forms.Label
    Friend WithEvents lblResourcesHeader As System.Windows.Forms.Label
    Friend WithEvents lblRegistrationHeader As System.Windows.Forms.Label
    Friend WithEvents lblLicensingHeader As System.Windows.Forms.Label
    Friend WithEvents btnClearRegistration As System.Windows.Forms.Button
    Friend WithEvents btnNS4XL As ctlNDImageButton
    Friend WithEvents btnInfinity As ctlNDImageButton
    Friend WithEvents grpNews As ctlNDImageGroup
    Friend WithEvents grpResources As ctlNDImageGroup
    Friend WithEvents grpRegistration As ctlNDImageGroup
    Friend WithEvents grpLicensing As ctlNDImageGroup
    Friend WithEvents grpClassicCaldeNex As ctlNDImageGroup
    Friend WithEvents lblClassicCaldeNex As System.Windows.Forms.Label
    Friend WithEvents lblNews4 As ctlNDRolloverLabel
    Friend WithEvents lblViewOnlineContent As ctlNDRolloverLabel
    Friend WithEvents lblManageLicenses As ctlNDRolloverLabel
    Friend WithEvents tmrMain As System.Windows.Forms.Timer
    Friend WithEvents lblStatus As Label
End Class
