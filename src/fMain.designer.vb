<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class fMain
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents _sbStatusBar_Panel1 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbStatusBar_Panel2 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbStatusBar_Panel3 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbStatusBar_Panel4 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbStatusBar_Panel5 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _sbStatusBar_Panel6 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents sbStatusBar As System.Windows.Forms.StatusStrip
	Public WithEvents imlToolbarIcons As System.Windows.Forms.ImageList
	Public WithEvents _tbToolBar_Button1 As System.Windows.Forms.ToolStripButton
	Public WithEvents _tbToolBar_Button2 As System.Windows.Forms.ToolStripButton
	Public WithEvents _tbToolBar_Button3 As System.Windows.Forms.ToolStripButton
	Public WithEvents _tbToolBar_Button4 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _tbToolBar_Button5 As System.Windows.Forms.ToolStripButton
	Public WithEvents _tbToolBar_Button6 As System.Windows.Forms.ToolStripButton
	Public WithEvents _tbToolBar_Button7 As System.Windows.Forms.ToolStripButton
	Public WithEvents _tbToolBar_Button8 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _tbToolBar_Button9 As System.Windows.Forms.ToolStripButton
	Public WithEvents _tbToolBar_Button10 As System.Windows.Forms.ToolStripButton
	Public WithEvents _tbToolBar_Button11 As System.Windows.Forms.ToolStripButton
	Public WithEvents tbToolBar As System.Windows.Forms.ToolStrip
	Public WithEvents mnuEditMacro As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuOpenMacro As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFileBar0 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuOpenMacroLog As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFileBar1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditBar0 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuEditBold As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditItalic As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditUnderline As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditBar1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuEditLeft As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditCenter As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditRight As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewToolbar As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewStatusBar As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewBar0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuViewRefresh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewClearEvents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewClearResults As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewBar1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuViewOposTestPro As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewOposDrawerCtl As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewProperties As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewEvents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewResults As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewBar2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrnCtrlPanelClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDrwCtrlPanelClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPropListClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEventListClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuResulListClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuConfigTool As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrinterUtility As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsBar0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditClaimTimeOut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsBar1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrinterFreezeEventsFalse As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrinterFreezeEventsTrue As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDrawerFreezeEventsFalse As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDrawerFreezeEventsTrue As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFeezeEvents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsBar2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuValidateData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsBar3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMacro As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsBar4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mOpenLog As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mCloseLog As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWindow As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMain))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.sbStatusBar = New System.Windows.Forms.StatusStrip
		Me._sbStatusBar_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
		Me._sbStatusBar_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
		Me._sbStatusBar_Panel3 = New System.Windows.Forms.ToolStripStatusLabel
		Me._sbStatusBar_Panel4 = New System.Windows.Forms.ToolStripStatusLabel
		Me._sbStatusBar_Panel5 = New System.Windows.Forms.ToolStripStatusLabel
		Me._sbStatusBar_Panel6 = New System.Windows.Forms.ToolStripStatusLabel
		Me.imlToolbarIcons = New System.Windows.Forms.ImageList(components)
		Me.tbToolBar = New System.Windows.Forms.ToolStrip
		Me._tbToolBar_Button1 = New System.Windows.Forms.ToolStripButton
		Me._tbToolBar_Button2 = New System.Windows.Forms.ToolStripButton
		Me._tbToolBar_Button3 = New System.Windows.Forms.ToolStripButton
		Me._tbToolBar_Button4 = New System.Windows.Forms.ToolStripSeparator
		Me._tbToolBar_Button5 = New System.Windows.Forms.ToolStripButton
		Me._tbToolBar_Button6 = New System.Windows.Forms.ToolStripButton
		Me._tbToolBar_Button7 = New System.Windows.Forms.ToolStripButton
		Me._tbToolBar_Button8 = New System.Windows.Forms.ToolStripSeparator
		Me._tbToolBar_Button9 = New System.Windows.Forms.ToolStripButton
		Me._tbToolBar_Button10 = New System.Windows.Forms.ToolStripButton
		Me._tbToolBar_Button11 = New System.Windows.Forms.ToolStripButton
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditMacro = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuOpenMacro = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileBar0 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuOpenMacroLog = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFileBar1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditBar0 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuEditBold = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditItalic = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditUnderline = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditBar1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuEditLeft = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditCenter = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEditRight = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewToolbar = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewStatusBar = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewBar0 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuViewRefresh = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewClearEvents = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewClearResults = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewBar1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuViewOposTestPro = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewOposDrawerCtl = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewProperties = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewEvents = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewResults = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuViewBar2 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuPrnCtrlPanelClose = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDrwCtrlPanelClose = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPropListClose = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuEventListClose = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuResulListClose = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuConfigTool = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPrinterUtility = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuToolsBar0 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuEditClaimTimeOut = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuToolsBar1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuFeezeEvents = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPrinterFreezeEventsFalse = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuPrinterFreezeEventsTrue = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDrawerFreezeEventsFalse = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuDrawerFreezeEventsTrue = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuToolsBar2 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuValidateData = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuToolsBar3 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuMacro = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuToolsBar4 = New System.Windows.Forms.ToolStripSeparator
		Me.mOpenLog = New System.Windows.Forms.ToolStripMenuItem
		Me.mCloseLog = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuWindow = New System.Windows.Forms.ToolStripMenuItem
		Me.sbStatusBar.SuspendLayout()
		Me.tbToolBar.SuspendLayout()
		Me.MainMenu1.SuspendLayout()
		Me.SuspendLayout()
		Me.sbStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._sbStatusBar_Panel1, Me._sbStatusBar_Panel2, Me._sbStatusBar_Panel3, Me._sbStatusBar_Panel4, Me._sbStatusBar_Panel5, Me._sbStatusBar_Panel6})
		Me.sbStatusBar.Location = New System.Drawing.Point(0, 321)
		Me.sbStatusBar.Name = "sbStatusBar"
		Me.sbStatusBar.Size = New System.Drawing.Size(684, 22)
		Me.sbStatusBar.TabIndex = 0
		Me._sbStatusBar_Panel1.AutoSize = False
		Me._sbStatusBar_Panel1.BackColor = System.Drawing.SystemColors.ButtonFace
		Me._sbStatusBar_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._sbStatusBar_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._sbStatusBar_Panel1.Margin = New System.Windows.Forms.Padding(0, 1, 1, 0)
		Me._sbStatusBar_Panel1.Name = "_sbStatusBar_Panel1"
		Me._sbStatusBar_Panel1.Size = New System.Drawing.Size(370, 21)
		Me._sbStatusBar_Panel1.Spring = True
		Me._sbStatusBar_Panel1.Text = "Status"
		Me._sbStatusBar_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._sbStatusBar_Panel2.AutoSize = False
		Me._sbStatusBar_Panel2.BackColor = System.Drawing.SystemColors.ButtonFace
		Me._sbStatusBar_Panel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._sbStatusBar_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._sbStatusBar_Panel2.Margin = New System.Windows.Forms.Padding(0, 1, 1, 0)
		Me._sbStatusBar_Panel2.Name = "_sbStatusBar_Panel2"
		Me._sbStatusBar_Panel2.Size = New System.Drawing.Size(80, 21)
		Me._sbStatusBar_Panel3.AutoSize = False
		Me._sbStatusBar_Panel3.BackColor = System.Drawing.SystemColors.ButtonFace
		Me._sbStatusBar_Panel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._sbStatusBar_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._sbStatusBar_Panel3.Margin = New System.Windows.Forms.Padding(0, 1, 1, 0)
		Me._sbStatusBar_Panel3.Name = "_sbStatusBar_Panel3"
		Me._sbStatusBar_Panel3.Size = New System.Drawing.Size(66, 21)
		Me._sbStatusBar_Panel4.AutoSize = False
		Me._sbStatusBar_Panel4.BackColor = System.Drawing.SystemColors.ButtonFace
		Me._sbStatusBar_Panel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._sbStatusBar_Panel4.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._sbStatusBar_Panel4.Enabled = False
		Me._sbStatusBar_Panel4.Margin = New System.Windows.Forms.Padding(0, 1, 1, 0)
		Me._sbStatusBar_Panel4.Name = "_sbStatusBar_Panel4"
		Me._sbStatusBar_Panel4.Size = New System.Drawing.Size(48, 21)
		Me._sbStatusBar_Panel4.Text = "CAPS"
		Me._sbStatusBar_Panel5.AutoSize = False
		Me._sbStatusBar_Panel5.BackColor = System.Drawing.SystemColors.ButtonFace
		Me._sbStatusBar_Panel5.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._sbStatusBar_Panel5.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._sbStatusBar_Panel5.Enabled = False
		Me._sbStatusBar_Panel5.Margin = New System.Windows.Forms.Padding(0, 1, 1, 0)
		Me._sbStatusBar_Panel5.Name = "_sbStatusBar_Panel5"
		Me._sbStatusBar_Panel5.Size = New System.Drawing.Size(48, 21)
		Me._sbStatusBar_Panel5.Text = "SCRL"
		Me._sbStatusBar_Panel6.AutoSize = False
		Me._sbStatusBar_Panel6.BackColor = System.Drawing.SystemColors.ButtonFace
		Me._sbStatusBar_Panel6.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._sbStatusBar_Panel6.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._sbStatusBar_Panel6.Enabled = False
		Me._sbStatusBar_Panel6.Margin = New System.Windows.Forms.Padding(0, 1, 3, 0)
		Me._sbStatusBar_Panel6.Name = "_sbStatusBar_Panel6"
		Me._sbStatusBar_Panel6.Size = New System.Drawing.Size(48, 21)
		Me._sbStatusBar_Panel6.Text = "INS"
		Me.imlToolbarIcons.ImageStream = CType(resources.GetObject("imlToolbarIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlToolbarIcons.TransparentColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.imlToolbarIcons.Images.SetKeyName(0, "New")
		Me.imlToolbarIcons.Images.SetKeyName(1, "Open")
		Me.imlToolbarIcons.Images.SetKeyName(2, "Save")
		Me.imlToolbarIcons.Images.SetKeyName(3, "Print")
		Me.imlToolbarIcons.Images.SetKeyName(4, "Cut")
		Me.imlToolbarIcons.Images.SetKeyName(5, "Copy")
		Me.imlToolbarIcons.Images.SetKeyName(6, "Paste")
		Me.imlToolbarIcons.Images.SetKeyName(7, "Bold")
		Me.imlToolbarIcons.Images.SetKeyName(8, "Italic")
		Me.imlToolbarIcons.Images.SetKeyName(9, "Underline")
		Me.imlToolbarIcons.Images.SetKeyName(10, "Align Left")
		Me.imlToolbarIcons.Images.SetKeyName(11, "Center")
		Me.imlToolbarIcons.Images.SetKeyName(12, "Align Right")
		Me.tbToolBar.ImageList = Me.imlToolbarIcons
		Me.tbToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._tbToolBar_Button1, Me._tbToolBar_Button2, Me._tbToolBar_Button3, Me._tbToolBar_Button4, Me._tbToolBar_Button5, Me._tbToolBar_Button6, Me._tbToolBar_Button7, Me._tbToolBar_Button8, Me._tbToolBar_Button9, Me._tbToolBar_Button10, Me._tbToolBar_Button11})
		Me.tbToolBar.Location = New System.Drawing.Point(0, 24)
		Me.tbToolBar.Name = "tbToolBar"
		Me.tbToolBar.Size = New System.Drawing.Size(684, 25)
		Me.tbToolBar.TabIndex = 1
		Me._tbToolBar_Button1.AutoSize = False
		Me._tbToolBar_Button1.ImageKey = "Cut"
		Me._tbToolBar_Button1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolBar_Button1.Name = "_tbToolBar_Button1"
		Me._tbToolBar_Button1.Size = New System.Drawing.Size(24, 22)
		Me._tbToolBar_Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolBar_Button1.ToolTipText = "1041"
		Me._tbToolBar_Button2.AutoSize = False
		Me._tbToolBar_Button2.ImageKey = "Copy"
		Me._tbToolBar_Button2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolBar_Button2.Name = "_tbToolBar_Button2"
		Me._tbToolBar_Button2.Size = New System.Drawing.Size(24, 22)
		Me._tbToolBar_Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolBar_Button2.ToolTipText = "1042"
		Me._tbToolBar_Button3.AutoSize = False
		Me._tbToolBar_Button3.ImageKey = "Paste"
		Me._tbToolBar_Button3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolBar_Button3.Name = "_tbToolBar_Button3"
		Me._tbToolBar_Button3.Size = New System.Drawing.Size(24, 22)
		Me._tbToolBar_Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolBar_Button3.ToolTipText = "1043"
		Me._tbToolBar_Button4.AutoSize = False
		Me._tbToolBar_Button4.Name = "_tbToolBar_Button4"
		Me._tbToolBar_Button4.Size = New System.Drawing.Size(24, 22)
		Me._tbToolBar_Button5.AutoSize = False
		Me._tbToolBar_Button5.ImageKey = "Bold"
		Me._tbToolBar_Button5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolBar_Button5.Name = "_tbToolBar_Button5"
		Me._tbToolBar_Button5.Size = New System.Drawing.Size(24, 22)
		Me._tbToolBar_Button5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolBar_Button5.ToolTipText = "1044"
		Me._tbToolBar_Button6.AutoSize = False
		Me._tbToolBar_Button6.ImageKey = "Italic"
		Me._tbToolBar_Button6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolBar_Button6.Name = "_tbToolBar_Button6"
		Me._tbToolBar_Button6.Size = New System.Drawing.Size(24, 22)
		Me._tbToolBar_Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolBar_Button6.ToolTipText = "1045"
		Me._tbToolBar_Button7.AutoSize = False
		Me._tbToolBar_Button7.ImageKey = "Underline"
		Me._tbToolBar_Button7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolBar_Button7.Name = "_tbToolBar_Button7"
		Me._tbToolBar_Button7.Size = New System.Drawing.Size(24, 22)
		Me._tbToolBar_Button7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolBar_Button7.ToolTipText = "1046"
		Me._tbToolBar_Button8.AutoSize = False
		Me._tbToolBar_Button8.Name = "_tbToolBar_Button8"
		Me._tbToolBar_Button8.Size = New System.Drawing.Size(24, 22)
		Me._tbToolBar_Button9.AutoSize = False
		Me._tbToolBar_Button9.ImageKey = "Align Left"
		Me._tbToolBar_Button9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolBar_Button9.Name = "_tbToolBar_Button9"
		Me._tbToolBar_Button9.Size = New System.Drawing.Size(24, 22)
		Me._tbToolBar_Button9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolBar_Button9.ToolTipText = "1047"
		Me._tbToolBar_Button10.AutoSize = False
		Me._tbToolBar_Button10.ImageKey = "Center"
		Me._tbToolBar_Button10.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolBar_Button10.Name = "_tbToolBar_Button10"
		Me._tbToolBar_Button10.Size = New System.Drawing.Size(24, 22)
		Me._tbToolBar_Button10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolBar_Button10.ToolTipText = "1048"
		Me._tbToolBar_Button11.AutoSize = False
		Me._tbToolBar_Button11.ImageKey = "Align Right"
		Me._tbToolBar_Button11.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me._tbToolBar_Button11.Name = "_tbToolBar_Button11"
		Me._tbToolBar_Button11.Size = New System.Drawing.Size(24, 22)
		Me._tbToolBar_Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me._tbToolBar_Button11.ToolTipText = "1049"
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuTools, Me.mnuWindow})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.MdiWindowListItem = Me.mnuWindow
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(684, 24)
		Me.MainMenu1.TabIndex = 2
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditMacro, Me.mnuOpenMacro, Me.mnuFileBar0, Me.mnuOpenMacroLog, Me.mnuFileBar1, Me.mnuFileExit})
		Me.mnuFile.MergeAction = System.Windows.Forms.MergeAction.Remove
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(41, 20)
		Me.mnuFile.Text = "1000"
		Me.mnuEditMacro.Name = "mnuEditMacro"
		Me.mnuEditMacro.Size = New System.Drawing.Size(94, 22)
		Me.mnuEditMacro.Text = "1078"
		Me.mnuOpenMacro.Name = "mnuOpenMacro"
		Me.mnuOpenMacro.Size = New System.Drawing.Size(94, 22)
		Me.mnuOpenMacro.Text = "2045"
		Me.mnuFileBar0.Name = "mnuFileBar0"
		Me.mnuFileBar0.Size = New System.Drawing.Size(91, 6)
		Me.mnuOpenMacroLog.Name = "mnuOpenMacroLog"
		Me.mnuOpenMacroLog.Size = New System.Drawing.Size(94, 22)
		Me.mnuOpenMacroLog.Text = "2046"
		Me.mnuFileBar1.Name = "mnuFileBar1"
		Me.mnuFileBar1.Size = New System.Drawing.Size(91, 6)
		Me.mnuFileExit.Name = "mnuFileExit"
		Me.mnuFileExit.Size = New System.Drawing.Size(94, 22)
		Me.mnuFileExit.Text = "1012"
		Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuEditBar0, Me.mnuEditBold, Me.mnuEditItalic, Me.mnuEditUnderline, Me.mnuEditBar1, Me.mnuEditLeft, Me.mnuEditCenter, Me.mnuEditRight})
		Me.mnuEdit.MergeAction = System.Windows.Forms.MergeAction.Remove
		Me.mnuEdit.Name = "mnuEdit"
		Me.mnuEdit.Size = New System.Drawing.Size(41, 20)
		Me.mnuEdit.Text = "1013"
		Me.mnuEditCut.Name = "mnuEditCut"
		Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
		Me.mnuEditCut.Size = New System.Drawing.Size(132, 22)
		Me.mnuEditCut.Text = "1015"
		Me.mnuEditCopy.Name = "mnuEditCopy"
		Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
		Me.mnuEditCopy.Size = New System.Drawing.Size(132, 22)
		Me.mnuEditCopy.Text = "1016"
		Me.mnuEditPaste.Name = "mnuEditPaste"
		Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
		Me.mnuEditPaste.Size = New System.Drawing.Size(132, 22)
		Me.mnuEditPaste.Text = "1017"
		Me.mnuEditBar0.Name = "mnuEditBar0"
		Me.mnuEditBar0.Size = New System.Drawing.Size(129, 6)
		Me.mnuEditBold.Checked = True
		Me.mnuEditBold.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuEditBold.Name = "mnuEditBold"
		Me.mnuEditBold.Size = New System.Drawing.Size(132, 22)
		Me.mnuEditBold.Text = "1044"
		Me.mnuEditItalic.Checked = True
		Me.mnuEditItalic.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuEditItalic.Name = "mnuEditItalic"
		Me.mnuEditItalic.Size = New System.Drawing.Size(132, 22)
		Me.mnuEditItalic.Text = "1045"
		Me.mnuEditUnderline.Checked = True
		Me.mnuEditUnderline.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuEditUnderline.Name = "mnuEditUnderline"
		Me.mnuEditUnderline.Size = New System.Drawing.Size(132, 22)
		Me.mnuEditUnderline.Text = "1046"
		Me.mnuEditBar1.Name = "mnuEditBar1"
		Me.mnuEditBar1.Size = New System.Drawing.Size(129, 6)
		Me.mnuEditLeft.Checked = True
		Me.mnuEditLeft.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuEditLeft.Name = "mnuEditLeft"
		Me.mnuEditLeft.Size = New System.Drawing.Size(132, 22)
		Me.mnuEditLeft.Text = "1047"
		Me.mnuEditCenter.Checked = True
		Me.mnuEditCenter.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuEditCenter.Name = "mnuEditCenter"
		Me.mnuEditCenter.Size = New System.Drawing.Size(132, 22)
		Me.mnuEditCenter.Text = "1048"
		Me.mnuEditRight.Checked = True
		Me.mnuEditRight.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuEditRight.Name = "mnuEditRight"
		Me.mnuEditRight.Size = New System.Drawing.Size(132, 22)
		Me.mnuEditRight.Text = "1049"
		Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewToolbar, Me.mnuViewStatusBar, Me.mnuViewBar0, Me.mnuViewRefresh, Me.mnuViewClearEvents, Me.mnuViewClearResults, Me.mnuViewBar1, Me.mnuViewOposTestPro, Me.mnuViewOposDrawerCtl, Me.mnuViewProperties, Me.mnuViewEvents, Me.mnuViewResults, Me.mnuViewBar2, Me.mnuPrnCtrlPanelClose, Me.mnuDrwCtrlPanelClose, Me.mnuPropListClose, Me.mnuEventListClose, Me.mnuResulListClose})
		Me.mnuView.MergeAction = System.Windows.Forms.MergeAction.Remove
		Me.mnuView.Name = "mnuView"
		Me.mnuView.Size = New System.Drawing.Size(41, 20)
		Me.mnuView.Text = "1019"
		Me.mnuViewToolbar.Checked = True
		Me.mnuViewToolbar.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuViewToolbar.Name = "mnuViewToolbar"
		Me.mnuViewToolbar.Size = New System.Drawing.Size(94, 22)
		Me.mnuViewToolbar.Text = "1020"
		Me.mnuViewStatusBar.Checked = True
		Me.mnuViewStatusBar.CheckState = System.Windows.Forms.CheckState.Checked
		Me.mnuViewStatusBar.Name = "mnuViewStatusBar"
		Me.mnuViewStatusBar.Size = New System.Drawing.Size(94, 22)
		Me.mnuViewStatusBar.Text = "1021"
		Me.mnuViewBar0.Name = "mnuViewBar0"
		Me.mnuViewBar0.Size = New System.Drawing.Size(91, 6)
		Me.mnuViewRefresh.Name = "mnuViewRefresh"
		Me.mnuViewRefresh.Size = New System.Drawing.Size(94, 22)
		Me.mnuViewRefresh.Text = "1022"
		Me.mnuViewClearEvents.Name = "mnuViewClearEvents"
		Me.mnuViewClearEvents.Size = New System.Drawing.Size(94, 22)
		Me.mnuViewClearEvents.Text = "1076"
		Me.mnuViewClearResults.Name = "mnuViewClearResults"
		Me.mnuViewClearResults.Size = New System.Drawing.Size(94, 22)
		Me.mnuViewClearResults.Text = "1077"
		Me.mnuViewBar1.Name = "mnuViewBar1"
		Me.mnuViewBar1.Size = New System.Drawing.Size(91, 6)
		Me.mnuViewOposTestPro.Name = "mnuViewOposTestPro"
		Me.mnuViewOposTestPro.Size = New System.Drawing.Size(94, 22)
		Me.mnuViewOposTestPro.Text = "1072"
		Me.mnuViewOposDrawerCtl.Name = "mnuViewOposDrawerCtl"
		Me.mnuViewOposDrawerCtl.Size = New System.Drawing.Size(94, 22)
		Me.mnuViewOposDrawerCtl.Text = "2021"
		Me.mnuViewProperties.Name = "mnuViewProperties"
		Me.mnuViewProperties.Size = New System.Drawing.Size(94, 22)
		Me.mnuViewProperties.Text = "1075"
		Me.mnuViewEvents.Name = "mnuViewEvents"
		Me.mnuViewEvents.Size = New System.Drawing.Size(94, 22)
		Me.mnuViewEvents.Text = "1073"
		Me.mnuViewResults.Name = "mnuViewResults"
		Me.mnuViewResults.Size = New System.Drawing.Size(94, 22)
		Me.mnuViewResults.Text = "1074"
		Me.mnuViewBar2.Name = "mnuViewBar2"
		Me.mnuViewBar2.Size = New System.Drawing.Size(91, 6)
		Me.mnuPrnCtrlPanelClose.Name = "mnuPrnCtrlPanelClose"
		Me.mnuPrnCtrlPanelClose.Size = New System.Drawing.Size(94, 22)
		Me.mnuPrnCtrlPanelClose.Text = "2032"
		Me.mnuDrwCtrlPanelClose.Name = "mnuDrwCtrlPanelClose"
		Me.mnuDrwCtrlPanelClose.Size = New System.Drawing.Size(94, 22)
		Me.mnuDrwCtrlPanelClose.Text = "2033"
		Me.mnuPropListClose.Name = "mnuPropListClose"
		Me.mnuPropListClose.Size = New System.Drawing.Size(94, 22)
		Me.mnuPropListClose.Text = "2034"
		Me.mnuEventListClose.Name = "mnuEventListClose"
		Me.mnuEventListClose.Size = New System.Drawing.Size(94, 22)
		Me.mnuEventListClose.Text = "2035"
		Me.mnuResulListClose.Name = "mnuResulListClose"
		Me.mnuResulListClose.Size = New System.Drawing.Size(94, 22)
		Me.mnuResulListClose.Text = "2036"
		Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConfigTool, Me.mnuPrinterUtility, Me.mnuToolsBar0, Me.mnuEditClaimTimeOut, Me.mnuToolsBar1, Me.mnuFeezeEvents, Me.mnuToolsBar2, Me.mnuValidateData, Me.mnuToolsBar3, Me.mnuMacro, Me.mnuToolsBar4, Me.mOpenLog, Me.mCloseLog})
		Me.mnuTools.MergeAction = System.Windows.Forms.MergeAction.Remove
		Me.mnuTools.Name = "mnuTools"
		Me.mnuTools.Size = New System.Drawing.Size(41, 20)
		Me.mnuTools.Text = "1025"
		Me.mnuConfigTool.Name = "mnuConfigTool"
		Me.mnuConfigTool.Size = New System.Drawing.Size(94, 22)
		Me.mnuConfigTool.Text = "2026"
		Me.mnuPrinterUtility.Name = "mnuPrinterUtility"
		Me.mnuPrinterUtility.Size = New System.Drawing.Size(94, 22)
		Me.mnuPrinterUtility.Text = "2029"
		Me.mnuToolsBar0.Name = "mnuToolsBar0"
		Me.mnuToolsBar0.Size = New System.Drawing.Size(91, 6)
		Me.mnuEditClaimTimeOut.Name = "mnuEditClaimTimeOut"
		Me.mnuEditClaimTimeOut.Size = New System.Drawing.Size(94, 22)
		Me.mnuEditClaimTimeOut.Text = "2013"
		Me.mnuToolsBar1.Name = "mnuToolsBar1"
		Me.mnuToolsBar1.Size = New System.Drawing.Size(91, 6)
		Me.mnuFeezeEvents.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrinterFreezeEventsFalse, Me.mnuPrinterFreezeEventsTrue, Me.mnuDrawerFreezeEventsFalse, Me.mnuDrawerFreezeEventsTrue})
		Me.mnuFeezeEvents.Name = "mnuFeezeEvents"
		Me.mnuFeezeEvents.Size = New System.Drawing.Size(94, 22)
		Me.mnuFeezeEvents.Text = "2019"
		Me.mnuPrinterFreezeEventsFalse.Name = "mnuPrinterFreezeEventsFalse"
		Me.mnuPrinterFreezeEventsFalse.Size = New System.Drawing.Size(94, 22)
		Me.mnuPrinterFreezeEventsFalse.Text = "2015"
		Me.mnuPrinterFreezeEventsTrue.Name = "mnuPrinterFreezeEventsTrue"
		Me.mnuPrinterFreezeEventsTrue.Size = New System.Drawing.Size(94, 22)
		Me.mnuPrinterFreezeEventsTrue.Text = "2016"
		Me.mnuDrawerFreezeEventsFalse.Name = "mnuDrawerFreezeEventsFalse"
		Me.mnuDrawerFreezeEventsFalse.Size = New System.Drawing.Size(94, 22)
		Me.mnuDrawerFreezeEventsFalse.Text = "2017"
		Me.mnuDrawerFreezeEventsTrue.Name = "mnuDrawerFreezeEventsTrue"
		Me.mnuDrawerFreezeEventsTrue.Size = New System.Drawing.Size(94, 22)
		Me.mnuDrawerFreezeEventsTrue.Text = "2018"
		Me.mnuToolsBar2.Name = "mnuToolsBar2"
		Me.mnuToolsBar2.Size = New System.Drawing.Size(91, 6)
		Me.mnuValidateData.Name = "mnuValidateData"
		Me.mnuValidateData.Size = New System.Drawing.Size(94, 22)
		Me.mnuValidateData.Text = "2044"
		Me.mnuToolsBar3.Name = "mnuToolsBar3"
		Me.mnuToolsBar3.Size = New System.Drawing.Size(91, 6)
		Me.mnuMacro.Name = "mnuMacro"
		Me.mnuMacro.Size = New System.Drawing.Size(94, 22)
		Me.mnuMacro.Text = "1094"
		Me.mnuToolsBar4.Name = "mnuToolsBar4"
		Me.mnuToolsBar4.Size = New System.Drawing.Size(91, 6)
		Me.mOpenLog.Name = "mOpenLog"
		Me.mOpenLog.Size = New System.Drawing.Size(94, 22)
		Me.mOpenLog.Text = "2051"
		Me.mCloseLog.Name = "mCloseLog"
		Me.mCloseLog.Size = New System.Drawing.Size(94, 22)
		Me.mCloseLog.Text = "2052"
		Me.mnuWindow.MergeAction = System.Windows.Forms.MergeAction.Remove
		Me.mnuWindow.Name = "mnuWindow"
		Me.mnuWindow.Size = New System.Drawing.Size(41, 20)
		Me.mnuWindow.Text = "1027"
		Me.BackColor = System.Drawing.SystemColors.AppWorkspace
		Me.ClientSize = New System.Drawing.Size(684, 343)
		Me.Controls.Add(Me.sbStatusBar)
		Me.Controls.Add(Me.tbToolBar)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.IsMdiContainer = True
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(11, 49)
		Me.Name = "fMain"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Project1"
		Me.sbStatusBar.ResumeLayout(False)
		Me.sbStatusBar.PerformLayout()
		Me.tbToolBar.ResumeLayout(False)
		Me.tbToolBar.PerformLayout()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
