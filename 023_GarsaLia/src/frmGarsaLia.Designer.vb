Partial Class frmGarsaLia
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGarsaLia))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.treeNodes = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropertyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VirtualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderWithContentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderContentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JustContentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.noActiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OneNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotActiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReverseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotActiveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActiveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReverseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CountOfAllChildrenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyPropertyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyVirtualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyVirtualThisNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyVirtualMainOfNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShowFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CountTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllTablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThisTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowTableToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateScriptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchemaAndDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.HTMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenWithToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Import2TFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Export2HtmlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowXMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MakeSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnlimitedCommandToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HorizontalTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateInTFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFromTFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreateInSQLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFromSQLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.DataEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreateInTFCreateInSQLDataEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFromTFDeleteFromSQLDeleteDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreateScriptToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchemaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DropAndSchemaAndDataToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertDataToXmlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TFDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RawDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CProgramDefineCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CProgramDefineImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CProgramDefineExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.GoToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RepairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UIItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidDataAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidPropertyRelationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidPropertyRelationAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondRelationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NorvivexFrameWorkConstantToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlueOrRedNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoldNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GreenNodeDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorAlphabeticalOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckPropertyRelationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckSingleRelationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeselectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.cmbBoxTable = New System.Windows.Forms.ComboBox()
        Me.PicBoxRefreshTree = New System.Windows.Forms.PictureBox()
        Me.lblTimeTree = New System.Windows.Forms.Label()
        Me.lblTreeOfCount = New System.Windows.Forms.Label()
        Me.btnRefreshTree = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tPageSelectedNode = New System.Windows.Forms.TabPage()
        Me.chBoxAutoAddSubNodes = New System.Windows.Forms.CheckBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.pnlAdvancedOrderingTools = New System.Windows.Forms.Panel()
        Me.btnOrderingCompatibleByValidDataAll = New System.Windows.Forms.Button()
        Me.btnOrderingByCompatibleByValidRelationAll = New System.Windows.Forms.Button()
        Me.btnOrderingByCompatibleBySecondRelationAll = New System.Windows.Forms.Button()
        Me.btnAdvancedOrderingTools = New System.Windows.Forms.Button()
        Me.btnOrderingByColor = New System.Windows.Forms.Button()
        Me.btnOrderingByColorAlphabet = New System.Windows.Forms.Button()
        Me.btnOrderingRegardnessGrayNode = New System.Windows.Forms.Button()
        Me.btnChangeOrderByUpperrNode = New System.Windows.Forms.Button()
        Me.btnChangeOrderByButtomNode = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.pnlGetVirtualType = New System.Windows.Forms.Panel()
        Me.btnGetVirtualTypeNodeOK = New System.Windows.Forms.Button()
        Me.rbtnGetVirtualOriginOfThisNode = New System.Windows.Forms.RadioButton()
        Me.rbtnGetVirtualThisNode = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnAddProperty = New System.Windows.Forms.Button()
        Me.cmbBoxGetPropertyId = New System.Windows.Forms.ComboBox()
        Me.txtBoxGetVirtual = New System.Windows.Forms.TextBox()
        Me.btnGetProperty = New System.Windows.Forms.Button()
        Me.cmbBoxGetPropertyData = New System.Windows.Forms.ComboBox()
        Me.txtBoxGetProperty = New System.Windows.Forms.TextBox()
        Me.btnAddVirtual = New System.Windows.Forms.Button()
        Me.cmbBoxNewNode_ValidDataId = New System.Windows.Forms.ComboBox()
        Me.txtBoxNewNode = New System.Windows.Forms.TextBox()
        Me.btnAddNew_Child = New System.Windows.Forms.Button()
        Me.btnGetVirtual = New System.Windows.Forms.Button()
        Me.cmbBoxNewNode_ValidDataData = New System.Windows.Forms.ComboBox()
        Me.chBoxMultiSelectModeForTree = New System.Windows.Forms.CheckBox()
        Me.gBoxSelectedNode = New System.Windows.Forms.GroupBox()
        Me.btnAdvancedSelectedNode = New System.Windows.Forms.Button()
        Me.pnlAdvancedselectedNode = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtBoxSelectedNodeMainPointerPath = New System.Windows.Forms.TextBox()
        Me.txtBoxSelectedNodeMasterPointer = New System.Windows.Forms.TextBox()
        Me.txtBoxSelectedNodePropertyPointerPath = New System.Windows.Forms.TextBox()
        Me.txtBoxSelectedNodePropertyPointer = New System.Windows.Forms.TextBox()
        Me.txtBoxSelectedNodeMasterPointerPath = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtBoxSelectedNodeMainPointer = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chBoxSelectedNodeIsRealObject = New System.Windows.Forms.CheckBox()
        Me.txtBoxSelectedNodeOrder = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chBoxSelectedNodeNoActive = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBoxSelectedNodeDate = New System.Windows.Forms.TextBox()
        Me.pnlSelectedNodeColor2 = New System.Windows.Forms.Panel()
        Me.pnlSelectedNodeColor1 = New System.Windows.Forms.Panel()
        Me.txtBoxSelectedNodeData = New System.Windows.Forms.RichTextBox()
        Me.txtBoxSelectedNodeID = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnClearSelectedNode = New System.Windows.Forms.Button()
        Me.btnRedoSelected = New System.Windows.Forms.Button()
        Me.txtBoxSelectedNodeData_Next = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnUndoSelected = New System.Windows.Forms.Button()
        Me.txtBoxSelectedNodeData_Previeus = New System.Windows.Forms.RichTextBox()
        Me.btnFindInTree = New System.Windows.Forms.Button()
        Me.tPageSearch = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel37 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.UcDGVSearch = New GarsaLia.ucDGV()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.txtBoxDataToSearch = New System.Windows.Forms.RichTextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.TableLayoutPanel38 = New System.Windows.Forms.TableLayoutPanel()
        Me.UcDGVAllBlueNodes = New GarsaLia.ucDGV()
        Me.UcDGVAllRedNodes = New GarsaLia.ucDGV()
        Me.btnGettAllBlueNodes = New System.Windows.Forms.Button()
        Me.btnGettAllRedNodes = New System.Windows.Forms.Button()
        Me.tPageParentChildren = New System.Windows.Forms.TabPage()
        Me.UcParentChildren1 = New GarsaLia.ucParentChildren()
        Me.tPageMasterDetail = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.gBoxMasterOf = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.UcDGVMasterOf = New GarsaLia.ucDGV()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnMasterOf = New System.Windows.Forms.Button()
        Me.btnRefreshMasterOf = New System.Windows.Forms.Button()
        Me.gBoxDetailOf = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.UcDGVDetailOf = New GarsaLia.ucDGV()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.btnRefreshDetailOf = New System.Windows.Forms.Button()
        Me.btnDetailOf = New System.Windows.Forms.Button()
        Me.tPageMainVirtual = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel36 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel47 = New System.Windows.Forms.Panel()
        Me.UcDGVVirtualOfGold = New GarsaLia.ucDGV()
        Me.Panel48 = New System.Windows.Forms.Panel()
        Me.btnVirtualOfGold = New System.Windows.Forms.Button()
        Me.btnRefreshVirtualOfGold = New System.Windows.Forms.Button()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel34 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel43 = New System.Windows.Forms.Panel()
        Me.UcDGVVirtualsOfGold = New GarsaLia.ucDGV()
        Me.Panel44 = New System.Windows.Forms.Panel()
        Me.btnVirtualsOfGold = New System.Windows.Forms.Button()
        Me.btnRefreshVirtualsOfGold = New System.Windows.Forms.Button()
        Me.gBoxVirtualOf = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.UcDGVVirtualOf = New GarsaLia.ucDGV()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.btnVirtualOf = New System.Windows.Forms.Button()
        Me.btnRefreshVirtualOf = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.UcDGVVirtualsOf = New GarsaLia.ucDGV()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.btnVirtualsOf = New System.Windows.Forms.Button()
        Me.btnRefreshVirtualsOf = New System.Windows.Forms.Button()
        Me.gBoxMainOf = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.UcDGVMainOf = New GarsaLia.ucDGV()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.btnMainOf = New System.Windows.Forms.Button()
        Me.btnRefreshMainOf = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.UcDGVMainsOf = New GarsaLia.ucDGV()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.btnMainsOf = New System.Windows.Forms.Button()
        Me.btnRefreshMainsOf = New System.Windows.Forms.Button()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel33 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel38 = New System.Windows.Forms.Panel()
        Me.UcDGVVirtualOfGreen = New GarsaLia.ucDGV()
        Me.Panel42 = New System.Windows.Forms.Panel()
        Me.btnVirtualOfGreen = New System.Windows.Forms.Button()
        Me.btnRefreshVirtualOfGreen = New System.Windows.Forms.Button()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel35 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel45 = New System.Windows.Forms.Panel()
        Me.UcDGVVirtualsOfGreen = New GarsaLia.ucDGV()
        Me.Panel46 = New System.Windows.Forms.Panel()
        Me.btnVirtualsOfGreen = New System.Windows.Forms.Button()
        Me.btnRefreshVirtualsOfGreen = New System.Windows.Forms.Button()
        Me.tPageProperty = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel23 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.lblTimeDataOfProperty = New System.Windows.Forms.Label()
        Me.btnDataOfProperty = New System.Windows.Forms.Button()
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtBoxDataOfProperty = New System.Windows.Forms.RichTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnGetProperty_DataOFProperty = New System.Windows.Forms.Button()
        Me.txtBoxGetProperty_DataOFProperty = New System.Windows.Forms.TextBox()
        Me.gBoxPropertyOf = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.UcDGVpropertyOf = New GarsaLia.ucDGV()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.btnPropertyOf = New System.Windows.Forms.Button()
        Me.btnRefreshPropertyOf = New System.Windows.Forms.Button()
        Me.gBoxWithProperty = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.UcDGVWithProperty = New GarsaLia.ucDGV()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.btnGetSecondIdWithProperty = New System.Windows.Forms.Button()
        Me.txtBoxSecondIdWithProperty = New System.Windows.Forms.TextBox()
        Me.btnWithProperty = New System.Windows.Forms.Button()
        Me.btnRefreshWithProperty = New System.Windows.Forms.Button()
        Me.tPageRelation = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnGetRelation = New System.Windows.Forms.Button()
        Me.txtBoxGetRelation = New System.Windows.Forms.TextBox()
        Me.gBoxMasterOfPropertyRelationOf = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.UcDGVMasterOfRelationOf = New GarsaLia.ucDGV()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.btnRefreshMasterOfPropertyRelationOf = New System.Windows.Forms.Button()
        Me.btnMasterOfPropertyRelationOf = New System.Windows.Forms.Button()
        Me.gBoxDetailOfPropertyRelationOf = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.UcDGVDetailOfRelationOf = New GarsaLia.ucDGV()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.btnDetailOfPropertyRelationOf = New System.Windows.Forms.Button()
        Me.btnRefreshDetailOfPropertyRelationOf = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnGetSecondIdInRelation = New System.Windows.Forms.Button()
        Me.txtBoxSecondIdWithRelation = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel35 = New System.Windows.Forms.Panel()
        Me.UcDGVInRelationAsMaster = New GarsaLia.ucDGV()
        Me.Panel36 = New System.Windows.Forms.Panel()
        Me.btnRefreshInRelationAsMaster = New System.Windows.Forms.Button()
        Me.btnInRelationAsMaster = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel31 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.UcDGVInRelationAsDetail = New GarsaLia.ucDGV()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.btnRefreshInRelationAsDetail = New System.Windows.Forms.Button()
        Me.btnInRelationAsDetail = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel33 = New System.Windows.Forms.Panel()
        Me.UcDGVRelationOfAsMaster = New GarsaLia.ucDGV()
        Me.Panel34 = New System.Windows.Forms.Panel()
        Me.btnRefreshRelationOfAsMaster = New System.Windows.Forms.Button()
        Me.btnRelationOfAsMaster = New System.Windows.Forms.Button()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel32 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.UcDGVRelationOfAsDetail = New GarsaLia.ucDGV()
        Me.Panel37 = New System.Windows.Forms.Panel()
        Me.btnRefreshRelationOfAsDetail = New System.Windows.Forms.Button()
        Me.btnRelationOfAsDetail = New System.Windows.Forms.Button()
        Me.tPageLimitedQuery = New System.Windows.Forms.TabPage()
        Me.txtBoxLimitedQuery = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tPageLog = New System.Windows.Forms.TabPage()
        Me.txtBoxLog = New System.Windows.Forms.TextBox()
        Me.tPageTools = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnShowXml = New System.Windows.Forms.Button()
        Me.btnExportTable2Excel = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.cmbBoxApplicationTools = New System.Windows.Forms.ComboBox()
        Me.btnImportAllFilesInDirectory = New System.Windows.Forms.Button()
        Me.btnDBGen = New System.Windows.Forms.Button()
        Me.btnImportAllXml = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnImportTF = New System.Windows.Forms.Button()
        Me.btnClearCache = New System.Windows.Forms.Button()
        Me.btnReadExistedDB = New System.Windows.Forms.Button()
        Me.btnImportSelectedTable = New System.Windows.Forms.Button()
        Me.btnExportAllDataOfTF = New System.Windows.Forms.Button()
        Me.btnExportSelectedDataOfTF = New System.Windows.Forms.Button()
        Me.btnExportAllTables = New System.Windows.Forms.Button()
        Me.btnTF2Html = New System.Windows.Forms.Button()
        Me.btnUpdateHtml = New System.Windows.Forms.Button()
        Me.lblLogTools = New System.Windows.Forms.Label()
        Me.btnExportSelectedTable = New System.Windows.Forms.Button()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.tPageCopyPaste = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel28 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvCutPasteNode = New System.Windows.Forms.DataGridView()
        Me.ColCopyPasteNodeCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColCopyPasteNodeId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCopyPasteNodeData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel39 = New System.Windows.Forms.Panel()
        Me.btnCopyPasteNodeClear = New System.Windows.Forms.Button()
        Me.chBoxCopyPasteNodeSelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel30 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvCopyPasteMain = New System.Windows.Forms.DataGridView()
        Me.ColCopyPasteMainCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColCopyPasteMainId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCopyPasteMaindata = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel41 = New System.Windows.Forms.Panel()
        Me.btnCopyPasteMainClear = New System.Windows.Forms.Button()
        Me.chBoxCopyPasteMainSelectAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel29 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvCopyPasteProperty = New System.Windows.Forms.DataGridView()
        Me.ColCopyPastePropertyCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColCopyPastePropertyId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCopyPastePropertyData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel40 = New System.Windows.Forms.Panel()
        Me.btnCopyPastePopertyClear = New System.Windows.Forms.Button()
        Me.chBoxCopyPastePropertySelectAll = New System.Windows.Forms.CheckBox()
        Me.tPageTestUnlimitArg = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel()
        Me.chBoxUnLimitedArgumants = New System.Windows.Forms.CheckBox()
        Me.pnlUnlimitedArguman = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel27 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvUnlimitedArgumants = New System.Windows.Forms.DataGridView()
        Me.ColCommand = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColRelationId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UcDGVUnlimitedArguman = New GarsaLia.ucDGV()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.btnRunAsUnlimitedArgumants = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.btnCostumCommandAdd = New System.Windows.Forms.Button()
        Me.pnlCostumCommandId2 = New System.Windows.Forms.Panel()
        Me.txtBoxCostumCommandId2 = New System.Windows.Forms.TextBox()
        Me.btnCostumCommandId2GetId = New System.Windows.Forms.Button()
        Me.chBoxCostumCommandId2IsRelative = New System.Windows.Forms.CheckBox()
        Me.lblCostumCommandId2 = New System.Windows.Forms.Label()
        Me.pnlCostumCommandId1 = New System.Windows.Forms.Panel()
        Me.txtBoxCostumCommandId1 = New System.Windows.Forms.TextBox()
        Me.btnCostumCommandId1GetId = New System.Windows.Forms.Button()
        Me.chBoxCostumCommandId1IsRelative = New System.Windows.Forms.CheckBox()
        Me.lblCostumCommandId1 = New System.Windows.Forms.Label()
        Me.cmbBoxCostumCommand = New System.Windows.Forms.ComboBox()
        Me.tPageUpdateSite = New System.Windows.Forms.TabPage()
        Me.pnlSiteMng = New System.Windows.Forms.Panel()
        Me.btnImportDataFromLocalToSite = New System.Windows.Forms.Button()
        Me.btnExportHZTables = New System.Windows.Forms.Button()
        Me.btnDeleteAndCreateHZTablesFromSite = New System.Windows.Forms.Button()
        Me.txtBoxSiteDBName = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtBoxSiteConnectionString = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GetPropertyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetVirtualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TreeView2 = New System.Windows.Forms.TreeView()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowserDialogXmlDirectory = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialogShowXml = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialogCreateScriptTable = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel24.SuspendLayout()
        CType(Me.PicBoxRefreshTree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.tPageSelectedNode.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.pnlAdvancedOrderingTools.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.pnlGetVirtualType.SuspendLayout()
        Me.gBoxSelectedNode.SuspendLayout()
        Me.pnlAdvancedselectedNode.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.tPageSearch.SuspendLayout()
        Me.TableLayoutPanel37.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.TableLayoutPanel38.SuspendLayout()
        Me.tPageParentChildren.SuspendLayout()
        Me.tPageMasterDetail.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.gBoxMasterOf.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.gBoxDetailOf.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.tPageMainVirtual.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.TableLayoutPanel36.SuspendLayout()
        Me.Panel47.SuspendLayout()
        Me.Panel48.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TableLayoutPanel34.SuspendLayout()
        Me.Panel43.SuspendLayout()
        Me.Panel44.SuspendLayout()
        Me.gBoxVirtualOf.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.Panel32.SuspendLayout()
        Me.gBoxMainOf.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel30.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.TableLayoutPanel33.SuspendLayout()
        Me.Panel38.SuspendLayout()
        Me.Panel42.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TableLayoutPanel35.SuspendLayout()
        Me.Panel45.SuspendLayout()
        Me.Panel46.SuspendLayout()
        Me.tPageProperty.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel23.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.TableLayoutPanel24.SuspendLayout()
        Me.TableLayoutPanel25.SuspendLayout()
        Me.gBoxPropertyOf.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.gBoxWithProperty.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.tPageRelation.SuspendLayout()
        Me.TableLayoutPanel20.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gBoxMasterOfPropertyRelationOf.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.gBoxDetailOfPropertyRelationOf.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.Panel35.SuspendLayout()
        Me.Panel36.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TableLayoutPanel31.SuspendLayout()
        Me.Panel27.SuspendLayout()
        Me.Panel28.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.Panel33.SuspendLayout()
        Me.Panel34.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TableLayoutPanel32.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.Panel37.SuspendLayout()
        Me.tPageLimitedQuery.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.tPageLog.SuspendLayout()
        Me.tPageTools.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tPageCopyPaste.SuspendLayout()
        Me.TableLayoutPanel21.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel28.SuspendLayout()
        CType(Me.dgvCutPasteNode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel39.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TableLayoutPanel30.SuspendLayout()
        CType(Me.dgvCopyPasteMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel41.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TableLayoutPanel29.SuspendLayout()
        CType(Me.dgvCopyPasteProperty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel40.SuspendLayout()
        Me.tPageTestUnlimitArg.SuspendLayout()
        Me.TableLayoutPanel26.SuspendLayout()
        Me.pnlUnlimitedArguman.SuspendLayout()
        Me.TableLayoutPanel27.SuspendLayout()
        CType(Me.dgvUnlimitedArgumants, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel23.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.pnlCostumCommandId2.SuspendLayout()
        Me.pnlCostumCommandId1.SuspendLayout()
        Me.tPageUpdateSite.SuspendLayout()
        Me.pnlSiteMng.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.SplitContainer1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1261, 685)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(18, 18)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1225, 649)
        Me.SplitContainer1.SplitterDistance = 406
        Me.SplitContainer1.TabIndex = 10
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.treeNodes, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel24, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(406, 649)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'treeNodes
        '
        Me.treeNodes.ContextMenuStrip = Me.ContextMenuStrip1
        Me.treeNodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeNodes.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.treeNodes.Location = New System.Drawing.Point(3, 55)
        Me.treeNodes.Name = "treeNodes"
        Me.treeNodes.Size = New System.Drawing.Size(400, 591)
        Me.treeNodes.TabIndex = 2
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshToolStripMenuItem, Me.NewNodeToolStripMenuItem, Me.AddToolStripMenuItem, Me.noActiveToolStripMenuItem, Me.CountOfAllChildrenToolStripMenuItem, Me.ToolStripSeparator3, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ToolStripSeparator12, Me.ShowFormToolStripMenuItem, Me.ToolStripSeparator1, Me.CountTableToolStripMenuItem, Me.ToolStripSeparator2, Me.PropertiesToolStripMenuItem, Me.ToolStripSeparator4, Me.HTMLToolStripMenuItem, Me.ShowXMLToolStripMenuItem, Me.ToolStripSeparator5, Me.MakeSetupToolStripMenuItem, Me.ShowHelpToolStripMenuItem, Me.UnlimitedCommandToolStripMenuItem1, Me.HorizontalTableToolStripMenuItem, Me.ConvertDataToXmlToolStripMenuItem, Me.CProgramDefineCodeToolStripMenuItem, Me.ToolStripSeparator6, Me.GoToToolStripMenuItem, Me.RepairToolStripMenuItem, Me.DeselectAllToolStripMenuItem, Me.UsedToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(200, 574)
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Image = CType(resources.GetObject("RefreshToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'NewNodeToolStripMenuItem
        '
        Me.NewNodeToolStripMenuItem.Image = CType(resources.GetObject("NewNodeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewNodeToolStripMenuItem.Name = "NewNodeToolStripMenuItem"
        Me.NewNodeToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.NewNodeToolStripMenuItem.Text = "New"
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DetailToolStripMenuItem, Me.PropertyToolStripMenuItem1, Me.VirtualToolStripMenuItem, Me.ToolStripSeparator7, Me.FileToolStripMenuItem, Me.FolderWithContentToolStripMenuItem})
        Me.AddToolStripMenuItem.Image = CType(resources.GetObject("AddToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'DetailToolStripMenuItem
        '
        Me.DetailToolStripMenuItem.Name = "DetailToolStripMenuItem"
        Me.DetailToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.DetailToolStripMenuItem.Text = "Detail"
        '
        'PropertyToolStripMenuItem1
        '
        Me.PropertyToolStripMenuItem1.Name = "PropertyToolStripMenuItem1"
        Me.PropertyToolStripMenuItem1.Size = New System.Drawing.Size(119, 22)
        Me.PropertyToolStripMenuItem1.Text = "Property"
        '
        'VirtualToolStripMenuItem
        '
        Me.VirtualToolStripMenuItem.Name = "VirtualToolStripMenuItem"
        Me.VirtualToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.VirtualToolStripMenuItem.Text = "Virtual"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(116, 6)
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'FolderWithContentToolStripMenuItem
        '
        Me.FolderWithContentToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FolderContentToolStripMenuItem, Me.JustContentToolStripMenuItem})
        Me.FolderWithContentToolStripMenuItem.Name = "FolderWithContentToolStripMenuItem"
        Me.FolderWithContentToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.FolderWithContentToolStripMenuItem.Text = "Folder"
        '
        'FolderContentToolStripMenuItem
        '
        Me.FolderContentToolStripMenuItem.Name = "FolderContentToolStripMenuItem"
        Me.FolderContentToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.FolderContentToolStripMenuItem.Text = "Folder ++ Content"
        '
        'JustContentToolStripMenuItem
        '
        Me.JustContentToolStripMenuItem.Name = "JustContentToolStripMenuItem"
        Me.JustContentToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.JustContentToolStripMenuItem.Text = "Just Content"
        '
        'noActiveToolStripMenuItem
        '
        Me.noActiveToolStripMenuItem.CheckOnClick = True
        Me.noActiveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OneNodeToolStripMenuItem, Me.AllNodeToolStripMenuItem})
        Me.noActiveToolStripMenuItem.Image = CType(resources.GetObject("noActiveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.noActiveToolStripMenuItem.Name = "noActiveToolStripMenuItem"
        Me.noActiveToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.noActiveToolStripMenuItem.Text = "noActive"
        '
        'OneNodeToolStripMenuItem
        '
        Me.OneNodeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NotActiveToolStripMenuItem, Me.ActiveToolStripMenuItem, Me.ReverseToolStripMenuItem})
        Me.OneNodeToolStripMenuItem.Name = "OneNodeToolStripMenuItem"
        Me.OneNodeToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.OneNodeToolStripMenuItem.Text = "One Node"
        '
        'NotActiveToolStripMenuItem
        '
        Me.NotActiveToolStripMenuItem.Name = "NotActiveToolStripMenuItem"
        Me.NotActiveToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.NotActiveToolStripMenuItem.Text = "Not Active"
        '
        'ActiveToolStripMenuItem
        '
        Me.ActiveToolStripMenuItem.Name = "ActiveToolStripMenuItem"
        Me.ActiveToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.ActiveToolStripMenuItem.Text = "Active"
        '
        'ReverseToolStripMenuItem
        '
        Me.ReverseToolStripMenuItem.Name = "ReverseToolStripMenuItem"
        Me.ReverseToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.ReverseToolStripMenuItem.Text = "Reverse"
        '
        'AllNodeToolStripMenuItem
        '
        Me.AllNodeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NotActiveToolStripMenuItem1, Me.ActiveToolStripMenuItem1, Me.ReverseToolStripMenuItem1})
        Me.AllNodeToolStripMenuItem.Name = "AllNodeToolStripMenuItem"
        Me.AllNodeToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.AllNodeToolStripMenuItem.Text = "All Node"
        '
        'NotActiveToolStripMenuItem1
        '
        Me.NotActiveToolStripMenuItem1.Name = "NotActiveToolStripMenuItem1"
        Me.NotActiveToolStripMenuItem1.Size = New System.Drawing.Size(130, 22)
        Me.NotActiveToolStripMenuItem1.Text = "Not Active"
        '
        'ActiveToolStripMenuItem1
        '
        Me.ActiveToolStripMenuItem1.Name = "ActiveToolStripMenuItem1"
        Me.ActiveToolStripMenuItem1.Size = New System.Drawing.Size(130, 22)
        Me.ActiveToolStripMenuItem1.Text = "Active"
        '
        'ReverseToolStripMenuItem1
        '
        Me.ReverseToolStripMenuItem1.Name = "ReverseToolStripMenuItem1"
        Me.ReverseToolStripMenuItem1.Size = New System.Drawing.Size(130, 22)
        Me.ReverseToolStripMenuItem1.Text = "Reverse"
        '
        'CountOfAllChildrenToolStripMenuItem
        '
        Me.CountOfAllChildrenToolStripMenuItem.Image = My.Resources.Resources.RadialChartHS
        Me.CountOfAllChildrenToolStripMenuItem.Name = "CountOfAllChildrenToolStripMenuItem"
        Me.CountOfAllChildrenToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.CountOfAllChildrenToolStripMenuItem.Text = "Count Of All Children"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(196, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyPropertyToolStripMenuItem, Me.CopyVirtualToolStripMenuItem})
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.CopyToolStripMenuItem.Text = "Copy as"
        '
        'CopyPropertyToolStripMenuItem
        '
        Me.CopyPropertyToolStripMenuItem.Name = "CopyPropertyToolStripMenuItem"
        Me.CopyPropertyToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.CopyPropertyToolStripMenuItem.Text = "Property"
        '
        'CopyVirtualToolStripMenuItem
        '
        Me.CopyVirtualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyVirtualThisNodeToolStripMenuItem, Me.CopyVirtualMainOfNodeToolStripMenuItem})
        Me.CopyVirtualToolStripMenuItem.Name = "CopyVirtualToolStripMenuItem"
        Me.CopyVirtualToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.CopyVirtualToolStripMenuItem.Text = "Virtual"
        '
        'CopyVirtualThisNodeToolStripMenuItem
        '
        Me.CopyVirtualThisNodeToolStripMenuItem.Name = "CopyVirtualThisNodeToolStripMenuItem"
        Me.CopyVirtualThisNodeToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.CopyVirtualThisNodeToolStripMenuItem.Text = "This Node"
        '
        'CopyVirtualMainOfNodeToolStripMenuItem
        '
        Me.CopyVirtualMainOfNodeToolStripMenuItem.Name = "CopyVirtualMainOfNodeToolStripMenuItem"
        Me.CopyVirtualMainOfNodeToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.CopyVirtualMainOfNodeToolStripMenuItem.Text = "Origin Of Node"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(196, 6)
        '
        'ShowFormToolStripMenuItem
        '
        Me.ShowFormToolStripMenuItem.Image = My.Resources.Resources.NewDocumentHS
        Me.ShowFormToolStripMenuItem.Name = "ShowFormToolStripMenuItem"
        Me.ShowFormToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ShowFormToolStripMenuItem.Text = "Show Form"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(196, 6)
        '
        'CountTableToolStripMenuItem
        '
        Me.CountTableToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllTablesToolStripMenuItem, Me.ThisTableToolStripMenuItem, Me.ShowTableToolStripMenuItem1, Me.CreateScriptToolStripMenuItem})
        Me.CountTableToolStripMenuItem.Image = My.Resources.Resources.TableHS
        Me.CountTableToolStripMenuItem.Name = "CountTableToolStripMenuItem"
        Me.CountTableToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.CountTableToolStripMenuItem.Text = "Table"
        '
        'AllTablesToolStripMenuItem
        '
        Me.AllTablesToolStripMenuItem.Name = "AllTablesToolStripMenuItem"
        Me.AllTablesToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AllTablesToolStripMenuItem.Text = "Count Of All Tables"
        '
        'ThisTableToolStripMenuItem
        '
        Me.ThisTableToolStripMenuItem.Name = "ThisTableToolStripMenuItem"
        Me.ThisTableToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ThisTableToolStripMenuItem.Text = "Count Of This Table"
        '
        'ShowTableToolStripMenuItem1
        '
        Me.ShowTableToolStripMenuItem1.Name = "ShowTableToolStripMenuItem1"
        Me.ShowTableToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.ShowTableToolStripMenuItem1.Text = "Show Table"
        '
        'CreateScriptToolStripMenuItem
        '
        Me.CreateScriptToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SchemaToolStripMenuItem, Me.DataToolStripMenuItem, Me.SchemaAndDataToolStripMenuItem})
        Me.CreateScriptToolStripMenuItem.Name = "CreateScriptToolStripMenuItem"
        Me.CreateScriptToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.CreateScriptToolStripMenuItem.Text = "Create Script"
        '
        'SchemaToolStripMenuItem
        '
        Me.SchemaToolStripMenuItem.Name = "SchemaToolStripMenuItem"
        Me.SchemaToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.SchemaToolStripMenuItem.Text = "Schema"
        '
        'DataToolStripMenuItem
        '
        Me.DataToolStripMenuItem.Name = "DataToolStripMenuItem"
        Me.DataToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.DataToolStripMenuItem.Text = "Data"
        '
        'SchemaAndDataToolStripMenuItem
        '
        Me.SchemaAndDataToolStripMenuItem.Name = "SchemaAndDataToolStripMenuItem"
        Me.SchemaAndDataToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.SchemaAndDataToolStripMenuItem.Text = "Drop And Schema And Data"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(196, 6)
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Image = CType(resources.GetObject("PropertiesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.PropertiesToolStripMenuItem.Text = "Properties"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(196, 6)
        '
        'HTMLToolStripMenuItem
        '
        Me.HTMLToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.OpenWithToolStripMenuItem, Me.Import2TFToolStripMenuItem, Me.Export2HtmlToolStripMenuItem})
        Me.HTMLToolStripMenuItem.Image = My.Resources.Resources.Web
        Me.HTMLToolStripMenuItem.Name = "HTMLToolStripMenuItem"
        Me.HTMLToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.HTMLToolStripMenuItem.Text = "HTML"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'OpenWithToolStripMenuItem
        '
        Me.OpenWithToolStripMenuItem.Name = "OpenWithToolStripMenuItem"
        Me.OpenWithToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.OpenWithToolStripMenuItem.Text = "Open with"
        '
        'Import2TFToolStripMenuItem
        '
        Me.Import2TFToolStripMenuItem.Name = "Import2TFToolStripMenuItem"
        Me.Import2TFToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.Import2TFToolStripMenuItem.Text = "Import2TF"
        '
        'Export2HtmlToolStripMenuItem
        '
        Me.Export2HtmlToolStripMenuItem.Name = "Export2HtmlToolStripMenuItem"
        Me.Export2HtmlToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.Export2HtmlToolStripMenuItem.Text = "Export2Html"
        '
        'ShowXMLToolStripMenuItem
        '
        Me.ShowXMLToolStripMenuItem.Image = My.Resources.Resources.ImportXMLHS
        Me.ShowXMLToolStripMenuItem.Name = "ShowXMLToolStripMenuItem"
        Me.ShowXMLToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ShowXMLToolStripMenuItem.Text = "Show XML"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(196, 6)
        '
        'MakeSetupToolStripMenuItem
        '
        Me.MakeSetupToolStripMenuItem.Enabled = False
        Me.MakeSetupToolStripMenuItem.Image = CType(resources.GetObject("MakeSetupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MakeSetupToolStripMenuItem.Name = "MakeSetupToolStripMenuItem"
        Me.MakeSetupToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.MakeSetupToolStripMenuItem.Text = "Make Setup"
        '
        'ShowHelpToolStripMenuItem
        '
        Me.ShowHelpToolStripMenuItem.Image = CType(resources.GetObject("ShowHelpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ShowHelpToolStripMenuItem.Name = "ShowHelpToolStripMenuItem"
        Me.ShowHelpToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ShowHelpToolStripMenuItem.Text = "Show Help"
        '
        'UnlimitedCommandToolStripMenuItem1
        '
        Me.UnlimitedCommandToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem, Me.LoadToolStripMenuItem})
        Me.UnlimitedCommandToolStripMenuItem1.Image = My.Resources.Resources.CascadeWindowsHS
        Me.UnlimitedCommandToolStripMenuItem1.Name = "UnlimitedCommandToolStripMenuItem1"
        Me.UnlimitedCommandToolStripMenuItem1.Size = New System.Drawing.Size(199, 22)
        Me.UnlimitedCommandToolStripMenuItem1.Text = "UnlimitedCommand"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        Me.LoadToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.LoadToolStripMenuItem.Text = "Load"
        '
        'HorizontalTableToolStripMenuItem
        '
        Me.HorizontalTableToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateInTFToolStripMenuItem, Me.DeleteFromTFToolStripMenuItem, Me.ToolStripSeparator8, Me.CreateInSQLToolStripMenuItem, Me.DeleteFromSQLToolStripMenuItem, Me.ToolStripSeparator9, Me.DataEntryToolStripMenuItem, Me.DeleteDataToolStripMenuItem, Me.ToolStripSeparator10, Me.CreateInTFCreateInSQLDataEntryToolStripMenuItem, Me.DeleteFromTFDeleteFromSQLDeleteDataToolStripMenuItem, Me.ToolStripSeparator11, Me.CreateScriptToolStripMenuItem1})
        Me.HorizontalTableToolStripMenuItem.Image = My.Resources.Resources.NewCardHS
        Me.HorizontalTableToolStripMenuItem.Name = "HorizontalTableToolStripMenuItem"
        Me.HorizontalTableToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.HorizontalTableToolStripMenuItem.Text = "HorizontalTable"
        '
        'CreateInTFToolStripMenuItem
        '
        Me.CreateInTFToolStripMenuItem.Name = "CreateInTFToolStripMenuItem"
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub
End Class
