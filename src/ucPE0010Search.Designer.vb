<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPE0010Search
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
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grpSearch = New System.Windows.Forms.GroupBox()
        Me.qacctAccount = New TELTANORSystem.GUI.Controls.TELTANORAccountClass()
        Me.qbtnLookup = New TELTANORSystem.GUI.Controls.TELTANORCommandButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.qcbLiability = New TELTANORSystem.GUI.Controls.TELTANORCheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.qtbPostingCtl = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.qdatAuditTo = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.qtbDesc = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.qdatActualTo = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.qdatActualFrom = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.qdatAuditFrom = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.qcbType = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.qdatFrom = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.qdatTo = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.qtbAuditID = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qcbSource = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grpResults = New System.Windows.Forms.GroupBox()
        Me.qgrdResults = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.grpSearch.SuspendLayout()
        Me.grpResults.SuspendLayout()
        CType(Me.qgrdResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpSearch
        '
        Me.grpSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSearch.Controls.Add(Me.qacctAccount)
        Me.grpSearch.Controls.Add(Me.Label16)
        Me.grpSearch.Controls.Add(Me.qcbLiability)
        Me.grpSearch.Controls.Add(Me.Label15)
        Me.grpSearch.Controls.Add(Me.qtbPostingCtl)
        Me.grpSearch.Controls.Add(Me.Label12)
        Me.grpSearch.Controls.Add(Me.qdatAuditTo)
        Me.grpSearch.Controls.Add(Me.qbtnLookup)
        Me.grpSearch.Controls.Add(Me.qtbDesc)
        Me.grpSearch.Controls.Add(Me.Label2)
        Me.grpSearch.Controls.Add(Me.qdatActualTo)
        Me.grpSearch.Controls.Add(Me.Label3)
        Me.grpSearch.Controls.Add(Me.qdatActualFrom)
        Me.grpSearch.Controls.Add(Me.Label1)
        Me.grpSearch.Controls.Add(Me.qdatAuditFrom)
        Me.grpSearch.Controls.Add(Me.qcbType)
        Me.grpSearch.Controls.Add(Me.Label13)
        Me.grpSearch.Controls.Add(Me.qdatFrom)
        Me.grpSearch.Controls.Add(Me.Label5)
        Me.grpSearch.Controls.Add(Me.Label8)
        Me.grpSearch.Controls.Add(Me.qdatTo)
        Me.grpSearch.Controls.Add(Me.Label6)
        Me.grpSearch.Controls.Add(Me.Label11)
        Me.grpSearch.Controls.Add(Me.qtbAuditID)
        Me.grpSearch.Controls.Add(Me.qcbSource)
        Me.grpSearch.Controls.Add(Me.Label9)
        Me.grpSearch.Location = New System.Drawing.Point(3, 0)
        Me.grpSearch.Name = "grpSearch"
        Me.grpSearch.Size = New System.Drawing.Size(753, 175)
        Me.grpSearch.TabIndex = 0
        Me.grpSearch.TabStop = False
        Me.grpSearch.Text = "&Search (F3)"
        '
        'qacctAccount
        '
        Me.qacctAccount.AcctTitle = "Set Fields"
        Me.qacctAccount.AllowDropList = False
        Me.qacctAccount.AllowLookUp = False
        Me.qacctAccount.AllowPseudo = True
        Me.qacctAccount.AllowQuestionMark = True
        Me.qacctAccount.AllowQuestionMarksHistory = False
        Me.qacctAccount.AssociateLabelAutoSize = False
        Me.qacctAccount.AssociateLabelHighlightOnFocus = True
        Me.qacctAccount.AssociateLabelPadding = 5
        Me.qacctAccount.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qacctAccount.AssociateLabelText = "Set Fields"
        Me.qacctAccount.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacctAccount.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacctAccount.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacctAccount.ChangeBackColorOnFocus = True
        Me.qacctAccount.ClipText = ""
        Me.qacctAccount.DataName = "Account"
        Me.qacctAccount.Editable = True
        Me.qacctAccount.FldCount = 0
        Me.qacctAccount.FldPresetAllFields = ""
        Me.qacctAccount.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qacctAccount.FormattedText = ""
        Me.qacctAccount.FormattingEnabled = True
        Me.qacctAccount.GrowOnGotFocus = False
        Me.qacctAccount.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacctAccount.HasAssociateLabel = True
        Me.qacctAccount.IsMasterFile = False
        Me.qacctAccount.Location = New System.Drawing.Point(113, 133)
        Me.qacctAccount.Name = "qacctAccount"
        Me.qacctAccount.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacctAccount.PseudoMode = False
        Me.qacctAccount.SelLength = 0
        Me.qacctAccount.SelStart = 0
        Me.qacctAccount.Size = New System.Drawing.Size(339, 22)
        Me.qacctAccount.TabIndex = 42
        '
        'qbtnLookup
        '
        Me.qbtnLookup.DisabledImage = Nothing
        Me.qbtnLookup.DisabledImageFileName = Nothing
        Me.qbtnLookup.EnabledImage = Nothing
        Me.qbtnLookup.EnabledImageFileName = Nothing
        Me.qbtnLookup.HighlightColor = System.Drawing.Color.Blue
        Me.qbtnLookup.HighlightOnMouseHover = True
        Me.qbtnLookup.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.qbtnLookup.HighlightRectOffset = 5
        Me.qbtnLookup.HighlightWidth = 1.0!
        Me.qbtnLookup.Location = New System.Drawing.Point(87, 133)
        Me.qbtnLookup.Name = "qbtnLookup"
        Me.qbtnLookup.Size = New System.Drawing.Size(22, 23)
        Me.qbtnLookup.TabIndex = 41
        Me.qbtnLookup.Text = "L"
        Me.qbtnLookup.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 26)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(75, 18)
        Me.Label16.TabIndex = 35
        Me.Label16.Text = "Description :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qcbLiability
        '
        Me.qcbLiability.AutoSize = True
        Me.qcbLiability.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.qcbLiability.Editable = True
        Me.qcbLiability.Location = New System.Drawing.Point(334, 72)
        Me.qcbLiability.Name = "qcbLiability"
        Me.qcbLiability.Size = New System.Drawing.Size(69, 17)
        Me.qcbLiability.TabIndex = 39
        Me.qcbLiability.Text = "Liability : "
        Me.qcbLiability.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(288, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(95, 18)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Posting Control :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qtbPostingCtl
        '
        Me.qtbPostingCtl.AllowNegativeNumbers = False
        Me.qtbPostingCtl.AssociateLabel = Nothing
        Me.qtbPostingCtl.AssociateLabelAutoSize = False
        Me.qtbPostingCtl.AssociateLabelHighlightOnFocus = False
        Me.qtbPostingCtl.AssociateLabelPadding = 0
        Me.qtbPostingCtl.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qtbPostingCtl.AssociateLabelText = Nothing
        Me.qtbPostingCtl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbPostingCtl.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbPostingCtl.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbPostingCtl.ChangeBackColorOnFocus = True
        Me.qtbPostingCtl.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Any
        Me.qtbPostingCtl.Editable = True
        Me.qtbPostingCtl.EnforceLowerCase = False
        Me.qtbPostingCtl.EnforceNormalCase = False
        Me.qtbPostingCtl.EnforceUpperCase = False
        Me.qtbPostingCtl.HasAssociateLabel = False
        Me.qtbPostingCtl.Location = New System.Drawing.Point(389, 50)
        Me.qtbPostingCtl.MaxLength = 6
        Me.qtbPostingCtl.MoneyPrecision = 2
        Me.qtbPostingCtl.Name = "qtbPostingCtl"
        Me.qtbPostingCtl.Size = New System.Drawing.Size(105, 20)
        Me.qtbPostingCtl.TabIndex = 34
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(324, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 18)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Source :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qdatAuditTo
        '
        Me.qdatAuditTo.AssociateLabel = Nothing
        Me.qdatAuditTo.AssociateLabelAutoSize = False
        Me.qdatAuditTo.AssociateLabelHighlightOnFocus = False
        Me.qdatAuditTo.AssociateLabelPadding = 0
        Me.qdatAuditTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qdatAuditTo.AssociateLabelText = Nothing
        Me.qdatAuditTo.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdatAuditTo.CustomFormat = "MM/dd/yyyy"
        Me.qdatAuditTo.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.UseHoldDateIfErrorInEntry
        Me.qdatAuditTo.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.Shortdate
        Me.qdatAuditTo.Editable = True
        Me.qdatAuditTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdatAuditTo.HasAssociateLabel = False
        Me.qdatAuditTo.Location = New System.Drawing.Point(198, 92)
        Me.qdatAuditTo.Name = "qdatAuditTo"
        Me.qdatAuditTo.Size = New System.Drawing.Size(89, 20)
        Me.qdatAuditTo.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.None
        Me.qdatAuditTo.TabIndex = 10
        Me.qdatAuditTo.TabStop = False
        Me.qdatAuditTo.Value = New Date(2009, 10, 2, 0, 0, 0, 0)
        '
        'qtbDesc
        '
        Me.qtbDesc.AllowNegativeNumbers = False
        Me.qtbDesc.AssociateLabel = Nothing
        Me.qtbDesc.AssociateLabelAutoSize = False
        Me.qtbDesc.AssociateLabelHighlightOnFocus = False
        Me.qtbDesc.AssociateLabelPadding = 0
        Me.qtbDesc.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qtbDesc.AssociateLabelText = Nothing
        Me.qtbDesc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbDesc.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbDesc.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbDesc.ChangeBackColorOnFocus = True
        Me.qtbDesc.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Any
        Me.qtbDesc.Editable = True
        Me.qtbDesc.EnforceLowerCase = False
        Me.qtbDesc.EnforceNormalCase = False
        Me.qtbDesc.EnforceUpperCase = False
        Me.qtbDesc.HasAssociateLabel = False
        Me.qtbDesc.Location = New System.Drawing.Point(87, 24)
        Me.qtbDesc.MaxLength = 30
        Me.qtbDesc.MoneyPrecision = 2
        Me.qtbDesc.Name = "qtbDesc"
        Me.qtbDesc.Size = New System.Drawing.Size(200, 20)
        Me.qtbDesc.TabIndex = 36
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Post Date :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qdatActualTo
        '
        Me.qdatActualTo.AssociateLabel = Nothing
        Me.qdatActualTo.AssociateLabelAutoSize = False
        Me.qdatActualTo.AssociateLabelHighlightOnFocus = False
        Me.qdatActualTo.AssociateLabelPadding = 0
        Me.qdatActualTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qdatActualTo.AssociateLabelText = Nothing
        Me.qdatActualTo.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdatActualTo.CustomFormat = "MM/dd/yyyy"
        Me.qdatActualTo.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.UseHoldDateIfErrorInEntry
        Me.qdatActualTo.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.Shortdate
        Me.qdatActualTo.Editable = True
        Me.qdatActualTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdatActualTo.HasAssociateLabel = False
        Me.qdatActualTo.Location = New System.Drawing.Point(198, 70)
        Me.qdatActualTo.Name = "qdatActualTo"
        Me.qdatActualTo.Size = New System.Drawing.Size(89, 20)
        Me.qdatActualTo.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.None
        Me.qdatActualTo.TabIndex = 29
        Me.qdatActualTo.TabStop = False
        Me.qdatActualTo.Value = New Date(2009, 10, 2, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 18)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Actual Date :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qdatActualFrom
        '
        Me.qdatActualFrom.AssociateLabel = Nothing
        Me.qdatActualFrom.AssociateLabelAutoSize = False
        Me.qdatActualFrom.AssociateLabelHighlightOnFocus = False
        Me.qdatActualFrom.AssociateLabelPadding = 0
        Me.qdatActualFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qdatActualFrom.AssociateLabelText = Nothing
        Me.qdatActualFrom.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdatActualFrom.CustomFormat = "MM/dd/yyyy"
        Me.qdatActualFrom.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.UseHoldDateIfErrorInEntry
        Me.qdatActualFrom.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.Shortdate
        Me.qdatActualFrom.Editable = True
        Me.qdatActualFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdatActualFrom.HasAssociateLabel = False
        Me.qdatActualFrom.Location = New System.Drawing.Point(87, 70)
        Me.qdatActualFrom.Name = "qdatActualFrom"
        Me.qdatActualFrom.Size = New System.Drawing.Size(89, 20)
        Me.qdatActualFrom.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.None
        Me.qdatActualFrom.TabIndex = 28
        Me.qdatActualFrom.TabStop = False
        Me.qdatActualFrom.Value = New Date(2009, 10, 2, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 134)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 20)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "AcctClass :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qdatAuditFrom
        '
        Me.qdatAuditFrom.AssociateLabel = Nothing
        Me.qdatAuditFrom.AssociateLabelAutoSize = False
        Me.qdatAuditFrom.AssociateLabelHighlightOnFocus = False
        Me.qdatAuditFrom.AssociateLabelPadding = 0
        Me.qdatAuditFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qdatAuditFrom.AssociateLabelText = Nothing
        Me.qdatAuditFrom.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdatAuditFrom.CustomFormat = "MM/dd/yyyy"
        Me.qdatAuditFrom.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.UseHoldDateIfErrorInEntry
        Me.qdatAuditFrom.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.Shortdate
        Me.qdatAuditFrom.Editable = True
        Me.qdatAuditFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdatAuditFrom.HasAssociateLabel = False
        Me.qdatAuditFrom.Location = New System.Drawing.Point(87, 91)
        Me.qdatAuditFrom.Name = "qdatAuditFrom"
        Me.qdatAuditFrom.Size = New System.Drawing.Size(89, 20)
        Me.qdatAuditFrom.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.None
        Me.qdatAuditFrom.TabIndex = 9
        Me.qdatAuditFrom.TabStop = False
        Me.qdatAuditFrom.Value = New Date(2009, 10, 2, 0, 0, 0, 0)
        '
        'qcbType
        '
        Me.qcbType.AssociateLabel = Nothing
        Me.qcbType.AssociateLabelAutoSize = False
        Me.qcbType.AssociateLabelHighlightOnFocus = False
        Me.qcbType.AssociateLabelPadding = 0
        Me.qcbType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qcbType.AssociateLabelText = Nothing
        Me.qcbType.BackColor = System.Drawing.Color.White
        Me.qcbType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbType.Editable = True
        Me.qcbType.FormattingEnabled = True
        Me.qcbType.GrowOnGotFocus = False
        Me.qcbType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcbType.HasAssociateLabel = False
        Me.qcbType.IsMasterFile = False
        Me.qcbType.Items.AddRange(New Object() {"", "Encumbrance", "Liquidation"})
        Me.qcbType.Location = New System.Drawing.Point(563, 26)
        Me.qcbType.Name = "qcbType"
        Me.qcbType.Size = New System.Drawing.Size(121, 21)
        Me.qcbType.TabIndex = 25
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(519, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(38, 18)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Type :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qdatFrom
        '
        Me.qdatFrom.AssociateLabel = Nothing
        Me.qdatFrom.AssociateLabelAutoSize = False
        Me.qdatFrom.AssociateLabelHighlightOnFocus = False
        Me.qdatFrom.AssociateLabelPadding = 0
        Me.qdatFrom.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qdatFrom.AssociateLabelText = Nothing
        Me.qdatFrom.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdatFrom.CustomFormat = "MM/dd/yyyy"
        Me.qdatFrom.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.UseHoldDateIfErrorInEntry
        Me.qdatFrom.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.Shortdate
        Me.qdatFrom.Editable = True
        Me.qdatFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdatFrom.HasAssociateLabel = False
        Me.qdatFrom.Location = New System.Drawing.Point(87, 47)
        Me.qdatFrom.Name = "qdatFrom"
        Me.qdatFrom.Size = New System.Drawing.Size(89, 20)
        Me.qdatFrom.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.None
        Me.qdatFrom.TabIndex = 3
        Me.qdatFrom.TabStop = False
        Me.qdatFrom.Value = New Date(2009, 10, 2, 0, 0, 0, 0)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 18)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Audit Date :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(179, 51)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 13)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = " - "
        '
        'qdatTo
        '
        Me.qdatTo.AssociateLabel = Nothing
        Me.qdatTo.AssociateLabelAutoSize = False
        Me.qdatTo.AssociateLabelHighlightOnFocus = False
        Me.qdatTo.AssociateLabelPadding = 0
        Me.qdatTo.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qdatTo.AssociateLabelText = Nothing
        Me.qdatTo.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdatTo.CustomFormat = "MM/dd/yyyy"
        Me.qdatTo.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.UseHoldDateIfErrorInEntry
        Me.qdatTo.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.Shortdate
        Me.qdatTo.Editable = True
        Me.qdatTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdatTo.HasAssociateLabel = False
        Me.qdatTo.Location = New System.Drawing.Point(198, 47)
        Me.qdatTo.Name = "qdatTo"
        Me.qdatTo.Size = New System.Drawing.Size(89, 20)
        Me.qdatTo.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.None
        Me.qdatTo.TabIndex = 4
        Me.qdatTo.TabStop = False
        Me.qdatTo.Value = New Date(2009, 10, 2, 0, 0, 0, 0)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(320, 93)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 18)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Audit ID :"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(179, 94)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 13)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = " - "
        '
        'qtbAuditID
        '
        Me.qtbAuditID.AllowNegativeNumbers = False
        Me.qtbAuditID.AssociateLabel = Nothing
        Me.qtbAuditID.AssociateLabelAutoSize = False
        Me.qtbAuditID.AssociateLabelHighlightOnFocus = False
        Me.qtbAuditID.AssociateLabelPadding = 0
        Me.qtbAuditID.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qtbAuditID.AssociateLabelText = Nothing
        Me.qtbAuditID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbAuditID.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtbAuditID.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtbAuditID.ChangeBackColorOnFocus = True
        Me.qtbAuditID.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Any
        Me.qtbAuditID.Editable = True
        Me.qtbAuditID.EnforceLowerCase = False
        Me.qtbAuditID.EnforceNormalCase = False
        Me.qtbAuditID.EnforceUpperCase = False
        Me.qtbAuditID.HasAssociateLabel = False
        Me.qtbAuditID.Location = New System.Drawing.Point(389, 91)
        Me.qtbAuditID.MaxLength = 8
        Me.qtbAuditID.MoneyPrecision = 2
        Me.qtbAuditID.Name = "qtbAuditID"
        Me.qtbAuditID.Size = New System.Drawing.Size(105, 20)
        Me.qtbAuditID.TabIndex = 11
        '
        'qcbSource
        '
        Me.qcbSource.AssociateLabel = Nothing
        Me.qcbSource.AssociateLabelAutoSize = False
        Me.qcbSource.AssociateLabelHighlightOnFocus = False
        Me.qcbSource.AssociateLabelPadding = 0
        Me.qcbSource.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Right
        Me.qcbSource.AssociateLabelText = Nothing
        Me.qcbSource.BackColor = System.Drawing.Color.White
        Me.qcbSource.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcbSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcbSource.Editable = True
        Me.qcbSource.FormattingEnabled = True
        Me.qcbSource.GrowOnGotFocus = False
        Me.qcbSource.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qcbSource.HasAssociateLabel = False
        Me.qcbSource.IsMasterFile = False
        Me.qcbSource.Items.AddRange(New Object() {"", "Manual", "Payroll"})
        Me.qcbSource.Location = New System.Drawing.Point(389, 26)
        Me.qcbSource.Name = "qcbSource"
        Me.qcbSource.Size = New System.Drawing.Size(121, 21)
        Me.qcbSource.TabIndex = 23
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(179, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 13)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = " - "
        '
        'grpResults
        '
        Me.grpResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpResults.Controls.Add(Me.qgrdResults)
        Me.grpResults.Location = New System.Drawing.Point(3, 181)
        Me.grpResults.Name = "grpResults"
        Me.grpResults.Size = New System.Drawing.Size(753, 465)
        Me.grpResults.TabIndex = 1
        Me.grpResults.TabStop = False
        Me.grpResults.Text = "Search &Results"
        '
        'qgrdResults
        '
        Me.qgrdResults.AllowAddNew = False
        Me.qgrdResults.AllowUserToAddRows = False
        Me.qgrdResults.AllowUserToDeleteRows = False
        Me.qgrdResults.AllowUserToOrderColumns = True
        DataGridViewCellStyle41.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdResults.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle41
        Me.qgrdResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgrdResults.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.qgrdResults.ChangeCellOnRightClick = False
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle42.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle42.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle42.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle42.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle42.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle42
        Me.qgrdResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdResults.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.AllTextBox
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle43.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle43.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle43.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle43.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle43.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdResults.DefaultCellStyle = DataGridViewCellStyle43
        Me.qgrdResults.Editable = False
        Me.qgrdResults.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.qgrdResults.FileSaveLocation = ""
        Me.qgrdResults.GlobalGLDSYSDistrict = Nothing
        Me.qgrdResults.GridBold = False
        Me.qgrdResults.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdResults.GrowingCombo = False
        Me.qgrdResults.HeaderBold = False
        Me.qgrdResults.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdResults.ImportBypassRowsWithDuplicateData = False
        Me.qgrdResults.ImportColumns = 0
        Me.qgrdResults.ImportMaximumRows = 10000
        Me.qgrdResults.InterceptTabs = True
        Me.qgrdResults.JustCalculateNoOfPages = False
        Me.qgrdResults.Location = New System.Drawing.Point(6, 19)
        Me.qgrdResults.Name = "qgrdResults"
        Me.qgrdResults.Persistence = False
        Me.qgrdResults.PresetNewAccountClassColumnWithWildCards = False
        Me.qgrdResults.RowHeight = 22
        Me.qgrdResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.qgrdResults.Size = New System.Drawing.Size(741, 440)
        Me.qgrdResults.SmartCombo = False
        Me.qgrdResults.TabIndex = 12
        Me.qgrdResults.Visible = False
        Me.qgrdResults.WordWrap = True
        '
        'ucPE0010Search
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpResults)
        Me.Controls.Add(Me.grpSearch)
        Me.Name = "ucPE0010Search"
        Me.Size = New System.Drawing.Size(756, 649)
        Me.grpSearch.ResumeLayout(False)
        Me.grpSearch.PerformLayout()
        Me.grpResults.ResumeLayout(False)
        CType(Me.qgrdResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpSearch As System.Windows.Forms.GroupBox
    Friend WithEvents grpResults As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents qtbAuditID As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qdatAuditTo As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents qdatAuditFrom As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents qdatTo As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents qdatFrom As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents qgrdResults As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents qcbType As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents qcbSource As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents qdatActualFrom As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents qdatActualTo As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents qtbDesc As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents qtbPostingCtl As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents qcbLiability As TELTANORSystem.GUI.Controls.TELTANORCheckBox
    Friend WithEvents qacctAccount As TELTANORSystem.GUI.Controls.TELTANORAccountClass
    Friend WithEvents qbtnLookup As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
