<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPE0010Data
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPE0010Data))
        Me.grpMain = New System.Windows.Forms.GroupBox()
        Me.grpTransactions = New System.Windows.Forms.GroupBox()
        Me.qbtnRemove = New TELTANORSystem.GUI.Controls.TELTANORCommandButton()
        Me.qlblLiquidated = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qlblEncumbered = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qtxtAmountEnc = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qtxtAmountLiq = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.lblTotals = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qgrdTransactions = New TELTANORSystem.GUI.Controls.TELTANORGridNET()
        Me.grpNewTrans = New System.Windows.Forms.GroupBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.qtxtDesc = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qbtnAdd = New TELTANORSystem.GUI.Controls.TELTANORCommandButton()
        Me.qacctAccount = New TELTANORSystem.GUI.Controls.TELTANORAccountClass()
        Me.qtxtAmount = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qbtnLookup = New TELTANORSystem.GUI.Controls.TELTANORCommandButton()
        Me.lblAmount = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.qcboType = New TELTANORSystem.GUI.Controls.TELTANORComboBox()
        Me.lblType = New TELTANORSystem.GUI.Controls.TELTANORLabel()
        Me.lblDefDesc = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.qtxtDeftDesc = New TELTANORSystem.GUI.Controls.TELTANORTextBox()
        Me.qdatTransDate = New TELTANORSystem.GUI.Controls.TELTANORDateTimePicker()
        Me.stStatus = New System.Windows.Forms.StatusStrip()
        Me.tslDate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbSaveClose = New System.Windows.Forms.ToolStripButton()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbValidate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparatorClearBar = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrintForm = New System.Windows.Forms.ToolStripButton()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparatorClearMenu = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ssMessage = New System.Windows.Forms.StatusStrip()
        Me.tslPE0010 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslMode = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tmrRotate = New System.Windows.Forms.Timer(Me.components)
        Me.tmrStatus = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.grpMain.SuspendLayout()
        Me.grpTransactions.SuspendLayout()
        CType(Me.qgrdTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNewTrans.SuspendLayout()
        Me.stStatus.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.ssMessage.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMain
        '
        Me.grpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpMain.Controls.Add(Me.grpTransactions)
        Me.grpMain.Controls.Add(Me.grpNewTrans)
        Me.grpMain.Controls.Add(Me.lblDefDesc)
        Me.grpMain.Controls.Add(Me.Label2)
        Me.grpMain.Controls.Add(Me.qtxtDeftDesc)
        Me.grpMain.Controls.Add(Me.qdatTransDate)
        Me.grpMain.Location = New System.Drawing.Point(12, 80)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(849, 448)
        Me.grpMain.TabIndex = 17
        Me.grpMain.TabStop = False
        '
        'grpTransactions
        '
        Me.grpTransactions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpTransactions.Controls.Add(Me.qbtnRemove)
        Me.grpTransactions.Controls.Add(Me.qlblLiquidated)
        Me.grpTransactions.Controls.Add(Me.qlblEncumbered)
        Me.grpTransactions.Controls.Add(Me.qtxtAmountEnc)
        Me.grpTransactions.Controls.Add(Me.qtxtAmountLiq)
        Me.grpTransactions.Controls.Add(Me.lblTotals)
        Me.grpTransactions.Controls.Add(Me.qgrdTransactions)
        Me.grpTransactions.Location = New System.Drawing.Point(18, 141)
        Me.grpTransactions.Name = "grpTransactions"
        Me.grpTransactions.Size = New System.Drawing.Size(825, 292)
        Me.grpTransactions.TabIndex = 79
        Me.grpTransactions.TabStop = False
        Me.grpTransactions.Text = "Entered Transactions"
        '
        'qbtnRemove
        '
        Me.qbtnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.qbtnRemove.DisabledImage = Nothing
        Me.qbtnRemove.DisabledImageFileName = Nothing
        Me.qbtnRemove.EnabledImage = Nothing
        Me.qbtnRemove.EnabledImageFileName = Nothing
        Me.qbtnRemove.HighlightColor = System.Drawing.Color.Blue
        Me.qbtnRemove.HighlightOnMouseHover = True
        Me.qbtnRemove.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.qbtnRemove.HighlightRectOffset = 5
        Me.qbtnRemove.HighlightWidth = 1.0!
        Me.qbtnRemove.Location = New System.Drawing.Point(16, 256)
        Me.qbtnRemove.Name = "qbtnRemove"
        Me.qbtnRemove.Size = New System.Drawing.Size(143, 21)
        Me.qbtnRemove.TabIndex = 10
        Me.qbtnRemove.Text = "Remove Selected Row"
        Me.qbtnRemove.UseVisualStyleBackColor = True
        '
        'qlblLiquidated
        '
        Me.qlblLiquidated.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.qlblLiquidated.BorderColor = System.Drawing.Color.Blue
        Me.qlblLiquidated.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlblLiquidated.BorderWidth = 1.3!
        Me.qlblLiquidated.Location = New System.Drawing.Point(711, 246)
        Me.qlblLiquidated.Name = "qlblLiquidated"
        Me.qlblLiquidated.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblLiquidated.Size = New System.Drawing.Size(102, 14)
        Me.qlblLiquidated.TabIndex = 90
        Me.qlblLiquidated.Text = "Liquidated"
        Me.qlblLiquidated.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.qlblLiquidated.WillDrawBorder = True
        '
        'qlblEncumbered
        '
        Me.qlblEncumbered.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.qlblEncumbered.BorderColor = System.Drawing.Color.Blue
        Me.qlblEncumbered.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.qlblEncumbered.BorderWidth = 1.3!
        Me.qlblEncumbered.Location = New System.Drawing.Point(597, 246)
        Me.qlblEncumbered.Name = "qlblEncumbered"
        Me.qlblEncumbered.OnFocusForeColor = System.Drawing.Color.Blue
        Me.qlblEncumbered.Size = New System.Drawing.Size(102, 14)
        Me.qlblEncumbered.TabIndex = 89
        Me.qlblEncumbered.Text = "Encumbered"
        Me.qlblEncumbered.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.qlblEncumbered.WillDrawBorder = True
        '
        'qtxtAmountEnc
        '
        Me.qtxtAmountEnc.AllowNegativeNumbers = False
        Me.qtxtAmountEnc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.qtxtAmountEnc.AssociateLabel = Nothing
        Me.qtxtAmountEnc.AssociateLabelAutoSize = False
        Me.qtxtAmountEnc.AssociateLabelHighlightOnFocus = False
        Me.qtxtAmountEnc.AssociateLabelPadding = 0
        Me.qtxtAmountEnc.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtAmountEnc.AssociateLabelText = Nothing
        Me.qtxtAmountEnc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAmountEnc.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAmountEnc.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAmountEnc.ChangeBackColorOnFocus = True
        Me.qtxtAmountEnc.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Normal
        Me.qtxtAmountEnc.Editable = False
        Me.qtxtAmountEnc.EnforceLowerCase = False
        Me.qtxtAmountEnc.EnforceNormalCase = False
        Me.qtxtAmountEnc.EnforceUpperCase = False
        Me.qtxtAmountEnc.HasAssociateLabel = False
        Me.qtxtAmountEnc.Location = New System.Drawing.Point(605, 263)
        Me.qtxtAmountEnc.MaxLength = 22
        Me.qtxtAmountEnc.MoneyPrecision = 2
        Me.qtxtAmountEnc.Name = "qtxtAmountEnc"
        Me.qtxtAmountEnc.ReadOnly = True
        Me.qtxtAmountEnc.Size = New System.Drawing.Size(94, 20)
        Me.qtxtAmountEnc.TabIndex = 88
        Me.qtxtAmountEnc.TabStop = False
        Me.qtxtAmountEnc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'qtxtAmountLiq
        '
        Me.qtxtAmountLiq.AllowNegativeNumbers = False
        Me.qtxtAmountLiq.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.qtxtAmountLiq.AssociateLabel = Nothing
        Me.qtxtAmountLiq.AssociateLabelAutoSize = False
        Me.qtxtAmountLiq.AssociateLabelHighlightOnFocus = False
        Me.qtxtAmountLiq.AssociateLabelPadding = 0
        Me.qtxtAmountLiq.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtAmountLiq.AssociateLabelText = Nothing
        Me.qtxtAmountLiq.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAmountLiq.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAmountLiq.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAmountLiq.ChangeBackColorOnFocus = True
        Me.qtxtAmountLiq.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Normal
        Me.qtxtAmountLiq.Editable = False
        Me.qtxtAmountLiq.EnforceLowerCase = False
        Me.qtxtAmountLiq.EnforceNormalCase = False
        Me.qtxtAmountLiq.EnforceUpperCase = False
        Me.qtxtAmountLiq.HasAssociateLabel = False
        Me.qtxtAmountLiq.Location = New System.Drawing.Point(714, 263)
        Me.qtxtAmountLiq.MaxLength = 22
        Me.qtxtAmountLiq.MoneyPrecision = 2
        Me.qtxtAmountLiq.Name = "qtxtAmountLiq"
        Me.qtxtAmountLiq.ReadOnly = True
        Me.qtxtAmountLiq.Size = New System.Drawing.Size(94, 20)
        Me.qtxtAmountLiq.TabIndex = 86
        Me.qtxtAmountLiq.TabStop = False
        Me.qtxtAmountLiq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotals
        '
        Me.lblTotals.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotals.BorderColor = System.Drawing.Color.Blue
        Me.lblTotals.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblTotals.BorderWidth = 1.3!
        Me.lblTotals.Location = New System.Drawing.Point(497, 265)
        Me.lblTotals.Name = "lblTotals"
        Me.lblTotals.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblTotals.Size = New System.Drawing.Size(102, 14)
        Me.lblTotals.TabIndex = 87
        Me.lblTotals.Text = "Amount Total :"
        Me.lblTotals.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTotals.WillDrawBorder = True
        '
        'qgrdTransactions
        '
        Me.qgrdTransactions.AllowAddNew = False
        Me.qgrdTransactions.AllowUserToAddRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qgrdTransactions.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.qgrdTransactions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.qgrdTransactions.AutoTabInReadOnlyCell = False
        Me.qgrdTransactions.ChangeCellOnRightClick = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdTransactions.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.qgrdTransactions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.qgrdTransactions.ColumnType = TELTANORSystem.GUI.Controls.TELTANORGridNET.GridColumnType.TELTANORTextColumn
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.qgrdTransactions.DefaultCellStyle = DataGridViewCellStyle8
        Me.qgrdTransactions.Editable = True
        Me.qgrdTransactions.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.qgrdTransactions.FileSaveLocation = ""
        Me.qgrdTransactions.GlobalGLDSYSDistrict = Nothing
        Me.qgrdTransactions.GridBold = False
        Me.qgrdTransactions.GridFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdTransactions.GrowingCombo = False
        Me.qgrdTransactions.HeaderBold = False
        Me.qgrdTransactions.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.qgrdTransactions.ImportAllowFixedLengthFile = False
        Me.qgrdTransactions.ImportAppendData = True
        Me.qgrdTransactions.ImportBypassRowsWithDuplicateData = False
        Me.qgrdTransactions.ImportColumns = 0
        Me.qgrdTransactions.ImportFileLocation = Nothing
        Me.qgrdTransactions.ImportFixedLengthFileFilter = ""
        Me.qgrdTransactions.ImportFixedLengthFileFilterCol = -1
        Me.qgrdTransactions.ImportMaximumRows = CType(10000, Long)
        Me.qgrdTransactions.ImportProcessEveryAcctLine = False
        Me.qgrdTransactions.ImportRemoveHeader = True
        Me.qgrdTransactions.ImportReturnFixedLengthFileRow = False
        Me.qgrdTransactions.InterceptTabs = True
        Me.qgrdTransactions.JustCalculateNoOfPages = False
        Me.qgrdTransactions.Location = New System.Drawing.Point(16, 19)
        Me.qgrdTransactions.Name = "qgrdTransactions"
        Me.qgrdTransactions.Persistence = False
        Me.qgrdTransactions.PresetNewAccountClassColumnWithWildCards = False
        Me.qgrdTransactions.ProcessBackTabKeyPressed = False
        Me.qgrdTransactions.RowHeight = 22
        Me.qgrdTransactions.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.qgrdTransactions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.qgrdTransactions.ShowEditingIcon = False
        Me.qgrdTransactions.Size = New System.Drawing.Size(800, 215)
        Me.qgrdTransactions.SmartCombo = False
        Me.qgrdTransactions.TabIndex = 9
        Me.qgrdTransactions.WordWrap = True
        '
        'grpNewTrans
        '
        Me.grpNewTrans.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNewTrans.Controls.Add(Me.lblDesc)
        Me.grpNewTrans.Controls.Add(Me.qtxtDesc)
        Me.grpNewTrans.Controls.Add(Me.qbtnAdd)
        Me.grpNewTrans.Controls.Add(Me.qacctAccount)
        Me.grpNewTrans.Controls.Add(Me.qtxtAmount)
        Me.grpNewTrans.Controls.Add(Me.qbtnLookup)
        Me.grpNewTrans.Controls.Add(Me.lblAmount)
        Me.grpNewTrans.Controls.Add(Me.qcboType)
        Me.grpNewTrans.Controls.Add(Me.lblType)
        Me.grpNewTrans.Location = New System.Drawing.Point(14, 41)
        Me.grpNewTrans.Name = "grpNewTrans"
        Me.grpNewTrans.Size = New System.Drawing.Size(829, 94)
        Me.grpNewTrans.TabIndex = 78
        Me.grpNewTrans.TabStop = False
        Me.grpNewTrans.Text = "New Transaction"
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(652, 20)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(70, 16)
        Me.lblDesc.TabIndex = 84
        Me.lblDesc.Text = "Description"
        Me.lblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qtxtDesc
        '
        Me.qtxtDesc.AllowNegativeNumbers = False
        Me.qtxtDesc.AssociateLabel = Nothing
        Me.qtxtDesc.AssociateLabelAutoSize = False
        Me.qtxtDesc.AssociateLabelHighlightOnFocus = False
        Me.qtxtDesc.AssociateLabelPadding = 0
        Me.qtxtDesc.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtDesc.AssociateLabelText = Nothing
        Me.qtxtDesc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDesc.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDesc.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDesc.ChangeBackColorOnFocus = True
        Me.qtxtDesc.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Normal
        Me.qtxtDesc.Editable = True
        Me.qtxtDesc.EnforceLowerCase = False
        Me.qtxtDesc.EnforceNormalCase = False
        Me.qtxtDesc.EnforceUpperCase = False
        Me.qtxtDesc.HasAssociateLabel = False
        Me.qtxtDesc.Location = New System.Drawing.Point(577, 39)
        Me.qtxtDesc.MaxLength = 30
        Me.qtxtDesc.MoneyPrecision = 2
        Me.qtxtDesc.Name = "qtxtDesc"
        Me.qtxtDesc.Size = New System.Drawing.Size(243, 20)
        Me.qtxtDesc.TabIndex = 7
        '
        'qbtnAdd
        '
        Me.qbtnAdd.DisabledImage = Nothing
        Me.qbtnAdd.DisabledImageFileName = Nothing
        Me.qbtnAdd.Enabled = False
        Me.qbtnAdd.EnabledImage = Nothing
        Me.qbtnAdd.EnabledImageFileName = Nothing
        Me.qbtnAdd.HighlightColor = System.Drawing.Color.Blue
        Me.qbtnAdd.HighlightOnMouseHover = True
        Me.qbtnAdd.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.qbtnAdd.HighlightRectOffset = 5
        Me.qbtnAdd.HighlightWidth = 1.0!
        Me.qbtnAdd.Location = New System.Drawing.Point(736, 65)
        Me.qbtnAdd.Name = "qbtnAdd"
        Me.qbtnAdd.Size = New System.Drawing.Size(84, 21)
        Me.qbtnAdd.TabIndex = 8
        Me.qbtnAdd.Text = "Add Entry"
        Me.qbtnAdd.UseVisualStyleBackColor = True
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
        Me.qacctAccount.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.[Enum]
        Me.qacctAccount.HasAssociateLabel = True
        Me.qacctAccount.IsMasterFile = False
        Me.qacctAccount.Location = New System.Drawing.Point(48, 37)
        Me.qacctAccount.Name = "qacctAccount"
        Me.qacctAccount.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacctAccount.PseudoMode = False
        Me.qacctAccount.SelLength = 0
        Me.qacctAccount.SelStart = 0
        Me.qacctAccount.Size = New System.Drawing.Size(339, 22)
        Me.qacctAccount.TabIndex = 4
        '
        'qtxtAmount
        '
        Me.qtxtAmount.AllowNegativeNumbers = False
        Me.qtxtAmount.AssociateLabel = Nothing
        Me.qtxtAmount.AssociateLabelAutoSize = False
        Me.qtxtAmount.AssociateLabelHighlightOnFocus = False
        Me.qtxtAmount.AssociateLabelPadding = 0
        Me.qtxtAmount.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtAmount.AssociateLabelText = Nothing
        Me.qtxtAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAmount.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtAmount.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtAmount.ChangeBackColorOnFocus = True
        Me.qtxtAmount.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Normal
        Me.qtxtAmount.Editable = True
        Me.qtxtAmount.EnforceLowerCase = False
        Me.qtxtAmount.EnforceNormalCase = False
        Me.qtxtAmount.EnforceUpperCase = False
        Me.qtxtAmount.HasAssociateLabel = False
        Me.qtxtAmount.Location = New System.Drawing.Point(488, 39)
        Me.qtxtAmount.MaxLength = 22
        Me.qtxtAmount.MoneyPrecision = 2
        Me.qtxtAmount.Name = "qtxtAmount"
        Me.qtxtAmount.Size = New System.Drawing.Size(83, 20)
        Me.qtxtAmount.TabIndex = 6
        Me.qtxtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        Me.qbtnLookup.Location = New System.Drawing.Point(20, 36)
        Me.qbtnLookup.Name = "qbtnLookup"
        Me.qbtnLookup.Size = New System.Drawing.Size(22, 21)
        Me.qbtnLookup.TabIndex = 3
        Me.qbtnLookup.Text = "L"
        Me.qbtnLookup.UseVisualStyleBackColor = True
        '
        'lblAmount
        '
        Me.lblAmount.BorderColor = System.Drawing.Color.Blue
        Me.lblAmount.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblAmount.BorderWidth = 1.3!
        Me.lblAmount.Location = New System.Drawing.Point(480, 20)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblAmount.Size = New System.Drawing.Size(102, 16)
        Me.lblAmount.TabIndex = 82
        Me.lblAmount.Text = "Amount"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAmount.WillDrawBorder = True
        '
        'qcboType
        '
        Me.qcboType.AssociateLabel = Nothing
        Me.qcboType.AssociateLabelAutoSize = False
        Me.qcboType.AssociateLabelHighlightOnFocus = False
        Me.qcboType.AssociateLabelPadding = 0
        Me.qcboType.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qcboType.AssociateLabelText = Nothing
        Me.qcboType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.qcboType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.qcboType.BackColor = System.Drawing.Color.White
        Me.qcboType.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qcboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.qcboType.Editable = True
        Me.qcboType.FormattingEnabled = True
        Me.qcboType.GrowOnGotFocus = False
        Me.qcboType.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.[Enum]
        Me.qcboType.HasAssociateLabel = False
        Me.qcboType.IsMasterFile = False
        Me.qcboType.Items.AddRange(New Object() {"Encumberance", "Liquidation"})
        Me.qcboType.Location = New System.Drawing.Point(393, 38)
        Me.qcboType.Name = "qcboType"
        Me.qcboType.Size = New System.Drawing.Size(89, 21)
        Me.qcboType.TabIndex = 5
        '
        'lblType
        '
        Me.lblType.BorderColor = System.Drawing.Color.Blue
        Me.lblType.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.lblType.BorderWidth = 1.3!
        Me.lblType.Location = New System.Drawing.Point(399, 20)
        Me.lblType.Name = "lblType"
        Me.lblType.OnFocusForeColor = System.Drawing.Color.Blue
        Me.lblType.Size = New System.Drawing.Size(75, 16)
        Me.lblType.TabIndex = 81
        Me.lblType.Text = "Type"
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblType.WillDrawBorder = True
        '
        'lblDefDesc
        '
        Me.lblDefDesc.Location = New System.Drawing.Point(256, 16)
        Me.lblDefDesc.Name = "lblDefDesc"
        Me.lblDefDesc.Size = New System.Drawing.Size(123, 18)
        Me.lblDefDesc.TabIndex = 73
        Me.lblDefDesc.Text = "Default Description :"
        Me.lblDefDesc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(49, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 18)
        Me.Label2.TabIndex = 71
        Me.Label2.Text = "Transaction Date :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'qtxtDeftDesc
        '
        Me.qtxtDeftDesc.AllowNegativeNumbers = False
        Me.qtxtDeftDesc.AssociateLabel = Nothing
        Me.qtxtDeftDesc.AssociateLabelAutoSize = False
        Me.qtxtDeftDesc.AssociateLabelHighlightOnFocus = False
        Me.qtxtDeftDesc.AssociateLabelPadding = 0
        Me.qtxtDeftDesc.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qtxtDeftDesc.AssociateLabelText = Nothing
        Me.qtxtDeftDesc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDeftDesc.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qtxtDeftDesc.BackColorOnUnEditable = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.qtxtDeftDesc.ChangeBackColorOnFocus = True
        Me.qtxtDeftDesc.ContentSpec = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORTextSpec.Normal
        Me.qtxtDeftDesc.Editable = True
        Me.qtxtDeftDesc.EnforceLowerCase = False
        Me.qtxtDeftDesc.EnforceNormalCase = False
        Me.qtxtDeftDesc.EnforceUpperCase = False
        Me.qtxtDeftDesc.HasAssociateLabel = False
        Me.qtxtDeftDesc.Location = New System.Drawing.Point(385, 15)
        Me.qtxtDeftDesc.MaxLength = 30
        Me.qtxtDeftDesc.MoneyPrecision = 2
        Me.qtxtDeftDesc.Name = "qtxtDeftDesc"
        Me.qtxtDeftDesc.Size = New System.Drawing.Size(200, 20)
        Me.qtxtDeftDesc.TabIndex = 2
        '
        'qdatTransDate
        '
        Me.qdatTransDate.AssociateLabel = Nothing
        Me.qdatTransDate.AssociateLabelAutoSize = False
        Me.qdatTransDate.AssociateLabelHighlightOnFocus = False
        Me.qdatTransDate.AssociateLabelPadding = 0
        Me.qdatTransDate.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Top
        Me.qdatTransDate.AssociateLabelText = Nothing
        Me.qdatTransDate.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qdatTransDate.CustomFormat = "MM/dd/yyyy"
        Me.qdatTransDate.DateOnError = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateOnErrorSpecs.ResetAndSelect
        Me.qdatTransDate.DateOnScreen = New Date(2009, 10, 2, 0, 0, 0, 0)
        Me.qdatTransDate.DateTimeFormat = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDateTimeFormat.dt_yyyyMMdd
        Me.qdatTransDate.Editable = True
        Me.qdatTransDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.qdatTransDate.HasAssociateLabel = False
        Me.qdatTransDate.Location = New System.Drawing.Point(161, 15)
        Me.qdatTransDate.Name = "qdatTransDate"
        Me.qdatTransDate.Size = New System.Drawing.Size(89, 20)
        Me.qdatTransDate.Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.NormalDates
        Me.qdatTransDate.TabIndex = 1
        Me.qdatTransDate.TabStop = False
        Me.qdatTransDate.Value = New Date(2009, 10, 2, 0, 0, 0, 0)
        '
        'stStatus
        '
        Me.stStatus.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.stStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslDate, Me.tslTime, Me.tslInfo})
        Me.stStatus.Location = New System.Drawing.Point(0, 544)
        Me.stStatus.Name = "stStatus"
        Me.stStatus.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.stStatus.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.stStatus.ShowItemToolTips = True
        Me.stStatus.Size = New System.Drawing.Size(873, 22)
        Me.stStatus.TabIndex = 16
        Me.stStatus.Text = "StatusStrip1"
        '
        'tslDate
        '
        Me.tslDate.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tslDate.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tslDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslDate.Name = "tslDate"
        Me.tslDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tslDate.Size = New System.Drawing.Size(136, 17)
        Me.tslDate.Text = "ToolStripStatusLabel1"
        '
        'tslTime
        '
        Me.tslTime.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tslTime.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tslTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslTime.Name = "tslTime"
        Me.tslTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tslTime.Size = New System.Drawing.Size(136, 17)
        Me.tslTime.Text = "ToolStripStatusLabel1"
        '
        'tslInfo
        '
        Me.tslInfo.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tslInfo.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tslInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslInfo.Name = "tslInfo"
        Me.tslInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tslInfo.Size = New System.Drawing.Size(136, 17)
        Me.tslInfo.Text = "ToolStripStatusLabel2"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSave, Me.tsbSaveClose, Me.tsbClose, Me.ToolStripSeparator1, Me.tsbValidate, Me.ToolStripSeparator6, Me.tsbClear, Me.ToolStripSeparatorClearBar, Me.tsbPrintForm})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(873, 31)
        Me.ToolStrip1.TabIndex = 14
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbSave
        '
        Me.tsbSave.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(59, 28)
        Me.tsbSave.Text = "Save"
        Me.tsbSave.ToolTipText = "Close this Form"
        '
        'tsbSaveClose
        '
        Me.tsbSaveClose.Image = CType(resources.GetObject("tsbSaveClose.Image"), System.Drawing.Image)
        Me.tsbSaveClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSaveClose.Name = "tsbSaveClose"
        Me.tsbSaveClose.Size = New System.Drawing.Size(114, 28)
        Me.tsbSaveClose.Text = "Save and Close"
        '
        'tsbClose
        '
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(64, 28)
        Me.tsbClose.Text = "Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'tsbValidate
        '
        Me.tsbValidate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbValidate.Image = CType(resources.GetObject("tsbValidate.Image"), System.Drawing.Image)
        Me.tsbValidate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbValidate.Name = "tsbValidate"
        Me.tsbValidate.Size = New System.Drawing.Size(28, 28)
        Me.tsbValidate.Text = "ToolStripButton1"
        Me.tsbValidate.ToolTipText = "Validate Entries"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'tsbClear
        '
        Me.tsbClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClear.Image = CType(resources.GetObject("tsbClear.Image"), System.Drawing.Image)
        Me.tsbClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClear.Name = "tsbClear"
        Me.tsbClear.Size = New System.Drawing.Size(28, 28)
        Me.tsbClear.Text = "Clear"
        '
        'ToolStripSeparatorClearBar
        '
        Me.ToolStripSeparatorClearBar.Name = "ToolStripSeparatorClearBar"
        Me.ToolStripSeparatorClearBar.Size = New System.Drawing.Size(6, 31)
        Me.ToolStripSeparatorClearBar.Visible = False
        '
        'tsbPrintForm
        '
        Me.tsbPrintForm.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrintForm.Image = CType(resources.GetObject("tsbPrintForm.Image"), System.Drawing.Image)
        Me.tsbPrintForm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrintForm.Name = "tsbPrintForm"
        Me.tsbPrintForm.Size = New System.Drawing.Size(28, 28)
        Me.tsbPrintForm.Text = "Print this Form"
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(873, 24)
        Me.mnuMain.TabIndex = 13
        Me.mnuMain.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSave, Me.tsmSaveClose, Me.ToolStripSeparator2, Me.ToolStripMenuItem1, Me.ToolStripSeparatorClearMenu, Me.tsmClear, Me.ToolStripSeparator3, Me.tsmPrint, Me.ToolStripSeparator4, Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(37, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmSave
        '
        Me.tsmSave.Name = "tsmSave"
        Me.tsmSave.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.tsmSave.Size = New System.Drawing.Size(199, 22)
        Me.tsmSave.Text = "Save"
        Me.tsmSave.ToolTipText = "Save this Form"
        '
        'tsmSaveClose
        '
        Me.tsmSaveClose.Name = "tsmSaveClose"
        Me.tsmSaveClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.tsmSaveClose.Size = New System.Drawing.Size(199, 22)
        Me.tsmSaveClose.Text = "Save and Close"
        Me.tsmSaveClose.ToolTipText = "Save and Close this Form"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(196, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(199, 22)
        Me.ToolStripMenuItem1.Text = "Validate Entries"
        '
        'ToolStripSeparatorClearMenu
        '
        Me.ToolStripSeparatorClearMenu.Name = "ToolStripSeparatorClearMenu"
        Me.ToolStripSeparatorClearMenu.Size = New System.Drawing.Size(196, 6)
        Me.ToolStripSeparatorClearMenu.Visible = False
        '
        'tsmClear
        '
        Me.tsmClear.Enabled = False
        Me.tsmClear.Name = "tsmClear"
        Me.tsmClear.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.tsmClear.Size = New System.Drawing.Size(199, 22)
        Me.tsmClear.Text = "Clear"
        Me.tsmClear.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(196, 6)
        '
        'tsmPrint
        '
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tsmPrint.Size = New System.Drawing.Size(199, 22)
        Me.tsmPrint.Text = "Print.."
        Me.tsmPrint.ToolTipText = "Print this Form"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(196, 6)
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tsmClose.Size = New System.Drawing.Size(199, 22)
        Me.tsmClose.Text = "Close"
        Me.tsmClose.ToolTipText = "Close this Form"
        '
        'ssMessage
        '
        Me.ssMessage.Dock = System.Windows.Forms.DockStyle.Top
        Me.ssMessage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslPE0010, Me.tslMode})
        Me.ssMessage.Location = New System.Drawing.Point(0, 55)
        Me.ssMessage.Name = "ssMessage"
        Me.ssMessage.Size = New System.Drawing.Size(873, 22)
        Me.ssMessage.TabIndex = 18
        Me.ssMessage.Text = "StatusStrip1"
        '
        'tslPE0010
        '
        Me.tslPE0010.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslPE0010.Name = "tslPE0010"
        Me.tslPE0010.Size = New System.Drawing.Size(793, 17)
        Me.tslPE0010.Spring = True
        Me.tslPE0010.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslMode
        '
        Me.tslMode.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tslMode.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.tslMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslMode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tslMode.Name = "tslMode"
        Me.tslMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tslMode.Size = New System.Drawing.Size(65, 17)
        Me.tslMode.Text = "No Status"
        '
        'tmrRotate
        '
        Me.tmrRotate.Interval = 500
        '
        'tmrStatus
        '
        '
        'BackgroundWorker1
        '
        '
        'frmPE0010Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(873, 566)
        Me.Controls.Add(Me.ssMessage)
        Me.Controls.Add(Me.grpMain)
        Me.Controls.Add(Me.stStatus)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.mnuMain)
        Me.Name = "frmPE0010Data"
        Me.Text = "Payroll Encumbering Data Entry"
        Me.grpMain.ResumeLayout(False)
        Me.grpMain.PerformLayout()
        Me.grpTransactions.ResumeLayout(False)
        Me.grpTransactions.PerformLayout()
        CType(Me.qgrdTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNewTrans.ResumeLayout(False)
        Me.grpNewTrans.PerformLayout()
        Me.stStatus.ResumeLayout(False)
        Me.stStatus.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ssMessage.ResumeLayout(False)
        Me.ssMessage.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpMain As System.Windows.Forms.GroupBox
    Friend WithEvents stStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents tslDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSaveClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparatorClearBar As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbPrintForm As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorClearMenu As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ssMessage As System.Windows.Forms.StatusStrip
    Friend WithEvents tslPE0010 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tslMode As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmrRotate As System.Windows.Forms.Timer
    Friend WithEvents tmrStatus As System.Windows.Forms.Timer
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblDefDesc As System.Windows.Forms.Label
    Friend WithEvents qtxtDeftDesc As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qdatTransDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpNewTrans As System.Windows.Forms.GroupBox
    Friend WithEvents qbtnAdd As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents qacctAccount As TELTANORSystem.GUI.Controls.TELTANORAccountClass
    Friend WithEvents qtxtAmount As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qbtnLookup As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents lblAmount As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qcboType As TELTANORSystem.GUI.Controls.TELTANORComboBox
    Friend WithEvents lblType As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents grpTransactions As System.Windows.Forms.GroupBox
    Friend WithEvents qbtnRemove As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents qlblLiquidated As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qlblEncumbered As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qtxtAmountEnc As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents qtxtAmountLiq As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents lblTotals As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents qgrdTransactions As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents qtxtDesc As TELTANORSystem.GUI.Controls.TELTANORTextBox
    Friend WithEvents tsbValidate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
End Class
