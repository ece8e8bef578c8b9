Partial Class frmGarsaLia
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGarsaLia))
        Me.CreateInTFToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.CreateInTFToolStripMenuItem.Text = "Create in TF"
        Me.DeleteFromTFToolStripMenuItem.Name = "DeleteFromTFToolStripMenuItem"
        Me.DeleteFromTFToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.DeleteFromTFToolStripMenuItem.Text = "Delete from TF"
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(323, 6)
        Me.CreateInSQLToolStripMenuItem.Name = "CreateInSQLToolStripMenuItem"
        Me.CreateInSQLToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.CreateInSQLToolStripMenuItem.Text = "Create in SQL"
        Me.DeleteFromSQLToolStripMenuItem.Name = "DeleteFromSQLToolStripMenuItem"
        Me.DeleteFromSQLToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.DeleteFromSQLToolStripMenuItem.Text = "Delete from SQL"
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(323, 6)
        Me.DataEntryToolStripMenuItem.Name = "DataEntryToolStripMenuItem"
        Me.DataEntryToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.DataEntryToolStripMenuItem.Text = "DataEntry"
        Me.DeleteDataToolStripMenuItem.Name = "DeleteDataToolStripMenuItem"
        Me.DeleteDataToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.DeleteDataToolStripMenuItem.Text = "Delete Data"
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(323, 6)
        Me.CreateInTFCreateInSQLDataEntryToolStripMenuItem.Name = "CreateInTFCreateInSQLDataEntryToolStripMenuItem"
        Me.CreateInTFCreateInSQLDataEntryToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.CreateInTFCreateInSQLDataEntryToolStripMenuItem.Text = "Create in TF + Create in SQL + DataEntry"
        Me.DeleteFromTFDeleteFromSQLDeleteDataToolStripMenuItem.Name = "DeleteFromTFDeleteFromSQLDeleteDataToolStripMenuItem"
        Me.DeleteFromTFDeleteFromSQLDeleteDataToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.DeleteFromTFDeleteFromSQLDeleteDataToolStripMenuItem.Text = "Delete from TF + Delete from SQL + Delete Data"
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(323, 6)
        Me.CreateScriptToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SchemaToolStripMenuItem1, Me.DataToolStripMenuItem1, Me.DropAndSchemaAndDataToolStripMenuItem1})
        Me.CreateScriptToolStripMenuItem1.Name = "CreateScriptToolStripMenuItem1"
        Me.CreateScriptToolStripMenuItem1.Size = New System.Drawing.Size(326, 22)
        Me.CreateScriptToolStripMenuItem1.Text = "Create Script"
        Me.SchemaToolStripMenuItem1.Name = "SchemaToolStripMenuItem1"
        Me.SchemaToolStripMenuItem1.Size = New System.Drawing.Size(222, 22)
        Me.SchemaToolStripMenuItem1.Text = "Schema"
        Me.DataToolStripMenuItem1.Name = "DataToolStripMenuItem1"
        Me.DataToolStripMenuItem1.Size = New System.Drawing.Size(222, 22)
        Me.DataToolStripMenuItem1.Text = "Data"
        Me.DropAndSchemaAndDataToolStripMenuItem1.Name = "DropAndSchemaAndDataToolStripMenuItem1"
        Me.DropAndSchemaAndDataToolStripMenuItem1.Size = New System.Drawing.Size(222, 22)
        Me.DropAndSchemaAndDataToolStripMenuItem1.Text = "Drop And Schema And Data"
        Me.ConvertDataToXmlToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TFDataToolStripMenuItem, Me.RawDataToolStripMenuItem})
        Me.ConvertDataToXmlToolStripMenuItem.Image = My.Resources.Resources.XMLFileHS
        Me.ConvertDataToXmlToolStripMenuItem.Name = "ConvertDataToXmlToolStripMenuItem"
        Me.ConvertDataToXmlToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ConvertDataToXmlToolStripMenuItem.Text = "ConvertDataToXml"
        Me.TFDataToolStripMenuItem.Name = "TFDataToolStripMenuItem"
        Me.TFDataToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.TFDataToolStripMenuItem.Text = "TF Data"
        Me.RawDataToolStripMenuItem.Name = "RawDataToolStripMenuItem"
        Me.RawDataToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.RawDataToolStripMenuItem.Text = "Raw Data"
        Me.CProgramDefineCodeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CProgramDefineImportToolStripMenuItem, Me.CProgramDefineExportToolStripMenuItem})
        Me.CProgramDefineCodeToolStripMenuItem.Image = My.Resources.Resources.icons8_c_programming_50
        Me.CProgramDefineCodeToolStripMenuItem.Name = "CProgramDefineCodeToolStripMenuItem"
        Me.CProgramDefineCodeToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.CProgramDefineCodeToolStripMenuItem.Text = "C Program Define Code"
        Me.CProgramDefineImportToolStripMenuItem.Name = "CProgramDefineImportToolStripMenuItem"
        Me.CProgramDefineImportToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CProgramDefineImportToolStripMenuItem.Text = "Import to TF"
        Me.CProgramDefineExportToolStripMenuItem.Name = "CProgramDefineExportToolStripMenuItem"
        Me.CProgramDefineExportToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CProgramDefineExportToolStripMenuItem.Text = "Export from TF"
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(196, 6)
        Me.GoToToolStripMenuItem.Image = My.Resources.Resources.NavForward
        Me.GoToToolStripMenuItem.Name = "GoToToolStripMenuItem"
        Me.GoToToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.GoToToolStripMenuItem.Text = "Go To"
        Me.RepairToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UIItemsToolStripMenuItem, Me.NorvivexFrameWorkConstantToolStripMenuItem, Me.BlueOrRedNodeToolStripMenuItem, Me.GoldNodeToolStripMenuItem, Me.GreenNodeDataToolStripMenuItem, Me.OrderToolStripMenuItem, Me.CheckPropertyRelationToolStripMenuItem, Me.CheckSingleRelationToolStripMenuItem})
        Me.RepairToolStripMenuItem.Image = CType(resources.GetObject("RepairToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepairToolStripMenuItem.Name = "RepairToolStripMenuItem"
        Me.RepairToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.RepairToolStripMenuItem.Text = "Repair"
        Me.UIItemsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ValidDataToolStripMenuItem, Me.ValidDataAllToolStripMenuItem, Me.ValidPropertyRelationToolStripMenuItem, Me.ValidPropertyRelationAllToolStripMenuItem, Me.SecondRelationToolStripMenuItem})
        Me.UIItemsToolStripMenuItem.Name = "UIItemsToolStripMenuItem"
        Me.UIItemsToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.UIItemsToolStripMenuItem.Text = "UI Items"
        Me.ValidDataToolStripMenuItem.Name = "ValidDataToolStripMenuItem"
        Me.ValidDataToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ValidDataToolStripMenuItem.Text = "ValidData"
        Me.ValidDataAllToolStripMenuItem.Name = "ValidDataAllToolStripMenuItem"
        Me.ValidDataAllToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ValidDataAllToolStripMenuItem.Text = "ValidDataAll"
        Me.ValidPropertyRelationToolStripMenuItem.Name = "ValidPropertyRelationToolStripMenuItem"
        Me.ValidPropertyRelationToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ValidPropertyRelationToolStripMenuItem.Text = "ValidPropertyRelation"
        Me.ValidPropertyRelationAllToolStripMenuItem.Name = "ValidPropertyRelationAllToolStripMenuItem"
        Me.ValidPropertyRelationAllToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ValidPropertyRelationAllToolStripMenuItem.Text = "ValidPropertyRelationAll"
        Me.SecondRelationToolStripMenuItem.Name = "SecondRelationToolStripMenuItem"
        Me.SecondRelationToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.SecondRelationToolStripMenuItem.Text = "SecondRelation"
        Me.NorvivexFrameWorkConstantToolStripMenuItem.Enabled = False
        Me.NorvivexFrameWorkConstantToolStripMenuItem.Name = "NorvivexFrameWorkConstantToolStripMenuItem"
        Me.NorvivexFrameWorkConstantToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.NorvivexFrameWorkConstantToolStripMenuItem.Text = "NorvivexFrameWorkConstant"
        Me.BlueOrRedNodeToolStripMenuItem.Name = "BlueOrRedNodeToolStripMenuItem"
        Me.BlueOrRedNodeToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.BlueOrRedNodeToolStripMenuItem.Text = "Blue Or Red Node no have Property"
        Me.GoldNodeToolStripMenuItem.Name = "GoldNodeToolStripMenuItem"
        Me.GoldNodeToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.GoldNodeToolStripMenuItem.Text = "Gold Node no have Detail"
        Me.GreenNodeDataToolStripMenuItem.Name = "GreenNodeDataToolStripMenuItem"
        Me.GreenNodeDataToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.GreenNodeDataToolStripMenuItem.Text = "Green Node Data"
        Me.OrderToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColorOrderToolStripMenuItem, Me.ColorAlphabeticalOrderToolStripMenuItem})
        Me.OrderToolStripMenuItem.Name = "OrderToolStripMenuItem"
        Me.OrderToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.OrderToolStripMenuItem.Text = "Show Order"
        Me.ColorOrderToolStripMenuItem.Name = "ColorOrderToolStripMenuItem"
        Me.ColorOrderToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ColorOrderToolStripMenuItem.Text = "Color Order"
        Me.ColorAlphabeticalOrderToolStripMenuItem.Name = "ColorAlphabeticalOrderToolStripMenuItem"
        Me.ColorAlphabeticalOrderToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ColorAlphabeticalOrderToolStripMenuItem.Text = "Color && Alphabetical Order"
        Me.CheckPropertyRelationToolStripMenuItem.Name = "CheckPropertyRelationToolStripMenuItem"
        Me.CheckPropertyRelationToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.CheckPropertyRelationToolStripMenuItem.Text = "CheckProperty && Relation"
        Me.CheckSingleRelationToolStripMenuItem.Name = "CheckSingleRelationToolStripMenuItem"
        Me.CheckSingleRelationToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.CheckSingleRelationToolStripMenuItem.Text = "CheckSingleRelation"
        Me.DeselectAllToolStripMenuItem.Image = CType(resources.GetObject("DeselectAllToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeselectAllToolStripMenuItem.Name = "DeselectAllToolStripMenuItem"
        Me.DeselectAllToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.DeselectAllToolStripMenuItem.Text = "Deselect All"
        Me.UsedToolStripMenuItem.Image = CType(resources.GetObject("UsedToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UsedToolStripMenuItem.Name = "UsedToolStripMenuItem"
        Me.UsedToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.UsedToolStripMenuItem.Text = "Used"
        Me.Panel24.Controls.Add(Me.cmbBoxTable)
        Me.Panel24.Controls.Add(Me.PicBoxRefreshTree)
        Me.Panel24.Controls.Add(Me.lblTimeTree)
        Me.Panel24.Controls.Add(Me.lblTreeOfCount)
        Me.Panel24.Controls.Add(Me.btnRefreshTree)
        Me.Panel24.Location = New System.Drawing.Point(3, 3)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(400, 46)
        Me.Panel24.TabIndex = 13
        '
        'cmbBoxTable
        '
        Me.cmbBoxTable.FormattingEnabled = True
        Me.cmbBoxTable.Location = New System.Drawing.Point(40, 1)
        Me.cmbBoxTable.Name = "cmbBoxTable"
        Me.cmbBoxTable.Size = New System.Drawing.Size(121, 21)
        Me.cmbBoxTable.TabIndex = 22
        '
        'PicBoxRefreshTree
        '
        Me.PicBoxRefreshTree.Image = CType(resources.GetObject("PicBoxRefreshTree.Image"), System.Drawing.Image)
        Me.PicBoxRefreshTree.Location = New System.Drawing.Point(159, 27)
        Me.PicBoxRefreshTree.Name = "PicBoxRefreshTree"
        Me.PicBoxRefreshTree.Size = New System.Drawing.Size(16, 16)
        Me.PicBoxRefreshTree.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicBoxRefreshTree.TabIndex = 21
        Me.PicBoxRefreshTree.TabStop = False
        Me.PicBoxRefreshTree.Visible = False
        '
        'lblTimeTree
        '
        Me.lblTimeTree.AutoSize = True
        Me.lblTimeTree.ForeColor = System.Drawing.Color.Red
        Me.lblTimeTree.Location = New System.Drawing.Point(3, 29)
        Me.lblTimeTree.Name = "lblTimeTree"
        Me.lblTimeTree.Size = New System.Drawing.Size(61, 13)
        Me.lblTimeTree.TabIndex = 20
        Me.lblTimeTree.Text = "Time : 0 ms"
        '
        'lblTreeOfCount
        '
        Me.lblTreeOfCount.AutoSize = True
        Me.lblTreeOfCount.ForeColor = System.Drawing.Color.Green
        Me.lblTreeOfCount.Location = New System.Drawing.Point(87, 29)
        Me.lblTreeOfCount.Name = "lblTreeOfCount"
        Me.lblTreeOfCount.Size = New System.Drawing.Size(52, 13)
        Me.lblTreeOfCount.TabIndex = 19
        Me.lblTreeOfCount.Text = "Count : 0"
        '
        'btnRefreshTree
        '
        Me.btnRefreshTree.Image = CType(resources.GetObject("btnRefreshTree.Image"), System.Drawing.Image)
        Me.btnRefreshTree.Location = New System.Drawing.Point(0, 0)
        Me.btnRefreshTree.Name = "btnRefreshTree"
        Me.btnRefreshTree.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshTree.TabIndex = 15
        Me.btnRefreshTree.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tPageSelectedNode)
        Me.TabControl2.Controls.Add(Me.tPageSearch)
        Me.TabControl2.Controls.Add(Me.tPageParentChildren)
        Me.TabControl2.Controls.Add(Me.tPageMasterDetail)
        Me.TabControl2.Controls.Add(Me.tPageMainVirtual)
        Me.TabControl2.Controls.Add(Me.tPageProperty)
        Me.TabControl2.Controls.Add(Me.tPageRelation)
        Me.TabControl2.Controls.Add(Me.tPageLimitedQuery)
        Me.TabControl2.Controls.Add(Me.tPageLog)
        Me.TabControl2.Controls.Add(Me.tPageTools)
        Me.TabControl2.Controls.Add(Me.tPageCopyPaste)
        Me.TabControl2.Controls.Add(Me.tPageTestUnlimitArg)
        Me.TabControl2.Controls.Add(Me.tPageUpdateSite)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Multiline = True
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(815, 649)
        Me.TabControl2.TabIndex = 0
        '
        'tPageSelectedNode
        '
        Me.tPageSelectedNode.Controls.Add(Me.chBoxAutoAddSubNodes)
        Me.tPageSelectedNode.Controls.Add(Me.GroupBox18)
        Me.tPageSelectedNode.Controls.Add(Me.GroupBox8)
        Me.tPageSelectedNode.Controls.Add(Me.chBoxMultiSelectModeForTree)
        Me.tPageSelectedNode.Controls.Add(Me.gBoxSelectedNode)
        Me.tPageSelectedNode.Location = New System.Drawing.Point(4, 40)
        Me.tPageSelectedNode.Name = "tPageSelectedNode"
        Me.tPageSelectedNode.Padding = New System.Windows.Forms.Padding(3)
        Me.tPageSelectedNode.Size = New System.Drawing.Size(807, 605)
        Me.tPageSelectedNode.TabIndex = 4
        Me.tPageSelectedNode.Text = "Selected Node"
        Me.tPageSelectedNode.UseVisualStyleBackColor = True
        '
        'chBoxAutoAddSubNodes
        '
        Me.chBoxAutoAddSubNodes.AutoSize = True
        Me.chBoxAutoAddSubNodes.Checked = True
        Me.chBoxAutoAddSubNodes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chBoxAutoAddSubNodes.Location = New System.Drawing.Point(122, 19)
        Me.chBoxAutoAddSubNodes.Name = "chBoxAutoAddSubNodes"
        Me.chBoxAutoAddSubNodes.Size = New System.Drawing.Size(154, 17)
        Me.chBoxAutoAddSubNodes.TabIndex = 67
        Me.chBoxAutoAddSubNodes.Text = "Auto Add SubNodes  Mode"
        Me.chBoxAutoAddSubNodes.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.pnlAdvancedOrderingTools)
        Me.GroupBox18.Controls.Add(Me.btnAdvancedOrderingTools)
        Me.GroupBox18.Controls.Add(Me.btnOrderingByColor)
        Me.GroupBox18.Controls.Add(Me.btnOrderingByColorAlphabet)
        Me.GroupBox18.Controls.Add(Me.btnOrderingRegardnessGrayNode)
        Me.GroupBox18.Controls.Add(Me.btnChangeOrderByUpperrNode)
        Me.GroupBox18.Controls.Add(Me.btnChangeOrderByButtomNode)
        Me.GroupBox18.Location = New System.Drawing.Point(7, 192)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(795, 117)
        Me.GroupBox18.TabIndex = 66
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Order Tools"
        '
        'pnlAdvancedOrderingTools
        '
        Me.pnlAdvancedOrderingTools.Controls.Add(Me.btnOrderingCompatibleByValidDataAll)
        Me.pnlAdvancedOrderingTools.Controls.Add(Me.btnOrderingByCompatibleByValidRelationAll)
        Me.pnlAdvancedOrderingTools.Controls.Add(Me.btnOrderingByCompatibleBySecondRelationAll)
        Me.pnlAdvancedOrderingTools.Location = New System.Drawing.Point(348, 10)
        Me.pnlAdvancedOrderingTools.Name = "pnlAdvancedOrderingTools"
        Me.pnlAdvancedOrderingTools.Size = New System.Drawing.Size(285, 100)
        Me.pnlAdvancedOrderingTools.TabIndex = 67
        Me.pnlAdvancedOrderingTools.Visible = False
        '
        'btnOrderingCompatibleByValidDataAll
        '
        Me.btnOrderingCompatibleByValidDataAll.Image = My.Resources.Resources.FindHS
        Me.btnOrderingCompatibleByValidDataAll.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOrderingCompatibleByValidDataAll.Location = New System.Drawing.Point(12, 3)
        Me.btnOrderingCompatibleByValidDataAll.Name = "btnOrderingCompatibleByValidDataAll"
        Me.btnOrderingCompatibleByValidDataAll.Size = New System.Drawing.Size(247, 28)
        Me.btnOrderingCompatibleByValidDataAll.TabIndex = 5
        Me.btnOrderingCompatibleByValidDataAll.Text = "Ordering Compatible By ValidData_All"
        Me.btnOrderingCompatibleByValidDataAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOrderingCompatibleByValidDataAll.UseVisualStyleBackColor = True
        '
        'btnOrderingByCompatibleByValidRelationAll
        '
        Me.btnOrderingByCompatibleByValidRelationAll.Image = My.Resources.Resources.FindHS
        Me.btnOrderingByCompatibleByValidRelationAll.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOrderingByCompatibleByValidRelationAll.Location = New System.Drawing.Point(12, 34)
        Me.btnOrderingByCompatibleByValidRelationAll.Name = "btnOrderingByCompatibleByValidRelationAll"
        Me.btnOrderingByCompatibleByValidRelationAll.Size = New System.Drawing.Size(247, 28)
        Me.btnOrderingByCompatibleByValidRelationAll.TabIndex = 6
        Me.btnOrderingByCompatibleByValidRelationAll.Text = "Ordering Compatible By ValidRelation_All"
        Me.btnOrderingByCompatibleByValidRelationAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOrderingByCompatibleByValidRelationAll.UseVisualStyleBackColor = True
        '
        'btnOrderingByCompatibleBySecondRelationAll
        '
        Me.btnOrderingByCompatibleBySecondRelationAll.Image = My.Resources.Resources.FindHS
        Me.btnOrderingByCompatibleBySecondRelationAll.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOrderingByCompatibleBySecondRelationAll.Location = New System.Drawing.Point(12, 65)
        Me.btnOrderingByCompatibleBySecondRelationAll.Name = "btnOrderingByCompatibleBySecondRelationAll"
        Me.btnOrderingByCompatibleBySecondRelationAll.Size = New System.Drawing.Size(247, 28)
        Me.btnOrderingByCompatibleBySecondRelationAll.TabIndex = 7
        Me.btnOrderingByCompatibleBySecondRelationAll.Text = "Ordering Compatible By SecondRelation_All"
        Me.btnOrderingByCompatibleBySecondRelationAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOrderingByCompatibleBySecondRelationAll.UseVisualStyleBackColor = True
        '
        'btnAdvancedOrderingTools
        '
        Me.btnAdvancedOrderingTools.Image = My.Resources.Resources.ExpandSpaceHS
        Me.btnAdvancedOrderingTools.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdvancedOrderingTools.Location = New System.Drawing.Point(164, 20)
        Me.btnAdvancedOrderingTools.Name = "btnAdvancedOrderingTools"
        Me.btnAdvancedOrderingTools.Size = New System.Drawing.Size(81, 28)
        Me.btnAdvancedOrderingTools.TabIndex = 66
        Me.btnAdvancedOrderingTools.Text = "Advanced"
        Me.btnAdvancedOrderingTools.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdvancedOrderingTools.UseVisualStyleBackColor = True
        '
        'btnOrderingByColor
        '
        Me.btnOrderingByColor.Image = My.Resources.Resources.DisplayInColorHS
        Me.btnOrderingByColor.Location = New System.Drawing.Point(44, 20)
        Me.btnOrderingByColor.Name = "btnOrderingByColor"
        Me.btnOrderingByColor.Size = New System.Drawing.Size(28, 28)
        Me.btnOrderingByColor.TabIndex = 0
        Me.btnOrderingByColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnOrderingByColor, "Ordering By Color")
        Me.btnOrderingByColor.UseVisualStyleBackColor = True
        '
        'btnOrderingByColorAlphabet
        '
        Me.btnOrderingByColorAlphabet.Image = My.Resources.Resources.SortUpHS
        Me.btnOrderingByColorAlphabet.Location = New System.Drawing.Point(76, 20)
        Me.btnOrderingByColorAlphabet.Name = "btnOrderingByColorAlphabet"
        Me.btnOrderingByColorAlphabet.Size = New System.Drawing.Size(28, 28)
        Me.btnOrderingByColorAlphabet.TabIndex = 1
        Me.btnOrderingByColorAlphabet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnOrderingByColorAlphabet, "Ordering By Color && Alphabet")
        Me.btnOrderingByColorAlphabet.UseVisualStyleBackColor = True
        '
        'btnOrderingRegardnessGrayNode
        '
        Me.btnOrderingRegardnessGrayNode.Image = My.Resources.Resources.EditBrightContrastHS
        Me.btnOrderingRegardnessGrayNode.Location = New System.Drawing.Point(108, 20)
        Me.btnOrderingRegardnessGrayNode.Name = "btnOrderingRegardnessGrayNode"
        Me.btnOrderingRegardnessGrayNode.Size = New System.Drawing.Size(28, 28)
        Me.btnOrderingRegardnessGrayNode.TabIndex = 4
        Me.btnOrderingRegardnessGrayNode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnOrderingRegardnessGrayNode, "Ordering regardless gray node")
        Me.btnOrderingRegardnessGrayNode.UseVisualStyleBackColor = True
        '
        'btnChangeOrderByUpperrNode
        '
        Me.btnChangeOrderByUpperrNode.Image = My.Resources.Resources.FillUpHS
        Me.btnChangeOrderByUpperrNode.Location = New System.Drawing.Point(12, 20)
        Me.btnChangeOrderByUpperrNode.Name = "btnChangeOrderByUpperrNode"
        Me.btnChangeOrderByUpperrNode.Size = New System.Drawing.Size(28, 28)
        Me.btnChangeOrderByUpperrNode.TabIndex = 2
        Me.btnChangeOrderByUpperrNode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnChangeOrderByUpperrNode, "Change Order By Upper Node")
        Me.btnChangeOrderByUpperrNode.UseVisualStyleBackColor = True
        '
        'btnChangeOrderByButtomNode
        '
        Me.btnChangeOrderByButtomNode.Image = My.Resources.Resources.FillDownHS
        Me.btnChangeOrderByButtomNode.Location = New System.Drawing.Point(12, 51)
        Me.btnChangeOrderByButtomNode.Name = "btnChangeOrderByButtomNode"
        Me.btnChangeOrderByButtomNode.Size = New System.Drawing.Size(28, 28)
        Me.btnChangeOrderByButtomNode.TabIndex = 3
        Me.btnChangeOrderByButtomNode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnChangeOrderByButtomNode, "Change Order By Bottom Node")
        Me.btnChangeOrderByButtomNode.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.pnlGetVirtualType)
        Me.GroupBox8.Controls.Add(Me.btnAddProperty)
        Me.GroupBox8.Controls.Add(Me.cmbBoxGetPropertyId)
        Me.GroupBox8.Controls.Add(Me.txtBoxGetVirtual)
        Me.GroupBox8.Controls.Add(Me.btnGetProperty)
        Me.GroupBox8.Controls.Add(Me.cmbBoxGetPropertyData)
        Me.GroupBox8.Controls.Add(Me.txtBoxGetProperty)
        Me.GroupBox8.Controls.Add(Me.btnAddVirtual)
        Me.GroupBox8.Controls.Add(Me.cmbBoxNewNode_ValidDataId)
        Me.GroupBox8.Controls.Add(Me.txtBoxNewNode)
        Me.GroupBox8.Controls.Add(Me.btnAddNew_Child)
        Me.GroupBox8.Controls.Add(Me.btnGetVirtual)
        Me.GroupBox8.Controls.Add(Me.cmbBoxNewNode_ValidDataData)
        Me.GroupBox8.Location = New System.Drawing.Point(7, 42)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(795, 127)
        Me.GroupBox8.TabIndex = 64
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Add Items"
        '
        'pnlGetVirtualType
        '
        Me.pnlGetVirtualType.Controls.Add(Me.btnGetVirtualTypeNodeOK)
        Me.pnlGetVirtualType.Controls.Add(Me.rbtnGetVirtualOriginOfThisNode)
        Me.pnlGetVirtualType.Controls.Add(Me.rbtnGetVirtualThisNode)
        Me.pnlGetVirtualType.Controls.Add(Me.Label15)
        Me.pnlGetVirtualType.Location = New System.Drawing.Point(13, 98)
        Me.pnlGetVirtualType.Name = "pnlGetVirtualType"
        Me.pnlGetVirtualType.Size = New System.Drawing.Size(393, 23)
        Me.pnlGetVirtualType.TabIndex = 64
        Me.pnlGetVirtualType.Visible = False
        '
        'btnGetVirtualTypeNodeOK
        '
        Me.btnGetVirtualTypeNodeOK.Location = New System.Drawing.Point(351, 1)
        Me.btnGetVirtualTypeNodeOK.Name = "btnGetVirtualTypeNodeOK"
        Me.btnGetVirtualTypeNodeOK.Size = New System.Drawing.Size(33, 21)
        Me.btnGetVirtualTypeNodeOK.TabIndex = 3
        Me.btnGetVirtualTypeNodeOK.Text = "OK"
        Me.btnGetVirtualTypeNodeOK.UseVisualStyleBackColor = True
        '
        'rbtnGetVirtualOriginOfThisNode
        '
        Me.rbtnGetVirtualOriginOfThisNode.AutoSize = True
        Me.rbtnGetVirtualOriginOfThisNode.Location = New System.Drawing.Point(251, 4)
        Me.rbtnGetVirtualOriginOfThisNode.Name = "rbtnGetVirtualOriginOfThisNode"
        Me.rbtnGetVirtualOriginOfThisNode.Size = New System.Drawing.Size(94, 17)
        Me.rbtnGetVirtualOriginOfThisNode.TabIndex = 2
        Me.rbtnGetVirtualOriginOfThisNode.Text = "Origin of Node"
        Me.rbtnGetVirtualOriginOfThisNode.UseVisualStyleBackColor = True
        '
        'rbtnGetVirtualThisNode
        '
        Me.rbtnGetVirtualThisNode.AutoSize = True
        Me.rbtnGetVirtualThisNode.Checked = True
        Me.rbtnGetVirtualThisNode.Location = New System.Drawing.Point(175, 4)
        Me.rbtnGetVirtualThisNode.Name = "rbtnGetVirtualThisNode"
        Me.rbtnGetVirtualThisNode.Size = New System.Drawing.Size(72, 17)
        Me.rbtnGetVirtualThisNode.TabIndex = 1
        Me.rbtnGetVirtualThisNode.TabStop = True
        Me.rbtnGetVirtualThisNode.Text = "This Node"
        Me.rbtnGetVirtualThisNode.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(7, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(162, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "* This node is not an origin node"
        '
        'btnAddProperty
        '
        Me.btnAddProperty.Image = CType(resources.GetObject("btnAddProperty.Image"), System.Drawing.Image)
        Me.btnAddProperty.Location = New System.Drawing.Point(10, 49)
        Me.btnAddProperty.Name = "btnAddProperty"
        Me.btnAddProperty.Size = New System.Drawing.Size(29, 23)
        Me.btnAddProperty.TabIndex = 27
        Me.btnAddProperty.UseVisualStyleBackColor = True
        '
        'cmbBoxGetPropertyId
        '
        Me.cmbBoxGetPropertyId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxGetPropertyId.FormattingEnabled = True
        Me.cmbBoxGetPropertyId.Location = New System.Drawing.Point(317, 51)
        Me.cmbBoxGetPropertyId.Name = "cmbBoxGetPropertyId"
        Me.cmbBoxGetPropertyId.Size = New System.Drawing.Size(27, 21)
        Me.cmbBoxGetPropertyId.TabIndex = 63
        Me.cmbBoxGetPropertyId.Visible = False
        '
        'txtBoxGetVirtual
        '
        Me.txtBoxGetVirtual.Location = New System.Drawing.Point(160, 77)
        Me.txtBoxGetVirtual.Name = "txtBoxGetVirtual"
        Me.txtBoxGetVirtual.Size = New System.Drawing.Size(151, 21)
        Me.txtBoxGetVirtual.TabIndex = 26
        '
        'btnGetProperty
        '
        Me.btnGetProperty.Location = New System.Drawing.Point(50, 49)
        Me.btnGetProperty.Name = "btnGetProperty"
        Me.btnGetProperty.Size = New System.Drawing.Size(104, 23)
        Me.btnGetProperty.TabIndex = 19
        Me.btnGetProperty.Text = "Get Property"
        Me.btnGetProperty.UseVisualStyleBackColor = True
        '
        'cmbBoxGetPropertyData
        '
        Me.cmbBoxGetPropertyData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxGetPropertyData.FormattingEnabled = True
        Me.cmbBoxGetPropertyData.Location = New System.Drawing.Point(160, 51)
        Me.cmbBoxGetPropertyData.Name = "cmbBoxGetPropertyData"
        Me.cmbBoxGetPropertyData.Size = New System.Drawing.Size(151, 21)
        Me.cmbBoxGetPropertyData.TabIndex = 62
        Me.cmbBoxGetPropertyData.Visible = False
        '
        'txtBoxGetProperty
        '
        Me.txtBoxGetProperty.Location = New System.Drawing.Point(160, 51)
        Me.txtBoxGetProperty.Name = "txtBoxGetProperty"
        Me.txtBoxGetProperty.Size = New System.Drawing.Size(151, 21)
        Me.txtBoxGetProperty.TabIndex = 20
        '
        'btnAddVirtual
        '
        Me.btnAddVirtual.Image = CType(resources.GetObject("btnAddVirtual.Image"), System.Drawing.Image)
        Me.btnAddVirtual.Location = New System.Drawing.Point(10, 75)
        Me.btnAddVirtual.Name = "btnAddVirtual"
        Me.btnAddVirtual.Size = New System.Drawing.Size(29, 23)
        Me.btnAddVirtual.TabIndex = 28
        Me.btnAddVirtual.UseVisualStyleBackColor = True
        '
        'cmbBoxNewNode_ValidDataId
        '
        Me.cmbBoxNewNode_ValidDataId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxNewNode_ValidDataId.FormattingEnabled = True
        Me.cmbBoxNewNode_ValidDataId.Location = New System.Drawing.Point(317, 25)
        Me.cmbBoxNewNode_ValidDataId.Name = "cmbBoxNewNode_ValidDataId"
        Me.cmbBoxNewNode_ValidDataId.Size = New System.Drawing.Size(27, 21)
        Me.cmbBoxNewNode_ValidDataId.TabIndex = 61
        Me.cmbBoxNewNode_ValidDataId.Visible = False
        '
        'txtBoxNewNode
        '
        Me.txtBoxNewNode.Location = New System.Drawing.Point(50, 25)
        Me.txtBoxNewNode.Name = "txtBoxNewNode"
        Me.txtBoxNewNode.Size = New System.Drawing.Size(261, 21)
        Me.txtBoxNewNode.TabIndex = 59
        '
        'btnAddNew_Child
        '
        Me.btnAddNew_Child.Image = CType(resources.GetObject("btnAddNew_Child.Image"), System.Drawing.Image)
        Me.btnAddNew_Child.Location = New System.Drawing.Point(10, 23)
        Me.btnAddNew_Child.Name = "btnAddNew_Child"
        Me.btnAddNew_Child.Size = New System.Drawing.Size(29, 23)
        Me.btnAddNew_Child.TabIndex = 10
        Me.btnAddNew_Child.UseVisualStyleBackColor = True
        '
        'btnGetVirtual
        '
        Me.btnGetVirtual.Location = New System.Drawing.Point(50, 75)
        Me.btnGetVirtual.Name = "btnGetVirtual"
        Me.btnGetVirtual.Size = New System.Drawing.Size(104, 23)
        Me.btnGetVirtual.TabIndex = 25
        Me.btnGetVirtual.Text = "Get Virtual"
        Me.btnGetVirtual.UseVisualStyleBackColor = True
        '
        'cmbBoxNewNode_ValidDataData
        '
        Me.cmbBoxNewNode_ValidDataData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxNewNode_ValidDataData.FormattingEnabled = True
        Me.cmbBoxNewNode_ValidDataData.Location = New System.Drawing.Point(50, 25)
        Me.cmbBoxNewNode_ValidDataData.Name = "cmbBoxNewNode_ValidDataData"
        Me.cmbBoxNewNode_ValidDataData.Size = New System.Drawing.Size(261, 21)
        Me.cmbBoxNewNode_ValidDataData.TabIndex = 60
        Me.cmbBoxNewNode_ValidDataData.Visible = False
        '
        'chBoxMultiSelectModeForTree
        '
        Me.chBoxMultiSelectModeForTree.AutoSize = True
        Me.chBoxMultiSelectModeForTree.Location = New System.Drawing.Point(7, 19)
        Me.chBoxMultiSelectModeForTree.Name = "chBoxMultiSelectModeForTree"
        Me.chBoxMultiSelectModeForTree.Size = New System.Drawing.Size(109, 17)
        Me.chBoxMultiSelectModeForTree.TabIndex = 15
        Me.chBoxMultiSelectModeForTree.Text = "Multi Select Mode"
        Me.chBoxMultiSelectModeForTree.UseVisualStyleBackColor = True
        '
        'gBoxSelectedNode
        '
        Me.gBoxSelectedNode.Controls.Add(Me.btnAdvancedSelectedNode)
        Me.gBoxSelectedNode.Controls.Add(Me.pnlAdvancedselectedNode)
        Me.gBoxSelectedNode.Controls.Add(Me.chBoxSelectedNodeIsRealObject)
        Me.gBoxSelectedNode.Controls.Add(Me.txtBoxSelectedNodeOrder)
        Me.gBoxSelectedNode.Controls.Add(Me.Label5)
        Me.gBoxSelectedNode.Controls.Add(Me.chBoxSelectedNodeNoActive)
        Me.gBoxSelectedNode.Controls.Add(Me.Label7)
        Me.gBoxSelectedNode.Controls.Add(Me.txtBoxSelectedNodeDate)
        Me.gBoxSelectedNode.Controls.Add(Me.pnlSelectedNodeColor2)
        Me.gBoxSelectedNode.Controls.Add(Me.pnlSelectedNodeColor1)
        Me.gBoxSelectedNode.Controls.Add(Me.txtBoxSelectedNodeData)
        Me.gBoxSelectedNode.Controls.Add(Me.txtBoxSelectedNodeID)
        Me.gBoxSelectedNode.Controls.Add(Me.Label11)
        Me.gBoxSelectedNode.Controls.Add(Me.Label12)
        Me.gBoxSelectedNode.Controls.Add(Me.btnClearSelectedNode)
        Me.gBoxSelectedNode.Controls.Add(Me.btnRedoSelected)
        Me.gBoxSelectedNode.Controls.Add(Me.txtBoxSelectedNodeData_Next)
        Me.gBoxSelectedNode.Controls.Add(Me.btnUndoSelected)
        Me.gBoxSelectedNode.Controls.Add(Me.txtBoxSelectedNodeData_Previeus)
        Me.gBoxSelectedNode.Controls.Add(Me.btnFindInTree)
        Me.gBoxSelectedNode.Location = New System.Drawing.Point(7, 314)
        Me.gBoxSelectedNode.Name = "gBoxSelectedNode"
        Me.gBoxSelectedNode.Size = New System.Drawing.Size(795, 222)
        Me.gBoxSelectedNode.TabIndex = 14
        Me.gBoxSelectedNode.TabStop = False
        Me.gBoxSelectedNode.Text = "selected Node"
        '
        'btnAdvancedSelectedNode
        '
        Me.btnAdvancedSelectedNode.Image = My.Resources.Resources.ExpandSpaceHS
        Me.btnAdvancedSelectedNode.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdvancedSelectedNode.Location = New System.Drawing.Point(164, 18)
        Me.btnAdvancedSelectedNode.Name = "btnAdvancedSelectedNode"
        Me.btnAdvancedSelectedNode.Size = New System.Drawing.Size(81, 28)
        Me.btnAdvancedSelectedNode.TabIndex = 59
        Me.btnAdvancedSelectedNode.Text = "Advanced"
        Me.btnAdvancedSelectedNode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdvancedSelectedNode.UseVisualStyleBackColor = True
        '
        'pnlAdvancedselectedNode
        '
        Me.pnlAdvancedselectedNode.Controls.Add(Me.Label3)
        Me.pnlAdvancedselectedNode.Controls.Add(Me.Label4)
        Me.pnlAdvancedselectedNode.Controls.Add(Me.txtBoxSelectedNodeMainPointerPath)
        Me.pnlAdvancedselectedNode.Controls.Add(Me.txtBoxSelectedNodeMasterPointer)
        Me.pnlAdvancedselectedNode.Controls.Add(Me.txtBoxSelectedNodePropertyPointerPath)
        Me.pnlAdvancedselectedNode.Controls.Add(Me.txtBoxSelectedNodePropertyPointer)
        Me.pnlAdvancedselectedNode.Controls.Add(Me.txtBoxSelectedNodeMasterPointerPath)
        Me.pnlAdvancedselectedNode.Controls.Add(Me.Label6)
        Me.pnlAdvancedselectedNode.Controls.Add(Me.txtBoxSelectedNodeMainPointer)
        Me.pnlAdvancedselectedNode.Controls.Add(Me.Label8)
        Me.pnlAdvancedselectedNode.Controls.Add(Me.Label10)
        Me.pnlAdvancedselectedNode.Controls.Add(Me.Label1)
        Me.pnlAdvancedselectedNode.Location = New System.Drawing.Point(348, 40)
        Me.pnlAdvancedselectedNode.Name = "pnlAdvancedselectedNode"
        Me.pnlAdvancedselectedNode.Size = New System.Drawing.Size(441, 165)
        Me.pnlAdvancedselectedNode.TabIndex = 65
        Me.pnlAdvancedselectedNode.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "MasterPointer"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "PropertyPointer"
        '
        'txtBoxSelectedNodeMainPointerPath
        '
        Me.txtBoxSelectedNodeMainPointerPath.Location = New System.Drawing.Point(117, 134)
        Me.txtBoxSelectedNodeMainPointerPath.Name = "txtBoxSelectedNodeMainPointerPath"
        Me.txtBoxSelectedNodeMainPointerPath.ReadOnly = True
        Me.txtBoxSelectedNodeMainPointerPath.Size = New System.Drawing.Size(311, 21)
        Me.txtBoxSelectedNodeMainPointerPath.TabIndex = 57
        '
        'txtBoxSelectedNodeMasterPointer
        '
        Me.txtBoxSelectedNodeMasterPointer.Location = New System.Drawing.Point(117, 9)
        Me.txtBoxSelectedNodeMasterPointer.Name = "txtBoxSelectedNodeMasterPointer"
        Me.txtBoxSelectedNodeMasterPointer.ReadOnly = True
        Me.txtBoxSelectedNodeMasterPointer.Size = New System.Drawing.Size(311, 21)
        Me.txtBoxSelectedNodeMasterPointer.TabIndex = 41
        '
        'txtBoxSelectedNodePropertyPointerPath
        '
        Me.txtBoxSelectedNodePropertyPointerPath.Location = New System.Drawing.Point(117, 84)
        Me.txtBoxSelectedNodePropertyPointerPath.Name = "txtBoxSelectedNodePropertyPointerPath"
        Me.txtBoxSelectedNodePropertyPointerPath.ReadOnly = True
        Me.txtBoxSelectedNodePropertyPointerPath.Size = New System.Drawing.Size(311, 21)
        Me.txtBoxSelectedNodePropertyPointerPath.TabIndex = 56
        '
        'txtBoxSelectedNodePropertyPointer
        '
        Me.txtBoxSelectedNodePropertyPointer.Location = New System.Drawing.Point(117, 59)
        Me.txtBoxSelectedNodePropertyPointer.Name = "txtBoxSelectedNodePropertyPointer"
        Me.txtBoxSelectedNodePropertyPointer.ReadOnly = True
        Me.txtBoxSelectedNodePropertyPointer.Size = New System.Drawing.Size(311, 21)
        Me.txtBoxSelectedNodePropertyPointer.TabIndex = 42
        '
        'txtBoxSelectedNodeMasterPointerPath
        '
        Me.txtBoxSelectedNodeMasterPointerPath.Location = New System.Drawing.Point(117, 34)
        Me.txtBoxSelectedNodeMasterPointerPath.Name = "txtBoxSelectedNodeMasterPointerPath"
        Me.txtBoxSelectedNodeMasterPointerPath.ReadOnly = True
        Me.txtBoxSelectedNodeMasterPointerPath.Size = New System.Drawing.Size(311, 21)
        Me.txtBoxSelectedNodeMasterPointerPath.TabIndex = 55
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 44
        Me.Label6.Text = "MainPointer"
        '
        'txtBoxSelectedNodeMainPointer
        '
        Me.txtBoxSelectedNodeMainPointer.Location = New System.Drawing.Point(117, 109)
        Me.txtBoxSelectedNodeMainPointer.Name = "txtBoxSelectedNodeMainPointer"
        Me.txtBoxSelectedNodeMainPointer.ReadOnly = True
        Me.txtBoxSelectedNodeMainPointer.Size = New System.Drawing.Size(311, 21)
        Me.txtBoxSelectedNodeMainPointer.TabIndex = 45
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 37)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(99, 13)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "MasterPointer Path"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 137)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 13)
        Me.Label10.TabIndex = 54
        Me.Label10.Text = "MainPointer Path"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 13)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "PropertyPointer Path"
        '
        'chBoxSelectedNodeIsRealObject
        '
        Me.chBoxSelectedNodeIsRealObject.AutoSize = True
        Me.chBoxSelectedNodeIsRealObject.Location = New System.Drawing.Point(164, 188)
        Me.chBoxSelectedNodeIsRealObject.Name = "chBoxSelectedNodeIsRealObject"
        Me.chBoxSelectedNodeIsRealObject.Size = New System.Drawing.Size(94, 17)
        Me.chBoxSelectedNodeIsRealObject.TabIndex = 58
        Me.chBoxSelectedNodeIsRealObject.Text = "Is Real Object"
        Me.chBoxSelectedNodeIsRealObject.UseVisualStyleBackColor = True
        '
        'txtBoxSelectedNodeOrder
        '
        Me.txtBoxSelectedNodeOrder.Location = New System.Drawing.Point(76, 132)
        Me.txtBoxSelectedNodeOrder.Name = "txtBoxSelectedNodeOrder"
        Me.txtBoxSelectedNodeOrder.Size = New System.Drawing.Size(253, 21)
        Me.txtBoxSelectedNodeOrder.TabIndex = 43
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "Order"
        '
        'chBoxSelectedNodeNoActive
        '
        Me.chBoxSelectedNodeNoActive.AutoSize = True
        Me.chBoxSelectedNodeNoActive.Location = New System.Drawing.Point(76, 188)
        Me.chBoxSelectedNodeNoActive.Name = "chBoxSelectedNodeNoActive"
        Me.chBoxSelectedNodeNoActive.Size = New System.Drawing.Size(68, 17)
        Me.chBoxSelectedNodeNoActive.TabIndex = 46
        Me.chBoxSelectedNodeNoActive.Text = "noActive"
        Me.chBoxSelectedNodeNoActive.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 49
        Me.Label7.Text = "Date"
        '
        'txtBoxSelectedNodeDate
        '
        Me.txtBoxSelectedNodeDate.Location = New System.Drawing.Point(76, 157)
        Me.txtBoxSelectedNodeDate.Name = "txtBoxSelectedNodeDate"
        Me.txtBoxSelectedNodeDate.ReadOnly = True
        Me.txtBoxSelectedNodeDate.Size = New System.Drawing.Size(253, 21)
        Me.txtBoxSelectedNodeDate.TabIndex = 51
        '
        'pnlSelectedNodeColor2
        '
        Me.pnlSelectedNodeColor2.Location = New System.Drawing.Point(47, 184)
        Me.pnlSelectedNodeColor2.Name = "pnlSelectedNodeColor2"
        Me.pnlSelectedNodeColor2.Size = New System.Drawing.Size(22, 21)
        Me.pnlSelectedNodeColor2.TabIndex = 50
        '
        'pnlSelectedNodeColor1
        '
        Me.pnlSelectedNodeColor1.Location = New System.Drawing.Point(10, 184)
        Me.pnlSelectedNodeColor1.Name = "pnlSelectedNodeColor1"
        Me.pnlSelectedNodeColor1.Size = New System.Drawing.Size(34, 21)
        Me.pnlSelectedNodeColor1.TabIndex = 48
        '
        'txtBoxSelectedNodeData
        '
        Me.txtBoxSelectedNodeData.Location = New System.Drawing.Point(76, 74)
        Me.txtBoxSelectedNodeData.Name = "txtBoxSelectedNodeData"
        Me.txtBoxSelectedNodeData.Size = New System.Drawing.Size(253, 55)
        Me.txtBoxSelectedNodeData.TabIndex = 47
        Me.txtBoxSelectedNodeData.Text = ""
        '
        'txtBoxSelectedNodeID
        '
        Me.txtBoxSelectedNodeID.Location = New System.Drawing.Point(76, 49)
        Me.txtBoxSelectedNodeID.Name = "txtBoxSelectedNodeID"
        Me.txtBoxSelectedNodeID.ReadOnly = True
        Me.txtBoxSelectedNodeID.Size = New System.Drawing.Size(253, 21)
        Me.txtBoxSelectedNodeID.TabIndex = 40
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 13)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Data"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 54)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 13)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "ID"
        '
        'btnClearSelectedNode
        '
        Me.btnClearSelectedNode.Image = CType(resources.GetObject("btnClearSelectedNode.Image"), System.Drawing.Image)
        Me.btnClearSelectedNode.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClearSelectedNode.Location = New System.Drawing.Point(109, 18)
        Me.btnClearSelectedNode.Name = "btnClearSelectedNode"
        Me.btnClearSelectedNode.Size = New System.Drawing.Size(49, 28)
        Me.btnClearSelectedNode.TabIndex = 34
        Me.btnClearSelectedNode.Text = "Clear"
        Me.btnClearSelectedNode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClearSelectedNode.UseVisualStyleBackColor = True
        '
        'btnRedoSelected
        '
        Me.btnRedoSelected.Enabled = False
        Me.btnRedoSelected.Image = CType(resources.GetObject("btnRedoSelected.Image"), System.Drawing.Image)
        Me.btnRedoSelected.Location = New System.Drawing.Point(76, 18)
        Me.btnRedoSelected.Name = "btnRedoSelected"
        Me.btnRedoSelected.Size = New System.Drawing.Size(28, 28)
        Me.btnRedoSelected.TabIndex = 33
        Me.btnRedoSelected.UseVisualStyleBackColor = True
        '
        'txtBoxSelectedNodeData_Next
        '
        Me.txtBoxSelectedNodeData_Next.ContextMenuStrip = Me.ContextMenuStrip3
        Me.txtBoxSelectedNodeData_Next.Location = New System.Drawing.Point(291, 23)
        Me.txtBoxSelectedNodeData_Next.Name = "txtBoxSelectedNodeData_Next"
        Me.txtBoxSelectedNodeData_Next.ReadOnly = True
        Me.txtBoxSelectedNodeData_Next.Size = New System.Drawing.Size(27, 20)
        Me.txtBoxSelectedNodeData_Next.TabIndex = 32
        Me.txtBoxSelectedNodeData_Next.Text = ""
        Me.txtBoxSelectedNodeData_Next.Visible = False
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearToolStripMenuItem})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(102, 26)
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Image = CType(resources.GetObject("ClearToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(101, 22)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'btnUndoSelected
        '
        Me.btnUndoSelected.Enabled = False
        Me.btnUndoSelected.Image = CType(resources.GetObject("btnUndoSelected.Image"), System.Drawing.Image)
        Me.btnUndoSelected.Location = New System.Drawing.Point(43, 18)
        Me.btnUndoSelected.Name = "btnUndoSelected"
        Me.btnUndoSelected.Size = New System.Drawing.Size(28, 28)
        Me.btnUndoSelected.TabIndex = 31
        Me.btnUndoSelected.UseVisualStyleBackColor = True
        '
        'txtBoxSelectedNodeData_Previeus
        '
        Me.txtBoxSelectedNodeData_Previeus.ContextMenuStrip = Me.ContextMenuStrip3
        Me.txtBoxSelectedNodeData_Previeus.Location = New System.Drawing.Point(262, 23)
        Me.txtBoxSelectedNodeData_Previeus.Name = "txtBoxSelectedNodeData_Previeus"
        Me.txtBoxSelectedNodeData_Previeus.ReadOnly = True
        Me.txtBoxSelectedNodeData_Previeus.Size = New System.Drawing.Size(27, 20)
        Me.txtBoxSelectedNodeData_Previeus.TabIndex = 30
        Me.txtBoxSelectedNodeData_Previeus.Text = ""
        Me.txtBoxSelectedNodeData_Previeus.Visible = False
        '
        'btnFindInTree
        '
        Me.btnFindInTree.Image = CType(resources.GetObject("btnFindInTree.Image"), System.Drawing.Image)
        Me.btnFindInTree.Location = New System.Drawing.Point(10, 18)
        Me.btnFindInTree.Name = "btnFindInTree"
        Me.btnFindInTree.Size = New System.Drawing.Size(28, 28)
        Me.btnFindInTree.TabIndex = 29
        Me.btnFindInTree.UseVisualStyleBackColor = True
        '
        'tPageSearch
        '
        Me.tPageSearch.Controls.Add(Me.TableLayoutPanel37)
        Me.tPageSearch.Location = New System.Drawing.Point(4, 40)
        Me.tPageSearch.Name = "tPageSearch"
        Me.tPageSearch.Padding = New System.Windows.Forms.Padding(3)
        Me.tPageSearch.Size = New System.Drawing.Size(807, 605)
        Me.tPageSearch.TabIndex = 6
        Me.tPageSearch.Text = "Search"
        Me.tPageSearch.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel37
        '
        Me.TableLayoutPanel37.ColumnCount = 2
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 286.0!))
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel37.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel37.Controls.Add(Me.TableLayoutPanel38, 1, 0)
        Me.TableLayoutPanel37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel37.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel37.Name = "TableLayoutPanel37"
        Me.TableLayoutPanel37.RowCount = 1
        Me.TableLayoutPanel37.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel37.Size = New System.Drawing.Size(801, 599)
        Me.TableLayoutPanel37.TabIndex = 18
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel6)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(270, 538)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.UcDGVSearch, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel8, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(264, 518)
        Me.TableLayoutPanel6.TabIndex = 14
        '
        'UcDGVSearch
        '
        Me.UcDGVSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVSearch.Location = New System.Drawing.Point(3, 37)
        Me.UcDGVSearch.Name = "UcDGVSearch"
        Me.UcDGVSearch.Size = New System.Drawing.Size(258, 478)
        Me.UcDGVSearch.TabIndex = 19
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.txtBoxDataToSearch)
        Me.Panel8.Controls.Add(Me.btnSearch)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(3, 3)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(258, 28)
        Me.Panel8.TabIndex = 18
        '
        'txtBoxDataToSearch
        '
        Me.txtBoxDataToSearch.Location = New System.Drawing.Point(3, 3)
        Me.txtBoxDataToSearch.Name = "txtBoxDataToSearch"
        Me.txtBoxDataToSearch.Size = New System.Drawing.Size(218, 23)
        Me.txtBoxDataToSearch.TabIndex = 19
        Me.txtBoxDataToSearch.Text = ""
        '
        'btnSearch
        '
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.Location = New System.Drawing.Point(227, 3)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(28, 23)
        Me.btnSearch.TabIndex = 16
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel38
        '
        Me.TableLayoutPanel38.ColumnCount = 1
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel38.Controls.Add(Me.UcDGVAllBlueNodes, 0, 1)
        Me.TableLayoutPanel38.Controls.Add(Me.UcDGVAllRedNodes, 0, 3)
        Me.TableLayoutPanel38.Controls.Add(Me.btnGettAllBlueNodes, 0, 0)
        Me.TableLayoutPanel38.Controls.Add(Me.btnGettAllRedNodes, 0, 2)
        Me.TableLayoutPanel38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel38.Location = New System.Drawing.Point(289, 3)
        Me.TableLayoutPanel38.Name = "TableLayoutPanel38"
        Me.TableLayoutPanel38.RowCount = 4
        Me.TableLayoutPanel38.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel38.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel38.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel38.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel38.Size = New System.Drawing.Size(509, 593)
        Me.TableLayoutPanel38.TabIndex = 16
        '
        'UcDGVAllBlueNodes
        '
        Me.UcDGVAllBlueNodes.Location = New System.Drawing.Point(3, 33)
        Me.UcDGVAllBlueNodes.Name = "UcDGVAllBlueNodes"
        Me.UcDGVAllBlueNodes.Size = New System.Drawing.Size(242, 200)
        Me.UcDGVAllBlueNodes.TabIndex = 16
        '
        'UcDGVAllRedNodes
        '
        Me.UcDGVAllRedNodes.Location = New System.Drawing.Point(3, 329)
        Me.UcDGVAllRedNodes.Name = "UcDGVAllRedNodes"
        Me.UcDGVAllRedNodes.Size = New System.Drawing.Size(242, 200)
        Me.UcDGVAllRedNodes.TabIndex = 17
        '
        'btnGettAllBlueNodes
        '
        Me.btnGettAllBlueNodes.Location = New System.Drawing.Point(3, 3)
        Me.btnGettAllBlueNodes.Name = "btnGettAllBlueNodes"
        Me.btnGettAllBlueNodes.Size = New System.Drawing.Size(95, 23)
        Me.btnGettAllBlueNodes.TabIndex = 18
        Me.btnGettAllBlueNodes.Text = "All Blue Nodes"
        Me.btnGettAllBlueNodes.UseVisualStyleBackColor = True
        '
        'btnGettAllRedNodes
        '
        Me.btnGettAllRedNodes.Location = New System.Drawing.Point(3, 299)
        Me.btnGettAllRedNodes.Name = "btnGettAllRedNodes"
        Me.btnGettAllRedNodes.Size = New System.Drawing.Size(95, 23)
        Me.btnGettAllRedNodes.TabIndex = 19
        Me.btnGettAllRedNodes.Text = "All Red Nodes"
        Me.btnGettAllRedNodes.UseVisualStyleBackColor = True
        '
        'tPageParentChildren
        '
        Me.tPageParentChildren.Controls.Add(Me.UcParentChildren1)
        Me.tPageParentChildren.Location = New System.Drawing.Point(4, 40)
        Me.tPageParentChildren.Name = "tPageParentChildren"
        Me.tPageParentChildren.Padding = New System.Windows.Forms.Padding(3)
        Me.tPageParentChildren.Size = New System.Drawing.Size(807, 605)
        Me.tPageParentChildren.TabIndex = 5
        Me.tPageParentChildren.Text = "Parent-Children"
        Me.tPageParentChildren.UseVisualStyleBackColor = True
        '
        'UcParentChildren1
        '
        Me.UcParentChildren1.Location = New System.Drawing.Point(21, 26)
        Me.UcParentChildren1.Name = "UcParentChildren1"
        Me.UcParentChildren1.Size = New System.Drawing.Size(313, 364)
        Me.UcParentChildren1.TabIndex = 0
        '
        'tPageMasterDetail
        '
        Me.tPageMasterDetail.BackColor = System.Drawing.Color.Transparent
        Me.tPageMasterDetail.Controls.Add(Me.TableLayoutPanel14)
        Me.tPageMasterDetail.Location = New System.Drawing.Point(4, 40)
        Me.tPageMasterDetail.Name = "tPageMasterDetail"
        Me.tPageMasterDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.tPageMasterDetail.Size = New System.Drawing.Size(807, 605)
        Me.tPageMasterDetail.TabIndex = 0
        Me.tPageMasterDetail.Text = "Master-Detail"
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.gBoxMasterOf, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.gBoxDetailOf, 1, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(801, 599)
        Me.TableLayoutPanel14.TabIndex = 7
        '
        'gBoxMasterOf
        '
        Me.gBoxMasterOf.Controls.Add(Me.TableLayoutPanel3)
        Me.gBoxMasterOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gBoxMasterOf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gBoxMasterOf.Location = New System.Drawing.Point(3, 3)
        Me.gBoxMasterOf.Name = "gBoxMasterOf"
        Me.gBoxMasterOf.Size = New System.Drawing.Size(394, 593)
        Me.gBoxMasterOf.TabIndex = 5
        Me.gBoxMasterOf.TabStop = False
    End Sub

End Class
