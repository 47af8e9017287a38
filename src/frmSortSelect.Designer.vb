<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSortSelect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSortSelect))
        Me.stStatus = New System.Windows.Forms.StatusStrip()
        Me.tslUserSec = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslDate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlStrpMnItmClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlStrpMnItmReturn = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlStrpMnItmClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlStrpMnItmSortByAlpha = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlStrpMnItmPrtScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tlStrpBttnReturn = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnCancel = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnClear = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnSortByAlpha = New System.Windows.Forms.ToolStripButton()
        Me.tlStrpBttnPrtScreen = New System.Windows.Forms.ToolStripButton()
        Me.qlstBxFrom = New System.Windows.Forms.ListBox()
        Me.qlstbx15 = New System.Windows.Forms.ListBox()
        Me.qlstbx14 = New System.Windows.Forms.ListBox()
        Me.qlstbx13 = New System.Windows.Forms.ListBox()
        Me.qlstbx12 = New System.Windows.Forms.ListBox()
        Me.qlstbx11 = New System.Windows.Forms.ListBox()
        Me.qlstbx10 = New System.Windows.Forms.ListBox()
        Me.qlstbx9 = New System.Windows.Forms.ListBox()
        Me.qlstbx8 = New System.Windows.Forms.ListBox()
        Me.qlstbx7 = New System.Windows.Forms.ListBox()
        Me.qlstbx6 = New System.Windows.Forms.ListBox()
        Me.qlstbx5 = New System.Windows.Forms.ListBox()
        Me.qlstbx4 = New System.Windows.Forms.ListBox()
        Me.qlstbx3 = New System.Windows.Forms.ListBox()
        Me.qlstbx2 = New System.Windows.Forms.ListBox()
        Me.qlstbx1 = New System.Windows.Forms.ListBox()
        Me.qlstbx0 = New System.Windows.Forms.ListBox()
        Me.qbttnAdd = New System.Windows.Forms.Button()
        Me.qbttnRemove = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.qTlStrpSttsLblLv = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stStatus.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'stStatus
        '
        Me.stStatus.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.stStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslUserSec, Me.tslInfo, Me.tslDate, Me.tslTime})
        Me.stStatus.Location = New System.Drawing.Point(0, 457)
        Me.stStatus.Name = "stStatus"
        Me.stStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.stStatus.ShowItemToolTips = True
        Me.stStatus.Size = New System.Drawing.Size(487, 22)
        Me.stStatus.SizingGrip = False
        Me.stStatus.TabIndex = 52
        Me.stStatus.Text = "StatusStrip1"
        '
        'tslUserSec
        '
        Me.tslUserSec.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tslUserSec.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tslUserSec.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslUserSec.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslUserSec.Name = "tslUserSec"
        Me.tslUserSec.Size = New System.Drawing.Size(64, 17)
        Me.tslUserSec.Spring = True
        Me.tslUserSec.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslUserSec.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'tslInfo
        '
        Me.tslInfo.BackColor = System.Drawing.SystemColors.Control
        Me.tslInfo.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tslInfo.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tslInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslInfo.Name = "tslInfo"
        Me.tslInfo.Size = New System.Drawing.Size(136, 17)
        Me.tslInfo.Text = "ToolStripStatusLabel2"
        '
        'tslDate
        '
        Me.tslDate.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tslDate.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tslDate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslDate.Name = "tslDate"
        Me.tslDate.Size = New System.Drawing.Size(136, 17)
        Me.tslDate.Text = "ToolStripStatusLabel1"
        '
        'tslTime
        '
        Me.tslTime.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tslTime.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.tslTime.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tslTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslTime.Name = "tslTime"
        Me.tslTime.Size = New System.Drawing.Size(136, 17)
        Me.tslTime.Text = "ToolStripStatusLabel1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(487, 24)
        Me.MenuStrip1.TabIndex = 54
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlStrpMnItmClose})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'tlStrpMnItmClose
        '
        Me.tlStrpMnItmClose.Name = "tlStrpMnItmClose"
        Me.tlStrpMnItmClose.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.tlStrpMnItmClose.Size = New System.Drawing.Size(172, 22)
        Me.tlStrpMnItmClose.Text = "Cancel/Close"
        '
        'OptionToolStripMenuItem
        '
        Me.OptionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlStrpMnItmReturn, Me.tlStrpMnItmClear, Me.tlStrpMnItmSortByAlpha, Me.tlStrpMnItmPrtScreen})
        Me.OptionToolStripMenuItem.Name = "OptionToolStripMenuItem"
        Me.OptionToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.OptionToolStripMenuItem.Text = "Options"
        '
        'tlStrpMnItmReturn
        '
        Me.tlStrpMnItmReturn.Name = "tlStrpMnItmReturn"
        Me.tlStrpMnItmReturn.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.tlStrpMnItmReturn.Size = New System.Drawing.Size(214, 22)
        Me.tlStrpMnItmReturn.Text = "Return"
        '
        'tlStrpMnItmClear
        '
        Me.tlStrpMnItmClear.Name = "tlStrpMnItmClear"
        Me.tlStrpMnItmClear.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.tlStrpMnItmClear.Size = New System.Drawing.Size(214, 22)
        Me.tlStrpMnItmClear.Text = "Clear"
        '
        'tlStrpMnItmSortByAlpha
        '
        Me.tlStrpMnItmSortByAlpha.Name = "tlStrpMnItmSortByAlpha"
        Me.tlStrpMnItmSortByAlpha.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.tlStrpMnItmSortByAlpha.Size = New System.Drawing.Size(214, 22)
        Me.tlStrpMnItmSortByAlpha.Text = "Sort By Alpha-Beta"
        '
        'tlStrpMnItmPrtScreen
        '
        Me.tlStrpMnItmPrtScreen.Name = "tlStrpMnItmPrtScreen"
        Me.tlStrpMnItmPrtScreen.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.tlStrpMnItmPrtScreen.Size = New System.Drawing.Size(214, 22)
        Me.tlStrpMnItmPrtScreen.Text = "Print Screen"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlStrpBttnReturn, Me.tlStrpBttnCancel, Me.tlStrpBttnClear, Me.tlStrpBttnSortByAlpha, Me.tlStrpBttnPrtScreen})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(487, 31)
        Me.ToolStrip1.TabIndex = 55
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tlStrpBttnReturn
        '
        Me.tlStrpBttnReturn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnReturn.Image = CType(resources.GetObject("tlStrpBttnReturn.Image"), System.Drawing.Image)
        Me.tlStrpBttnReturn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnReturn.Name = "tlStrpBttnReturn"
        Me.tlStrpBttnReturn.Size = New System.Drawing.Size(28, 28)
        Me.tlStrpBttnReturn.Text = "ToolStripButton1"
        '
        'tlStrpBttnCancel
        '
        Me.tlStrpBttnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnCancel.Image = CType(resources.GetObject("tlStrpBttnCancel.Image"), System.Drawing.Image)
        Me.tlStrpBttnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnCancel.Name = "tlStrpBttnCancel"
        Me.tlStrpBttnCancel.Size = New System.Drawing.Size(28, 28)
        Me.tlStrpBttnCancel.Text = "ToolStripButton1"
        '
        'tlStrpBttnClear
        '
        Me.tlStrpBttnClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnClear.Image = CType(resources.GetObject("tlStrpBttnClear.Image"), System.Drawing.Image)
        Me.tlStrpBttnClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnClear.Name = "tlStrpBttnClear"
        Me.tlStrpBttnClear.Size = New System.Drawing.Size(28, 28)
        Me.tlStrpBttnClear.Text = "ToolStripButton1"
        '
        'tlStrpBttnSortByAlpha
        '
        Me.tlStrpBttnSortByAlpha.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnSortByAlpha.Image = CType(resources.GetObject("tlStrpBttnSortByAlpha.Image"), System.Drawing.Image)
        Me.tlStrpBttnSortByAlpha.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnSortByAlpha.Name = "tlStrpBttnSortByAlpha"
        Me.tlStrpBttnSortByAlpha.Size = New System.Drawing.Size(28, 28)
        Me.tlStrpBttnSortByAlpha.Text = "ToolStripButton1"
        '
        'tlStrpBttnPrtScreen
        '
        Me.tlStrpBttnPrtScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlStrpBttnPrtScreen.Image = CType(resources.GetObject("tlStrpBttnPrtScreen.Image"), System.Drawing.Image)
        Me.tlStrpBttnPrtScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlStrpBttnPrtScreen.Name = "tlStrpBttnPrtScreen"
        Me.tlStrpBttnPrtScreen.Size = New System.Drawing.Size(28, 28)
        Me.tlStrpBttnPrtScreen.Text = "ToolStripButton1"
        '
        'qlstBxFrom
        '
        Me.qlstBxFrom.FormattingEnabled = True
        Me.qlstBxFrom.Location = New System.Drawing.Point(12, 87)
        Me.qlstBxFrom.Name = "qlstBxFrom"
        Me.qlstBxFrom.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.qlstBxFrom.Size = New System.Drawing.Size(182, 355)
        Me.qlstBxFrom.TabIndex = 56
        '
        'qlstbx15
        '
        Me.qlstbx15.FormattingEnabled = True
        Me.qlstbx15.Location = New System.Drawing.Point(283, 432)
        Me.qlstbx15.Name = "qlstbx15"
        Me.qlstbx15.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx15.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx15.TabIndex = 72
        '
        'qlstbx14
        '
        Me.qlstbx14.FormattingEnabled = True
        Me.qlstbx14.Location = New System.Drawing.Point(283, 409)
        Me.qlstbx14.Name = "qlstbx14"
        Me.qlstbx14.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx14.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx14.TabIndex = 71
        '
        'qlstbx13
        '
        Me.qlstbx13.FormattingEnabled = True
        Me.qlstbx13.Location = New System.Drawing.Point(283, 386)
        Me.qlstbx13.Name = "qlstbx13"
        Me.qlstbx13.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx13.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx13.TabIndex = 70
        '
        'qlstbx12
        '
        Me.qlstbx12.FormattingEnabled = True
        Me.qlstbx12.Location = New System.Drawing.Point(283, 363)
        Me.qlstbx12.Name = "qlstbx12"
        Me.qlstbx12.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx12.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx12.TabIndex = 69
        '
        'qlstbx11
        '
        Me.qlstbx11.FormattingEnabled = True
        Me.qlstbx11.Location = New System.Drawing.Point(283, 340)
        Me.qlstbx11.Name = "qlstbx11"
        Me.qlstbx11.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx11.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx11.TabIndex = 68
        '
        'qlstbx10
        '
        Me.qlstbx10.FormattingEnabled = True
        Me.qlstbx10.Location = New System.Drawing.Point(283, 317)
        Me.qlstbx10.Name = "qlstbx10"
        Me.qlstbx10.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx10.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx10.TabIndex = 67
        '
        'qlstbx9
        '
        Me.qlstbx9.FormattingEnabled = True
        Me.qlstbx9.Location = New System.Drawing.Point(283, 294)
        Me.qlstbx9.Name = "qlstbx9"
        Me.qlstbx9.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx9.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx9.TabIndex = 66
        '
        'qlstbx8
        '
        Me.qlstbx8.FormattingEnabled = True
        Me.qlstbx8.Location = New System.Drawing.Point(283, 271)
        Me.qlstbx8.Name = "qlstbx8"
        Me.qlstbx8.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx8.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx8.TabIndex = 65
        '
        'qlstbx7
        '
        Me.qlstbx7.FormattingEnabled = True
        Me.qlstbx7.Location = New System.Drawing.Point(283, 248)
        Me.qlstbx7.Name = "qlstbx7"
        Me.qlstbx7.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx7.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx7.TabIndex = 64
        '
        'qlstbx6
        '
        Me.qlstbx6.FormattingEnabled = True
        Me.qlstbx6.Location = New System.Drawing.Point(283, 225)
        Me.qlstbx6.Name = "qlstbx6"
        Me.qlstbx6.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx6.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx6.TabIndex = 63
        '
        'qlstbx5
        '
        Me.qlstbx5.FormattingEnabled = True
        Me.qlstbx5.Location = New System.Drawing.Point(283, 202)
        Me.qlstbx5.Name = "qlstbx5"
        Me.qlstbx5.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx5.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx5.TabIndex = 62
        '
        'qlstbx4
        '
        Me.qlstbx4.FormattingEnabled = True
        Me.qlstbx4.Location = New System.Drawing.Point(283, 179)
        Me.qlstbx4.Name = "qlstbx4"
        Me.qlstbx4.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx4.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx4.TabIndex = 61
        '
        'qlstbx3
        '
        Me.qlstbx3.FormattingEnabled = True
        Me.qlstbx3.Location = New System.Drawing.Point(283, 156)
        Me.qlstbx3.Name = "qlstbx3"
        Me.qlstbx3.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx3.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx3.TabIndex = 60
        '
        'qlstbx2
        '
        Me.qlstbx2.FormattingEnabled = True
        Me.qlstbx2.Location = New System.Drawing.Point(283, 133)
        Me.qlstbx2.Name = "qlstbx2"
        Me.qlstbx2.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx2.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx2.TabIndex = 59
        '
        'qlstbx1
        '
        Me.qlstbx1.FormattingEnabled = True
        Me.qlstbx1.Location = New System.Drawing.Point(283, 110)
        Me.qlstbx1.Name = "qlstbx1"
        Me.qlstbx1.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx1.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx1.TabIndex = 58
        '
        'qlstbx0
        '
        Me.qlstbx0.FormattingEnabled = True
        Me.qlstbx0.Location = New System.Drawing.Point(283, 87)
        Me.qlstbx0.Name = "qlstbx0"
        Me.qlstbx0.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.qlstbx0.Size = New System.Drawing.Size(182, 17)
        Me.qlstbx0.TabIndex = 57
        '
        'qbttnAdd
        '
        Me.qbttnAdd.Location = New System.Drawing.Point(212, 120)
        Me.qbttnAdd.Name = "qbttnAdd"
        Me.qbttnAdd.Size = New System.Drawing.Size(56, 23)
        Me.qbttnAdd.TabIndex = 67
        Me.qbttnAdd.Text = "Add"
        Me.qbttnAdd.UseVisualStyleBackColor = True
        '
        'qbttnRemove
        '
        Me.qbttnRemove.Location = New System.Drawing.Point(212, 160)
        Me.qbttnRemove.Name = "qbttnRemove"
        Me.qbttnRemove.Size = New System.Drawing.Size(56, 23)
        Me.qbttnRemove.TabIndex = 68
        Me.qbttnRemove.Text = "Remove"
        Me.qbttnRemove.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.qTlStrpSttsLblLv})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 55)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(487, 22)
        Me.StatusStrip1.TabIndex = 69
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'qTlStrpSttsLblLv
        '
        Me.qTlStrpSttsLblLv.ForeColor = System.Drawing.Color.Red
        Me.qTlStrpSttsLblLv.Name = "qTlStrpSttsLblLv"
        Me.qTlStrpSttsLblLv.Size = New System.Drawing.Size(16, 17)
        Me.qTlStrpSttsLblLv.Text = "   "
        '
        'frmSortSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(487, 479)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.qbttnRemove)
        Me.Controls.Add(Me.qbttnAdd)
        Me.Controls.Add(Me.qlstbx15)
        Me.Controls.Add(Me.qlstbx14)
        Me.Controls.Add(Me.qlstbx13)
        Me.Controls.Add(Me.qlstbx12)
        Me.Controls.Add(Me.qlstbx11)
        Me.Controls.Add(Me.qlstbx10)
        Me.Controls.Add(Me.qlstbx9)
        Me.Controls.Add(Me.qlstbx8)
        Me.Controls.Add(Me.qlstbx7)
        Me.Controls.Add(Me.qlstbx6)
        Me.Controls.Add(Me.qlstbx5)
        Me.Controls.Add(Me.qlstbx4)
        Me.Controls.Add(Me.qlstbx3)
        Me.Controls.Add(Me.qlstbx2)
        Me.Controls.Add(Me.qlstbx1)
        Me.Controls.Add(Me.qlstbx0)
        Me.Controls.Add(Me.qlstBxFrom)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stStatus)
        Me.Name = "frmSortSelect"
        Me.ShowInTaskbar = False
        Me.Text = "PCL300 Sort/Break Sequence Key Selection"
        Me.stStatus.ResumeLayout(False)
        Me.stStatus.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents stStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents tslUserSec As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlStrpMnItmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlStrpMnItmReturn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlStrpMnItmClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlStrpMnItmSortByAlpha As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlStrpMnItmPrtScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlStrpBttnReturn As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlStrpBttnCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlStrpBttnClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlStrpBttnSortByAlpha As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlStrpBttnPrtScreen As System.Windows.Forms.ToolStripButton
    Friend WithEvents qlstBxFrom As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx15 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx14 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx13 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx12 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx11 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx10 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx9 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx8 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx7 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx6 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx5 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx4 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx3 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx2 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx1 As System.Windows.Forms.ListBox
    Friend WithEvents qlstbx0 As System.Windows.Forms.ListBox
    Friend WithEvents qbttnAdd As System.Windows.Forms.Button
    Friend WithEvents qbttnRemove As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents qTlStrpSttsLblLv As System.Windows.Forms.ToolStripStatusLabel
End Class
