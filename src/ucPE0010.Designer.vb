<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPE0010
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.tabSelection = New System.Windows.Forms.TabControl
        Me.pageMain = New System.Windows.Forms.TabPage
        Me.grpGroupBox = New System.Windows.Forms.GroupBox
        Me.lblReptName = New System.Windows.Forms.Label
        Me.qcboSortBy = New TELTANORSystem.GUI.Controls.TELTANORComboBox
        Me.lblFromDate = New System.Windows.Forms.Label
        Me.qdatFromDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.qdatToDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
        Me.qcboExtractBy = New TELTANORSystem.GUI.Controls.TELTANORComboBox
        Me.lblSortBy = New System.Windows.Forms.Label
        Me.qtxtReportName = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.lblToDate = New System.Windows.Forms.Label
        Me.pageAccounts = New System.Windows.Forms.TabPage
        Me.UcAccountSelection1 = New ValdeTro.ucAccountSelection
        Me.pageSorts = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.qcbBreak = New TELTANORSystem.GUI.Controls.TELTANORComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.qbttnSorts = New System.Windows.Forms.Button
        Me.qtxtSort03 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort04 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort05 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort06 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort07 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort08 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort09 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort10 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort11 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort12 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort13 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort14 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort15 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort16 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort02 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.qtxtSort01 = New TELTANORSystem.GUI.Controls.TELTANORTextBox
        Me.tabSelection.SuspendLayout()
        Me.pageMain.SuspendLayout()
        Me.grpGroupBox.SuspendLayout()
        Me.pageAccounts.SuspendLayout()
        Me.pageSorts.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabSelection
        '
        Me.tabSelection.Controls.Add(Me.pageMain)
        Me.tabSelection.Controls.Add(Me.pageAccounts)
        Me.tabSelection.Controls.Add(Me.pageSorts)
        Me.tabSelection.Location = New System.Drawing.Point(9, 10)
        Me.tabSelection.Name = "tabSelection"
        Me.tabSelection.SelectedIndex = 0
        Me.tabSelection.Size = New System.Drawing.Size(633, 407)
        Me.tabSelection.TabIndex = 0
        '
        'pageMain
        '
        Me.pageMain.Controls.Add(Me.grpGroupBox)
        Me.pageMain.Location = New System.Drawing.Point(4, 22)
        Me.pageMain.Name = "pageMain"
        Me.pageMain.Padding = New System.Windows.Forms.Padding(3)
        Me.pageMain.Size = New System.Drawing.Size(625, 381)
        Me.pageMain.TabIndex = 0
        Me.pageMain.Text = "Main Selection"
        Me.pageMain.UseVisualStyleBackColor = True
        '
        'grpGroupBox
        '
        Me.grpGroupBox.Controls.Add(Me.lblReptName)
        Me.grpGroupBox.Controls.Add(Me.qcboSortBy)
        Me.grpGroupBox.Controls.Add(Me.lblFromDate)
        Me.grpGroupBox.Controls.Add(Me.qdatFromDate)
        Me.grpGroupBox.Controls.Add(Me.Label1)
        Me.grpGroupBox.Controls.Add(Me.qdatToDate)
        Me.grpGroupBox.Controls.Add(Me.qcboExtractBy)
        Me.grpGroupBox.Controls.Add(Me.lblSortBy)
        Me.grpGroupBox.Controls.Add(Me.qtxtReportName)
        Me.grpGroupBox.Controls.Add(Me.lblToDate)
        Me.grpGroupBox.Location = New System.Drawing.Point(6, 6)
        Me.grpGroupBox.Name = "grpGroupBox"
        Me.grpGroupBox.Size = New System.Drawing.Size(466, 185)
        Me.grpGroupBox.TabIndex = 7
        Me.grpGroupBox.TabStop = False
        '
        'lblReptName
        '
        Me.lblReptName.AutoSize = True
        Me.lblReptName.Location = New System.Drawing.Point(37, 27)
        Me.lblReptName.Name = "lblReptName"
        Me.lblReptName.Size = New System.Drawing.Size(68, 13)
        Me.lblReptName.TabIndex = 62
        Me.lblReptName.Text = "Report Title :"
        '
        'qcboSortBy
        '
        Me.qcboSortBy.AssociateLabel = Nothing
        Me.qcboSortBy.AssociateLabelAutoSize = False
        Me.qcboSortBy.AssociateLabelHighlightOnFocus = False
        Me.qcboSortBy.AssociateLabelPadding = 0
        Me.qcboSortBy.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcboSortBy.AssociateLabelText = Nothing
        Me.qcboSortBy.BackColor = System.Drawing.Color.White
        Me.qcboSortBy.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcboSortBy.Editable = True
        Me.qcboSortBy.FormattingEnabled = True
        Me.qcboSortBy.GrowOnGotFocus = False
        Me.qcboSortBy.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcboSortBy.HasAssociateLabel = False
        Me.qcboSortBy.IsMasterFile = False
        Me.qcboSortBy.Items.AddRange(New Object() {"1 - Date", "2 - Date Entered"})
        Me.qcboSortBy.Location = New System.Drawing.Point(121, 76)
        Me.qcboSortBy.Name = "qcboSortBy"
        Me.qcboSortBy.Size = New System.Drawing.Size(120, 21)
        Me.qcboSortBy.TabIndex = 3
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Location = New System.Drawing.Point(43, 109)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(62, 13)
        Me.lblFromDate.TabIndex = 186
        Me.lblFromDate.Text = "From Date :"
        Me.lblFromDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qdatFromDate
        '
        Me.qdatFromDate.AssociateLabel = Nothing
        Me.qdatFromDate.AssociateLabelAutoSize = False
        Me.qdatFromDate.AssociateLabelHighlightOnFocus = False
        Me.qdatFromDate.AssociateLabelPadding = 0
        Me.qdatFromDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qdatFromDate.AssociateLabelText = Nothing
        Me.qdatFromDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdatFromDate.CustomFormat = "MM/dd/yyyy"
        Me.qdatFromDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.QSDateTimeNull
        Me.qdatFromDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.TELTANORMonthDayYearFourDigits
        Me.qdatFromDate.Editable = True
        Me.qdatFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdatFromDate.HasAssociateLabel = False
        Me.qdatFromDate.Location = New System.Drawing.Point(121, 105)
        Me.qdatFromDate.Name = "qdatFromDate"
        Me.qdatFromDate.ShowCheckBox = True
        Me.qdatFromDate.Size = New System.Drawing.Size(107, 20)
        Me.qdatFromDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomFormat
        Me.qdatFromDate.TabIndex = 4
        Me.qdatFromDate.TabStop = False
        Me.qdatFromDate.Value = New Date(2009, 5, 4, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 183
        Me.Label1.Text = "Extract By :"
        '
        'qdatToDate
        '
        Me.qdatToDate.AssociateLabel = Nothing
        Me.qdatToDate.AssociateLabelAutoSize = False
        Me.qdatToDate.AssociateLabelHighlightOnFocus = False
        Me.qdatToDate.AssociateLabelPadding = 0
        Me.qdatToDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qdatToDate.AssociateLabelText = Nothing
        Me.qdatToDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdatToDate.CustomFormat = "MM/dd/yyyy"
        Me.qdatToDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.QSDateTimeNull
        Me.qdatToDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.TELTANORMonthDayYearFourDigits
        Me.qdatToDate.Editable = True
        Me.qdatToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdatToDate.HasAssociateLabel = False
        Me.qdatToDate.Location = New System.Drawing.Point(303, 105)
        Me.qdatToDate.Name = "qdatToDate"
        Me.qdatToDate.ShowCheckBox = True
        Me.qdatToDate.Size = New System.Drawing.Size(107, 20)
        Me.qdatToDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.CustomFormat
        Me.qdatToDate.TabIndex = 5
        Me.qdatToDate.TabStop = False
        Me.qdatToDate.Value = New Date(2009, 5, 4, 0, 0, 0, 0)
        '
        'qcboExtractBy
        '
        Me.qcboExtractBy.AssociateLabel = Nothing
        Me.qcboExtractBy.AssociateLabelAutoSize = False
        Me.qcboExtractBy.AssociateLabelHighlightOnFocus = False
        Me.qcboExtractBy.AssociateLabelPadding = 0
        Me.qcboExtractBy.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcboExtractBy.AssociateLabelText = Nothing
        Me.qcboExtractBy.BackColor = System.Drawing.Color.White
        Me.qcboExtractBy.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcboExtractBy.Editable = True
        Me.qcboExtractBy.FormattingEnabled = True
        Me.qcboExtractBy.GrowOnGotFocus = False
        Me.qcboExtractBy.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcboExtractBy.HasAssociateLabel = False
        Me.qcboExtractBy.IsMasterFile = False
        Me.qcboExtractBy.Items.AddRange(New Object() {"1 - Date", "2 - Date Entered"})
        Me.qcboExtractBy.Location = New System.Drawing.Point(121, 50)
        Me.qcboExtractBy.Name = "qcboExtractBy"
        Me.qcboExtractBy.Size = New System.Drawing.Size(120, 21)
        Me.qcboExtractBy.TabIndex = 2
        '
        'lblSortBy
        '
        Me.lblSortBy.AutoSize = True
        Me.lblSortBy.Location = New System.Drawing.Point(58, 80)
        Me.lblSortBy.Name = "lblSortBy"
        Me.lblSortBy.Size = New System.Drawing.Size(47, 13)
        Me.lblSortBy.TabIndex = 63
        Me.lblSortBy.Text = "Sort By :"
        '
        'qtxtReportName
        '
        Me.qtxtReportName.AllowNegativeNumbers = False
        Me.qtxtReportName.AssociateLabel = Nothing
        Me.qtxtReportName.AssociateLabelAutoSize = False
        Me.qtxtReportName.AssociateLabelHighlightOnFocus = False
        Me.qtxtReportName.AssociateLabelPadding = 0
        Me.qtxtReportName.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtReportName.AssociateLabelText = Nothing
        Me.qtxtReportName.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtReportName.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtReportName.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtReportName.ChangeBackColorOnFocus = True
        Me.qtxtReportName.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtReportName.Editable = True
        Me.qtxtReportName.EnforceLowerCase = False
        Me.qtxtReportName.EnforceNormalCase = False
        Me.qtxtReportName.EnforceUpperCase = False
        Me.qtxtReportName.HasAssociateLabel = False
        Me.qtxtReportName.Location = New System.Drawing.Point(121, 23)
        Me.qtxtReportName.MaxLength = 30
        Me.qtxtReportName.MoneyPrecision = 2
        Me.qtxtReportName.Name = "qtxtReportName"
        Me.qtxtReportName.Size = New System.Drawing.Size(288, 20)
        Me.qtxtReportName.TabIndex = 1
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Location = New System.Drawing.Point(245, 109)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(52, 13)
        Me.lblToDate.TabIndex = 187
        Me.lblToDate.Text = "To Date :"
        Me.lblToDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pageAccounts
        '
        Me.pageAccounts.Controls.Add(Me.UcAccountSelection1)
        Me.pageAccounts.Location = New System.Drawing.Point(4, 22)
        Me.pageAccounts.Name = "pageAccounts"
        Me.pageAccounts.Padding = New System.Windows.Forms.Padding(3)
        Me.pageAccounts.Size = New System.Drawing.Size(625, 381)
        Me.pageAccounts.TabIndex = 1
        Me.pageAccounts.Text = "Account Selection"
        Me.pageAccounts.UseVisualStyleBackColor = True
        '
        'UcAccountSelection1
        '
        Me.UcAccountSelection1.Location = New System.Drawing.Point(14, 10)
        Me.UcAccountSelection1.Name = "UcAccountSelection1"
        Me.UcAccountSelection1.Size = New System.Drawing.Size(542, 409)
        Me.UcAccountSelection1.TabIndex = 0
        '
        'pageSorts
        '
        Me.pageSorts.Controls.Add(Me.GroupBox1)
        Me.pageSorts.Location = New System.Drawing.Point(4, 22)
        Me.pageSorts.Name = "pageSorts"
        Me.pageSorts.Padding = New System.Windows.Forms.Padding(3)
        Me.pageSorts.Size = New System.Drawing.Size(625, 381)
        Me.pageSorts.TabIndex = 2
        Me.pageSorts.Text = "Sort Selection"
        Me.pageSorts.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.qcbBreak)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.qbttnSorts)
        Me.GroupBox1.Controls.Add(Me.qtxtSort03)
        Me.GroupBox1.Controls.Add(Me.qtxtSort04)
        Me.GroupBox1.Controls.Add(Me.qtxtSort05)
        Me.GroupBox1.Controls.Add(Me.qtxtSort06)
        Me.GroupBox1.Controls.Add(Me.qtxtSort07)
        Me.GroupBox1.Controls.Add(Me.qtxtSort08)
        Me.GroupBox1.Controls.Add(Me.qtxtSort09)
        Me.GroupBox1.Controls.Add(Me.qtxtSort10)
        Me.GroupBox1.Controls.Add(Me.qtxtSort11)
        Me.GroupBox1.Controls.Add(Me.qtxtSort12)
        Me.GroupBox1.Controls.Add(Me.qtxtSort13)
        Me.GroupBox1.Controls.Add(Me.qtxtSort14)
        Me.GroupBox1.Controls.Add(Me.qtxtSort15)
        Me.GroupBox1.Controls.Add(Me.qtxtSort16)
        Me.GroupBox1.Controls.Add(Me.qtxtSort02)
        Me.GroupBox1.Controls.Add(Me.qtxtSort01)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(549, 180)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        '
        'qcbBreak
        '
        Me.qcbBreak.AssociateLabel = Nothing
        Me.qcbBreak.AssociateLabelAutoSize = False
        Me.qcbBreak.AssociateLabelHighlightOnFocus = False
        Me.qcbBreak.AssociateLabelPadding = 0
        Me.qcbBreak.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qcbBreak.AssociateLabelText = Nothing
        Me.qcbBreak.BackColor = System.Drawing.Color.White
        Me.qcbBreak.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbBreak.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbBreak.Editable = True
        Me.qcbBreak.Enabled = False
        Me.qcbBreak.FormattingEnabled = True
        Me.qcbBreak.GrowOnGotFocus = False
        Me.qcbBreak.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcbBreak.HasAssociateLabel = False
        Me.qcbBreak.IsMasterFile = False
        Me.qcbBreak.Location = New System.Drawing.Point(119, 120)
        Me.qcbBreak.Name = "qcbBreak"
        Me.qcbBreak.Size = New System.Drawing.Size(182, 21)
        Me.qcbBreak.TabIndex = 17
        Me.qcbBreak.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Location = New System.Drawing.Point(47, 123)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 13)
        Me.Label7.TabIndex = 224
        Me.Label7.Text = "Break Field :"
        Me.Label7.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(29, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 13)
        Me.Label6.TabIndex = 222
        Me.Label6.Text = "Sort Sequence :"
        '
        'qbttnSorts
        '
        Me.qbttnSorts.Location = New System.Drawing.Point(119, 19)
        Me.qbttnSorts.Name = "qbttnSorts"
        Me.qbttnSorts.Size = New System.Drawing.Size(26, 26)
        Me.qbttnSorts.TabIndex = 0
        Me.qbttnSorts.UseVisualStyleBackColor = True
        '
        'qtxtSort03
        '
        Me.qtxtSort03.AllowNegativeNumbers = False
        Me.qtxtSort03.AssociateLabel = Nothing
        Me.qtxtSort03.AssociateLabelAutoSize = False
        Me.qtxtSort03.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort03.AssociateLabelPadding = 0
        Me.qtxtSort03.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort03.AssociateLabelText = Nothing
        Me.qtxtSort03.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort03.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort03.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort03.ChangeBackColorOnFocus = True
        Me.qtxtSort03.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort03.Editable = False
        Me.qtxtSort03.EnforceLowerCase = False
        Me.qtxtSort03.EnforceNormalCase = False
        Me.qtxtSort03.EnforceUpperCase = False
        Me.qtxtSort03.HasAssociateLabel = False
        Me.qtxtSort03.Location = New System.Drawing.Point(221, 54)
        Me.qtxtSort03.MaxLength = 2
        Me.qtxtSort03.MoneyPrecision = 2
        Me.qtxtSort03.Name = "qtxtSort03"
        Me.qtxtSort03.ReadOnly = True
        Me.qtxtSort03.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort03.TabIndex = 3
        '
        'qtxtSort04
        '
        Me.qtxtSort04.AllowNegativeNumbers = False
        Me.qtxtSort04.AssociateLabel = Nothing
        Me.qtxtSort04.AssociateLabelAutoSize = False
        Me.qtxtSort04.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort04.AssociateLabelPadding = 0
        Me.qtxtSort04.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort04.AssociateLabelText = Nothing
        Me.qtxtSort04.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort04.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort04.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort04.ChangeBackColorOnFocus = True
        Me.qtxtSort04.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort04.Editable = False
        Me.qtxtSort04.EnforceLowerCase = False
        Me.qtxtSort04.EnforceNormalCase = False
        Me.qtxtSort04.EnforceUpperCase = False
        Me.qtxtSort04.HasAssociateLabel = False
        Me.qtxtSort04.Location = New System.Drawing.Point(272, 54)
        Me.qtxtSort04.MaxLength = 2
        Me.qtxtSort04.MoneyPrecision = 2
        Me.qtxtSort04.Name = "qtxtSort04"
        Me.qtxtSort04.ReadOnly = True
        Me.qtxtSort04.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort04.TabIndex = 4
        '
        'qtxtSort05
        '
        Me.qtxtSort05.AllowNegativeNumbers = False
        Me.qtxtSort05.AssociateLabel = Nothing
        Me.qtxtSort05.AssociateLabelAutoSize = False
        Me.qtxtSort05.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort05.AssociateLabelPadding = 0
        Me.qtxtSort05.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort05.AssociateLabelText = Nothing
        Me.qtxtSort05.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort05.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort05.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort05.ChangeBackColorOnFocus = True
        Me.qtxtSort05.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort05.Editable = False
        Me.qtxtSort05.EnforceLowerCase = False
        Me.qtxtSort05.EnforceNormalCase = False
        Me.qtxtSort05.EnforceUpperCase = False
        Me.qtxtSort05.HasAssociateLabel = False
        Me.qtxtSort05.Location = New System.Drawing.Point(323, 54)
        Me.qtxtSort05.MaxLength = 2
        Me.qtxtSort05.MoneyPrecision = 2
        Me.qtxtSort05.Name = "qtxtSort05"
        Me.qtxtSort05.ReadOnly = True
        Me.qtxtSort05.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort05.TabIndex = 5
        '
        'qtxtSort06
        '
        Me.qtxtSort06.AllowNegativeNumbers = False
        Me.qtxtSort06.AssociateLabel = Nothing
        Me.qtxtSort06.AssociateLabelAutoSize = False
        Me.qtxtSort06.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort06.AssociateLabelPadding = 0
        Me.qtxtSort06.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort06.AssociateLabelText = Nothing
        Me.qtxtSort06.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort06.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort06.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort06.ChangeBackColorOnFocus = True
        Me.qtxtSort06.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort06.Editable = False
        Me.qtxtSort06.EnforceLowerCase = False
        Me.qtxtSort06.EnforceNormalCase = False
        Me.qtxtSort06.EnforceUpperCase = False
        Me.qtxtSort06.HasAssociateLabel = False
        Me.qtxtSort06.Location = New System.Drawing.Point(374, 54)
        Me.qtxtSort06.MaxLength = 2
        Me.qtxtSort06.MoneyPrecision = 2
        Me.qtxtSort06.Name = "qtxtSort06"
        Me.qtxtSort06.ReadOnly = True
        Me.qtxtSort06.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort06.TabIndex = 6
        '
        'qtxtSort07
        '
        Me.qtxtSort07.AllowNegativeNumbers = False
        Me.qtxtSort07.AssociateLabel = Nothing
        Me.qtxtSort07.AssociateLabelAutoSize = False
        Me.qtxtSort07.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort07.AssociateLabelPadding = 0
        Me.qtxtSort07.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort07.AssociateLabelText = Nothing
        Me.qtxtSort07.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort07.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort07.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort07.ChangeBackColorOnFocus = True
        Me.qtxtSort07.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort07.Editable = False
        Me.qtxtSort07.EnforceLowerCase = False
        Me.qtxtSort07.EnforceNormalCase = False
        Me.qtxtSort07.EnforceUpperCase = False
        Me.qtxtSort07.HasAssociateLabel = False
        Me.qtxtSort07.Location = New System.Drawing.Point(425, 54)
        Me.qtxtSort07.MaxLength = 2
        Me.qtxtSort07.MoneyPrecision = 2
        Me.qtxtSort07.Name = "qtxtSort07"
        Me.qtxtSort07.ReadOnly = True
        Me.qtxtSort07.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort07.TabIndex = 7
        '
        'qtxtSort08
        '
        Me.qtxtSort08.AllowNegativeNumbers = False
        Me.qtxtSort08.AssociateLabel = Nothing
        Me.qtxtSort08.AssociateLabelAutoSize = False
        Me.qtxtSort08.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort08.AssociateLabelPadding = 0
        Me.qtxtSort08.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort08.AssociateLabelText = Nothing
        Me.qtxtSort08.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort08.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort08.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort08.ChangeBackColorOnFocus = True
        Me.qtxtSort08.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort08.Editable = False
        Me.qtxtSort08.EnforceLowerCase = False
        Me.qtxtSort08.EnforceNormalCase = False
        Me.qtxtSort08.EnforceUpperCase = False
        Me.qtxtSort08.HasAssociateLabel = False
        Me.qtxtSort08.Location = New System.Drawing.Point(476, 54)
        Me.qtxtSort08.MaxLength = 2
        Me.qtxtSort08.MoneyPrecision = 2
        Me.qtxtSort08.Name = "qtxtSort08"
        Me.qtxtSort08.ReadOnly = True
        Me.qtxtSort08.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort08.TabIndex = 8
        '
        'qtxtSort09
        '
        Me.qtxtSort09.AllowNegativeNumbers = False
        Me.qtxtSort09.AssociateLabel = Nothing
        Me.qtxtSort09.AssociateLabelAutoSize = False
        Me.qtxtSort09.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort09.AssociateLabelPadding = 0
        Me.qtxtSort09.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort09.AssociateLabelText = Nothing
        Me.qtxtSort09.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort09.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort09.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort09.ChangeBackColorOnFocus = True
        Me.qtxtSort09.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort09.Editable = False
        Me.qtxtSort09.EnforceLowerCase = False
        Me.qtxtSort09.EnforceNormalCase = False
        Me.qtxtSort09.EnforceUpperCase = False
        Me.qtxtSort09.HasAssociateLabel = False
        Me.qtxtSort09.Location = New System.Drawing.Point(119, 80)
        Me.qtxtSort09.MaxLength = 2
        Me.qtxtSort09.MoneyPrecision = 2
        Me.qtxtSort09.Name = "qtxtSort09"
        Me.qtxtSort09.ReadOnly = True
        Me.qtxtSort09.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort09.TabIndex = 9
        '
        'qtxtSort10
        '
        Me.qtxtSort10.AllowNegativeNumbers = False
        Me.qtxtSort10.AssociateLabel = Nothing
        Me.qtxtSort10.AssociateLabelAutoSize = False
        Me.qtxtSort10.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort10.AssociateLabelPadding = 0
        Me.qtxtSort10.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort10.AssociateLabelText = Nothing
        Me.qtxtSort10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort10.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort10.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort10.ChangeBackColorOnFocus = True
        Me.qtxtSort10.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort10.Editable = False
        Me.qtxtSort10.EnforceLowerCase = False
        Me.qtxtSort10.EnforceNormalCase = False
        Me.qtxtSort10.EnforceUpperCase = False
        Me.qtxtSort10.HasAssociateLabel = False
        Me.qtxtSort10.Location = New System.Drawing.Point(170, 80)
        Me.qtxtSort10.MaxLength = 2
        Me.qtxtSort10.MoneyPrecision = 2
        Me.qtxtSort10.Name = "qtxtSort10"
        Me.qtxtSort10.ReadOnly = True
        Me.qtxtSort10.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort10.TabIndex = 10
        '
        'qtxtSort11
        '
        Me.qtxtSort11.AllowNegativeNumbers = False
        Me.qtxtSort11.AssociateLabel = Nothing
        Me.qtxtSort11.AssociateLabelAutoSize = False
        Me.qtxtSort11.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort11.AssociateLabelPadding = 0
        Me.qtxtSort11.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort11.AssociateLabelText = Nothing
        Me.qtxtSort11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort11.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort11.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort11.ChangeBackColorOnFocus = True
        Me.qtxtSort11.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort11.Editable = False
        Me.qtxtSort11.EnforceLowerCase = False
        Me.qtxtSort11.EnforceNormalCase = False
        Me.qtxtSort11.EnforceUpperCase = False
        Me.qtxtSort11.HasAssociateLabel = False
        Me.qtxtSort11.Location = New System.Drawing.Point(221, 80)
        Me.qtxtSort11.MaxLength = 2
        Me.qtxtSort11.MoneyPrecision = 2
        Me.qtxtSort11.Name = "qtxtSort11"
        Me.qtxtSort11.ReadOnly = True
        Me.qtxtSort11.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort11.TabIndex = 11
        '
        'qtxtSort12
        '
        Me.qtxtSort12.AllowNegativeNumbers = False
        Me.qtxtSort12.AssociateLabel = Nothing
        Me.qtxtSort12.AssociateLabelAutoSize = False
        Me.qtxtSort12.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort12.AssociateLabelPadding = 0
        Me.qtxtSort12.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort12.AssociateLabelText = Nothing
        Me.qtxtSort12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort12.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort12.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort12.ChangeBackColorOnFocus = True
        Me.qtxtSort12.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort12.Editable = False
        Me.qtxtSort12.EnforceLowerCase = False
        Me.qtxtSort12.EnforceNormalCase = False
        Me.qtxtSort12.EnforceUpperCase = False
        Me.qtxtSort12.HasAssociateLabel = False
        Me.qtxtSort12.Location = New System.Drawing.Point(272, 80)
        Me.qtxtSort12.MaxLength = 2
        Me.qtxtSort12.MoneyPrecision = 2
        Me.qtxtSort12.Name = "qtxtSort12"
        Me.qtxtSort12.ReadOnly = True
        Me.qtxtSort12.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort12.TabIndex = 12
        '
        'qtxtSort13
        '
        Me.qtxtSort13.AllowNegativeNumbers = False
        Me.qtxtSort13.AssociateLabel = Nothing
        Me.qtxtSort13.AssociateLabelAutoSize = False
        Me.qtxtSort13.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort13.AssociateLabelPadding = 0
        Me.qtxtSort13.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort13.AssociateLabelText = Nothing
        Me.qtxtSort13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort13.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort13.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort13.ChangeBackColorOnFocus = True
        Me.qtxtSort13.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort13.Editable = False
        Me.qtxtSort13.EnforceLowerCase = False
        Me.qtxtSort13.EnforceNormalCase = False
        Me.qtxtSort13.EnforceUpperCase = False
        Me.qtxtSort13.HasAssociateLabel = False
        Me.qtxtSort13.Location = New System.Drawing.Point(323, 80)
        Me.qtxtSort13.MaxLength = 2
        Me.qtxtSort13.MoneyPrecision = 2
        Me.qtxtSort13.Name = "qtxtSort13"
        Me.qtxtSort13.ReadOnly = True
        Me.qtxtSort13.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort13.TabIndex = 13
        '
        'qtxtSort14
        '
        Me.qtxtSort14.AllowNegativeNumbers = False
        Me.qtxtSort14.AssociateLabel = Nothing
        Me.qtxtSort14.AssociateLabelAutoSize = False
        Me.qtxtSort14.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort14.AssociateLabelPadding = 0
        Me.qtxtSort14.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort14.AssociateLabelText = Nothing
        Me.qtxtSort14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort14.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort14.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort14.ChangeBackColorOnFocus = True
        Me.qtxtSort14.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort14.Editable = False
        Me.qtxtSort14.EnforceLowerCase = False
        Me.qtxtSort14.EnforceNormalCase = False
        Me.qtxtSort14.EnforceUpperCase = False
        Me.qtxtSort14.HasAssociateLabel = False
        Me.qtxtSort14.Location = New System.Drawing.Point(374, 80)
        Me.qtxtSort14.MaxLength = 2
        Me.qtxtSort14.MoneyPrecision = 2
        Me.qtxtSort14.Name = "qtxtSort14"
        Me.qtxtSort14.ReadOnly = True
        Me.qtxtSort14.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort14.TabIndex = 14
        '
        'qtxtSort15
        '
        Me.qtxtSort15.AllowNegativeNumbers = False
        Me.qtxtSort15.AssociateLabel = Nothing
        Me.qtxtSort15.AssociateLabelAutoSize = False
        Me.qtxtSort15.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort15.AssociateLabelPadding = 0
        Me.qtxtSort15.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort15.AssociateLabelText = Nothing
        Me.qtxtSort15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort15.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort15.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort15.ChangeBackColorOnFocus = True
        Me.qtxtSort15.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort15.Editable = False
        Me.qtxtSort15.EnforceLowerCase = False
        Me.qtxtSort15.EnforceNormalCase = False
        Me.qtxtSort15.EnforceUpperCase = False
        Me.qtxtSort15.HasAssociateLabel = False
        Me.qtxtSort15.Location = New System.Drawing.Point(425, 80)
        Me.qtxtSort15.MaxLength = 2
        Me.qtxtSort15.MoneyPrecision = 2
        Me.qtxtSort15.Name = "qtxtSort15"
        Me.qtxtSort15.ReadOnly = True
        Me.qtxtSort15.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort15.TabIndex = 15
        '
        'qtxtSort16
        '
        Me.qtxtSort16.AllowNegativeNumbers = False
        Me.qtxtSort16.AssociateLabel = Nothing
        Me.qtxtSort16.AssociateLabelAutoSize = False
        Me.qtxtSort16.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort16.AssociateLabelPadding = 0
        Me.qtxtSort16.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort16.AssociateLabelText = Nothing
        Me.qtxtSort16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort16.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort16.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort16.ChangeBackColorOnFocus = True
        Me.qtxtSort16.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort16.Editable = False
        Me.qtxtSort16.EnforceLowerCase = False
        Me.qtxtSort16.EnforceNormalCase = False
        Me.qtxtSort16.EnforceUpperCase = False
        Me.qtxtSort16.HasAssociateLabel = False
        Me.qtxtSort16.Location = New System.Drawing.Point(476, 80)
        Me.qtxtSort16.MaxLength = 2
        Me.qtxtSort16.MoneyPrecision = 2
        Me.qtxtSort16.Name = "qtxtSort16"
        Me.qtxtSort16.ReadOnly = True
        Me.qtxtSort16.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort16.TabIndex = 16
        '
        'qtxtSort02
        '
        Me.qtxtSort02.AllowNegativeNumbers = False
        Me.qtxtSort02.AssociateLabel = Nothing
        Me.qtxtSort02.AssociateLabelAutoSize = False
        Me.qtxtSort02.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort02.AssociateLabelPadding = 0
        Me.qtxtSort02.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort02.AssociateLabelText = Nothing
        Me.qtxtSort02.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort02.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort02.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort02.ChangeBackColorOnFocus = True
        Me.qtxtSort02.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort02.Editable = False
        Me.qtxtSort02.EnforceLowerCase = False
        Me.qtxtSort02.EnforceNormalCase = False
        Me.qtxtSort02.EnforceUpperCase = False
        Me.qtxtSort02.HasAssociateLabel = False
        Me.qtxtSort02.Location = New System.Drawing.Point(170, 54)
        Me.qtxtSort02.MaxLength = 2
        Me.qtxtSort02.MoneyPrecision = 2
        Me.qtxtSort02.Name = "qtxtSort02"
        Me.qtxtSort02.ReadOnly = True
        Me.qtxtSort02.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort02.TabIndex = 2
        '
        'qtxtSort01
        '
        Me.qtxtSort01.AllowNegativeNumbers = False
        Me.qtxtSort01.AssociateLabel = Nothing
        Me.qtxtSort01.AssociateLabelAutoSize = False
        Me.qtxtSort01.AssociateLabelHighlightOnFocus = False
        Me.qtxtSort01.AssociateLabelPadding = 0
        Me.qtxtSort01.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qtxtSort01.AssociateLabelText = Nothing
        Me.qtxtSort01.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort01.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtSort01.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtSort01.ChangeBackColorOnFocus = True
        Me.qtxtSort01.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.NoSpec
        Me.qtxtSort01.Editable = False
        Me.qtxtSort01.EnforceLowerCase = False
        Me.qtxtSort01.EnforceNormalCase = False
        Me.qtxtSort01.EnforceUpperCase = False
        Me.qtxtSort01.HasAssociateLabel = False
        Me.qtxtSort01.Location = New System.Drawing.Point(119, 54)
        Me.qtxtSort01.MaxLength = 2
        Me.qtxtSort01.MoneyPrecision = 2
        Me.qtxtSort01.Name = "qtxtSort01"
        Me.qtxtSort01.ReadOnly = True
        Me.qtxtSort01.Size = New System.Drawing.Size(29, 20)
        Me.qtxtSort01.TabIndex = 1
        '
        'ucPE0010
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabSelection)
        Me.Name = "ucPE0010"
        Me.Size = New System.Drawing.Size(663, 444)
        Me.tabSelection.ResumeLayout(False)
        Me.pageMain.ResumeLayout(False)
        Me.grpGroupBox.ResumeLayout(False)
        Me.grpGroupBox.PerformLayout()
        Me.pageAccounts.ResumeLayout(False)
        Me.pageSorts.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabSelection As System.Windows.Forms.TabControl
    Friend WithEvents pageMain As System.Windows.Forms.TabPage
    Friend WithEvents pageAccounts As System.Windows.Forms.TabPage
    Friend WithEvents grpGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents qdatToDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents qdatFromDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents qcboExtractBy As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents lblSortBy As System.Windows.Forms.Label
    Friend WithEvents lblReptName As System.Windows.Forms.Label
    Friend WithEvents qtxtReportName As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qcboSortBy As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents UcAccountSelection1 As ValdeTro.ucAccountSelection
    Friend WithEvents pageSorts As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents qcbBreak As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents qbttnSorts As System.Windows.Forms.Button
    Friend WithEvents qtxtSort03 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort04 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort05 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort06 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort07 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort08 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort09 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort10 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort11 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort12 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort13 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort14 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort15 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort16 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort02 As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtSort01 As TELTANORSystem.GUI.Controls.TELTANORTextBox

End Class
