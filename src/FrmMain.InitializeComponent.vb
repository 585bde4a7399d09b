Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode(ResourceStrings.LookupString(1961124882))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.LeftSplitter = New System.Windows.Forms.SplitContainer()
        Me.GetNodeTree = New System.Windows.Forms.TreeView()
        Me.RulesTabs = New System.Windows.Forms.TabControl()
        Me.NotesTab = New System.Windows.Forms.TabPage()
        Me.GetMainToolStrip = New System.Windows.Forms.ToolStrip()
        Me.GetButtonThree = New System.Windows.Forms.ToolStripButton()
        Me.ButtonFour = New System.Windows.Forms.ToolStripButton()
        Me.GetButtonFive = New System.Windows.Forms.ToolStripButton()
        Me.GetSeparatorSeven2 = New System.Windows.Forms.ToolStripSeparator()
        Me.GetButtonSix = New System.Windows.Forms.ToolStripButton()
        Me.GetSeparatorEight = New System.Windows.Forms.ToolStripSeparator()
        Me.GetButtonSeven = New System.Windows.Forms.ToolStripButton()
        Me.GetSeparatorNine2 = New System.Windows.Forms.ToolStripSeparator()
        Me.GetRecentDropButtonMain = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GetNoteBox = New System.Windows.Forms.RichTextBox()
        Me.AttributesTab = New System.Windows.Forms.TabPage()
        Me.FooterSplitter = New System.Windows.Forms.SplitContainer()
        Me.DataGridViewAttributes = New System.Windows.Forms.DataGridView()
        Me.GetTextColumnThree = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GetComboColumnSeven = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.GetTextColumnFour = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AttributesToolStrip = New System.Windows.Forms.ToolStrip()
        Me.GetLabelThree = New System.Windows.Forms.ToolStripLabel()
        Me.AttributesSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripButtonAddAttribute = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButtonDelAttribute = New System.Windows.Forms.ToolStripButton()
        Me.GetLabelOne = New System.Windows.Forms.ToolStripLabel()
        Me.GetLabelSeven = New System.Windows.Forms.ToolStripLabel()
        Me.GetRuleGrid = New System.Windows.Forms.DataGridView()
        Me.GetTextColumnOne = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GetTextColumnTwo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RuleGridToolStrip = New System.Windows.Forms.ToolStrip()
        Me.GetLabelFour = New System.Windows.Forms.ToolStripLabel()
        Me.GetSeparatorTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripButtonDelValue = New System.Windows.Forms.ToolStripButton()
        Me.GetToolbarLabelOne = New System.Windows.Forms.ToolStripLabel()
        Me.GetLabelTwo = New System.Windows.Forms.ToolStripLabel()
        Me.GetLabelEight = New System.Windows.Forms.ToolStripLabel()
        Me.toolStripButtonPasteValues = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButtonCopyValues = New System.Windows.Forms.ToolStripButton()
        Me.RulesTab = New System.Windows.Forms.TabPage()
        Me.DetailSplitter = New System.Windows.Forms.SplitContainer()
        Me.dataGridViewRules = New System.Windows.Forms.DataGridView()
        Me.GetTextColumnFive = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GetComboColumnEight = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.GetTextColumnSix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActionToolBar = New System.Windows.Forms.ToolStrip()
        Me.GetLabelFive = New System.Windows.Forms.ToolStripLabel()
        Me.GetSeparatorThree2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FirstButton = New System.Windows.Forms.ToolStripButton()
        Me.SecondButton = New System.Windows.Forms.ToolStripButton()
        Me.ActionSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ActionTextButton = New System.Windows.Forms.ToolStripButton()
        Me.ActionStatusLabel = New System.Windows.Forms.ToolStripLabel()
        Me.dataGridViewRuleLines = New System.Windows.Forms.DataGridView()
        Me.GetColumnOne = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.GetColumnTwo = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.GetColumnThree = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.GetColumnFour = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.GetColumnFive = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.GetColumnSix = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SecondToolBar = New System.Windows.Forms.ToolStrip()
        Me.GetLabelSix = New System.Windows.Forms.ToolStripLabel()
        Me.GetSeparatorFour = New System.Windows.Forms.ToolStripSeparator()
        Me.FourthButton = New System.Windows.Forms.ToolStripButton()
        Me.FifthButton = New System.Windows.Forms.ToolStripButton()
        Me.HeaderLabel = New System.Windows.Forms.ToolStripLabel()
        Me.GetToolbarLabelThree = New System.Windows.Forms.ToolStripLabel()
        Me.SecondToolBarSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.GetTemplateDropButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GetMenuItemFour = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetMenuItemSix = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetMenuItemFive = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetMenuItemSeven = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondTab = New System.Windows.Forms.TabPage()
        Me.GetToolStripTwo = New System.Windows.Forms.ToolStrip()
        Me.GetLabelNine = New System.Windows.Forms.ToolStripLabel()
        Me.GetLabelTen = New System.Windows.Forms.ToolStripLabel()
        Me.GetSeparatorSeven = New System.Windows.Forms.ToolStripSeparator()
        Me.GetToolbarButtonFive = New System.Windows.Forms.ToolStripButton()
        Me.GetSeparatorEight2 = New System.Windows.Forms.ToolStripSeparator()
        Me.GetToolbarButtonFour = New System.Windows.Forms.ToolStripButton()
        Me.GetSeparatorFive = New System.Windows.Forms.ToolStripSeparator()
        Me.GetLabelEleven = New System.Windows.Forms.ToolStripLabel()
        Me.GetStatusLabelOne = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetStatusLabelTwo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetStatusLabelThree = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetStatusLabelFour = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetStatusLabelFive = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetToolbarButtonTwo = New System.Windows.Forms.ToolStripButton()
        Me.GetToolbarButtonThree = New System.Windows.Forms.ToolStripButton()
        Me.InfoLabel = New System.Windows.Forms.ToolStripLabel()
        Me.GetSeparatorSix = New System.Windows.Forms.ToolStripSeparator()
        Me.CaptionLabel = New System.Windows.Forms.ToolStripLabel()
        Me.WarningLinkLabel = New System.Windows.Forms.ToolStripLabel()
        Me.GetSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.ScrollGrid = New System.Windows.Forms.DataGridView()
        Me.ToolContainer = New System.Windows.Forms.ToolStripContainer()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.ToolBar = New System.Windows.Forms.ToolStrip()
        Me.NewButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorOne = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButtonSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.GetSeparatorAfterHelp = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripMenuItemExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetHelpItemSecond = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetHelpItemThird = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetSeparatorBelowHelp = New System.Windows.Forms.ToolStripSeparator()
        Me.GetToolItemTwo = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetToolItemThree = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSeparatorTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripButtonUndo = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButtonRedo = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorThree = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripButtonGenerateTable = New System.Windows.Forms.ToolStripButton()
        Me.toolStripButtonHelp = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GetSeparatorThree = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusBar = New System.Windows.Forms.StatusStrip()
        Me.StatusTextLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.StatusCountLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusTimeLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusImageLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetStatusLabelSix = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GetStatusLabelSeven = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MainMenuBar = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItemNewProject = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripMenuItemOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.speichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.speichernUnterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripComboBoxExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItemXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItemXLS = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.GetMenuItemThree = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentMenuItemLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetSeparatorSix2 = New System.Windows.Forms.ToolStripSeparator()
        Me.GetTemplateMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripMenuItemButtonQuit = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItemGenerateTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClipboardSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.undoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.redoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.hilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetMenuItemOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetSeparatorNine = New System.Windows.Forms.ToolStripSeparator()
        Me.GetMenuItemTwo = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetSeparatorEleven = New System.Windows.Forms.ToolStripSeparator()
        Me.GetMenuItemEight = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetSeparatorFive2 = New System.Windows.Forms.ToolStripSeparator()
        Me.GetHelpItemFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.RowContextMenu = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.RuleMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me._components)
        Me.SaveDialog = New System.Windows.Forms.SaveFileDialog()
        CType(Me.LeftSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LeftSplitter.Panel1.SuspendLayout()
        Me.LeftSplitter.Panel2.SuspendLayout()
        Me.LeftSplitter.SuspendLayout()
        Me.RulesTabs.SuspendLayout()
        Me.NotesTab.SuspendLayout()
        Me.GetMainToolStrip.SuspendLayout()
        Me.AttributesTab.SuspendLayout()
        CType(Me.FooterSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FooterSplitter.Panel1.SuspendLayout()
        Me.FooterSplitter.Panel2.SuspendLayout()
        Me.FooterSplitter.SuspendLayout()
        CType(Me.DataGridViewAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AttributesToolStrip.SuspendLayout()
        CType(Me.GetRuleGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RuleGridToolStrip.SuspendLayout()
        Me.RulesTab.SuspendLayout()
        CType(Me.DetailSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DetailSplitter.Panel1.SuspendLayout()
        Me.DetailSplitter.Panel2.SuspendLayout()
        Me.DetailSplitter.SuspendLayout()
        CType(Me.dataGridViewRules, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActionToolBar.SuspendLayout()
        CType(Me.dataGridViewRuleLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SecondToolBar.SuspendLayout()
        Me.SecondTab.SuspendLayout()
        Me.GetToolStripTwo.SuspendLayout()
        CType(Me.GetSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GetSplitContainer.Panel2.SuspendLayout()
        Me.GetSplitContainer.SuspendLayout()
        CType(Me.ScrollGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolContainer.SuspendLayout()
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitter.Panel1.SuspendLayout()
        Me.MainSplitter.Panel2.SuspendLayout()
        Me.MainSplitter.SuspendLayout()
        Me.ToolBar.SuspendLayout()
        Me.StatusBar.SuspendLayout()
        Me.MainMenuBar.SuspendLayout()
        Me.RowContextMenu.SuspendLayout()
        Me.SuspendLayout()
        Me.LeftSplitter.BackColor = System.Drawing.Color.Gainsboro
        Me.LeftSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LeftSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.LeftSplitter.Location = New System.Drawing.Point(0, 0)
        Me.LeftSplitter.Margin = New System.Windows.Forms.Padding(0)
        Me.LeftSplitter.Name = ResourceStrings.LookupString(1961125882)
        Me.LeftSplitter.Panel1.AutoScroll = True
        Me.LeftSplitter.Panel1.Controls.Add(Me.GetNodeTree)
        Me.LeftSplitter.Panel1MinSize = 367
        Me.LeftSplitter.Panel2.Controls.Add(Me.RulesTabs)
        Me.LeftSplitter.Size = New System.Drawing.Size(1264, 503)
        Me.LeftSplitter.SplitterDistance = 367
        Me.LeftSplitter.TabIndex = 7
        Me.LeftSplitter.Visible = False
        Me.GetNodeTree.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GetNodeTree.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetNodeTree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GetNodeTree.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawText
        Me.GetNodeTree.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!)
        Me.GetNodeTree.ForeColor = System.Drawing.Color.Black
        Me.GetNodeTree.HotTracking = True
        Me.GetNodeTree.Location = New System.Drawing.Point(5, 5)
        Me.GetNodeTree.Margin = New System.Windows.Forms.Padding(0)
        Me.GetNodeTree.Name = ResourceStrings.LookupString(1961125856)
        TreeNode1.Name = ResourceStrings.LookupString(1961125846)
        TreeNode1.NodeFont = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!)
        TreeNode1.Text = ResourceStrings.LookupString(1961124882)
        Me.GetNodeTree.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.GetNodeTree.ShowPlusMinus = False
        Me.GetNodeTree.Size = New System.Drawing.Size(358, 491)
        Me.GetNodeTree.TabIndex = 9
        Me.RulesTabs.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.RulesTabs.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.RulesTabs.Controls.Add(Me.NotesTab)
        Me.RulesTabs.Controls.Add(Me.AttributesTab)
        Me.RulesTabs.Controls.Add(Me.RulesTab)
        Me.RulesTabs.Controls.Add(Me.SecondTab)
        Me.RulesTabs.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.RulesTabs.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!)
        Me.RulesTabs.ItemSize = New System.Drawing.Size(200, 32)
        Me.RulesTabs.Location = New System.Drawing.Point(0, 5)
        Me.RulesTabs.Margin = New System.Windows.Forms.Padding(0)
        Me.RulesTabs.Name = ResourceStrings.LookupString(1961125831)
        Me.RulesTabs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RulesTabs.SelectedIndex = 0
        Me.RulesTabs.Size = New System.Drawing.Size(886, 491)
        Me.RulesTabs.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.RulesTabs.TabIndex = 0
        Me.NotesTab.Controls.Add(Me.GetMainToolStrip)
        Me.NotesTab.Controls.Add(Me.GetNoteBox)
        Me.NotesTab.Location = New System.Drawing.Point(4, 36)
        Me.NotesTab.Margin = New System.Windows.Forms.Padding(0)
        Me.NotesTab.Name = ResourceStrings.LookupString(1961125777)
        Me.NotesTab.Size = New System.Drawing.Size(878, 451)
        Me.NotesTab.TabIndex = 4
        Me.NotesTab.Text = ResourceStrings.LookupString(1961125760)
        Me.NotesTab.UseVisualStyleBackColor = True
        Me.GetMainToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.GetMainToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetButtonThree, Me.ButtonFour, Me.GetButtonFive, Me.GetSeparatorSeven2, Me.GetButtonSix, Me.GetSeparatorEight, Me.GetButtonSeven, Me.GetSeparatorNine2, Me.GetRecentDropButtonMain})
        Me.GetMainToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.GetMainToolStrip.Name = ResourceStrings.LookupString(1961125747)
        Me.GetMainToolStrip.Size = New System.Drawing.Size(878, 25)
        Me.GetMainToolStrip.TabIndex = 6
        Me.GetMainToolStrip.Text = ResourceStrings.LookupString(1961125747)
        Me.GetButtonThree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GetButtonThree.Image = Resources2.GetBitmap11()
        Me.GetButtonThree.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GetButtonThree.Name = ResourceStrings.LookupString(1961125730)
        Me.GetButtonThree.Size = New System.Drawing.Size(23, 22)
        Me.GetButtonThree.Text = ResourceStrings.LookupString(1961125700)
        Me.ButtonFour.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonFour.Image = Resources2.GetBitmap09()
        Me.ButtonFour.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonFour.Name = ResourceStrings.LookupString(1961125672)
        Me.ButtonFour.Size = New System.Drawing.Size(23, 22)
        Me.ButtonFour.Text = ResourceStrings.LookupString(1961125654)
        Me.GetButtonFive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GetButtonFive.Image = Resources2.GetBitmap05()
        Me.GetButtonFive.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GetButtonFive.Name = ResourceStrings.LookupString(1961125638)
        Me.GetButtonFive.Size = New System.Drawing.Size(23, 22)
        Me.GetButtonFive.Text = ResourceStrings.LookupString(1961125604)
        Me.GetSeparatorSeven2.Name = ResourceStrings.LookupString(1961125588)
        Me.GetSeparatorSeven2.Size = New System.Drawing.Size(6, 25)
        Me.GetButtonSix.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GetButtonSix.Image = Resources2.GetBitmap37()
        Me.GetButtonSix.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GetButtonSix.Name = ResourceStrings.LookupString(1961125553)
        Me.GetButtonSix.Size = New System.Drawing.Size(23, 22)
        Me.GetButtonSix.ToolTipText = ResourceStrings.LookupString(1961125523)
        Me.GetSeparatorEight.Name = ResourceStrings.LookupString(1961125482)
        Me.GetSeparatorEight.Size = New System.Drawing.Size(6, 25)
        Me.GetButtonSeven.Enabled = False
        Me.GetButtonSeven.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GetButtonSeven.Name = ResourceStrings.LookupString(1961125463)
        Me.GetButtonSeven.Size = New System.Drawing.Size(150, 22)
        Me.GetButtonSeven.Text = ResourceStrings.LookupString(1961125418)
        Me.GetSeparatorNine2.Name = ResourceStrings.LookupString(1961125386)
        Me.GetSeparatorNine2.Size = New System.Drawing.Size(6, 25)
        Me.GetRecentDropButtonMain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GetRecentDropButtonMain.Enabled = False
        Me.GetRecentDropButtonMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GetRecentDropButtonMain.Name = ResourceStrings.LookupString(1961130487)
        Me.GetRecentDropButtonMain.Size = New System.Drawing.Size(213, 22)
        Me.GetRecentDropButtonMain.Text = ResourceStrings.LookupString(1961130454)
        Me.GetNoteBox.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.GetNoteBox.BackColor = System.Drawing.Color.White
        Me.GetNoteBox.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!)
        Me.GetNoteBox.Location = New System.Drawing.Point(0, 25)
        Me.GetNoteBox.Margin = New System.Windows.Forms.Padding(0)
        Me.GetNoteBox.Name = ResourceStrings.LookupString(1961130402)
        Me.GetNoteBox.ShowSelectionMargin = True
        Me.GetNoteBox.Size = New System.Drawing.Size(878, 430)
        Me.GetNoteBox.TabIndex = 5
        Me.GetNoteBox.Text = ""
        Me.AttributesTab.Controls.Add(Me.FooterSplitter)
        Me.AttributesTab.Location = New System.Drawing.Point(4, 36)
        Me.AttributesTab.Name = ResourceStrings.LookupString(1961130388)
        Me.AttributesTab.Padding = New System.Windows.Forms.Padding(3)
        Me.AttributesTab.Size = New System.Drawing.Size(878, 451)
        Me.AttributesTab.TabIndex = 5
        Me.AttributesTab.Text = ResourceStrings.LookupString(1961130360)
        Me.AttributesTab.UseVisualStyleBackColor = True
        Me.FooterSplitter.BackColor = System.Drawing.Color.Gainsboro
        Me.FooterSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FooterSplitter.Location = New System.Drawing.Point(3, 3)
        Me.FooterSplitter.Margin = New System.Windows.Forms.Padding(2)
        Me.FooterSplitter.Name = ResourceStrings.LookupString(1961130338)
        Me.FooterSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.FooterSplitter.Panel1.Controls.Add(Me.DataGridViewAttributes)
        Me.FooterSplitter.Panel1.Controls.Add(Me.AttributesToolStrip)
        Me.FooterSplitter.Panel1MinSize = 30
        Me.FooterSplitter.Panel2.Controls.Add(Me.GetRuleGrid)
        Me.FooterSplitter.Panel2.Controls.Add(Me.RuleGridToolStrip)
        Me.FooterSplitter.Size = New System.Drawing.Size(872, 445)
        Me.FooterSplitter.SplitterDistance = 154
        Me.FooterSplitter.TabIndex = 2
        Me.DataGridViewAttributes.AllowUserToAddRows = False
        Me.DataGridViewAttributes.AllowUserToDeleteRows = False
        Me.DataGridViewAttributes.AllowUserToResizeColumns = False
        Me.DataGridViewAttributes.AllowUserToResizeRows = False
        Me.DataGridViewAttributes.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewAttributes.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridViewAttributes.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        Me.DataGridViewAttributes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewAttributes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GetTextColumnThree, Me.GetComboColumnSeven, Me.GetTextColumnFour})
        Me.DataGridViewAttributes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewAttributes.Location = New System.Drawing.Point(0, 27)
        Me.DataGridViewAttributes.Margin = New System.Windows.Forms.Padding(0)
        Me.DataGridViewAttributes.MultiSelect = False
        Me.DataGridViewAttributes.Name = ResourceStrings.LookupString(1961130307)
        Me.DataGridViewAttributes.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewAttributes.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewAttributes.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridViewAttributes.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridViewAttributes.RowTemplate.DefaultCellStyle.NullValue = ResourceStrings.LookupString(1961130286)
        Me.DataGridViewAttributes.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.DataGridViewAttributes.RowTemplate.Height = 23
        Me.DataGridViewAttributes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewAttributes.Size = New System.Drawing.Size(872, 127)
        Me.DataGridViewAttributes.TabIndex = 1
        Me.GetTextColumnThree.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.GetTextColumnThree.HeaderText = ResourceStrings.LookupString(1961130278)
        Me.GetTextColumnThree.MaxInputLength = 100
        Me.GetTextColumnThree.Name = ResourceStrings.LookupString(1961130250)
        Me.GetTextColumnThree.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GetTextColumnThree.Width = 300
        Me.GetComboColumnSeven.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GetComboColumnSeven.HeaderText = ResourceStrings.LookupString(1961130214)
        Me.GetComboColumnSeven.Name = ResourceStrings.LookupString(1961130199)
        Me.GetTextColumnFour.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.GetTextColumnFour.HeaderText = ResourceStrings.LookupString(1961130137)
        Me.GetTextColumnFour.MaxInputLength = 255
        Me.GetTextColumnFour.Name = ResourceStrings.LookupString(1961130123)
        Me.GetTextColumnFour.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GetTextColumnFour.ToolTipText = ResourceStrings.LookupString(1961130081)
        Me.AttributesToolStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AttributesToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.AttributesToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.AttributesToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetLabelThree, Me.AttributesSeparator, Me.toolStripButtonAddAttribute, Me.toolStripButtonDelAttribute, Me.GetLabelOne, Me.GetLabelSeven})
        Me.AttributesToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.AttributesToolStrip.Name = ResourceStrings.LookupString(1961130048)
        Me.AttributesToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.AttributesToolStrip.Size = New System.Drawing.Size(872, 27)
        Me.AttributesToolStrip.TabIndex = 0
        Me.AttributesToolStrip.Text = ResourceStrings.LookupString(1961130035)
        Me.GetLabelThree.AutoSize = False
        Me.GetLabelThree.BackColor = System.Drawing.Color.Gainsboro
        Me.GetLabelThree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GetLabelThree.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!, System.Drawing.FontStyle.Bold)
        Me.GetLabelThree.Name = ResourceStrings.LookupString(1961130008)
        Me.GetLabelThree.Size = New System.Drawing.Size(120, 24)
        Me.GetLabelThree.Text = ResourceStrings.LookupString(1961129998)
        Me.AttributesSeparator.Name = ResourceStrings.LookupString(1961131006)
        Me.AttributesSeparator.Size = New System.Drawing.Size(6, 27)
        Me.toolStripButtonAddAttribute.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolStripButtonAddAttribute.Image = CType(resources.GetObject(ResourceStrings.LookupString(1961130968)), System.Drawing.Image)
        Me.toolStripButtonAddAttribute.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButtonAddAttribute.Name = ResourceStrings.LookupString(1961130928)
        Me.toolStripButtonAddAttribute.Size = New System.Drawing.Size(24, 24)
        Me.toolStripButtonAddAttribute.Text = ResourceStrings.LookupString(1961130898)
        Me.toolStripButtonDelAttribute.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolStripButtonDelAttribute.Image = CType(resources.GetObject(ResourceStrings.LookupString(1961130876)), System.Drawing.Image)
        Me.toolStripButtonDelAttribute.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButtonDelAttribute.Name = ResourceStrings.LookupString(1961130836)
        Me.toolStripButtonDelAttribute.Size = New System.Drawing.Size(24, 24)
        Me.toolStripButtonDelAttribute.Text = ResourceStrings.LookupString(1961130806)
        Me.GetLabelOne.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.GetLabelOne.BackColor = System.Drawing.Color.Red
        Me.GetLabelOne.ForeColor = System.Drawing.Color.White
        Me.GetLabelOne.Name = ResourceStrings.LookupString(1961130783)
        Me.GetLabelOne.Size = New System.Drawing.Size(0, 24)
        Me.GetLabelSeven.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.GetLabelSeven.BackColor = System.Drawing.Color.Red
        Me.GetLabelSeven.Name = ResourceStrings.LookupString(1961130750)
        Me.GetLabelSeven.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GetLabelSeven.Size = New System.Drawing.Size(0, 24)
        Me.GetLabelSeven.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.GetRuleGrid.AllowUserToResizeColumns = False
        Me.GetRuleGrid.AllowUserToResizeRows = False
        Me.GetRuleGrid.BackgroundColor = System.Drawing.Color.White
        Me.GetRuleGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GetRuleGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.GetRuleGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GetRuleGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GetTextColumnOne, Me.GetTextColumnTwo})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GetRuleGrid.DefaultCellStyle = DataGridViewCellStyle3
        Me.GetRuleGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetRuleGrid.Location = New System.Drawing.Point(0, 27)
        Me.GetRuleGrid.Margin = New System.Windows.Forms.Padding(2)
        Me.GetRuleGrid.MultiSelect = False
        Me.GetRuleGrid.Name = ResourceStrings.LookupString(1961130704)
        Me.GetRuleGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GetRuleGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.GetRuleGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.GetRuleGrid.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.GetRuleGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetRuleGrid.RowTemplate.Height = 24
        Me.GetRuleGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.GetRuleGrid.Size = New System.Drawing.Size(872, 260)
        Me.GetRuleGrid.TabIndex = 23
        Me.GetTextColumnOne.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.GetTextColumnOne.DefaultCellStyle = DataGridViewCellStyle6
        Me.GetTextColumnOne.FillWeight = 50.0!
        Me.GetTextColumnOne.HeaderText = ResourceStrings.LookupString(1961130683)
        Me.GetTextColumnOne.Name = ResourceStrings.LookupString(1961130676)
        Me.GetTextColumnOne.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GetTextColumnOne.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GetTextColumnOne.Width = 300
        Me.GetTextColumnTwo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.GetTextColumnTwo.DefaultCellStyle = DataGridViewCellStyle7
        Me.GetTextColumnTwo.HeaderText = ResourceStrings.LookupString(1961130137)
        Me.GetTextColumnTwo.Name = ResourceStrings.LookupString(1961130647)
        Me.GetTextColumnTwo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GetTextColumnTwo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.RuleGridToolStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RuleGridToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.RuleGridToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.RuleGridToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetLabelFour, Me.GetSeparatorTwo, Me.toolStripButtonDelValue, Me.GetToolbarLabelOne, Me.GetLabelTwo, Me.GetLabelEight, Me.toolStripButtonPasteValues, Me.toolStripButtonCopyValues})
        Me.RuleGridToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.RuleGridToolStrip.Name = ResourceStrings.LookupString(1961130605)
        Me.RuleGridToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.RuleGridToolStrip.Size = New System.Drawing.Size(872, 27)
        Me.RuleGridToolStrip.TabIndex = 1
        Me.RuleGridToolStrip.Text = ResourceStrings.LookupString(1961130035)
        Me.GetLabelFour.AutoSize = False
        Me.GetLabelFour.BackColor = System.Drawing.Color.Gainsboro
        Me.GetLabelFour.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GetLabelFour.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!, System.Drawing.FontStyle.Bold)
        Me.GetLabelFour.Name = ResourceStrings.LookupString(1961130588)
        Me.GetLabelFour.Size = New System.Drawing.Size(120, 24)
        Me.GetLabelFour.Text = ResourceStrings.LookupString(1961130562)
        Me.GetSeparatorTwo.Name = ResourceStrings.LookupString(1961130558)
        Me.GetSeparatorTwo.Size = New System.Drawing.Size(6, 27)
        Me.toolStripButtonDelValue.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolStripButtonDelValue.Image = CType(resources.GetObject(ResourceStrings.LookupString(1961130520)), System.Drawing.Image)
        Me.toolStripButtonDelValue.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButtonDelValue.Name = ResourceStrings.LookupString(1961131516)
        Me.toolStripButtonDelValue.Size = New System.Drawing.Size(24, 24)
        Me.toolStripButtonDelValue.Text = ResourceStrings.LookupString(1961131482)
        Me.GetToolbarLabelOne.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.GetToolbarLabelOne.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!, System.Drawing.FontStyle.Bold)
        Me.GetToolbarLabelOne.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.GetToolbarLabelOne.Name = ResourceStrings.LookupString(1961131471)
        Me.GetToolbarLabelOne.Size = New System.Drawing.Size(0, 24)
        Me.GetLabelTwo.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.GetLabelTwo.BackColor = System.Drawing.Color.Red
        Me.GetLabelTwo.ForeColor = System.Drawing.Color.White
        Me.GetLabelTwo.Name = ResourceStrings.LookupString(1961131445)
        Me.GetLabelTwo.Size = New System.Drawing.Size(0, 24)
        Me.GetLabelEight.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.GetLabelEight.BackColor = System.Drawing.Color.Red
        Me.GetLabelEight.Name = ResourceStrings.LookupString(1961131408)
        Me.GetLabelEight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GetLabelEight.Size = New System.Drawing.Size(0, 24)
        Me.GetLabelEight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.toolStripButtonPasteValues.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.toolStripButtonPasteValues.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolStripButtonPasteValues.Image = Resources2.GetBitmap05()
        Me.toolStripButtonPasteValues.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButtonPasteValues.Name = ResourceStrings.LookupString(1961131390)
        Me.toolStripButtonPasteValues.Size = New System.Drawing.Size(24, 24)
        Me.toolStripButtonPasteValues.Text = ResourceStrings.LookupString(1961131345)
        Me.toolStripButtonPasteValues.ToolTipText = ResourceStrings.LookupString(1961131342)
        Me.toolStripButtonCopyValues.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.toolStripButtonCopyValues.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolStripButtonCopyValues.Image = Resources2.GetBitmap09()
        Me.toolStripButtonCopyValues.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButtonCopyValues.Name = ResourceStrings.LookupString(1961131302)
        Me.toolStripButtonCopyValues.Size = New System.Drawing.Size(24, 24)
        Me.toolStripButtonCopyValues.Text = ResourceStrings.LookupString(1961131270)
        Me.toolStripButtonCopyValues.ToolTipText = ResourceStrings.LookupString(1961131227)
        Me.RulesTab.Controls.Add(Me.DetailSplitter)
        Me.RulesTab.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!)
        Me.RulesTab.Location = New System.Drawing.Point(4, 36)
        Me.RulesTab.Name = ResourceStrings.LookupString(1961131179)
        Me.RulesTab.Padding = New System.Windows.Forms.Padding(3)
        Me.RulesTab.Size = New System.Drawing.Size(878, 451)
        Me.RulesTab.TabIndex = 0
        Me.RulesTab.Text = ResourceStrings.LookupString(1961131160)
        Me.RulesTab.UseVisualStyleBackColor = True
        Me.DetailSplitter.BackColor = System.Drawing.Color.Gainsboro
        Me.DetailSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailSplitter.Location = New System.Drawing.Point(3, 3)
        Me.DetailSplitter.Margin = New System.Windows.Forms.Padding(2)
        Me.DetailSplitter.Name = ResourceStrings.LookupString(1961131139)
        Me.DetailSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.DetailSplitter.Panel1.Controls.Add(Me.dataGridViewRules)
        Me.DetailSplitter.Panel1.Controls.Add(Me.ActionToolBar)
        Me.DetailSplitter.Panel1MinSize = 30
        Me.DetailSplitter.Panel2.Controls.Add(Me.dataGridViewRuleLines)
        Me.DetailSplitter.Panel2.Controls.Add(Me.SecondToolBar)
        Me.DetailSplitter.Size = New System.Drawing.Size(872, 445)
        Me.DetailSplitter.SplitterDistance = 155
        Me.DetailSplitter.TabIndex = 1
        Me.dataGridViewRules.AllowUserToAddRows = False
        Me.dataGridViewRules.AllowUserToDeleteRows = False
        Me.dataGridViewRules.AllowUserToResizeColumns = False
        Me.dataGridViewRules.AllowUserToResizeRows = False
        DataGridViewCellStyle8.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataGridViewRules.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dataGridViewRules.BackgroundColor = System.Drawing.Color.White
        Me.dataGridViewRules.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.dataGridViewRules.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        Me.dataGridViewRules.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dataGridViewRules.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GetTextColumnFive, Me.GetComboColumnEight, Me.GetTextColumnSix})
        Me.dataGridViewRules.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dataGridViewRules.Location = New System.Drawing.Point(0, 27)
        Me.dataGridViewRules.Margin = New System.Windows.Forms.Padding(0)
        Me.dataGridViewRules.MultiSelect = False
        Me.dataGridViewRules.Name = ResourceStrings.LookupString(1961131117)
        Me.dataGridViewRules.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dataGridViewRules.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dataGridViewRules.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dataGridViewRules.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataGridViewRules.RowTemplate.DefaultCellStyle.NullValue = ResourceStrings.LookupString(1961130286)
        Me.dataGridViewRules.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.dataGridViewRules.RowTemplate.Height = 23
        Me.dataGridViewRules.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dataGridViewRules.Size = New System.Drawing.Size(872, 128)
        Me.dataGridViewRules.TabIndex = 1
        Me.GetTextColumnFive.FillWeight = 200.0!
        Me.GetTextColumnFive.HeaderText = ResourceStrings.LookupString(1961131093)
        Me.GetTextColumnFive.MaxInputLength = 100
        Me.GetTextColumnFive.Name = ResourceStrings.LookupString(1961131067)
        Me.GetTextColumnFive.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GetTextColumnFive.Width = 200
        Me.GetComboColumnEight.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.GetComboColumnEight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GetComboColumnEight.HeaderText = ResourceStrings.LookupString(1961131052)
        Me.GetComboColumnEight.Name = ResourceStrings.LookupString(1961131046)
        Me.GetComboColumnEight.Width = 80
        Me.GetTextColumnSix.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.GetTextColumnSix.FillWeight = 500.0!
        Me.GetTextColumnSix.HeaderText = ResourceStrings.LookupString(1961131029)
        Me.GetTextColumnSix.MaxInputLength = 255
        Me.GetTextColumnSix.Name = ResourceStrings.LookupString(1961131029)
        Me.GetTextColumnSix.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GetTextColumnSix.ToolTipText = ResourceStrings.LookupString(1961130081)
        Me.ActionToolBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ActionToolBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ActionToolBar.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ActionToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetLabelFive, Me.GetSeparatorThree2, Me.FirstButton, Me.SecondButton, Me.ActionSeparator, Me.ActionTextButton, Me.ActionStatusLabel})
        Me.ActionToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ActionToolBar.Name = ResourceStrings.LookupString(1961131015)
        Me.ActionToolBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ActionToolBar.Size = New System.Drawing.Size(872, 27)
        Me.ActionToolBar.TabIndex = 0
        Me.ActionToolBar.Text = ResourceStrings.LookupString(1961130035)
        Me.GetLabelFive.AutoSize = False
        Me.GetLabelFive.BackColor = System.Drawing.Color.Gainsboro
        Me.GetLabelFive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GetLabelFive.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!, System.Drawing.FontStyle.Bold)
        Me.GetLabelFive.Name = ResourceStrings.LookupString(1961132010)
        Me.GetLabelFive.Size = New System.Drawing.Size(120, 24)
        Me.GetLabelFive.Text = ResourceStrings.LookupString(1961131984)
        Me.GetSeparatorThree2.Name = ResourceStrings.LookupString(1961131969)
        Me.GetSeparatorThree2.Size = New System.Drawing.Size(6, 27)
        Me.FirstButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FirstButton.Image = CType(resources.GetObject(ResourceStrings.LookupString(1961131947)), System.Drawing.Image)
        Me.FirstButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FirstButton.Name = ResourceStrings.LookupString(1961131916)
        Me.FirstButton.Size = New System.Drawing.Size(24, 24)
        Me.FirstButton.Text = ResourceStrings.LookupString(1961131883)
        Me.SecondButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SecondButton.Image = CType(resources.GetObject(ResourceStrings.LookupString(1961131859)), System.Drawing.Image)
        Me.SecondButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SecondButton.Name = ResourceStrings.LookupString(1961131817)
        Me.SecondButton.Size = New System.Drawing.Size(24, 24)
        Me.SecondButton.Text = ResourceStrings.LookupString(1961131785)
        Me.ActionSeparator.Name = ResourceStrings.LookupString(1961131772)
        Me.ActionSeparator.Size = New System.Drawing.Size(6, 27)
        Me.ActionTextButton.Image = CType(resources.GetObject(ResourceStrings.LookupString(1961131750)), System.Drawing.Image)
        Me.ActionTextButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ActionTextButton.Name = ResourceStrings.LookupString(1961131697)
        Me.ActionTextButton.Size = New System.Drawing.Size(127, 24)
        Me.ActionTextButton.Text = ResourceStrings.LookupString(1961131666)
        Me.ActionTextButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ActionTextButton.ToolTipText = ResourceStrings.LookupString(1961131645)
        Me.ActionStatusLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ActionStatusLabel.BackColor = System.Drawing.Color.Red
        Me.ActionStatusLabel.Name = ResourceStrings.LookupString(1961131598)
        Me.ActionStatusLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ActionStatusLabel.Size = New System.Drawing.Size(0, 24)
        Me.ActionStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.dataGridViewRuleLines.AllowUserToAddRows = False
        Me.dataGridViewRuleLines.AllowUserToDeleteRows = False
        Me.dataGridViewRuleLines.AllowUserToResizeColumns = False
        Me.dataGridViewRuleLines.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataGridViewRuleLines.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dataGridViewRuleLines.BackgroundColor = System.Drawing.Color.White
        Me.dataGridViewRuleLines.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle11.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dataGridViewRuleLines.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dataGridViewRuleLines.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dataGridViewRuleLines.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GetColumnOne, Me.GetColumnTwo, Me.GetColumnThree, Me.GetColumnFour, Me.GetColumnFive, Me.GetColumnSix})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle12.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!)
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dataGridViewRuleLines.DefaultCellStyle = DataGridViewCellStyle12
        Me.dataGridViewRuleLines.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dataGridViewRuleLines.Location = New System.Drawing.Point(0, 27)
        Me.dataGridViewRuleLines.Margin = New System.Windows.Forms.Padding(2)
        Me.dataGridViewRuleLines.MultiSelect = False
        Me.dataGridViewRuleLines.Name = ResourceStrings.LookupString(1961131562)
        Me.dataGridViewRuleLines.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle13.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!)
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dataGridViewRuleLines.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dataGridViewRuleLines.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dataGridViewRuleLines.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataGridViewRuleLines.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.dataGridViewRuleLines.RowTemplate.Height = 24
        Me.dataGridViewRuleLines.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dataGridViewRuleLines.Size = New System.Drawing.Size(872, 259)
        Me.dataGridViewRuleLines.TabIndex = 23
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetColumnOne.DefaultCellStyle = DataGridViewCellStyle14
        Me.GetColumnOne.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.GetColumnOne.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GetColumnOne.HeaderText = ResourceStrings.LookupString(1961131542)
        Me.GetColumnOne.Items.AddRange(New Object() {"", ResourceStrings.LookupString(1961131542), ResourceStrings.LookupString(1961131534), ResourceStrings.LookupString(1961128441), ResourceStrings.LookupString(1961128435), ResourceStrings.LookupString(1961128428)})
        Me.GetColumnOne.Name = ResourceStrings.LookupString(1961128408)
        Me.GetColumnOne.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GetColumnOne.Width = 60
        Me.GetColumnTwo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetColumnTwo.DefaultCellStyle = DataGridViewCellStyle15
        Me.GetColumnTwo.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.GetColumnTwo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GetColumnTwo.HeaderText = ResourceStrings.LookupString(1961128368)
        Me.GetColumnTwo.Items.AddRange(New Object() {""})
        Me.GetColumnTwo.Name = ResourceStrings.LookupString(1961128353)
        Me.GetColumnTwo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetColumnThree.DefaultCellStyle = DataGridViewCellStyle16
        Me.GetColumnThree.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.GetColumnThree.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GetColumnThree.HeaderText = ResourceStrings.LookupString(1961128316)
        Me.GetColumnThree.Items.AddRange(New Object() {ResourceStrings.LookupString(1961128311), ResourceStrings.LookupString(1961128303)})
        Me.GetColumnThree.Name = ResourceStrings.LookupString(1961128294)
        Me.GetColumnThree.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GetColumnThree.Width = 50
        Me.GetColumnFour.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetColumnFour.DefaultCellStyle = DataGridViewCellStyle17
        Me.GetColumnFour.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.GetColumnFour.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GetColumnFour.HeaderText = ResourceStrings.LookupString(1961130683)
        Me.GetColumnFour.Name = ResourceStrings.LookupString(1961128243)
        Me.GetColumnFour.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewCellStyle18.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetColumnFive.DefaultCellStyle = DataGridViewCellStyle18
        Me.GetColumnFive.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.GetColumnFive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GetColumnFive.HeaderText = ResourceStrings.LookupString(1961128202)
        Me.GetColumnFive.Items.AddRange(New Object() {"", ResourceStrings.LookupString(1961128202), ResourceStrings.LookupString(1961128194), ResourceStrings.LookupString(1961128189), ResourceStrings.LookupString(1961128183), ResourceStrings.LookupString(1961128160)})
        Me.GetColumnFive.Name = ResourceStrings.LookupString(1961128156)
        Me.GetColumnFive.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GetColumnFive.Width = 60
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GetColumnSix.DefaultCellStyle = DataGridViewCellStyle19
        Me.GetColumnSix.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.GetColumnSix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GetColumnSix.HeaderText = ResourceStrings.LookupString(1961128119)
        Me.GetColumnSix.Items.AddRange(New Object() {"", ResourceStrings.LookupString(1961128099), ResourceStrings.LookupString(1961128093)})
        Me.GetColumnSix.Name = ResourceStrings.LookupString(1961128086)
        Me.GetColumnSix.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GetColumnSix.ToolTipText = ResourceStrings.LookupString(1961128035)
        Me.GetColumnSix.Width = 80
        Me.SecondToolBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SecondToolBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.SecondToolBar.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.SecondToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetLabelSix, Me.GetSeparatorFour, Me.FourthButton, Me.FifthButton, Me.HeaderLabel, Me.GetToolbarLabelThree, Me.SecondToolBarSeparator, Me.GetTemplateDropButton})
        Me.SecondToolBar.Location = New System.Drawing.Point(0, 0)
        Me.SecondToolBar.Name = ResourceStrings.LookupString(1961127992)
        Me.SecondToolBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.SecondToolBar.Size = New System.Drawing.Size(872, 27)
        Me.SecondToolBar.TabIndex = 1
        Me.SecondToolBar.Text = ResourceStrings.LookupString(1961130035)
        Me.GetLabelSix.AutoSize = False
        Me.GetLabelSix.BackColor = System.Drawing.Color.Gainsboro
        Me.GetLabelSix.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GetLabelSix.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!, System.Drawing.FontStyle.Bold)
        Me.GetLabelSix.Name = ResourceStrings.LookupString(1961127979)
        Me.GetLabelSix.Size = New System.Drawing.Size(120, 24)
        Me.GetLabelSix.Text = ResourceStrings.LookupString(1961127953)
        Me.GetSeparatorFour.Name = ResourceStrings.LookupString(1961127936)
        Me.GetSeparatorFour.Size = New System.Drawing.Size(6, 27)
        Me.FourthButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FourthButton.Image = CType(resources.GetObject(ResourceStrings.LookupString(1961128941)), System.Drawing.Image)
        Me.FourthButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FourthButton.Name = ResourceStrings.LookupString(1961128898)
        Me.FourthButton.Size = New System.Drawing.Size(24, 24)
        Me.FourthButton.Text = ResourceStrings.LookupString(1961128869)
        Me.FourthButton.ToolTipText = ResourceStrings.LookupString(1961128869)
        Me.FifthButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FifthButton.Image = CType(resources.GetObject(ResourceStrings.LookupString(1961128817)), System.Drawing.Image)
        Me.FifthButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FifthButton.Name = ResourceStrings.LookupString(1961128790)
        Me.FifthButton.Size = New System.Drawing.Size(24, 24)
        Me.FifthButton.Text = ResourceStrings.LookupString(1961128745)
        Me.FifthButton.ToolTipText = ResourceStrings.LookupString(1961128745)
        Me.HeaderLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.HeaderLabel.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderLabel.ForeColor = System.Drawing.Color.CornflowerBlue
        Me.HeaderLabel.Name = ResourceStrings.LookupString(1961128727)
        Me.HeaderLabel.Size = New System.Drawing.Size(0, 24)
        Me.GetToolbarLabelThree.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.GetToolbarLabelThree.BackColor = System.Drawing.Color.Yellow
        Me.GetToolbarLabelThree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GetToolbarLabelThree.ForeColor = System.Drawing.Color.Black
        Me.GetToolbarLabelThree.Name = ResourceStrings.LookupString(1961128690)
        Me.GetToolbarLabelThree.Size = New System.Drawing.Size(0, 24)
        Me.SecondToolBarSeparator.Name = ResourceStrings.LookupString(1961128660)
        Me.SecondToolBarSeparator.Size = New System.Drawing.Size(6, 27)
        Me.GetTemplateDropButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetMenuItemFour, Me.GetMenuItemFive})
        Me.GetTemplateDropButton.Image = Resources2.GetBitmap01()
        Me.GetTemplateDropButton.Name = ResourceStrings.LookupString(1961128625)
        Me.GetTemplateDropButton.Size = New System.Drawing.Size(259, 24)
        Me.GetTemplateDropButton.Text = ResourceStrings.LookupString(1961128606)
        Me.GetMenuItemFour.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetMenuItemSix})
        Me.GetMenuItemFour.Name = ResourceStrings.LookupString(1961128559)
        Me.GetMenuItemFour.Size = New System.Drawing.Size(289, 22)
        Me.GetMenuItemFour.Text = ResourceStrings.LookupString(1961128525)
        Me.GetMenuItemSix.Name = ResourceStrings.LookupString(1961128472)
        Me.GetMenuItemSix.Size = New System.Drawing.Size(67, 22)
        Me.GetMenuItemFive.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetMenuItemSeven})
        Me.GetMenuItemFive.Name = ResourceStrings.LookupString(1961128452)
        Me.GetMenuItemFive.Size = New System.Drawing.Size(289, 22)
        Me.GetMenuItemFive.Text = ResourceStrings.LookupString(1961129443)
        Me.GetMenuItemSeven.Name = ResourceStrings.LookupString(1961129393)
        Me.GetMenuItemSeven.Size = New System.Drawing.Size(67, 22)
        Me.SecondTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SecondTab.Controls.Add(Me.GetToolStripTwo)
        Me.SecondTab.Controls.Add(Me.GetSplitContainer)
        Me.SecondTab.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!)
        Me.SecondTab.Location = New System.Drawing.Point(4, 36)
        Me.SecondTab.Name = ResourceStrings.LookupString(1961129370)
        Me.SecondTab.Padding = New System.Windows.Forms.Padding(3)
        Me.SecondTab.Size = New System.Drawing.Size(878, 451)
        Me.SecondTab.TabIndex = 1
        Me.SecondTab.Text = ResourceStrings.LookupString(1961129354)
        Me.SecondTab.UseVisualStyleBackColor = True
        Me.GetToolStripTwo.AutoSize = False
        Me.GetToolStripTwo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetToolStripTwo.GripMargin = New System.Windows.Forms.Padding(0)
        Me.GetToolStripTwo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.GetToolStripTwo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.GetToolStripTwo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetLabelNine, Me.GetLabelTen, Me.GetSeparatorSeven, Me.GetToolbarButtonFive, Me.GetSeparatorEight2, Me.GetToolbarButtonFour, Me.GetSeparatorFive, Me.GetLabelEleven, Me.GetStatusLabelOne, Me.GetStatusLabelTwo, Me.GetStatusLabelThree, Me.GetStatusLabelFour, Me.GetStatusLabelFive, Me.GetToolbarButtonTwo, Me.GetToolbarButtonThree, Me.InfoLabel, Me.GetSeparatorSix, Me.CaptionLabel, Me.WarningLinkLabel})
        Me.GetToolStripTwo.Location = New System.Drawing.Point(3, 3)
        Me.GetToolStripTwo.Name = ResourceStrings.LookupString(1961129332)
        Me.GetToolStripTwo.Padding = New System.Windows.Forms.Padding(0)
        Me.GetToolStripTwo.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.GetToolStripTwo.Size = New System.Drawing.Size(870, 27)
        Me.GetToolStripTwo.TabIndex = 2
        Me.GetToolStripTwo.Text = ResourceStrings.LookupString(1961129296)
        Me.GetLabelNine.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetLabelNine.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GetLabelNine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GetLabelNine.Name = ResourceStrings.LookupString(1961129283)
        Me.GetLabelNine.Size = New System.Drawing.Size(52, 24)
        Me.GetLabelNine.Text = ResourceStrings.LookupString(1961129263)
        Me.GetLabelNine.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GetLabelNine.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.GetLabelTen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetLabelTen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GetLabelTen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GetLabelTen.Name = ResourceStrings.LookupString(1961129246)
        Me.GetLabelTen.Size = New System.Drawing.Size(13, 24)
        Me.GetLabelTen.Text = ResourceStrings.LookupString(1961129204)
        Me.GetLabelTen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GetLabelTen.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.GetSeparatorSeven.Name = ResourceStrings.LookupString(1961129196)
        Me.GetSeparatorSeven.Size = New System.Drawing.Size(6, 27)
        Me.GetToolbarButtonFive.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetToolbarButtonFive.Enabled = False
        Me.GetToolbarButtonFive.Image = Resources2.GetBitmap20()
        Me.GetToolbarButtonFive.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GetToolbarButtonFive.Margin = New System.Windows.Forms.Padding(0)
        Me.GetToolbarButtonFive.Name = ResourceStrings.LookupString(1961129161)
        Me.GetToolbarButtonFive.Size = New System.Drawing.Size(124, 27)
        Me.GetToolbarButtonFive.Text = ResourceStrings.LookupString(1961129128)
        Me.GetSeparatorEight2.Name = ResourceStrings.LookupString(1961129106)
        Me.GetSeparatorEight2.Size = New System.Drawing.Size(6, 27)
        Me.GetToolbarButtonFour.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetToolbarButtonFour.Enabled = False
        Me.GetToolbarButtonFour.ForeColor = System.Drawing.Color.Black
        Me.GetToolbarButtonFour.Image = Resources2.GetBitmap26()
        Me.GetToolbarButtonFour.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GetToolbarButtonFour.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GetToolbarButtonFour.Margin = New System.Windows.Forms.Padding(0)
        Me.GetToolbarButtonFour.Name = ResourceStrings.LookupString(1961129087)
        Me.GetToolbarButtonFour.Size = New System.Drawing.Size(186, 27)
        Me.GetToolbarButtonFour.Text = ResourceStrings.LookupString(1961129054)
        Me.GetToolbarButtonFour.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.GetToolbarButtonFour.ToolTipText = ResourceStrings.LookupString(1961129012)
        Me.GetSeparatorFive.Name = ResourceStrings.LookupString(1961129967)
        Me.GetSeparatorFive.Size = New System.Drawing.Size(6, 27)
        Me.GetLabelEleven.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetLabelEleven.Name = ResourceStrings.LookupString(1961129929)
        Me.GetLabelEleven.Size = New System.Drawing.Size(50, 24)
        Me.GetLabelEleven.Text = ResourceStrings.LookupString(1961129919)
        Me.GetStatusLabelOne.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetStatusLabelOne.Name = ResourceStrings.LookupString(1961129901)
        Me.GetStatusLabelOne.Size = New System.Drawing.Size(13, 22)
        Me.GetStatusLabelOne.Text = ResourceStrings.LookupString(1961129204)
        Me.GetStatusLabelOne.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GetStatusLabelTwo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetStatusLabelTwo.Name = ResourceStrings.LookupString(1961129868)
        Me.GetStatusLabelTwo.Size = New System.Drawing.Size(55, 22)
        Me.GetStatusLabelTwo.Text = ResourceStrings.LookupString(1961129832)
        Me.GetStatusLabelThree.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetStatusLabelThree.Name = ResourceStrings.LookupString(1961129819)
        Me.GetStatusLabelThree.Size = New System.Drawing.Size(13, 22)
        Me.GetStatusLabelThree.Text = ResourceStrings.LookupString(1961129204)
        Me.GetStatusLabelThree.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GetStatusLabelFour.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetStatusLabelFour.ForeColor = System.Drawing.Color.Black
        Me.GetStatusLabelFour.Name = ResourceStrings.LookupString(1961129786)
        Me.GetStatusLabelFour.Size = New System.Drawing.Size(45, 22)
        Me.GetStatusLabelFour.Text = ResourceStrings.LookupString(1961129754)
        Me.GetStatusLabelFive.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GetStatusLabelFive.Name = ResourceStrings.LookupString(1961129736)
        Me.GetStatusLabelFive.Size = New System.Drawing.Size(13, 22)
        Me.GetStatusLabelFive.Text = ResourceStrings.LookupString(1961129204)
        Me.GetToolbarButtonTwo.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.GetToolbarButtonTwo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GetToolbarButtonTwo.Image = Resources2.GetBitmap13()
        Me.GetToolbarButtonTwo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GetToolbarButtonTwo.Name = ResourceStrings.LookupString(1961129709)
        Me.GetToolbarButtonTwo.Size = New System.Drawing.Size(23, 24)
        Me.GetToolbarButtonTwo.ToolTipText = ResourceStrings.LookupString(1961129675)
        Me.GetToolbarButtonTwo.Visible = False
        Me.GetToolbarButtonThree.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.GetToolbarButtonThree.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GetToolbarButtonThree.Image = Resources2.GetBitmap39()
        Me.GetToolbarButtonThree.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GetToolbarButtonThree.Name = ResourceStrings.LookupString(1961129651)
        Me.GetToolbarButtonThree.Size = New System.Drawing.Size(23, 24)
        Me.GetToolbarButtonThree.ToolTipText = ResourceStrings.LookupString(1961129617)
        Me.GetToolbarButtonThree.Visible = False
        Me.InfoLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.InfoLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.InfoLabel.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!, System.Drawing.FontStyle.Bold)
        Me.InfoLabel.Name = ResourceStrings.LookupString(1961129607)
        Me.InfoLabel.Size = New System.Drawing.Size(53, 24)
        Me.InfoLabel.Text = ResourceStrings.LookupString(1961129569)
        Me.InfoLabel.ToolTipText = ResourceStrings.LookupString(1961129566)
        Me.InfoLabel.Visible = False
        Me.GetSeparatorSix.Name = ResourceStrings.LookupString(1961129516)
        Me.GetSeparatorSix.Size = New System.Drawing.Size(6, 27)
        Me.CaptionLabel.Name = ResourceStrings.LookupString(1961129481)
        Me.CaptionLabel.Size = New System.Drawing.Size(61, 24)
        Me.CaptionLabel.Text = ResourceStrings.LookupString(1961118207)
        Me.WarningLinkLabel.ActiveLinkColor = System.Drawing.Color.DarkRed
        Me.WarningLinkLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.WarningLinkLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.WarningLinkLabel.ForeColor = System.Drawing.Color.DarkRed
        Me.WarningLinkLabel.Name = ResourceStrings.LookupString(1961118190)
        Me.WarningLinkLabel.Size = New System.Drawing.Size(74, 24)
        Me.WarningLinkLabel.Text = ResourceStrings.LookupString(1961118144)
        Me.WarningLinkLabel.ToolTipText = ResourceStrings.LookupString(1961118132)
        Me.GetSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.GetSplitContainer.IsSplitterFixed = True
        Me.GetSplitContainer.Location = New System.Drawing.Point(3, 3)
        Me.GetSplitContainer.Name = ResourceStrings.LookupString(1961117959)
        Me.GetSplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.GetSplitContainer.Panel1.BackColor = System.Drawing.Color.White
        Me.GetSplitContainer.Panel1MinSize = 30
        Me.GetSplitContainer.Panel2.AutoScroll = True
        Me.GetSplitContainer.Panel2.Controls.Add(Me.ScrollGrid)
        Me.GetSplitContainer.Size = New System.Drawing.Size(870, 443)
        Me.GetSplitContainer.SplitterDistance = 101
        Me.GetSplitContainer.TabIndex = 1
        Me.GetSplitContainer.Visible = False
        Me.ScrollGrid.AllowUserToAddRows = False
        Me.ScrollGrid.AllowUserToDeleteRows = False
        Me.ScrollGrid.AllowUserToResizeColumns = False
        Me.ScrollGrid.AllowUserToResizeRows = False
        Me.ScrollGrid.BackgroundColor = System.Drawing.Color.White
        Me.ScrollGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ScrollGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle20.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!)
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.Color.FromArgb(173, 214, 255)
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ScrollGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.ScrollGrid.ColumnHeadersHeight = 50
        Me.ScrollGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ScrollGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ScrollGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.ScrollGrid.EnableHeadersVisualStyles = False
        Me.ScrollGrid.Location = New System.Drawing.Point(0, 0)
        Me.ScrollGrid.Margin = New System.Windows.Forms.Padding(0, 60, 0, 0)
        Me.ScrollGrid.Name = ResourceStrings.LookupString(1961117920)
        Me.ScrollGrid.ReadOnly = True
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!)
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.Color.FromArgb(173, 214, 255)
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ScrollGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.ScrollGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.Color.FromArgb(173, 214, 255)
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ScrollGrid.RowsDefaultCellStyle = DataGridViewCellStyle22
        Me.ScrollGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125923), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScrollGrid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.ScrollGrid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.White
        Me.ScrollGrid.RowTemplate.Height = 24
        Me.ScrollGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ScrollGrid.Size = New System.Drawing.Size(870, 338)
        Me.ScrollGrid.TabIndex = 0
        Me.ToolContainer.ContentPanel.Size = New System.Drawing.Size(1264, 593)
        Me.ToolContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolContainer.Location = New System.Drawing.Point(0, 0)
        Me.ToolContainer.Margin = New System.Windows.Forms.Padding(2)
        Me.ToolContainer.Name = ResourceStrings.LookupString(1961117899)
        Me.ToolContainer.Size = New System.Drawing.Size(1264, 618)
        Me.ToolContainer.TabIndex = 7
        Me.ToolContainer.Text = ResourceStrings.LookupString(1961117899)
        Me.MainSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.MainSplitter.IsSplitterFixed = True
        Me.MainSplitter.Location = New System.Drawing.Point(0, 0)
        Me.MainSplitter.Margin = New System.Windows.Forms.Padding(2)
        Me.MainSplitter.Name = ResourceStrings.LookupString(1961117877)
        Me.MainSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.MainSplitter.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MainSplitter.Panel1.Controls.Add(Me.ToolBar)
        Me.MainSplitter.Panel1MinSize = 90
        Me.MainSplitter.Panel2.Controls.Add(Me.LeftSplitter)
        Me.MainSplitter.Size = New System.Drawing.Size(1264, 596)
        Me.MainSplitter.SplitterDistance = 90
        Me.MainSplitter.SplitterWidth = 3
        Me.MainSplitter.TabIndex = 4
        Me.ToolBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ToolBar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolBar.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!)
        Me.ToolBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBar.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewButton, Me.OpenButton, Me.ToolSeparatorOne, Me.SaveButton, Me.toolStripButtonSaveAs, Me.GetSeparatorAfterHelp, Me.toolStripMenuItemExport, Me.ToolSeparatorTwo, Me.toolStripButtonUndo, Me.toolStripButtonRedo, Me.ToolSeparatorThree, Me.toolStripButtonGenerateTable, Me.toolStripButtonHelp, Me.GetSeparatorThree})
        Me.ToolBar.Location = New System.Drawing.Point(0, 36)
        Me.ToolBar.Name = ResourceStrings.LookupString(1961117851)
        Me.ToolBar.Size = New System.Drawing.Size(1264, 54)
        Me.ToolBar.TabIndex = 4
        Me.ToolBar.Text = ResourceStrings.LookupString(1961125747)
        Me.NewButton.Image = Resources2.GetBitmap19()
        Me.NewButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewButton.Name = ResourceStrings.LookupString(1961117827)
        Me.NewButton.Size = New System.Drawing.Size(84, 51)
        Me.NewButton.Text = ResourceStrings.LookupString(1961117795)
        Me.NewButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OpenButton.Image = Resources2.GetBitmap21()
        Me.OpenButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenButton.Name = ResourceStrings.LookupString(1961117783)
        Me.OpenButton.Size = New System.Drawing.Size(86, 51)
        Me.OpenButton.Text = ResourceStrings.LookupString(1961117750)
        Me.OpenButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolSeparatorOne.Name = ResourceStrings.LookupString(1961117725)
        Me.ToolSeparatorOne.Size = New System.Drawing.Size(6, 54)
        Me.SaveButton.Image = Resources2.GetBitmap33()
        Me.SaveButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveButton.Name = ResourceStrings.LookupString(1961117703)
        Me.SaveButton.Size = New System.Drawing.Size(63, 51)
        Me.SaveButton.Text = ResourceStrings.LookupString(1961118689)
        Me.SaveButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SaveButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.toolStripButtonSaveAs.Image = Resources2.GetBitmap34()
        Me.toolStripButtonSaveAs.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.toolStripButtonSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButtonSaveAs.Name = ResourceStrings.LookupString(1961118673)
        Me.toolStripButtonSaveAs.Size = New System.Drawing.Size(103, 51)
        Me.toolStripButtonSaveAs.Text = ResourceStrings.LookupString(1961126449)
        Me.toolStripButtonSaveAs.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.toolStripButtonSaveAs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GetSeparatorAfterHelp.Name = ResourceStrings.LookupString(1961118653)
        Me.GetSeparatorAfterHelp.Size = New System.Drawing.Size(6, 54)
        Me.toolStripMenuItemExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetHelpItemSecond, Me.GetHelpItemThird, Me.GetSeparatorBelowHelp, Me.GetToolItemTwo, Me.GetToolItemThree})
        Me.toolStripMenuItemExport.Image = Resources2.GetBitmap18()
        Me.toolStripMenuItemExport.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.toolStripMenuItemExport.Name = ResourceStrings.LookupString(1961118630)
        Me.toolStripMenuItemExport.Size = New System.Drawing.Size(87, 54)
        Me.toolStripMenuItemExport.Text = ResourceStrings.LookupString(1961118596)
        Me.toolStripMenuItemExport.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.toolStripMenuItemExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.toolStripMenuItemExport.ToolTipText = ResourceStrings.LookupString(1961118571)
        Me.GetHelpItemSecond.Image = Resources2.GetBitmap16()
        Me.GetHelpItemSecond.Name = ResourceStrings.LookupString(1961118498)
        Me.GetHelpItemSecond.Size = New System.Drawing.Size(372, 38)
        Me.GetHelpItemSecond.Text = ResourceStrings.LookupString(1961118468)
        Me.GetHelpItemThird.Image = Resources2.GetBitmap41()
        Me.GetHelpItemThird.Name = ResourceStrings.LookupString(1961118417)
        Me.GetHelpItemThird.Size = New System.Drawing.Size(372, 38)
        Me.GetHelpItemThird.Text = ResourceStrings.LookupString(1961118392)
        Me.GetSeparatorBelowHelp.Name = ResourceStrings.LookupString(1961118341)
        Me.GetSeparatorBelowHelp.Size = New System.Drawing.Size(369, 6)
        Me.GetToolItemTwo.Name = ResourceStrings.LookupString(1961118318)
        Me.GetToolItemTwo.Size = New System.Drawing.Size(372, 38)
        Me.GetToolItemTwo.Text = ResourceStrings.LookupString(1961118256)
        Me.GetToolItemThree.Name = ResourceStrings.LookupString(1961119224)
        Me.GetToolItemThree.Size = New System.Drawing.Size(372, 38)
        Me.GetToolItemThree.Text = ResourceStrings.LookupString(1961119183)
        Me.ToolSeparatorTwo.Name = ResourceStrings.LookupString(1961119112)
        Me.ToolSeparatorTwo.Size = New System.Drawing.Size(6, 54)
        Me.toolStripButtonUndo.Enabled = False
        Me.toolStripButtonUndo.Image = Resources2.GetBitmap38()
        Me.toolStripButtonUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButtonUndo.Name = ResourceStrings.LookupString(1961119090)
        Me.toolStripButtonUndo.Size = New System.Drawing.Size(40, 51)
        Me.toolStripButtonUndo.Text = ResourceStrings.LookupString(1961119068)
        Me.toolStripButtonUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.toolStripButtonUndo.ToolTipText = ResourceStrings.LookupString(1961119049)
        Me.toolStripButtonRedo.Enabled = False
        Me.toolStripButtonRedo.Image = Resources2.GetBitmap29()
        Me.toolStripButtonRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButtonRedo.Name = ResourceStrings.LookupString(1961119032)
        Me.toolStripButtonRedo.Size = New System.Drawing.Size(38, 51)
        Me.toolStripButtonRedo.Text = ResourceStrings.LookupString(1961119010)
        Me.toolStripButtonRedo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.toolStripButtonRedo.ToolTipText = ResourceStrings.LookupString(1961119007)
        Me.ToolSeparatorThree.Name = ResourceStrings.LookupString(1961118980)
        Me.ToolSeparatorThree.Size = New System.Drawing.Size(6, 54)
        Me.toolStripButtonGenerateTable.BackColor = System.Drawing.Color.WhiteSmoke
        Me.toolStripButtonGenerateTable.Image = Resources2.GetBitmap04()
        Me.toolStripButtonGenerateTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButtonGenerateTable.Name = ResourceStrings.LookupString(1961118958)
        Me.toolStripButtonGenerateTable.Size = New System.Drawing.Size(114, 51)
        Me.toolStripButtonGenerateTable.Text = ResourceStrings.LookupString(1961118915)
        Me.toolStripButtonGenerateTable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.toolStripButtonHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.toolStripButtonHelp.Image = Resources2.GetBitmap23()
        Me.toolStripButtonHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolStripButtonHelp.Name = ResourceStrings.LookupString(1961118890)
        Me.toolStripButtonHelp.Size = New System.Drawing.Size(95, 51)
        Me.toolStripButtonHelp.Text = ResourceStrings.LookupString(1961118868)
        Me.toolStripButtonHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GetSeparatorThree.Name = ResourceStrings.LookupString(1961118843)
        Me.GetSeparatorThree.Size = New System.Drawing.Size(6, 54)
        Me.StatusBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.StatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusTextLabel, Me.StatusProgressBar, Me.StatusCountLabel, Me.StatusTimeLabel, Me.StatusImageLabel, Me.GetStatusLabelSix, Me.GetStatusLabelSeven})
        Me.StatusBar.Location = New System.Drawing.Point(0, 596)
        Me.StatusBar.Name = ResourceStrings.LookupString(1961118820)
        Me.StatusBar.Size = New System.Drawing.Size(1264, 22)
        Me.StatusBar.TabIndex = 2
        Me.StatusBar.Text = ResourceStrings.LookupString(1961118820)
        Me.StatusTextLabel.ForeColor = System.Drawing.Color.Black
        Me.StatusTextLabel.Name = ResourceStrings.LookupString(1961118794)
        Me.StatusTextLabel.Size = New System.Drawing.Size(37, 17)
        Me.StatusTextLabel.Text = ResourceStrings.LookupString(1961118765)
        Me.StatusProgressBar.Name = ResourceStrings.LookupString(1961118744)
        Me.StatusProgressBar.Size = New System.Drawing.Size(150, 16)
        Me.StatusProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.StatusProgressBar.Visible = False
        Me.StatusCountLabel.Font = New System.Drawing.Font(ResourceStrings.LookupString(1961125192), 9.0!, System.Drawing.FontStyle.Bold)
        Me.StatusCountLabel.ForeColor = System.Drawing.Color.Red
        Me.StatusCountLabel.Name = ResourceStrings.LookupString(1961118724)
        Me.StatusCountLabel.Size = New System.Drawing.Size(0, 17)
        Me.StatusTimeLabel.Name = ResourceStrings.LookupString(1961119712)
        Me.StatusTimeLabel.Size = New System.Drawing.Size(0, 17)
        Me.StatusImageLabel.Image = Resources2.GetBitmap36()
        Me.StatusImageLabel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StatusImageLabel.Name = ResourceStrings.LookupString(1961119694)
        Me.StatusImageLabel.Size = New System.Drawing.Size(81, 17)
        Me.StatusImageLabel.Text = ResourceStrings.LookupString(1961125955)
        Me.StatusImageLabel.Visible = False
        Me.GetStatusLabelSix.Name = ResourceStrings.LookupString(1961119650)
        Me.GetStatusLabelSix.Size = New System.Drawing.Size(1212, 17)
        Me.GetStatusLabelSix.Spring = True
        Me.GetStatusLabelSix.Text = ResourceStrings.LookupString(1961127098)
        Me.GetStatusLabelSeven.BackColor = System.Drawing.Color.Black
        Me.GetStatusLabelSeven.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GetStatusLabelSeven.ForeColor = System.Drawing.Color.White
        Me.GetStatusLabelSeven.Name = ResourceStrings.LookupString(1961119618)
        Me.GetStatusLabelSeven.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GetStatusLabelSeven.Size = New System.Drawing.Size(31, 17)
        Me.GetStatusLabelSeven.Text = ResourceStrings.LookupString(1961119596)
        Me.GetStatusLabelSeven.Visible = False
        Me.MainMenuBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MainMenuBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.EditMenuItem, Me.hilfeToolStripMenuItem})
        Me.MainMenuBar.Location = New System.Drawing.Point(0, 0)
        Me.MainMenuBar.MinimumSize = New System.Drawing.Size(0, 20)
        Me.MainMenuBar.Name = ResourceStrings.LookupString(1961119577)
        Me.MainMenuBar.Size = New System.Drawing.Size(1264, 20)
        Me.MainMenuBar.TabIndex = 3
        Me.MainMenuBar.Text = ResourceStrings.LookupString(1961119565)
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripMenuItemNewProject, Me.FileSeparator, Me.toolStripMenuItemOpen, Me.EditSeparator, Me.speichernToolStripMenuItem, Me.speichernUnterToolStripMenuItem, Me.ViewSeparator, Me.toolStripComboBoxExport, Me.GetSeparatorSix2, Me.GetTemplateMenuItem, Me.ToolsSeparator, Me.toolStripMenuItemButtonQuit})
        Me.FileMenuItem.Name = ResourceStrings.LookupString(1961119548)
        Me.FileMenuItem.Size = New System.Drawing.Size(51, 16)
        Me.FileMenuItem.Text = ResourceStrings.LookupString(1961119515)
        Me.toolStripMenuItemNewProject.Name = ResourceStrings.LookupString(1961119511)
        Me.toolStripMenuItemNewProject.Size = New System.Drawing.Size(166, 22)
        Me.toolStripMenuItemNewProject.Text = ResourceStrings.LookupString(1961119465)
        Me.FileSeparator.Name = ResourceStrings.LookupString(1961119459)
        Me.FileSeparator.Size = New System.Drawing.Size(163, 6)
        Me.toolStripMenuItemOpen.Name = ResourceStrings.LookupString(1961119434)
        Me.toolStripMenuItemOpen.Size = New System.Drawing.Size(166, 22)
        Me.toolStripMenuItemOpen.Text = ResourceStrings.LookupString(1961119414)
        Me.EditSeparator.Name = ResourceStrings.LookupString(1961119397)
        Me.EditSeparator.Size = New System.Drawing.Size(163, 6)
        Me.speichernToolStripMenuItem.Name = ResourceStrings.LookupString(1961119372)
        Me.speichernToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.speichernToolStripMenuItem.Text = ResourceStrings.LookupString(1961118689)
        Me.speichernUnterToolStripMenuItem.Name = ResourceStrings.LookupString(1961119343)
        Me.speichernUnterToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.speichernUnterToolStripMenuItem.Text = ResourceStrings.LookupString(1961126449)
        Me.ViewSeparator.Name = ResourceStrings.LookupString(1961119301)
        Me.ViewSeparator.Size = New System.Drawing.Size(163, 6)
        Me.toolStripComboBoxExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripMenuItemXML, Me.toolStripMenuItemXLS, Me.RecentSeparator, Me.GetMenuItemThree, Me.RecentMenuItemLast})
        Me.toolStripComboBoxExport.Enabled = False
        Me.toolStripComboBoxExport.Image = Resources2.GetBitmap18()
        Me.toolStripComboBoxExport.Name = ResourceStrings.LookupString(1961119276)
        Me.toolStripComboBoxExport.Size = New System.Drawing.Size(166, 22)
        Me.toolStripComboBoxExport.Text = ResourceStrings.LookupString(1961118596)
        Me.toolStripMenuItemXML.Image = Resources2.GetBitmap16()
        Me.toolStripMenuItemXML.Name = ResourceStrings.LookupString(1961119242)
        Me.toolStripMenuItemXML.Size = New System.Drawing.Size(356, 22)
        Me.toolStripMenuItemXML.Text = ResourceStrings.LookupString(1961118468)
        Me.toolStripMenuItemXLS.Image = Resources2.GetBitmap40()
        Me.toolStripMenuItemXLS.Name = ResourceStrings.LookupString(1961116151)
        Me.toolStripMenuItemXLS.Size = New System.Drawing.Size(356, 22)
        Me.toolStripMenuItemXLS.Text = ResourceStrings.LookupString(1961118392)
        Me.RecentSeparator.Name = ResourceStrings.LookupString(1961116112)
        Me.RecentSeparator.Size = New System.Drawing.Size(353, 6)
        Me.GetMenuItemThree.Name = ResourceStrings.LookupString(1961116093)
        Me.GetMenuItemThree.Size = New System.Drawing.Size(356, 22)
        Me.GetMenuItemThree.Text = ResourceStrings.LookupString(1961118256)
        Me.RecentMenuItemLast.Name = ResourceStrings.LookupString(1961116049)
        Me.RecentMenuItemLast.Size = New System.Drawing.Size(356, 22)
        Me.RecentMenuItemLast.Text = ResourceStrings.LookupString(1961119183)
        Me.GetSeparatorSix2.Name = ResourceStrings.LookupString(1961116017)
        Me.GetSeparatorSix2.Size = New System.Drawing.Size(163, 6)
        Me.GetTemplateMenuItem.Name = ResourceStrings.LookupString(1961115994)
        Me.GetTemplateMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.GetTemplateMenuItem.Text = ResourceStrings.LookupString(1961115962)
        Me.ToolsSeparator.Name = ResourceStrings.LookupString(1961115946)
        Me.ToolsSeparator.Size = New System.Drawing.Size(163, 6)
        Me.toolStripMenuItemButtonQuit.Image = Resources2.GetBitmap06()
        Me.toolStripMenuItemButtonQuit.Name = ResourceStrings.LookupString(1961115925)
        Me.toolStripMenuItemButtonQuit.Size = New System.Drawing.Size(166, 22)
        Me.toolStripMenuItemButtonQuit.Text = ResourceStrings.LookupString(1961115895)
        Me.EditMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripMenuItemGenerateTable, Me.ClipboardSeparator, Me.undoToolStripMenuItem, Me.redoToolStripMenuItem})
        Me.EditMenuItem.Name = ResourceStrings.LookupString(1961115877)
        Me.EditMenuItem.Size = New System.Drawing.Size(85, 16)
        Me.EditMenuItem.Text = ResourceStrings.LookupString(1961115847)
        Me.toolStripMenuItemGenerateTable.Image = CType(resources.GetObject(ResourceStrings.LookupString(1961115830)), System.Drawing.Image)
        Me.toolStripMenuItemGenerateTable.Name = ResourceStrings.LookupString(1961115773)
        Me.toolStripMenuItemGenerateTable.Size = New System.Drawing.Size(200, 22)
        Me.toolStripMenuItemGenerateTable.Text = ResourceStrings.LookupString(1961118915)
        Me.ClipboardSeparator.Name = ResourceStrings.LookupString(1961115722)
        Me.ClipboardSeparator.Size = New System.Drawing.Size(197, 6)
        Me.undoToolStripMenuItem.Enabled = False
        Me.undoToolStripMenuItem.Image = CType(resources.GetObject(ResourceStrings.LookupString(1961115700)), System.Drawing.Image)
        Me.undoToolStripMenuItem.Name = ResourceStrings.LookupString(1961115670)
        Me.undoToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.undoToolStripMenuItem.Text = ResourceStrings.LookupString(1961116658)
        Me.redoToolStripMenuItem.Enabled = False
        Me.redoToolStripMenuItem.Image = Resources2.GetBitmap29()
        Me.redoToolStripMenuItem.Name = ResourceStrings.LookupString(1961116634)
        Me.redoToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.redoToolStripMenuItem.Text = ResourceStrings.LookupString(1961116614)
        Me.hilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetMenuItemOne, Me.GetSeparatorNine, Me.GetMenuItemTwo, Me.GetSeparatorEleven, Me.GetMenuItemEight, Me.GetSeparatorFive2, Me.GetHelpItemFirst})
        Me.hilfeToolStripMenuItem.Name = ResourceStrings.LookupString(1961116580)
        Me.hilfeToolStripMenuItem.Size = New System.Drawing.Size(49, 16)
        Me.hilfeToolStripMenuItem.Text = ResourceStrings.LookupString(1961116547)
        Me.GetMenuItemOne.Image = Resources2.GetBitmap23()
        Me.GetMenuItemOne.Name = ResourceStrings.LookupString(1961116543)
        Me.GetMenuItemOne.Size = New System.Drawing.Size(244, 22)
        Me.GetMenuItemOne.Text = ResourceStrings.LookupString(1961118868)
        Me.GetSeparatorNine.Name = ResourceStrings.LookupString(1961116507)
        Me.GetSeparatorNine.Size = New System.Drawing.Size(241, 6)
        Me.GetMenuItemTwo.Image = Resources2.GetBitmap25()
        Me.GetMenuItemTwo.Name = ResourceStrings.LookupString(1961116482)
        Me.GetMenuItemTwo.Size = New System.Drawing.Size(244, 22)
        Me.GetMenuItemTwo.Text = ResourceStrings.LookupString(1961116441)
        Me.GetSeparatorEleven.Name = ResourceStrings.LookupString(1961116422)
        Me.GetSeparatorEleven.Size = New System.Drawing.Size(241, 6)
        Me.GetMenuItemEight.Name = ResourceStrings.LookupString(1961116387)
        Me.GetMenuItemEight.Size = New System.Drawing.Size(244, 22)
        Me.GetMenuItemEight.Text = ResourceStrings.LookupString(1961116357)
        Me.GetSeparatorFive2.Name = ResourceStrings.LookupString(1961116322)
        Me.GetSeparatorFive2.Size = New System.Drawing.Size(241, 6)
        Me.GetHelpItemFirst.Name = ResourceStrings.LookupString(1961116303)
        Me.GetHelpItemFirst.Size = New System.Drawing.Size(244, 22)
        Me.GetHelpItemFirst.Text = ResourceStrings.LookupString(1961116267)
        Me.RowContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RuleMenuItem})
        Me.RowContextMenu.Name = ResourceStrings.LookupString(1961116239)
        Me.RowContextMenu.Size = New System.Drawing.Size(167, 26)
        Me.RuleMenuItem.Image = CType(resources.GetObject(ResourceStrings.LookupString(1961116212)), System.Drawing.Image)
        Me.RuleMenuItem.Name = ResourceStrings.LookupString(1961116170)
        Me.RuleMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.RuleMenuItem.Text = ResourceStrings.LookupString(1961117162)
        Me.TrayIcon.Text = ResourceStrings.LookupString(1961117139)
        Me.TrayIcon.Visible = True
        Me.SaveDialog.DefaultExt = ResourceStrings.LookupString(1961117125)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1264, 618)
        Me.Controls.Add(Me.MainMenuBar)
        Me.Controls.Add(Me.MainSplitter)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.ToolContainer)
        Me.Icon = CType(resources.GetObject(ResourceStrings.LookupString(1961117085)), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MainMenuBar
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = ResourceStrings.LookupString(1961117068)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ResourceStrings.LookupString(1961117050)
        Me.LeftSplitter.Panel1.ResumeLayout(False)
        Me.LeftSplitter.Panel2.ResumeLayout(False)
        CType(Me.LeftSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LeftSplitter.ResumeLayout(False)
        Me.RulesTabs.ResumeLayout(False)
        Me.NotesTab.ResumeLayout(False)
        Me.NotesTab.PerformLayout()
        Me.GetMainToolStrip.ResumeLayout(False)
        Me.GetMainToolStrip.PerformLayout()
        Me.AttributesTab.ResumeLayout(False)
        Me.FooterSplitter.Panel1.ResumeLayout(False)
        Me.FooterSplitter.Panel1.PerformLayout()
        Me.FooterSplitter.Panel2.ResumeLayout(False)
        Me.FooterSplitter.Panel2.PerformLayout()
        CType(Me.FooterSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FooterSplitter.ResumeLayout(False)
        CType(Me.DataGridViewAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AttributesToolStrip.ResumeLayout(False)
        Me.AttributesToolStrip.PerformLayout()
        CType(Me.GetRuleGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RuleGridToolStrip.ResumeLayout(False)
        Me.RuleGridToolStrip.PerformLayout()
        Me.RulesTab.ResumeLayout(False)
        Me.DetailSplitter.Panel1.ResumeLayout(False)
        Me.DetailSplitter.Panel1.PerformLayout()
        Me.DetailSplitter.Panel2.ResumeLayout(False)
        Me.DetailSplitter.Panel2.PerformLayout()
        CType(Me.DetailSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DetailSplitter.ResumeLayout(False)
        CType(Me.dataGridViewRules, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActionToolBar.ResumeLayout(False)
        Me.ActionToolBar.PerformLayout()
        CType(Me.dataGridViewRuleLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SecondToolBar.ResumeLayout(False)
        Me.SecondToolBar.PerformLayout()
        Me.SecondTab.ResumeLayout(False)
        Me.GetToolStripTwo.ResumeLayout(False)
        Me.GetToolStripTwo.PerformLayout()
        Me.GetSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.GetSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GetSplitContainer.ResumeLayout(False)
        CType(Me.ScrollGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolContainer.ResumeLayout(False)
        Me.ToolContainer.PerformLayout()
        Me.MainSplitter.Panel1.ResumeLayout(False)
        Me.MainSplitter.Panel1.PerformLayout()
        Me.MainSplitter.Panel2.ResumeLayout(False)
        CType(Me.MainSplitter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitter.ResumeLayout(False)
        Me.ToolBar.ResumeLayout(False)
        Me.ToolBar.PerformLayout()
        Me.StatusBar.ResumeLayout(False)
        Me.StatusBar.PerformLayout()
        Me.MainMenuBar.ResumeLayout(False)
        Me.MainMenuBar.PerformLayout()
        Me.RowContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' The whole work area starts hidden. Panel1 is fixed with a minimum equal to its 367-pixel
    ''' splitter distance, so resizing the window only changes the tabs side.
    ''' </summary>
    Friend WithEvents LeftSplitter As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' With OwnerDrawText, node text is painted by the DrawNode event unless the handler sets
    ''' DrawDefault. Without that, the seeded root node shows no caption.
    ''' </summary>
    Friend WithEvents GetNodeTree As System.Windows.Forms.TreeView
    ''' <summary>
    ''' OwnerDrawFixed with fixed 200 by 32 tabs means captions come from the DrawItem event.
    ''' Page order follows the Controls.Add order (Notes, Attributes, Rules, Second), not the
    ''' pages' TabIndex values. SelectedIndex 0 therefore opens Notes.
    ''' </summary>
    Friend WithEvents RulesTabs As System.Windows.Forms.TabControl
    ''' <summary>
    ''' The note box sits at y = 25, directly under the 25-pixel-high strip, and is anchored on all
    ''' four sides instead of docked, so it grows with the page.
    ''' </summary>
    Friend WithEvents NotesTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The grip is hidden. GetButtonSeven and GetRecentDropButtonMain start disabled and are
    ''' enabled only by code.
    ''' </summary>
    Friend WithEvents GetMainToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents GetButtonThree As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Shares its bitmap with toolStripButtonCopyValues, and GetButtonFive shares its bitmap with
    ''' toolStripButtonPasteValues, so changing one image changes what both buttons look like.
    ''' </summary>
    Friend WithEvents ButtonFour As System.Windows.Forms.ToolStripButton
    Friend WithEvents GetButtonFive As System.Windows.Forms.ToolStripButton
    Friend WithEvents GetSeparatorSeven2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Only ToolTipText is set and the button is image-only, so the tooltip is the only text a user
    ''' sees for it.
    ''' </summary>
    Friend WithEvents GetButtonSix As System.Windows.Forms.ToolStripButton
    Friend WithEvents GetSeparatorEight As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Has no image, so the default display style shows its text in a fixed 150-pixel width.
    ''' </summary>
    Friend WithEvents GetButtonSeven As System.Windows.Forms.ToolStripButton
    Friend WithEvents GetSeparatorNine2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' No drop-down items are added in InitializeComponent, so any entries must be added at run
    ''' time before enabling it.
    ''' </summary>
    Friend WithEvents GetRecentDropButtonMain As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents GetNoteBox As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Padding 3 on each side is why FooterSplitter lands at (3, 3) with size 872 by 445, which is
    ''' 878 - 6 by 451 - 6.
    ''' </summary>
    Friend WithEvents AttributesTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The grid is added to each panel before its strip. Docking runs in reverse add order, so the
    ''' strip takes the top 27 pixels first and the grid fills the rest. In Panel1 that gives y = 27
    ''' and height 154 - 27 = 127.
    ''' </summary>
    Friend WithEvents FooterSplitter As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Input is capped at 100 characters. Width stays at 300 because AutoSizeMode is None, and the
    ''' column is not sortable.
    ''' </summary>
    Friend WithEvents GetTextColumnThree As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This column has no items at start, so the same Items rule applies before any cell value
    ''' is set.
    ''' </summary>
    Friend WithEvents GetComboColumnSeven As System.Windows.Forms.DataGridViewComboBoxColumn
    ''' <summary>
    ''' The Fill column of the attributes grid, capped at 255 characters. It uses the same header
    ''' key as GetTextColumnTwo and the same tooltip key as GetTextColumnSix.
    ''' </summary>
    Friend WithEvents GetTextColumnFour As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AttributesToolStrip As System.Windows.Forms.ToolStrip
    ''' <summary>
    ''' AutoSize is off with a fixed 120 by 24 size, matching GetLabelFour, GetLabelFive and
    ''' GetLabelSix, so the four panel captions line up at the same width.
    ''' </summary>
    Friend WithEvents GetLabelThree As System.Windows.Forms.ToolStripLabel
    Friend WithEvents AttributesSeparator As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Zero-width, right-aligned red labels stay invisible until code gives them text.
    ''' </summary>
    Friend WithEvents GetLabelOne As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' Right-aligned items are laid out from the right edge in Items order, so GetLabelOne sits to
    ''' the right of this label.
    ''' </summary>
    Friend WithEvents GetLabelSeven As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' AllowUserToAddRows and AllowUserToDeleteRows keep their default of True here, unlike the
    ''' other editable grids. Rows.Count therefore includes the new-row placeholder, and loops
    ''' over Rows should skip rows where IsNewRow is true.
    ''' </summary>
    Friend WithEvents GetRuleGrid As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' FillWeight 50 has no effect while AutoSizeMode is None. The column keeps its fixed 300-pixel
    ''' width and cannot be resized.
    ''' </summary>
    Friend WithEvents GetTextColumnOne As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GetTextColumnTwo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RuleGridToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents GetLabelFour As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GetSeparatorTwo As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A bold CornflowerBlue label with zero width, so it takes space only once code sets its text.
    ''' </summary>
    Friend WithEvents GetToolbarLabelOne As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GetLabelTwo As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GetLabelEight As System.Windows.Forms.ToolStripLabel
    Friend WithEvents RulesTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Same layout as FooterSplitter. With SplitterDistance 155, the rules grid is 155 - 27 = 128
    ''' pixels high.
    ''' </summary>
    Friend WithEvents DetailSplitter As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' FillWeight 200 is ignored because this column is not in Fill mode. It keeps Width 200.
    ''' </summary>
    Friend WithEvents GetTextColumnFive As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Like the attributes combo column, this column starts with no items.
    ''' </summary>
    Friend WithEvents GetComboColumnEight As System.Windows.Forms.DataGridViewComboBoxColumn
    ''' <summary>
    ''' The only Fill column in dataGridViewRules, so its FillWeight of 500 does not change its
    ''' share: it gets all leftover width. Header and Name use the same key.
    ''' </summary>
    Friend WithEvents GetTextColumnSix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActionToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents GetLabelFive As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GetSeparatorThree2 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' This button and SecondButton take their images from the form's own resource file through
    ''' ComponentResourceManager, not from Resources2.
    ''' </summary>
    Friend WithEvents FirstButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SecondButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ActionSeparator As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Shows both image and text in a fixed 127-pixel width, with the text aligned to the right.
    ''' </summary>
    Friend WithEvents ActionTextButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ActionStatusLabel As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' A combo cell whose value is not in Items makes the grid raise DataError. The leading empty
    ''' item lets a cell stay blank. The first real item uses the same key as the header.
    ''' </summary>
    Friend WithEvents GetColumnOne As System.Windows.Forms.DataGridViewComboBoxColumn
    ''' <summary>
    ''' The only item is the empty string, so any other value must be added to Items at run time.
    ''' </summary>
    Friend WithEvents GetColumnTwo As System.Windows.Forms.DataGridViewComboBoxColumn
    ''' <summary>
    ''' Has no blank entry, so a cell value must be one of its two items.
    ''' </summary>
    Friend WithEvents GetColumnThree As System.Windows.Forms.DataGridViewComboBoxColumn
    ''' <summary>
    ''' Starts with no items. This column and GetColumnTwo are both Fill with the default weight of
    ''' 100, so they split the leftover width equally, for example 400 pixels becomes 200 each.
    ''' </summary>
    Friend WithEvents GetColumnFour As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents GetColumnFive As System.Windows.Forms.DataGridViewComboBoxColumn
    ''' <summary>
    ''' A blank plus two choices, with a fixed 80-pixel width and a tooltip.
    ''' </summary>
    Friend WithEvents GetColumnSix As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SecondToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents GetLabelSix As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GetSeparatorFour As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FourthButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FifthButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents HeaderLabel As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' A yellow label with black text and zero width, so it stays invisible until code gives it
    ''' text.
    ''' </summary>
    Friend WithEvents GetToolbarLabelThree As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SecondToolBarSeparator As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Holds two submenus, GetMenuItemFour and GetMenuItemFive. Each has one child item with no
    ''' text set here.
    ''' </summary>
    Friend WithEvents GetTemplateDropButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents GetMenuItemFour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetMenuItemSix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetMenuItemFive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetMenuItemSeven As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' AutoSize is off with zero padding, so the strip stays 870 by 27 however many of its 19 items
    ''' are visible.
    ''' </summary>
    Friend WithEvents GetToolStripTwo As System.Windows.Forms.ToolStrip
    Friend WithEvents GetLabelNine As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GetLabelTen As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GetSeparatorSeven As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GetToolbarButtonFive As System.Windows.Forms.ToolStripButton
    Friend WithEvents GetSeparatorEight2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GetToolbarButtonFour As System.Windows.Forms.ToolStripButton
    Friend WithEvents GetSeparatorFive As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GetLabelEleven As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' This label, GetStatusLabelThree, GetStatusLabelFive and GetLabelTen all use the same
    ''' 13-pixel text key.
    ''' </summary>
    Friend WithEvents GetStatusLabelOne As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GetStatusLabelTwo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GetStatusLabelThree As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GetStatusLabelFour As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GetStatusLabelFive As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Hidden, right-aligned and image-only. This button and GetToolbarButtonThree appear only when
    ''' code sets Visible.
    ''' </summary>
    Friend WithEvents GetToolbarButtonTwo As System.Windows.Forms.ToolStripButton
    Friend WithEvents GetToolbarButtonThree As System.Windows.Forms.ToolStripButton
    Friend WithEvents InfoLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents GetSeparatorSix As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CaptionLabel As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' ActiveLinkColor applies only when IsLink is True, which InitializeComponent does not set.
    ''' The DarkRed ForeColor gives the label its colour.
    ''' </summary>
    Friend WithEvents WarningLinkLabel As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' Starts hidden with a fixed, unmovable 101-pixel top panel.
    ''' </summary>
    Friend WithEvents GetSplitContainer As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' The grid is read-only and editable only from code. Header height is fixed at 50 with
    ''' resizing disabled, so wrapped header text taller than that is clipped.
    ''' EnableHeadersVisualStyles is False so the header cell style colours are used instead of
    ''' the theme.
    ''' </summary>
    Friend WithEvents ScrollGrid As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Docking is applied in reverse order of Controls.Add, so changing the order in which the
    ''' form adds its four top-level controls changes which one gets the remaining space.
    ''' </summary>
    Friend WithEvents ToolContainer As System.Windows.Forms.ToolStripContainer
    ''' <summary>
    ''' The top panel is held at 90 pixels: the 54-pixel toolbar docks to its bottom at y = 36,
    ''' and 36 + 54 = 90.
    ''' </summary>
    Friend WithEvents MainSplitter As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Docked to the bottom of MainSplitter.Panel1. ImageScalingSize 32 scales item images to 32 by
    ''' 32, and ImageAboveText puts captions under them in 51-pixel-high buttons.
    ''' </summary>
    Friend WithEvents ToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents NewButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparatorOne As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Uses the same text key as speichernToolStripMenuItem in the File menu.
    ''' </summary>
    Friend WithEvents SaveButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GetSeparatorAfterHelp As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' In the toolbar's export drop-down, these two items and the two after the separator use the
    ''' same text keys as the File menu's export submenu entries, so the two lists match only if
    ''' they are edited together.
    ''' </summary>
    Friend WithEvents GetHelpItemSecond As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetHelpItemThird As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetSeparatorBelowHelp As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GetToolItemTwo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetToolItemThree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolSeparatorTwo As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Run and Stop start disabled and must be enabled by code.
    ''' </summary>
    Friend WithEvents ToolSeparatorThree As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Comes after the right-aligned help drop-down, as the last item in ToolBar.
    ''' </summary>
    Friend WithEvents GetSeparatorThree As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Placed at y = 596 with height 22, filling the bottom of the 618-pixel client area, since 596
    ''' + 22 = 618.
    ''' </summary>
    Friend WithEvents StatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusTextLabel As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Hidden and Continuous, so code must show it and set Value for progress to appear.
    ''' </summary>
    Friend WithEvents StatusProgressBar As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' A red, bold label with zero width that takes space only once code gives it text.
    ''' </summary>
    Friend WithEvents StatusCountLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusTimeLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusImageLabel As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Spring gives this label all leftover width, which pushes the later label to the right
    ''' edge.
    ''' </summary>
    Friend WithEvents GetStatusLabelSix As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GetStatusLabelSeven As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Set as the form's MainMenuStrip and held to at least 20 pixels high.
    ''' </summary>
    Friend WithEvents MainMenuBar As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EditSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewSeparator As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Belongs to the File menu's export submenu, which starts disabled, so none of its items can
    ''' be reached until code enables the submenu.
    ''' </summary>
    Friend WithEvents RecentSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GetMenuItemThree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentMenuItemLast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetSeparatorSix2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GetTemplateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsSeparator As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Undo and redo here start disabled, as do toolStripButtonUndo and toolStripButtonRedo, so
    ''' each pair needs the same enable state.
    ''' </summary>
    Friend WithEvents EditMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Shares its text key with toolStripButtonGenerateTable on ToolBar.
    ''' </summary>
    Friend WithEvents toolStripMenuItemGenerateTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClipboardSeparator As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Same text key and image as toolStripButtonHelp on ToolBar.
    ''' </summary>
    Friend WithEvents GetMenuItemOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetSeparatorNine As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GetMenuItemTwo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetSeparatorEleven As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GetMenuItemEight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetSeparatorFive2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GetHelpItemFirst As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Created with the form's components container, so it is disposed with the form, as is
    ''' TrayIcon.
    ''' </summary>
    Friend WithEvents RowContextMenu As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' The only item in RowContextMenu. InitializeComponent does not assign this menu to any
    ''' control's ContextMenuStrip, so it appears only where code shows or assigns it.
    ''' </summary>
    Friend WithEvents RuleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    ''' <summary>
    ''' DefaultExt is appended when the user types a name without an extension, because AddExtension
    ''' keeps its default of True.
    ''' </summary>
    Friend WithEvents SaveDialog As System.Windows.Forms.SaveFileDialog
End Class
