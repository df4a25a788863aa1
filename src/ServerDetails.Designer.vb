<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServerDetails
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
        Me.lblServerName = New System.Windows.Forms.Label
        Me.txtServerName = New System.Windows.Forms.TextBox
        Me.btnConnect = New System.Windows.Forms.Button
        Me.rtbDetails = New System.Windows.Forms.RichTextBox
        Me.lblHeader = New System.Windows.Forms.Label
        Me.cbDBList = New System.Windows.Forms.ComboBox
        Me.btnGetTableList = New System.Windows.Forms.Button
        Me.btnGetSprocList = New System.Windows.Forms.Button
        Me.lblObjList = New System.Windows.Forms.Label
        Me.lbObjectList = New System.Windows.Forms.ListBox
        Me.cbxExcludeSysObjects = New System.Windows.Forms.CheckBox
        Me.gbxListing = New System.Windows.Forms.GroupBox
        Me.BtnTriggers = New System.Windows.Forms.Button
        Me.btnViews = New System.Windows.Forms.Button
        Me.btnFunctions = New System.Windows.Forms.Button
        Me.btnGetJobList = New System.Windows.Forms.Button
        Me.btnScriptSelected = New System.Windows.Forms.Button
        Me.ChkWithDrop = New System.Windows.Forms.CheckBox
        Me.chkIncludePermissions = New System.Windows.Forms.CheckBox
        Me.gbxScripting = New System.Windows.Forms.GroupBox
        Me.tabctrlOptions = New System.Windows.Forms.TabControl
        Me.tabpageGeneral = New System.Windows.Forms.TabPage
        Me.chkDRIAll = New System.Windows.Forms.CheckBox
        Me.chkIndexes = New System.Windows.Forms.CheckBox
        Me.chkIncludeIfNotExists = New System.Windows.Forms.CheckBox
        Me.chkIncludeHeaders = New System.Windows.Forms.CheckBox
        Me.chkIncludeDatabaseContext = New System.Windows.Forms.CheckBox
        Me.tabpageJob = New System.Windows.Forms.TabPage
        Me.btnDisableJob = New System.Windows.Forms.Button
        Me.btnEnableJob = New System.Windows.Forms.Button
        Me.TabPageAdvanced = New System.Windows.Forms.TabPage
        Me.chkEnforceScriptingOptions = New System.Windows.Forms.CheckBox
        Me.chkIncludeCollation = New System.Windows.Forms.CheckBox
        Me.chkSchemaQualify = New System.Windows.Forms.CheckBox
        Me.lblDatabase = New System.Windows.Forms.Label
        Me.lblUserName = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.mtxtPassword = New System.Windows.Forms.MaskedTextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.chkUseIntegratedAuthentication = New System.Windows.Forms.CheckBox
        Me.gbxServerConnection = New System.Windows.Forms.GroupBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblNumDatabases = New System.Windows.Forms.Label
        Me.TabCtrlObjects = New System.Windows.Forms.TabControl
        Me.TabPageListing = New System.Windows.Forms.TabPage
        Me.pbmain = New System.Windows.Forms.ProgressBar
        Me.gbxListing.SuspendLayout()
        Me.gbxScripting.SuspendLayout()
        Me.tabctrlOptions.SuspendLayout()
        Me.tabpageGeneral.SuspendLayout()
        Me.tabpageJob.SuspendLayout()
        Me.TabPageAdvanced.SuspendLayout()
        Me.gbxServerConnection.SuspendLayout()
        Me.TabCtrlObjects.SuspendLayout()
        Me.TabPageListing.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblServerName
        '
        Me.lblServerName.AutoSize = True
        Me.lblServerName.Location = New System.Drawing.Point(11, 19)
        Me.lblServerName.Name = "lblServerName"
        Me.lblServerName.Size = New System.Drawing.Size(69, 13)
        Me.lblServerName.TabIndex = 0
        Me.lblServerName.Text = "Server Name"
        '
        'txtServerName
        '
        Me.txtServerName.Location = New System.Drawing.Point(80, 16)
        Me.txtServerName.Name = "txtServerName"
        Me.txtServerName.Size = New System.Drawing.Size(183, 20)
        Me.txtServerName.TabIndex = 1
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(284, 23)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(86, 44)
        Me.btnConnect.TabIndex = 3
        Me.btnConnect.Text = "&Connect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'rtbDetails
        '
        Me.rtbDetails.Location = New System.Drawing.Point(14, 110)
        Me.rtbDetails.Name = "rtbDetails"
        Me.rtbDetails.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.rtbDetails.Size = New System.Drawing.Size(354, 150)
        Me.rtbDetails.TabIndex = 7
        Me.rtbDetails.Text = Global.Microsoft.VisualBasic.ChrW(10) & "   ...All the server d" & _
            "etails are going to be here..."
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(251, 104)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(84, 12)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "SQL Server Details"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbDBList
        '
        Me.cbDBList.FormattingEnabled = True
        Me.cbDBList.Location = New System.Drawing.Point(114, 289)
        Me.cbDBList.Name = "cbDBList"
        Me.cbDBList.Size = New System.Drawing.Size(181, 21)
        Me.cbDBList.TabIndex = 1
        '
        'btnGetTableList
        '
        Me.btnGetTableList.Location = New System.Drawing.Point(13, 31)
        Me.btnGetTableList.Name = "btnGetTableList"
        Me.btnGetTableList.Size = New System.Drawing.Size(88, 26)
        Me.btnGetTableList.TabIndex = 2
        Me.btnGetTableList.Text = "Tables"
        Me.btnGetTableList.UseVisualStyleBackColor = True
        '
        'btnGetSprocList
        '
        Me.btnGetSprocList.Location = New System.Drawing.Point(13, 93)
        Me.btnGetSprocList.Name = "btnGetSprocList"
        Me.btnGetSprocList.Size = New System.Drawing.Size(88, 26)
        Me.btnGetSprocList.TabIndex = 3
        Me.btnGetSprocList.Text = "Sprocs"
        Me.btnGetSprocList.UseVisualStyleBackColor = True
        '
        'lblObjList
        '
        Me.lblObjList.AutoSize = True
        Me.lblObjList.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblObjList.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblObjList.ForeColor = System.Drawing.Color.Red
        Me.lblObjList.Location = New System.Drawing.Point(4, -2)
        Me.lblObjList.Name = "lblObjList"
        Me.lblObjList.Size = New System.Drawing.Size(52, 12)
        Me.lblObjList.TabIndex = 0
        Me.lblObjList.Text = "Object List:"
        '
        'lbObjectList
        '
        Me.lbObjectList.FormattingEnabled = True
        Me.lbObjectList.Location = New System.Drawing.Point(3, 12)
        Me.lbObjectList.Name = "lbObjectList"
        Me.lbObjectList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lbObjectList.Size = New System.Drawing.Size(383, 511)
        Me.lbObjectList.TabIndex = 8
        '
        'cbxExcludeSysObjects
        '
        Me.cbxExcludeSysObjects.AccessibleDescription = "NOTE: Including the SysObjects will make the list retrival alot faster than exclu" & _
            "ding them."
        Me.cbxExcludeSysObjects.AutoSize = True
        Me.cbxExcludeSysObjects.Location = New System.Drawing.Point(7, 54)
        Me.cbxExcludeSysObjects.Name = "cbxExcludeSysObjects"
        Me.cbxExcludeSysObjects.Size = New System.Drawing.Size(120, 17)
        Me.cbxExcludeSysObjects.TabIndex = 1
        Me.cbxExcludeSysObjects.Tag = ""
        Me.cbxExcludeSysObjects.Text = "Exclude SysObjects"
        Me.cbxExcludeSysObjects.UseVisualStyleBackColor = True
        '
        'gbxListing
        '
        Me.gbxListing.Controls.Add(Me.BtnTriggers)
        Me.gbxListing.Controls.Add(Me.btnViews)
        Me.gbxListing.Controls.Add(Me.btnFunctions)
        Me.gbxListing.Controls.Add(Me.btnGetJobList)
        Me.gbxListing.Controls.Add(Me.btnGetSprocList)
        Me.gbxListing.Controls.Add(Me.btnGetTableList)
        Me.gbxListing.Location = New System.Drawing.Point(275, 320)
        Me.gbxListing.Name = "gbxListing"
        Me.gbxListing.Size = New System.Drawing.Size(113, 237)
        Me.gbxListing.TabIndex = 2
        Me.gbxListing.TabStop = False
        Me.gbxListing.Text = "Get List"
        '
        'BtnTriggers
        '
        Me.BtnTriggers.Location = New System.Drawing.Point(13, 186)
        Me.BtnTriggers.Name = "BtnTriggers"
        Me.BtnTriggers.Size = New System.Drawing.Size(88, 26)
        Me.BtnTriggers.TabIndex = 6
        Me.BtnTriggers.Text = "Triggers"
        Me.BtnTriggers.UseVisualStyleBackColor = True
        '
        'btnViews
        '
        Me.btnViews.Location = New System.Drawing.Point(13, 62)
        Me.btnViews.Name = "btnViews"
        Me.btnViews.Size = New System.Drawing.Size(88, 26)
        Me.btnViews.TabIndex = 0
        Me.btnViews.Text = "Views"
        Me.btnViews.UseVisualStyleBackColor = True
        '
        'btnFunctions
        '
        Me.btnFunctions.Location = New System.Drawing.Point(13, 124)
        Me.btnFunctions.Name = "btnFunctions"
        Me.btnFunctions.Size = New System.Drawing.Size(88, 26)
        Me.btnFunctions.TabIndex = 5
        Me.btnFunctions.Text = "Functions"
        Me.btnFunctions.UseVisualStyleBackColor = True
        '
        'btnGetJobList
        '
        Me.btnGetJobList.Location = New System.Drawing.Point(13, 155)
        Me.btnGetJobList.Name = "btnGetJobList"
        Me.btnGetJobList.Size = New System.Drawing.Size(88, 26)
        Me.btnGetJobList.TabIndex = 4
        Me.btnGetJobList.Text = "Jobs"
        Me.btnGetJobList.UseVisualStyleBackColor = True
        '
        'btnScriptSelected
        '
        Me.btnScriptSelected.Location = New System.Drawing.Point(177, 21)
        Me.btnScriptSelected.Name = "btnScriptSelected"
        Me.btnScriptSelected.Size = New System.Drawing.Size(60, 48)
        Me.btnScriptSelected.TabIndex = 1
        Me.btnScriptSelected.Text = "Script Selected"
        Me.btnScriptSelected.UseVisualStyleBackColor = True
        '
        'ChkWithDrop
        '
        Me.ChkWithDrop.AutoSize = True
        Me.ChkWithDrop.Checked = True
        Me.ChkWithDrop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkWithDrop.Location = New System.Drawing.Point(16, 83)
        Me.ChkWithDrop.Name = "ChkWithDrop"
        Me.ChkWithDrop.Size = New System.Drawing.Size(87, 17)
        Me.ChkWithDrop.TabIndex = 2
        Me.ChkWithDrop.Text = "Script DROP"
        Me.ChkWithDrop.UseVisualStyleBackColor = True
        '
        'chkIncludePermissions
        '
        Me.chkIncludePermissions.AutoSize = True
        Me.chkIncludePermissions.Checked = True
        Me.chkIncludePermissions.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludePermissions.Location = New System.Drawing.Point(17, 38)
        Me.chkIncludePermissions.Name = "chkIncludePermissions"
        Me.chkIncludePermissions.Size = New System.Drawing.Size(119, 17)
        Me.chkIncludePermissions.TabIndex = 5
        Me.chkIncludePermissions.Text = "Include Permissions"
        Me.chkIncludePermissions.UseVisualStyleBackColor = True
        '
        'gbxScripting
        '
        Me.gbxScripting.Controls.Add(Me.tabctrlOptions)
        Me.gbxScripting.Location = New System.Drawing.Point(6, 319)
        Me.gbxScripting.Name = "gbxScripting"
        Me.gbxScripting.Size = New System.Drawing.Size(263, 237)
        Me.gbxScripting.TabIndex = 3
        Me.gbxScripting.TabStop = False
        Me.gbxScripting.Text = "Scripting Options"
        '
        'tabctrlOptions
        '
        Me.tabctrlOptions.Controls.Add(Me.tabpageGeneral)
        Me.tabctrlOptions.Controls.Add(Me.tabpageJob)
        Me.tabctrlOptions.Controls.Add(Me.TabPageAdvanced)
        Me.tabctrlOptions.Location = New System.Drawing.Point(6, 19)
        Me.tabctrlOptions.Name = "tabctrlOptions"
        Me.tabctrlOptions.SelectedIndex = 0
        Me.tabctrlOptions.Size = New System.Drawing.Size(251, 212)
        Me.tabctrlOptions.TabIndex = 0
        '
        'tabpageGeneral
        '
        Me.tabpageGeneral.Controls.Add(Me.btnScriptSelected)
        Me.tabpageGeneral.Controls.Add(Me.chkDRIAll)
        Me.tabpageGeneral.Controls.Add(Me.chkIndexes)
        Me.tabpageGeneral.Controls.Add(Me.chkIncludeIfNotExists)
        Me.tabpageGeneral.Controls.Add(Me.ChkWithDrop)
        Me.tabpageGeneral.Controls.Add(Me.chkIncludeHeaders)
        Me.tabpageGeneral.Controls.Add(Me.chkIncludeDatabaseContext)
        Me.tabpageGeneral.Controls.Add(Me.chkIncludePermissions)
        Me.tabpageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabpageGeneral.Name = "tabpageGeneral"
        Me.tabpageGeneral.Size = New System.Drawing.Size(243, 186)
        Me.tabpageGeneral.TabIndex = 4
        Me.tabpageGeneral.Text = "General"
        Me.tabpageGeneral.UseVisualStyleBackColor = True
        '
        'chkDRIAll
        '
        Me.chkDRIAll.AutoSize = True
        Me.chkDRIAll.Checked = True
        Me.chkDRIAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDRIAll.Location = New System.Drawing.Point(16, 153)
        Me.chkDRIAll.Name = "chkDRIAll"
        Me.chkDRIAll.Size = New System.Drawing.Size(91, 17)
        Me.chkDRIAll.TabIndex = 8
        Me.chkDRIAll.Text = "DRI All (Keys)"
        Me.chkDRIAll.UseVisualStyleBackColor = True
        '
        'chkIndexes
        '
        Me.chkIndexes.AutoSize = True
        Me.chkIndexes.Checked = True
        Me.chkIndexes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIndexes.Location = New System.Drawing.Point(16, 129)
        Me.chkIndexes.Name = "chkIndexes"
        Me.chkIndexes.Size = New System.Drawing.Size(63, 17)
        Me.chkIndexes.TabIndex = 7
        Me.chkIndexes.Text = "Indexes"
        Me.chkIndexes.UseVisualStyleBackColor = True
        '
        'chkIncludeIfNotExists
        '
        Me.chkIncludeIfNotExists.AutoSize = True
        Me.chkIncludeIfNotExists.Checked = True
        Me.chkIncludeIfNotExists.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeIfNotExists.Location = New System.Drawing.Point(17, 61)
        Me.chkIncludeIfNotExists.Name = "chkIncludeIfNotExists"
        Me.chkIncludeIfNotExists.Size = New System.Drawing.Size(120, 17)
        Me.chkIncludeIfNotExists.TabIndex = 6
        Me.chkIncludeIfNotExists.Text = "Include If Not Exists"
        Me.chkIncludeIfNotExists.UseVisualStyleBackColor = True
        '
        'chkIncludeHeaders
        '
        Me.chkIncludeHeaders.AutoSize = True
        Me.chkIncludeHeaders.Checked = True
        Me.chkIncludeHeaders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeHeaders.Location = New System.Drawing.Point(16, 106)
        Me.chkIncludeHeaders.Name = "chkIncludeHeaders"
        Me.chkIncludeHeaders.Size = New System.Drawing.Size(104, 17)
        Me.chkIncludeHeaders.TabIndex = 3
        Me.chkIncludeHeaders.Text = "Include Headers"
        Me.chkIncludeHeaders.UseVisualStyleBackColor = True
        '
        'chkIncludeDatabaseContext
        '
        Me.chkIncludeDatabaseContext.AutoSize = True
        Me.chkIncludeDatabaseContext.Checked = True
        Me.chkIncludeDatabaseContext.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeDatabaseContext.Location = New System.Drawing.Point(17, 15)
        Me.chkIncludeDatabaseContext.Name = "chkIncludeDatabaseContext"
        Me.chkIncludeDatabaseContext.Size = New System.Drawing.Size(146, 17)
        Me.chkIncludeDatabaseContext.TabIndex = 4
        Me.chkIncludeDatabaseContext.Text = "Include DatabaseContext"
        Me.chkIncludeDatabaseContext.UseVisualStyleBackColor = True
        '
        'tabpageJob
        '
        Me.tabpageJob.Controls.Add(Me.btnDisableJob)
        Me.tabpageJob.Controls.Add(Me.btnEnableJob)
        Me.tabpageJob.Location = New System.Drawing.Point(4, 22)
        Me.tabpageJob.Name = "tabpageJob"
        Me.tabpageJob.Size = New System.Drawing.Size(243, 186)
        Me.tabpageJob.TabIndex = 2
        Me.tabpageJob.Text = "Job"
        Me.tabpageJob.UseVisualStyleBackColor = True
        '
        'btnDisableJob
        '
        Me.btnDisableJob.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDisableJob.Location = New System.Drawing.Point(85, 97)
        Me.btnDisableJob.Name = "btnDisableJob"
        Me.btnDisableJob.Size = New System.Drawing.Size(75, 23)
        Me.btnDisableJob.TabIndex = 21
        Me.btnDisableJob.Text = "Disable Job"
        Me.btnDisableJob.UseVisualStyleBackColor = True
        '
        'btnEnableJob
        '
        Me.btnEnableJob.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEnableJob.Location = New System.Drawing.Point(85, 53)
        Me.btnEnableJob.Name = "btnEnableJob"
        Me.btnEnableJob.Size = New System.Drawing.Size(75, 23)
        Me.btnEnableJob.TabIndex = 20
        Me.btnEnableJob.Text = "Enable Job"
        Me.btnEnableJob.UseVisualStyleBackColor = True
        '
        'TabPageAdvanced
        '
        Me.TabPageAdvanced.Controls.Add(Me.chkEnforceScriptingOptions)
        Me.TabPageAdvanced.Controls.Add(Me.chkIncludeCollation)
        Me.TabPageAdvanced.Controls.Add(Me.chkSchemaQualify)
        Me.TabPageAdvanced.Controls.Add(Me.cbxExcludeSysObjects)
        Me.TabPageAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAdvanced.Name = "TabPageAdvanced"
        Me.TabPageAdvanced.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAdvanced.Size = New System.Drawing.Size(243, 186)
        Me.TabPageAdvanced.TabIndex = 6
        Me.TabPageAdvanced.Text = "Advanced"
        Me.TabPageAdvanced.UseVisualStyleBackColor = True
        '
        'chkEnforceScriptingOptions
        '
        Me.chkEnforceScriptingOptions.AutoSize = True
        Me.chkEnforceScriptingOptions.Location = New System.Drawing.Point(7, 77)
        Me.chkEnforceScriptingOptions.Name = "chkEnforceScriptingOptions"
        Me.chkEnforceScriptingOptions.Size = New System.Drawing.Size(140, 17)
        Me.chkEnforceScriptingOptions.TabIndex = 7
        Me.chkEnforceScriptingOptions.Text = "EnforceScriptingOptions"
        Me.chkEnforceScriptingOptions.UseVisualStyleBackColor = True
        '
        'chkIncludeCollation
        '
        Me.chkIncludeCollation.AutoSize = True
        Me.chkIncludeCollation.Location = New System.Drawing.Point(7, 31)
        Me.chkIncludeCollation.Name = "chkIncludeCollation"
        Me.chkIncludeCollation.Size = New System.Drawing.Size(104, 17)
        Me.chkIncludeCollation.TabIndex = 1
        Me.chkIncludeCollation.Text = "Include Collation"
        Me.chkIncludeCollation.UseVisualStyleBackColor = True
        '
        'chkSchemaQualify
        '
        Me.chkSchemaQualify.AutoSize = True
        Me.chkSchemaQualify.Location = New System.Drawing.Point(7, 7)
        Me.chkSchemaQualify.Name = "chkSchemaQualify"
        Me.chkSchemaQualify.Size = New System.Drawing.Size(100, 17)
        Me.chkSchemaQualify.TabIndex = 0
        Me.chkSchemaQualify.Text = "Schema Qualify"
        Me.chkSchemaQualify.UseVisualStyleBackColor = True
        '
        'lblDatabase
        '
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Location = New System.Drawing.Point(55, 293)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(53, 13)
        Me.lblDatabase.TabIndex = 0
        Me.lblDatabase.Text = "Database"
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(11, 60)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(60, 13)
        Me.lblUserName.TabIndex = 0
        Me.lblUserName.Text = "User Name"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(77, 57)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(186, 20)
        Me.txtUserName.TabIndex = 4
        '
        'mtxtPassword
        '
        Me.mtxtPassword.Location = New System.Drawing.Point(77, 79)
        Me.mtxtPassword.Name = "mtxtPassword"
        Me.mtxtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mtxtPassword.Size = New System.Drawing.Size(186, 20)
        Me.mtxtPassword.TabIndex = 5
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(11, 81)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblPassword.TabIndex = 0
        Me.lblPassword.Text = "Password"
        '
        'chkUseIntegratedAuthentication
        '
        Me.chkUseIntegratedAuthentication.AutoSize = True
        Me.chkUseIntegratedAuthentication.Checked = True
        Me.chkUseIntegratedAuthentication.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseIntegratedAuthentication.Location = New System.Drawing.Point(80, 38)
        Me.chkUseIntegratedAuthentication.Name = "chkUseIntegratedAuthentication"
        Me.chkUseIntegratedAuthentication.Size = New System.Drawing.Size(167, 17)
        Me.chkUseIntegratedAuthentication.TabIndex = 2
        Me.chkUseIntegratedAuthentication.Text = "Use Integrated Authentication"
        Me.chkUseIntegratedAuthentication.UseVisualStyleBackColor = True
        '
        'gbxServerConnection
        '
        Me.gbxServerConnection.Controls.Add(Me.btnExit)
        Me.gbxServerConnection.Controls.Add(Me.lblUserName)
        Me.gbxServerConnection.Controls.Add(Me.txtUserName)
        Me.gbxServerConnection.Controls.Add(Me.lblPassword)
        Me.gbxServerConnection.Controls.Add(Me.chkUseIntegratedAuthentication)
        Me.gbxServerConnection.Controls.Add(Me.lblHeader)
        Me.gbxServerConnection.Controls.Add(Me.lblServerName)
        Me.gbxServerConnection.Controls.Add(Me.txtServerName)
        Me.gbxServerConnection.Controls.Add(Me.mtxtPassword)
        Me.gbxServerConnection.Controls.Add(Me.btnConnect)
        Me.gbxServerConnection.Controls.Add(Me.rtbDetails)
        Me.gbxServerConnection.Location = New System.Drawing.Point(6, 1)
        Me.gbxServerConnection.Name = "gbxServerConnection"
        Me.gbxServerConnection.Size = New System.Drawing.Size(382, 273)
        Me.gbxServerConnection.TabIndex = 0
        Me.gbxServerConnection.TabStop = False
        Me.gbxServerConnection.Text = "Server Connection"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(284, 69)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(86, 23)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'lblNumDatabases
        '
        Me.lblNumDatabases.AutoSize = True
        Me.lblNumDatabases.Location = New System.Drawing.Point(301, 293)
        Me.lblNumDatabases.Name = "lblNumDatabases"
        Me.lblNumDatabases.Size = New System.Drawing.Size(10, 13)
        Me.lblNumDatabases.TabIndex = 0
        Me.lblNumDatabases.Text = "-"
        '
        'TabCtrlObjects
        '
        Me.TabCtrlObjects.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabCtrlObjects.Controls.Add(Me.TabPageListing)
        Me.TabCtrlObjects.Location = New System.Drawing.Point(394, 1)
        Me.TabCtrlObjects.Name = "TabCtrlObjects"
        Me.TabCtrlObjects.SelectedIndex = 0
        Me.TabCtrlObjects.Size = New System.Drawing.Size(397, 557)
        Me.TabCtrlObjects.TabIndex = 9
        '
        'TabPageListing
        '
        Me.TabPageListing.Controls.Add(Me.lblObjList)
        Me.TabPageListing.Controls.Add(Me.lbObjectList)
        Me.TabPageListing.Location = New System.Drawing.Point(4, 25)
        Me.TabPageListing.Name = "TabPageListing"
        Me.TabPageListing.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageListing.Size = New System.Drawing.Size(389, 528)
        Me.TabPageListing.TabIndex = 0
        Me.TabPageListing.Text = "Listing"
        Me.TabPageListing.UseVisualStyleBackColor = True
        '
        'pbmain
        '
        Me.pbmain.Location = New System.Drawing.Point(20, 267)
        Me.pbmain.Name = "pbmain"
        Me.pbmain.Size = New System.Drawing.Size(354, 16)
        Me.pbmain.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbmain.TabIndex = 9
        '
        'ServerDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(796, 564)
        Me.Controls.Add(Me.pbmain)
        Me.Controls.Add(Me.lblNumDatabases)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.gbxScripting)
        Me.Controls.Add(Me.gbxListing)
        Me.Controls.Add(Me.cbDBList)
        Me.Controls.Add(Me.TabCtrlObjects)
        Me.Controls.Add(Me.gbxServerConnection)
        Me.Name = "ServerDetails"
        Me.Text = "MS SQL Server Scripter -by SBrimevel (Brimevel.info)"
        Me.gbxListing.ResumeLayout(False)
        Me.gbxScripting.ResumeLayout(False)
        Me.tabctrlOptions.ResumeLayout(False)
        Me.tabpageGeneral.ResumeLayout(False)
        Me.tabpageGeneral.PerformLayout()
        Me.tabpageJob.ResumeLayout(False)
        Me.TabPageAdvanced.ResumeLayout(False)
        Me.TabPageAdvanced.PerformLayout()
        Me.gbxServerConnection.ResumeLayout(False)
        Me.gbxServerConnection.PerformLayout()
        Me.TabCtrlObjects.ResumeLayout(False)
        Me.TabPageListing.ResumeLayout(False)
        Me.TabPageListing.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblServerName As System.Windows.Forms.Label
    Friend WithEvents txtServerName As System.Windows.Forms.TextBox
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents rtbDetails As System.Windows.Forms.RichTextBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cbDBList As System.Windows.Forms.ComboBox
    Friend WithEvents btnGetTableList As System.Windows.Forms.Button
    Friend WithEvents btnGetSprocList As System.Windows.Forms.Button
    Friend WithEvents lblObjList As System.Windows.Forms.Label
    Friend WithEvents lbObjectList As System.Windows.Forms.ListBox
    Friend WithEvents cbxExcludeSysObjects As System.Windows.Forms.CheckBox
    Friend WithEvents gbxListing As System.Windows.Forms.GroupBox
    Friend WithEvents chkIncludePermissions As System.Windows.Forms.CheckBox
    Friend WithEvents ChkWithDrop As System.Windows.Forms.CheckBox
    Friend WithEvents gbxScripting As System.Windows.Forms.GroupBox
    Friend WithEvents btnScriptSelected As System.Windows.Forms.Button
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents btnGetJobList As System.Windows.Forms.Button
    Friend WithEvents btnFunctions As System.Windows.Forms.Button
    Friend WithEvents tabctrlOptions As System.Windows.Forms.TabControl
    Friend WithEvents tabpageJob As System.Windows.Forms.TabPage
    Friend WithEvents btnViews As System.Windows.Forms.Button
    Friend WithEvents tabpageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents chkIncludeDatabaseContext As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeHeaders As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeIfNotExists As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnforceScriptingOptions As System.Windows.Forms.CheckBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents mtxtPassword As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents chkUseIntegratedAuthentication As System.Windows.Forms.CheckBox
    Friend WithEvents gbxServerConnection As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumDatabases As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents TabCtrlObjects As System.Windows.Forms.TabControl
    Friend WithEvents TabPageListing As System.Windows.Forms.TabPage
    Friend WithEvents pbmain As System.Windows.Forms.ProgressBar
    Friend WithEvents TabPageAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents chkSchemaQualify As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeCollation As System.Windows.Forms.CheckBox
    Friend WithEvents chkDRIAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkIndexes As System.Windows.Forms.CheckBox
    Friend WithEvents BtnTriggers As System.Windows.Forms.Button
    Friend WithEvents btnDisableJob As System.Windows.Forms.Button
    Friend WithEvents btnEnableJob As System.Windows.Forms.Button

End Class
