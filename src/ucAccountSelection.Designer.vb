<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAccountSelection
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
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.grpAcctSelect = New System.Windows.Forms.GroupBox
        Me.btnLookup10 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.btnLookup09 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.btnLookup08 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.btnLookup07 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.btnLookup06 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.btnLookup05 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.btnLookup04 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.btnLookup03 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.btnLookup02 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.btnLookup01 = New TELTANORSystem.GUI.Controls.TELTANORCommandButton
        Me.qacct10 = New TELTANORSystem.GUI.Controls.TELTANORAccountClass
        Me.qacct09 = New TELTANORSystem.GUI.Controls.TELTANORAccountClass
        Me.qacct08 = New TELTANORSystem.GUI.Controls.TELTANORAccountClass
        Me.qacct07 = New TELTANORSystem.GUI.Controls.TELTANORAccountClass
        Me.qacct06 = New TELTANORSystem.GUI.Controls.TELTANORAccountClass
        Me.qacct05 = New TELTANORSystem.GUI.Controls.TELTANORAccountClass
        Me.qacct04 = New TELTANORSystem.GUI.Controls.TELTANORAccountClass
        Me.qacct03 = New TELTANORSystem.GUI.Controls.TELTANORAccountClass
        Me.qacct02 = New TELTANORSystem.GUI.Controls.TELTANORAccountClass
        Me.qacct01 = New TELTANORSystem.GUI.Controls.TELTANORAccountClass
        Me.grpAcctSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAcctSelect
        '
        Me.grpAcctSelect.BackColor = System.Drawing.Color.Transparent
        Me.grpAcctSelect.Controls.Add(Me.btnLookup10)
        Me.grpAcctSelect.Controls.Add(Me.btnLookup09)
        Me.grpAcctSelect.Controls.Add(Me.btnLookup08)
        Me.grpAcctSelect.Controls.Add(Me.btnLookup07)
        Me.grpAcctSelect.Controls.Add(Me.btnLookup06)
        Me.grpAcctSelect.Controls.Add(Me.btnLookup05)
        Me.grpAcctSelect.Controls.Add(Me.btnLookup04)
        Me.grpAcctSelect.Controls.Add(Me.btnLookup03)
        Me.grpAcctSelect.Controls.Add(Me.btnLookup02)
        Me.grpAcctSelect.Controls.Add(Me.btnLookup01)
        Me.grpAcctSelect.Controls.Add(Me.qacct10)
        Me.grpAcctSelect.Controls.Add(Me.qacct09)
        Me.grpAcctSelect.Controls.Add(Me.qacct08)
        Me.grpAcctSelect.Controls.Add(Me.qacct07)
        Me.grpAcctSelect.Controls.Add(Me.qacct06)
        Me.grpAcctSelect.Controls.Add(Me.qacct05)
        Me.grpAcctSelect.Controls.Add(Me.qacct04)
        Me.grpAcctSelect.Controls.Add(Me.qacct03)
        Me.grpAcctSelect.Controls.Add(Me.qacct02)
        Me.grpAcctSelect.Controls.Add(Me.qacct01)
        Me.grpAcctSelect.Location = New System.Drawing.Point(14, 3)
        Me.grpAcctSelect.Name = "grpAcctSelect"
        Me.grpAcctSelect.Size = New System.Drawing.Size(455, 353)
        Me.grpAcctSelect.TabIndex = 3
        Me.grpAcctSelect.TabStop = False
        '
        'btnLookup10
        '
        Me.btnLookup10.DisabledImage = Nothing
        Me.btnLookup10.DisabledImageFileName = Nothing
        Me.btnLookup10.EnabledImage = Nothing
        Me.btnLookup10.EnabledImageFileName = Nothing
        Me.btnLookup10.HighlightColor = System.Drawing.Color.Blue
        Me.btnLookup10.HighlightOnMouseHover = True
        Me.btnLookup10.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.btnLookup10.HighlightRectOffset = 5
        Me.btnLookup10.HighlightWidth = 1
        Me.btnLookup10.Location = New System.Drawing.Point(37, 299)
        Me.btnLookup10.Name = "btnLookup10"
        Me.btnLookup10.Size = New System.Drawing.Size(22, 21)
        Me.btnLookup10.TabIndex = 69
        Me.btnLookup10.Text = "L"
        Me.btnLookup10.UseVisualStyleBackColor = True
        '
        'btnLookup09
        '
        Me.btnLookup09.DisabledImage = Nothing
        Me.btnLookup09.DisabledImageFileName = Nothing
        Me.btnLookup09.EnabledImage = Nothing
        Me.btnLookup09.EnabledImageFileName = Nothing
        Me.btnLookup09.HighlightColor = System.Drawing.Color.Blue
        Me.btnLookup09.HighlightOnMouseHover = True
        Me.btnLookup09.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.btnLookup09.HighlightRectOffset = 5
        Me.btnLookup09.HighlightWidth = 1
        Me.btnLookup09.Location = New System.Drawing.Point(37, 271)
        Me.btnLookup09.Name = "btnLookup09"
        Me.btnLookup09.Size = New System.Drawing.Size(22, 21)
        Me.btnLookup09.TabIndex = 67
        Me.btnLookup09.Text = "L"
        Me.btnLookup09.UseVisualStyleBackColor = True
        '
        'btnLookup08
        '
        Me.btnLookup08.DisabledImage = Nothing
        Me.btnLookup08.DisabledImageFileName = Nothing
        Me.btnLookup08.EnabledImage = Nothing
        Me.btnLookup08.EnabledImageFileName = Nothing
        Me.btnLookup08.HighlightColor = System.Drawing.Color.Blue
        Me.btnLookup08.HighlightOnMouseHover = True
        Me.btnLookup08.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.btnLookup08.HighlightRectOffset = 5
        Me.btnLookup08.HighlightWidth = 1
        Me.btnLookup08.Location = New System.Drawing.Point(37, 243)
        Me.btnLookup08.Name = "btnLookup08"
        Me.btnLookup08.Size = New System.Drawing.Size(22, 21)
        Me.btnLookup08.TabIndex = 65
        Me.btnLookup08.Text = "L"
        Me.btnLookup08.UseVisualStyleBackColor = True
        '
        'btnLookup07
        '
        Me.btnLookup07.DisabledImage = Nothing
        Me.btnLookup07.DisabledImageFileName = Nothing
        Me.btnLookup07.EnabledImage = Nothing
        Me.btnLookup07.EnabledImageFileName = Nothing
        Me.btnLookup07.HighlightColor = System.Drawing.Color.Blue
        Me.btnLookup07.HighlightOnMouseHover = True
        Me.btnLookup07.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.btnLookup07.HighlightRectOffset = 5
        Me.btnLookup07.HighlightWidth = 1
        Me.btnLookup07.Location = New System.Drawing.Point(37, 215)
        Me.btnLookup07.Name = "btnLookup07"
        Me.btnLookup07.Size = New System.Drawing.Size(22, 21)
        Me.btnLookup07.TabIndex = 63
        Me.btnLookup07.Text = "L"
        Me.btnLookup07.UseVisualStyleBackColor = True
        '
        'btnLookup06
        '
        Me.btnLookup06.DisabledImage = Nothing
        Me.btnLookup06.DisabledImageFileName = Nothing
        Me.btnLookup06.EnabledImage = Nothing
        Me.btnLookup06.EnabledImageFileName = Nothing
        Me.btnLookup06.HighlightColor = System.Drawing.Color.Blue
        Me.btnLookup06.HighlightOnMouseHover = True
        Me.btnLookup06.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.btnLookup06.HighlightRectOffset = 5
        Me.btnLookup06.HighlightWidth = 1
        Me.btnLookup06.Location = New System.Drawing.Point(37, 187)
        Me.btnLookup06.Name = "btnLookup06"
        Me.btnLookup06.Size = New System.Drawing.Size(22, 21)
        Me.btnLookup06.TabIndex = 61
        Me.btnLookup06.Text = "L"
        Me.btnLookup06.UseVisualStyleBackColor = True
        '
        'btnLookup05
        '
        Me.btnLookup05.DisabledImage = Nothing
        Me.btnLookup05.DisabledImageFileName = Nothing
        Me.btnLookup05.EnabledImage = Nothing
        Me.btnLookup05.EnabledImageFileName = Nothing
        Me.btnLookup05.HighlightColor = System.Drawing.Color.Blue
        Me.btnLookup05.HighlightOnMouseHover = True
        Me.btnLookup05.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.btnLookup05.HighlightRectOffset = 5
        Me.btnLookup05.HighlightWidth = 1
        Me.btnLookup05.Location = New System.Drawing.Point(37, 159)
        Me.btnLookup05.Name = "btnLookup05"
        Me.btnLookup05.Size = New System.Drawing.Size(22, 21)
        Me.btnLookup05.TabIndex = 59
        Me.btnLookup05.Text = "L"
        Me.btnLookup05.UseVisualStyleBackColor = True
        '
        'btnLookup04
        '
        Me.btnLookup04.DisabledImage = Nothing
        Me.btnLookup04.DisabledImageFileName = Nothing
        Me.btnLookup04.EnabledImage = Nothing
        Me.btnLookup04.EnabledImageFileName = Nothing
        Me.btnLookup04.HighlightColor = System.Drawing.Color.Blue
        Me.btnLookup04.HighlightOnMouseHover = True
        Me.btnLookup04.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.btnLookup04.HighlightRectOffset = 5
        Me.btnLookup04.HighlightWidth = 1
        Me.btnLookup04.Location = New System.Drawing.Point(37, 131)
        Me.btnLookup04.Name = "btnLookup04"
        Me.btnLookup04.Size = New System.Drawing.Size(22, 21)
        Me.btnLookup04.TabIndex = 57
        Me.btnLookup04.Text = "L"
        Me.btnLookup04.UseVisualStyleBackColor = True
        '
        'btnLookup03
        '
        Me.btnLookup03.DisabledImage = Nothing
        Me.btnLookup03.DisabledImageFileName = Nothing
        Me.btnLookup03.EnabledImage = Nothing
        Me.btnLookup03.EnabledImageFileName = Nothing
        Me.btnLookup03.HighlightColor = System.Drawing.Color.Blue
        Me.btnLookup03.HighlightOnMouseHover = True
        Me.btnLookup03.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.btnLookup03.HighlightRectOffset = 5
        Me.btnLookup03.HighlightWidth = 1
        Me.btnLookup03.Location = New System.Drawing.Point(37, 103)
        Me.btnLookup03.Name = "btnLookup03"
        Me.btnLookup03.Size = New System.Drawing.Size(22, 21)
        Me.btnLookup03.TabIndex = 55
        Me.btnLookup03.Text = "L"
        Me.btnLookup03.UseVisualStyleBackColor = True
        '
        'btnLookup02
        '
        Me.btnLookup02.DisabledImage = Nothing
        Me.btnLookup02.DisabledImageFileName = Nothing
        Me.btnLookup02.EnabledImage = Nothing
        Me.btnLookup02.EnabledImageFileName = Nothing
        Me.btnLookup02.HighlightColor = System.Drawing.Color.Blue
        Me.btnLookup02.HighlightOnMouseHover = True
        Me.btnLookup02.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.btnLookup02.HighlightRectOffset = 5
        Me.btnLookup02.HighlightWidth = 1
        Me.btnLookup02.Location = New System.Drawing.Point(37, 75)
        Me.btnLookup02.Name = "btnLookup02"
        Me.btnLookup02.Size = New System.Drawing.Size(22, 21)
        Me.btnLookup02.TabIndex = 53
        Me.btnLookup02.Text = "L"
        Me.btnLookup02.UseVisualStyleBackColor = True
        '
        'btnLookup01
        '
        Me.btnLookup01.DisabledImage = Nothing
        Me.btnLookup01.DisabledImageFileName = Nothing
        Me.btnLookup01.EnabledImage = Nothing
        Me.btnLookup01.EnabledImageFileName = Nothing
        Me.btnLookup01.HighlightColor = System.Drawing.Color.Blue
        Me.btnLookup01.HighlightOnMouseHover = True
        Me.btnLookup01.HighlightPattern = System.Drawing.Drawing2D.DashStyle.DashDotDot
        Me.btnLookup01.HighlightRectOffset = 5
        Me.btnLookup01.HighlightWidth = 1
        Me.btnLookup01.Location = New System.Drawing.Point(37, 47)
        Me.btnLookup01.Name = "btnLookup01"
        Me.btnLookup01.Size = New System.Drawing.Size(22, 21)
        Me.btnLookup01.TabIndex = 51
        Me.btnLookup01.Text = "L"
        Me.btnLookup01.UseVisualStyleBackColor = True
        '
        'qacct10
        '
        Me.qacct10.AcctTitle = "Set Fields"
        Me.qacct10.AllowDropList = False
        Me.qacct10.AllowLookUp = False
        Me.qacct10.AllowPseudo = True
        Me.qacct10.AllowQuestionMark = True
        Me.qacct10.AllowQuestionMarksHistory = False
        Me.qacct10.AssociateLabelAutoSize = False
        Me.qacct10.AssociateLabelHighlightOnFocus = True
        Me.qacct10.AssociateLabelPadding = 5
        Me.qacct10.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qacct10.AssociateLabelText = "Set Fields"
        Me.qacct10.BackColor = System.Drawing.Color.White
        Me.qacct10.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacct10.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacct10.ChangeBackColorOnFocus = True
        Me.qacct10.ClipText = ""
        Me.qacct10.DataName = "Account"
        Me.qacct10.Editable = True
        Me.qacct10.FldCount = 0
        Me.qacct10.FldPresetAllFields = ""
        Me.qacct10.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacct10.FormattedText = ""
        Me.qacct10.FormattingEnabled = True
        Me.qacct10.GrowOnGotFocus = False
        Me.qacct10.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacct10.HasAssociateLabel = True
        Me.qacct10.IsMasterFile = False
        Me.qacct10.Location = New System.Drawing.Point(65, 298)
        Me.qacct10.Name = "qacct10"
        Me.qacct10.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacct10.PseudoMode = False
        Me.qacct10.SelLength = 0
        Me.qacct10.SelStart = 0
        Me.qacct10.Size = New System.Drawing.Size(354, 22)
        Me.qacct10.TabIndex = 70
        '
        'qacct09
        '
        Me.qacct09.AcctTitle = "Set Fields"
        Me.qacct09.AllowDropList = False
        Me.qacct09.AllowLookUp = False
        Me.qacct09.AllowPseudo = True
        Me.qacct09.AllowQuestionMark = True
        Me.qacct09.AllowQuestionMarksHistory = False
        Me.qacct09.AssociateLabelAutoSize = False
        Me.qacct09.AssociateLabelHighlightOnFocus = True
        Me.qacct09.AssociateLabelPadding = 5
        Me.qacct09.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qacct09.AssociateLabelText = "Set Fields"
        Me.qacct09.BackColor = System.Drawing.Color.White
        Me.qacct09.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacct09.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacct09.ChangeBackColorOnFocus = True
        Me.qacct09.ClipText = ""
        Me.qacct09.DataName = "Account"
        Me.qacct09.Editable = True
        Me.qacct09.FldCount = 0
        Me.qacct09.FldPresetAllFields = ""
        Me.qacct09.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacct09.FormattedText = ""
        Me.qacct09.FormattingEnabled = True
        Me.qacct09.GrowOnGotFocus = False
        Me.qacct09.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacct09.HasAssociateLabel = True
        Me.qacct09.IsMasterFile = False
        Me.qacct09.Location = New System.Drawing.Point(65, 270)
        Me.qacct09.Name = "qacct09"
        Me.qacct09.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacct09.PseudoMode = False
        Me.qacct09.SelLength = 0
        Me.qacct09.SelStart = 0
        Me.qacct09.Size = New System.Drawing.Size(354, 22)
        Me.qacct09.TabIndex = 68
        '
        'qacct08
        '
        Me.qacct08.AcctTitle = "Set Fields"
        Me.qacct08.AllowDropList = False
        Me.qacct08.AllowLookUp = False
        Me.qacct08.AllowPseudo = True
        Me.qacct08.AllowQuestionMark = True
        Me.qacct08.AllowQuestionMarksHistory = False
        Me.qacct08.AssociateLabelAutoSize = False
        Me.qacct08.AssociateLabelHighlightOnFocus = True
        Me.qacct08.AssociateLabelPadding = 5
        Me.qacct08.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qacct08.AssociateLabelText = "Set Fields"
        Me.qacct08.BackColor = System.Drawing.Color.White
        Me.qacct08.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacct08.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacct08.ChangeBackColorOnFocus = True
        Me.qacct08.ClipText = ""
        Me.qacct08.DataName = "Account"
        Me.qacct08.Editable = True
        Me.qacct08.FldCount = 0
        Me.qacct08.FldPresetAllFields = ""
        Me.qacct08.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacct08.FormattedText = ""
        Me.qacct08.FormattingEnabled = True
        Me.qacct08.GrowOnGotFocus = False
        Me.qacct08.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacct08.HasAssociateLabel = True
        Me.qacct08.IsMasterFile = False
        Me.qacct08.Location = New System.Drawing.Point(65, 242)
        Me.qacct08.Name = "qacct08"
        Me.qacct08.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacct08.PseudoMode = False
        Me.qacct08.SelLength = 0
        Me.qacct08.SelStart = 0
        Me.qacct08.Size = New System.Drawing.Size(354, 22)
        Me.qacct08.TabIndex = 66
        '
        'qacct07
        '
        Me.qacct07.AcctTitle = "Set Fields"
        Me.qacct07.AllowDropList = False
        Me.qacct07.AllowLookUp = False
        Me.qacct07.AllowPseudo = True
        Me.qacct07.AllowQuestionMark = True
        Me.qacct07.AllowQuestionMarksHistory = False
        Me.qacct07.AssociateLabelAutoSize = False
        Me.qacct07.AssociateLabelHighlightOnFocus = True
        Me.qacct07.AssociateLabelPadding = 5
        Me.qacct07.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qacct07.AssociateLabelText = "Set Fields"
        Me.qacct07.BackColor = System.Drawing.Color.White
        Me.qacct07.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacct07.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacct07.ChangeBackColorOnFocus = True
        Me.qacct07.ClipText = ""
        Me.qacct07.DataName = "Account"
        Me.qacct07.Editable = True
        Me.qacct07.FldCount = 0
        Me.qacct07.FldPresetAllFields = ""
        Me.qacct07.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacct07.FormattedText = ""
        Me.qacct07.FormattingEnabled = True
        Me.qacct07.GrowOnGotFocus = False
        Me.qacct07.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacct07.HasAssociateLabel = True
        Me.qacct07.IsMasterFile = False
        Me.qacct07.Location = New System.Drawing.Point(65, 214)
        Me.qacct07.Name = "qacct07"
        Me.qacct07.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacct07.PseudoMode = False
        Me.qacct07.SelLength = 0
        Me.qacct07.SelStart = 0
        Me.qacct07.Size = New System.Drawing.Size(354, 22)
        Me.qacct07.TabIndex = 64
        '
        'qacct06
        '
        Me.qacct06.AcctTitle = "Set Fields"
        Me.qacct06.AllowDropList = False
        Me.qacct06.AllowLookUp = False
        Me.qacct06.AllowPseudo = True
        Me.qacct06.AllowQuestionMark = True
        Me.qacct06.AllowQuestionMarksHistory = False
        Me.qacct06.AssociateLabelAutoSize = False
        Me.qacct06.AssociateLabelHighlightOnFocus = True
        Me.qacct06.AssociateLabelPadding = 5
        Me.qacct06.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qacct06.AssociateLabelText = "Set Fields"
        Me.qacct06.BackColor = System.Drawing.Color.White
        Me.qacct06.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacct06.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacct06.ChangeBackColorOnFocus = True
        Me.qacct06.ClipText = ""
        Me.qacct06.DataName = "Account"
        Me.qacct06.Editable = True
        Me.qacct06.FldCount = 0
        Me.qacct06.FldPresetAllFields = ""
        Me.qacct06.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacct06.FormattedText = ""
        Me.qacct06.FormattingEnabled = True
        Me.qacct06.GrowOnGotFocus = False
        Me.qacct06.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacct06.HasAssociateLabel = True
        Me.qacct06.IsMasterFile = False
        Me.qacct06.Location = New System.Drawing.Point(65, 186)
        Me.qacct06.Name = "qacct06"
        Me.qacct06.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacct06.PseudoMode = False
        Me.qacct06.SelLength = 0
        Me.qacct06.SelStart = 0
        Me.qacct06.Size = New System.Drawing.Size(354, 22)
        Me.qacct06.TabIndex = 62
        '
        'qacct05
        '
        Me.qacct05.AcctTitle = "Set Fields"
        Me.qacct05.AllowDropList = False
        Me.qacct05.AllowLookUp = False
        Me.qacct05.AllowPseudo = True
        Me.qacct05.AllowQuestionMark = True
        Me.qacct05.AllowQuestionMarksHistory = False
        Me.qacct05.AssociateLabelAutoSize = False
        Me.qacct05.AssociateLabelHighlightOnFocus = True
        Me.qacct05.AssociateLabelPadding = 5
        Me.qacct05.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qacct05.AssociateLabelText = "Set Fields"
        Me.qacct05.BackColor = System.Drawing.Color.White
        Me.qacct05.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacct05.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacct05.ChangeBackColorOnFocus = True
        Me.qacct05.ClipText = ""
        Me.qacct05.DataName = "Account"
        Me.qacct05.Editable = True
        Me.qacct05.FldCount = 0
        Me.qacct05.FldPresetAllFields = ""
        Me.qacct05.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacct05.FormattedText = ""
        Me.qacct05.FormattingEnabled = True
        Me.qacct05.GrowOnGotFocus = False
        Me.qacct05.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacct05.HasAssociateLabel = True
        Me.qacct05.IsMasterFile = False
        Me.qacct05.Location = New System.Drawing.Point(65, 158)
        Me.qacct05.Name = "qacct05"
        Me.qacct05.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacct05.PseudoMode = False
        Me.qacct05.SelLength = 0
        Me.qacct05.SelStart = 0
        Me.qacct05.Size = New System.Drawing.Size(354, 22)
        Me.qacct05.TabIndex = 60
        '
        'qacct04
        '
        Me.qacct04.AcctTitle = "Set Fields"
        Me.qacct04.AllowDropList = False
        Me.qacct04.AllowLookUp = False
        Me.qacct04.AllowPseudo = True
        Me.qacct04.AllowQuestionMark = True
        Me.qacct04.AllowQuestionMarksHistory = False
        Me.qacct04.AssociateLabelAutoSize = False
        Me.qacct04.AssociateLabelHighlightOnFocus = True
        Me.qacct04.AssociateLabelPadding = 5
        Me.qacct04.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qacct04.AssociateLabelText = "Set Fields"
        Me.qacct04.BackColor = System.Drawing.Color.White
        Me.qacct04.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacct04.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacct04.ChangeBackColorOnFocus = True
        Me.qacct04.ClipText = ""
        Me.qacct04.DataName = "Account"
        Me.qacct04.Editable = True
        Me.qacct04.FldCount = 0
        Me.qacct04.FldPresetAllFields = ""
        Me.qacct04.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacct04.FormattedText = ""
        Me.qacct04.FormattingEnabled = True
        Me.qacct04.GrowOnGotFocus = False
        Me.qacct04.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacct04.HasAssociateLabel = True
        Me.qacct04.IsMasterFile = False
        Me.qacct04.Location = New System.Drawing.Point(65, 130)
        Me.qacct04.Name = "qacct04"
        Me.qacct04.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacct04.PseudoMode = False
        Me.qacct04.SelLength = 0
        Me.qacct04.SelStart = 0
        Me.qacct04.Size = New System.Drawing.Size(354, 22)
        Me.qacct04.TabIndex = 58
        '
        'qacct03
        '
        Me.qacct03.AcctTitle = "Set Fields"
        Me.qacct03.AllowDropList = False
        Me.qacct03.AllowLookUp = False
        Me.qacct03.AllowPseudo = True
        Me.qacct03.AllowQuestionMark = True
        Me.qacct03.AllowQuestionMarksHistory = False
        Me.qacct03.AssociateLabelAutoSize = False
        Me.qacct03.AssociateLabelHighlightOnFocus = True
        Me.qacct03.AssociateLabelPadding = 5
        Me.qacct03.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qacct03.AssociateLabelText = "Set Fields"
        Me.qacct03.BackColor = System.Drawing.Color.White
        Me.qacct03.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacct03.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacct03.ChangeBackColorOnFocus = True
        Me.qacct03.ClipText = ""
        Me.qacct03.DataName = "Account"
        Me.qacct03.Editable = True
        Me.qacct03.FldCount = 0
        Me.qacct03.FldPresetAllFields = ""
        Me.qacct03.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacct03.FormattedText = ""
        Me.qacct03.FormattingEnabled = True
        Me.qacct03.GrowOnGotFocus = False
        Me.qacct03.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacct03.HasAssociateLabel = True
        Me.qacct03.IsMasterFile = False
        Me.qacct03.Location = New System.Drawing.Point(65, 102)
        Me.qacct03.Name = "qacct03"
        Me.qacct03.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacct03.PseudoMode = False
        Me.qacct03.SelLength = 0
        Me.qacct03.SelStart = 0
        Me.qacct03.Size = New System.Drawing.Size(354, 22)
        Me.qacct03.TabIndex = 56
        '
        'qacct02
        '
        Me.qacct02.AcctTitle = "Set Fields"
        Me.qacct02.AllowDropList = False
        Me.qacct02.AllowLookUp = False
        Me.qacct02.AllowPseudo = True
        Me.qacct02.AllowQuestionMark = True
        Me.qacct02.AllowQuestionMarksHistory = False
        Me.qacct02.AssociateLabelAutoSize = False
        Me.qacct02.AssociateLabelHighlightOnFocus = True
        Me.qacct02.AssociateLabelPadding = 5
        Me.qacct02.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qacct02.AssociateLabelText = "Set Fields"
        Me.qacct02.BackColor = System.Drawing.Color.White
        Me.qacct02.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacct02.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacct02.ChangeBackColorOnFocus = True
        Me.qacct02.ClipText = ""
        Me.qacct02.DataName = "Account"
        Me.qacct02.Editable = True
        Me.qacct02.FldCount = 0
        Me.qacct02.FldPresetAllFields = ""
        Me.qacct02.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacct02.FormattedText = ""
        Me.qacct02.FormattingEnabled = True
        Me.qacct02.GrowOnGotFocus = False
        Me.qacct02.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacct02.HasAssociateLabel = True
        Me.qacct02.IsMasterFile = False
        Me.qacct02.Location = New System.Drawing.Point(65, 74)
        Me.qacct02.Name = "qacct02"
        Me.qacct02.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacct02.PseudoMode = False
        Me.qacct02.SelLength = 0
        Me.qacct02.SelStart = 0
        Me.qacct02.Size = New System.Drawing.Size(354, 22)
        Me.qacct02.TabIndex = 54
        '
        'qacct01
        '
        Me.qacct01.AcctTitle = "Set Fields"
        Me.qacct01.AllowDropList = False
        Me.qacct01.AllowLookUp = False
        Me.qacct01.AllowPseudo = True
        Me.qacct01.AllowQuestionMark = True
        Me.qacct01.AllowQuestionMarksHistory = False
        Me.qacct01.AssociateLabelAutoSize = False
        Me.qacct01.AssociateLabelHighlightOnFocus = True
        Me.qacct01.AssociateLabelPadding = 5
        Me.qacct01.AssociateLabelPosition = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORCaptionlabelPosition.Left
        Me.qacct01.AssociateLabelText = "Set Fields"
        Me.qacct01.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacct01.BackColorOnFocus = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.qacct01.BackColorOnUnEditable = System.Drawing.Color.LemonChiffon
        Me.qacct01.ChangeBackColorOnFocus = True
        Me.qacct01.ClipText = ""
        Me.qacct01.DataName = "Account"
        Me.qacct01.Editable = True
        Me.qacct01.FldCount = 0
        Me.qacct01.FldPresetAllFields = ""
        Me.qacct01.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.qacct01.FormattedText = ""
        Me.qacct01.FormattingEnabled = True
        Me.qacct01.GrowOnGotFocus = False
        Me.qacct01.GrowToFit = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORControlGrowToFitSpecs.None
        Me.qacct01.HasAssociateLabel = True
        Me.qacct01.IsMasterFile = False
        Me.qacct01.Location = New System.Drawing.Point(65, 46)
        Me.qacct01.Name = "qacct01"
        Me.qacct01.PromptChar = Global.Microsoft.VisualBasic.ChrW(95)
        Me.qacct01.PseudoMode = False
        Me.qacct01.SelLength = 0
        Me.qacct01.SelStart = 0
        Me.qacct01.Size = New System.Drawing.Size(354, 22)
        Me.qacct01.TabIndex = 52
        '
        'ucAccountSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpAcctSelect)
        Me.Name = "ucAccountSelection"
        Me.Size = New System.Drawing.Size(745, 415)
        Me.grpAcctSelect.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents grpAcctSelect As System.Windows.Forms.GroupBox
    Friend WithEvents btnLookup10 As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents btnLookup09 As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents btnLookup08 As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents btnLookup07 As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents btnLookup06 As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents btnLookup05 As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents btnLookup04 As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents btnLookup03 As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents btnLookup02 As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents btnLookup01 As TELTANORSystem.GUI.Controls.TELTANORCommandButton
    Friend WithEvents qacct10 As TELTANORSystem.GUI.Controls.TELTANORAccountClass
    Friend WithEvents qacct09 As TELTANORSystem.GUI.Controls.TELTANORAccountClass
    Friend WithEvents qacct08 As TELTANORSystem.GUI.Controls.TELTANORAccountClass
    Friend WithEvents qacct07 As TELTANORSystem.GUI.Controls.TELTANORAccountClass
    Friend WithEvents qacct06 As TELTANORSystem.GUI.Controls.TELTANORAccountClass
    Friend WithEvents qacct05 As TELTANORSystem.GUI.Controls.TELTANORAccountClass
    Friend WithEvents qacct04 As TELTANORSystem.GUI.Controls.TELTANORAccountClass
    Friend WithEvents qacct03 As TELTANORSystem.GUI.Controls.TELTANORAccountClass
    Friend WithEvents qacct02 As TELTANORSystem.GUI.Controls.TELTANORAccountClass
    Friend WithEvents qacct01 As TELTANORSystem.GUI.Controls.TELTANORAccountClass

End Class
