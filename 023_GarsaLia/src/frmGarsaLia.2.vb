Partial Class frmGarsaLia
    Inherits System.Windows.Forms.Form


#Region "Legacy Designer Code"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()


        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGarsaLia))
        Me.gBoxDetailOfPropertyRelationOf.Text = "DetailOfRelationOf"
        Me.TableLayoutPanel13.ColumnCount = 1
        Me.TableLayoutPanel13.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.Panel20, 0, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.Panel21, 0, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 2
        Me.TableLayoutPanel13.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(389, 150)
        Me.TableLayoutPanel13.TabIndex = 1
        '
        'Panel20
        '
        Me.Panel20.Controls.Add(Me.UcDGVDetailOfRelationOf)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel20.Location = New System.Drawing.Point(3, 33)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(383, 114)
        Me.Panel20.TabIndex = 2
        '
        'UcDGVDetailOfRelationOf
        '
        Me.UcDGVDetailOfRelationOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVDetailOfRelationOf.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVDetailOfRelationOf.Name = "UcDGVDetailOfRelationOf"
        Me.UcDGVDetailOfRelationOf.Size = New System.Drawing.Size(383, 114)
        Me.UcDGVDetailOfRelationOf.TabIndex = 1
        '
        'Panel21
        '
        Me.Panel21.Controls.Add(Me.btnDetailOfPropertyRelationOf)
        Me.Panel21.Controls.Add(Me.btnRefreshDetailOfPropertyRelationOf)
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel21.Location = New System.Drawing.Point(3, 3)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(383, 24)
        Me.Panel21.TabIndex = 0
        '
        'btnDetailOfPropertyRelationOf
        '
        Me.btnDetailOfPropertyRelationOf.ForeColor = System.Drawing.Color.Goldenrod
        Me.btnDetailOfPropertyRelationOf.Image = CType(resources.GetObject("btnDetailOfPropertyRelationOf.Image"), System.Drawing.Image)
        Me.btnDetailOfPropertyRelationOf.Location = New System.Drawing.Point(0, 0)
        Me.btnDetailOfPropertyRelationOf.Name = "btnDetailOfPropertyRelationOf"
        Me.btnDetailOfPropertyRelationOf.Size = New System.Drawing.Size(34, 23)
        Me.btnDetailOfPropertyRelationOf.TabIndex = 12
        Me.btnDetailOfPropertyRelationOf.UseVisualStyleBackColor = True
        '
        'btnRefreshDetailOfPropertyRelationOf
        '
        Me.btnRefreshDetailOfPropertyRelationOf.Image = CType(resources.GetObject("btnRefreshDetailOfPropertyRelationOf.Image"), System.Drawing.Image)
        Me.btnRefreshDetailOfPropertyRelationOf.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshDetailOfPropertyRelationOf.Name = "btnRefreshDetailOfPropertyRelationOf"
        Me.btnRefreshDetailOfPropertyRelationOf.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshDetailOfPropertyRelationOf.TabIndex = 15
        Me.btnRefreshDetailOfPropertyRelationOf.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnGetSecondIdInRelation)
        Me.Panel2.Controls.Add(Me.txtBoxSecondIdWithRelation)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 214)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(394, 29)
        Me.Panel2.TabIndex = 14
        '
        'btnGetSecondIdInRelation
        '
        Me.btnGetSecondIdInRelation.Location = New System.Drawing.Point(3, 3)
        Me.btnGetSecondIdInRelation.Name = "btnGetSecondIdInRelation"
        Me.btnGetSecondIdInRelation.Size = New System.Drawing.Size(87, 23)
        Me.btnGetSecondIdInRelation.TabIndex = 18
        Me.btnGetSecondIdInRelation.Text = "Get Second Id"
        Me.btnGetSecondIdInRelation.UseVisualStyleBackColor = True
        '
        'txtBoxSecondIdWithRelation
        '
        Me.txtBoxSecondIdWithRelation.Location = New System.Drawing.Point(96, 5)
        Me.txtBoxSecondIdWithRelation.Name = "txtBoxSecondIdWithRelation"
        Me.txtBoxSecondIdWithRelation.Size = New System.Drawing.Size(161, 21)
        Me.txtBoxSecondIdWithRelation.TabIndex = 17
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TableLayoutPanel17)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox7.Location = New System.Drawing.Point(3, 249)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(394, 170)
        Me.GroupBox7.TabIndex = 12
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "InRelationAsMaster"
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.ColumnCount = 1
        Me.TableLayoutPanel17.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.Panel35, 0, 1)
        Me.TableLayoutPanel17.Controls.Add(Me.Panel36, 0, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 2
        Me.TableLayoutPanel17.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel17.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(388, 150)
        Me.TableLayoutPanel17.TabIndex = 1
        '
        'Panel35
        '
        Me.Panel35.Controls.Add(Me.UcDGVInRelationAsMaster)
        Me.Panel35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel35.Location = New System.Drawing.Point(3, 33)
        Me.Panel35.Name = "Panel35"
        Me.Panel35.Size = New System.Drawing.Size(382, 114)
        Me.Panel35.TabIndex = 2
        '
        'UcDGVInRelationAsMaster
        '
        Me.UcDGVInRelationAsMaster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVInRelationAsMaster.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVInRelationAsMaster.Name = "UcDGVInRelationAsMaster"
        Me.UcDGVInRelationAsMaster.Size = New System.Drawing.Size(382, 114)
        Me.UcDGVInRelationAsMaster.TabIndex = 1
        '
        'Panel36
        '
        Me.Panel36.Controls.Add(Me.btnRefreshInRelationAsMaster)
        Me.Panel36.Controls.Add(Me.btnInRelationAsMaster)
        Me.Panel36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel36.Location = New System.Drawing.Point(3, 3)
        Me.Panel36.Name = "Panel36"
        Me.Panel36.Size = New System.Drawing.Size(382, 24)
        Me.Panel36.TabIndex = 0
        '
        'btnRefreshInRelationAsMaster
        '
        Me.btnRefreshInRelationAsMaster.Image = CType(resources.GetObject("btnRefreshInRelationAsMaster.Image"), System.Drawing.Image)
        Me.btnRefreshInRelationAsMaster.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshInRelationAsMaster.Name = "btnRefreshInRelationAsMaster"
        Me.btnRefreshInRelationAsMaster.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshInRelationAsMaster.TabIndex = 15
        Me.btnRefreshInRelationAsMaster.UseVisualStyleBackColor = True
        '
        'btnInRelationAsMaster
        '
        Me.btnInRelationAsMaster.ForeColor = System.Drawing.Color.Goldenrod
        Me.btnInRelationAsMaster.Image = CType(resources.GetObject("btnInRelationAsMaster.Image"), System.Drawing.Image)
        Me.btnInRelationAsMaster.Location = New System.Drawing.Point(0, 0)
        Me.btnInRelationAsMaster.Name = "btnInRelationAsMaster"
        Me.btnInRelationAsMaster.Size = New System.Drawing.Size(34, 23)
        Me.btnInRelationAsMaster.TabIndex = 12
        Me.btnInRelationAsMaster.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.TableLayoutPanel31)
        Me.GroupBox12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox12.Location = New System.Drawing.Point(403, 249)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(395, 170)
        Me.GroupBox12.TabIndex = 15
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "InRelationAsDetail"
        '
        'TableLayoutPanel31
        '
        Me.TableLayoutPanel31.ColumnCount = 1
        Me.TableLayoutPanel31.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel31.Controls.Add(Me.Panel27, 0, 1)
        Me.TableLayoutPanel31.Controls.Add(Me.Panel28, 0, 0)
        Me.TableLayoutPanel31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel31.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel31.Name = "TableLayoutPanel31"
        Me.TableLayoutPanel31.RowCount = 2
        Me.TableLayoutPanel31.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel31.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel31.Size = New System.Drawing.Size(389, 150)
        Me.TableLayoutPanel31.TabIndex = 1
        '
        'Panel27
        '
        Me.Panel27.Controls.Add(Me.UcDGVInRelationAsDetail)
        Me.Panel27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel27.Location = New System.Drawing.Point(3, 33)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(383, 114)
        Me.Panel27.TabIndex = 2
        '
        'UcDGVInRelationAsDetail
        '
        Me.UcDGVInRelationAsDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVInRelationAsDetail.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVInRelationAsDetail.Name = "UcDGVInRelationAsDetail"
        Me.UcDGVInRelationAsDetail.Size = New System.Drawing.Size(383, 114)
        Me.UcDGVInRelationAsDetail.TabIndex = 1
        '
        'Panel28
        '
        Me.Panel28.Controls.Add(Me.btnRefreshInRelationAsDetail)
        Me.Panel28.Controls.Add(Me.btnInRelationAsDetail)
        Me.Panel28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel28.Location = New System.Drawing.Point(3, 3)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(383, 24)
        Me.Panel28.TabIndex = 0
        '
        'btnRefreshInRelationAsDetail
        '
        Me.btnRefreshInRelationAsDetail.Image = CType(resources.GetObject("btnRefreshInRelationAsDetail.Image"), System.Drawing.Image)
        Me.btnRefreshInRelationAsDetail.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshInRelationAsDetail.Name = "btnRefreshInRelationAsDetail"
        Me.btnRefreshInRelationAsDetail.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshInRelationAsDetail.TabIndex = 15
        Me.btnRefreshInRelationAsDetail.UseVisualStyleBackColor = True
        '
        'btnInRelationAsDetail
        '
        Me.btnInRelationAsDetail.ForeColor = System.Drawing.Color.Goldenrod
        Me.btnInRelationAsDetail.Image = CType(resources.GetObject("btnInRelationAsDetail.Image"), System.Drawing.Image)
        Me.btnInRelationAsDetail.Location = New System.Drawing.Point(0, 0)
        Me.btnInRelationAsDetail.Name = "btnInRelationAsDetail"
        Me.btnInRelationAsDetail.Size = New System.Drawing.Size(34, 23)
        Me.btnInRelationAsDetail.TabIndex = 12
        Me.btnInRelationAsDetail.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TableLayoutPanel16)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Location = New System.Drawing.Point(3, 425)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(394, 171)
        Me.GroupBox6.TabIndex = 13
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "RelationOfAsMaster"
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 1
        Me.TableLayoutPanel16.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.Panel33, 0, 1)
        Me.TableLayoutPanel16.Controls.Add(Me.Panel34, 0, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 2
        Me.TableLayoutPanel16.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(388, 151)
        Me.TableLayoutPanel16.TabIndex = 1
        '
        'Panel33
        '
        Me.Panel33.Controls.Add(Me.UcDGVRelationOfAsMaster)
        Me.Panel33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel33.Location = New System.Drawing.Point(3, 33)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Size = New System.Drawing.Size(382, 115)
        Me.Panel33.TabIndex = 2
        '
        'UcDGVRelationOfAsMaster
        '
        Me.UcDGVRelationOfAsMaster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVRelationOfAsMaster.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVRelationOfAsMaster.Name = "UcDGVRelationOfAsMaster"
        Me.UcDGVRelationOfAsMaster.Size = New System.Drawing.Size(382, 115)
        Me.UcDGVRelationOfAsMaster.TabIndex = 1
        '
        'Panel34
        '
        Me.Panel34.Controls.Add(Me.btnRefreshRelationOfAsMaster)
        Me.Panel34.Controls.Add(Me.btnRelationOfAsMaster)
        Me.Panel34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel34.Location = New System.Drawing.Point(3, 3)
        Me.Panel34.Name = "Panel34"
        Me.Panel34.Size = New System.Drawing.Size(382, 24)
        Me.Panel34.TabIndex = 0
        '
        'btnRefreshRelationOfAsMaster
        '
        Me.btnRefreshRelationOfAsMaster.Image = CType(resources.GetObject("btnRefreshRelationOfAsMaster.Image"), System.Drawing.Image)
        Me.btnRefreshRelationOfAsMaster.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshRelationOfAsMaster.Name = "btnRefreshRelationOfAsMaster"
        Me.btnRefreshRelationOfAsMaster.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshRelationOfAsMaster.TabIndex = 15
        Me.btnRefreshRelationOfAsMaster.UseVisualStyleBackColor = True
        '
        'btnRelationOfAsMaster
        '
        Me.btnRelationOfAsMaster.ForeColor = System.Drawing.Color.Goldenrod
        Me.btnRelationOfAsMaster.Image = CType(resources.GetObject("btnRelationOfAsMaster.Image"), System.Drawing.Image)
        Me.btnRelationOfAsMaster.Location = New System.Drawing.Point(0, 0)
        Me.btnRelationOfAsMaster.Name = "btnRelationOfAsMaster"
        Me.btnRelationOfAsMaster.Size = New System.Drawing.Size(34, 23)
        Me.btnRelationOfAsMaster.TabIndex = 12
        Me.btnRelationOfAsMaster.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.TableLayoutPanel32)
        Me.GroupBox13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox13.Location = New System.Drawing.Point(403, 425)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(395, 171)
        Me.GroupBox13.TabIndex = 16
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "RelationOfAsDetail"
        '
        'TableLayoutPanel32
        '
        Me.TableLayoutPanel32.ColumnCount = 1
        Me.TableLayoutPanel32.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel32.Controls.Add(Me.Panel29, 0, 1)
        Me.TableLayoutPanel32.Controls.Add(Me.Panel37, 0, 0)
        Me.TableLayoutPanel32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel32.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel32.Name = "TableLayoutPanel32"
        Me.TableLayoutPanel32.RowCount = 2
        Me.TableLayoutPanel32.RowStyles.Add(New RowStyle(SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel32.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel32.Size = New System.Drawing.Size(389, 151)
        Me.TableLayoutPanel32.TabIndex = 1
        '
        'Panel29
        '
        Me.Panel29.Controls.Add(Me.UcDGVRelationOfAsDetail)
        Me.Panel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel29.Location = New System.Drawing.Point(3, 33)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(383, 115)
        Me.Panel29.TabIndex = 2
        '
        'UcDGVRelationOfAsDetail
        '
        Me.UcDGVRelationOfAsDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVRelationOfAsDetail.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVRelationOfAsDetail.Name = "UcDGVRelationOfAsDetail"
        Me.UcDGVRelationOfAsDetail.Size = New System.Drawing.Size(383, 115)
        Me.UcDGVRelationOfAsDetail.TabIndex = 1
        '
        'Panel37
        '
        Me.Panel37.Controls.Add(Me.btnRefreshRelationOfAsDetail)
        Me.Panel37.Controls.Add(Me.btnRelationOfAsDetail)
        Me.Panel37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel37.Location = New System.Drawing.Point(3, 3)
        Me.Panel37.Name = "Panel37"
        Me.Panel37.Size = New System.Drawing.Size(383, 24)
        Me.Panel37.TabIndex = 0
        '
        'btnRefreshRelationOfAsDetail
        '
        Me.btnRefreshRelationOfAsDetail.Image = CType(resources.GetObject("btnRefreshRelationOfAsDetail.Image"), System.Drawing.Image)
        Me.btnRefreshRelationOfAsDetail.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshRelationOfAsDetail.Name = "btnRefreshRelationOfAsDetail"
        Me.btnRefreshRelationOfAsDetail.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshRelationOfAsDetail.TabIndex = 15
        Me.btnRefreshRelationOfAsDetail.UseVisualStyleBackColor = True
        '
        'btnRelationOfAsDetail
        '
        Me.btnRelationOfAsDetail.ForeColor = System.Drawing.Color.Goldenrod
        Me.btnRelationOfAsDetail.Image = CType(resources.GetObject("btnRelationOfAsDetail.Image"), System.Drawing.Image)
        Me.btnRelationOfAsDetail.Location = New System.Drawing.Point(0, 0)
        Me.btnRelationOfAsDetail.Name = "btnRelationOfAsDetail"
        Me.btnRelationOfAsDetail.Size = New System.Drawing.Size(34, 23)
        Me.btnRelationOfAsDetail.TabIndex = 12
        Me.btnRelationOfAsDetail.UseVisualStyleBackColor = True
        '
        'tPageLimitedQuery
        '
        Me.tPageLimitedQuery.Controls.Add(Me.txtBoxLimitedQuery)
        Me.tPageLimitedQuery.Location = New System.Drawing.Point(4, 40)
        Me.tPageLimitedQuery.Name = "tPageLimitedQuery"
        Me.tPageLimitedQuery.Size = New System.Drawing.Size(807, 605)
        Me.tPageLimitedQuery.TabIndex = 7
        Me.tPageLimitedQuery.Text = "limited Query"
        Me.tPageLimitedQuery.UseVisualStyleBackColor = True
        '
        'txtBoxLimitedQuery
        '
        Me.txtBoxLimitedQuery.ContextMenuStrip = Me.ContextMenuStrip2
        Me.txtBoxLimitedQuery.Location = New System.Drawing.Point(18, 24)
        Me.txtBoxLimitedQuery.Multiline = True
        Me.txtBoxLimitedQuery.Name = "txtBoxLimitedQuery"
        Me.txtBoxLimitedQuery.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBoxLimitedQuery.Size = New System.Drawing.Size(223, 277)
        Me.txtBoxLimitedQuery.TabIndex = 0
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearAllToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(119, 26)
        '
        'ClearAllToolStripMenuItem
        '
        Me.ClearAllToolStripMenuItem.Image = CType(resources.GetObject("ClearAllToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClearAllToolStripMenuItem.Name = "ClearAllToolStripMenuItem"
        Me.ClearAllToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.ClearAllToolStripMenuItem.Text = "Clear All"
        '
        'tPageLog
        '
        Me.tPageLog.Controls.Add(Me.txtBoxLog)
        Me.tPageLog.Location = New System.Drawing.Point(4, 40)
        Me.tPageLog.Name = "tPageLog"
        Me.tPageLog.Size = New System.Drawing.Size(807, 605)
        Me.tPageLog.TabIndex = 8
        Me.tPageLog.Text = "Log"
        Me.tPageLog.UseVisualStyleBackColor = True
        '
        'txtBoxLog
        '
        Me.txtBoxLog.ContextMenuStrip = Me.ContextMenuStrip2
        Me.txtBoxLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBoxLog.Location = New System.Drawing.Point(0, 0)
        Me.txtBoxLog.Multiline = True
        Me.txtBoxLog.Name = "txtBoxLog"
        Me.txtBoxLog.ReadOnly = True
        Me.txtBoxLog.Size = New System.Drawing.Size(807, 605)
        Me.txtBoxLog.TabIndex = 0
        '
        'tPageTools
        '
        Me.tPageTools.Controls.Add(Me.TableLayoutPanel22)
        Me.tPageTools.Location = New System.Drawing.Point(4, 40)
        Me.tPageTools.Name = "tPageTools"
        Me.tPageTools.Padding = New System.Windows.Forms.Padding(3)
        Me.tPageTools.Size = New System.Drawing.Size(807, 605)
        Me.tPageTools.TabIndex = 9
        Me.tPageTools.Text = "Tools"
        Me.tPageTools.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel22
        '
        Me.TableLayoutPanel22.ColumnCount = 2
        Me.TableLayoutPanel22.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 625.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.Controls.Add(Me.Panel7, 0, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.Panel22, 1, 0)
        Me.TableLayoutPanel22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel22.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
        Me.TableLayoutPanel22.RowCount = 1
        Me.TableLayoutPanel22.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.Size = New System.Drawing.Size(801, 599)
        Me.TableLayoutPanel22.TabIndex = 32
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.btnShowXml)
        Me.Panel7.Controls.Add(Me.btnExportTable2Excel)
        Me.Panel7.Controls.Add(Me.PictureBox2)
        Me.Panel7.Controls.Add(Me.btnBackup)
        Me.Panel7.Controls.Add(Me.cmbBoxApplicationTools)
        Me.Panel7.Controls.Add(Me.btnImportAllFilesInDirectory)
        Me.Panel7.Controls.Add(Me.btnDBGen)
        Me.Panel7.Controls.Add(Me.btnImportAllXml)
        Me.Panel7.Controls.Add(Me.Label2)
        Me.Panel7.Controls.Add(Me.btnImportTF)
        Me.Panel7.Controls.Add(Me.btnClearCache)
        Me.Panel7.Controls.Add(Me.btnReadExistedDB)
        Me.Panel7.Controls.Add(Me.btnImportSelectedTable)
        Me.Panel7.Controls.Add(Me.btnExportAllDataOfTF)
        Me.Panel7.Controls.Add(Me.btnExportSelectedDataOfTF)
        Me.Panel7.Controls.Add(Me.btnExportAllTables)
        Me.Panel7.Controls.Add(Me.btnTF2Html)
        Me.Panel7.Controls.Add(Me.btnUpdateHtml)
        Me.Panel7.Controls.Add(Me.lblLogTools)
        Me.Panel7.Controls.Add(Me.btnExportSelectedTable)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(3, 3)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(619, 593)
        Me.Panel7.TabIndex = 0
        '
        'btnShowXml
        '
        Me.btnShowXml.Location = New System.Drawing.Point(483, 171)
        Me.btnShowXml.Name = "btnShowXml"
        Me.btnShowXml.Size = New System.Drawing.Size(118, 39)
        Me.btnShowXml.TabIndex = 34
        Me.btnShowXml.Text = "Show Xml"
        Me.btnShowXml.UseVisualStyleBackColor = True
        '
        'btnExportTable2Excel
        '
        Me.btnExportTable2Excel.Location = New System.Drawing.Point(363, 3)
        Me.btnExportTable2Excel.Name = "btnExportTable2Excel"
        Me.btnExportTable2Excel.Size = New System.Drawing.Size(118, 39)
        Me.btnExportTable2Excel.TabIndex = 36
        Me.btnExportTable2Excel.Text = "ExportSelectedTable2Excel"
        Me.btnExportTable2Excel.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(534, 260)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 17
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'btnBackup
        '
        Me.btnBackup.Location = New System.Drawing.Point(483, 45)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(118, 39)
        Me.btnBackup.TabIndex = 37
        Me.btnBackup.Text = "Backup NorvivexFrameWork"
        Me.btnBackup.UseVisualStyleBackColor = True
        '
        'cmbBoxApplicationTools
        '
        Me.cmbBoxApplicationTools.FormattingEnabled = True
        Me.cmbBoxApplicationTools.Items.AddRange(New Object() {"PELRAVELEncryptionDialog"})
        Me.cmbBoxApplicationTools.Location = New System.Drawing.Point(483, 233)
        Me.cmbBoxApplicationTools.Name = "cmbBoxApplicationTools"
        Me.cmbBoxApplicationTools.Size = New System.Drawing.Size(118, 21)
        Me.cmbBoxApplicationTools.TabIndex = 24
        '
        'btnImportAllFilesInDirectory
        '
        Me.btnImportAllFilesInDirectory.Location = New System.Drawing.Point(3, 129)
        Me.btnImportAllFilesInDirectory.Name = "btnImportAllFilesInDirectory"
        Me.btnImportAllFilesInDirectory.Size = New System.Drawing.Size(118, 39)
        Me.btnImportAllFilesInDirectory.TabIndex = 33
        Me.btnImportAllFilesInDirectory.Text = "ImportAllFilesIn Directory"
        Me.btnImportAllFilesInDirectory.UseVisualStyleBackColor = True
        '
        'btnDBGen
        '
        Me.btnDBGen.Location = New System.Drawing.Point(483, 87)
        Me.btnDBGen.Name = "btnDBGen"
        Me.btnDBGen.Size = New System.Drawing.Size(118, 39)
        Me.btnDBGen.TabIndex = 20
        Me.btnDBGen.Text = "DBScriptGenerator"
        Me.btnDBGen.UseVisualStyleBackColor = True
        '
        'btnImportAllXml
        '
        Me.btnImportAllXml.Location = New System.Drawing.Point(3, 45)
        Me.btnImportAllXml.Name = "btnImportAllXml"
        Me.btnImportAllXml.Size = New System.Drawing.Size(118, 39)
        Me.btnImportAllXml.TabIndex = 19
        Me.btnImportAllXml.Text = "ImportAllXml2Table"
        Me.btnImportAllXml.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(499, 217)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Application Tools"
        '
        'btnImportTF
        '
        Me.btnImportTF.Location = New System.Drawing.Point(3, 3)
        Me.btnImportTF.Name = "btnImportTF"
        Me.btnImportTF.Size = New System.Drawing.Size(118, 39)
        Me.btnImportTF.TabIndex = 25
        Me.btnImportTF.Text = "Import NorvivexFrameWork"
        Me.btnImportTF.UseVisualStyleBackColor = True
        '
        'btnClearCache
        '
        Me.btnClearCache.Image = CType(resources.GetObject("btnClearCache.Image"), System.Drawing.Image)
        Me.btnClearCache.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClearCache.Location = New System.Drawing.Point(483, 3)
        Me.btnClearCache.Name = "btnClearCache"
        Me.btnClearCache.Size = New System.Drawing.Size(118, 39)
        Me.btnClearCache.TabIndex = 0
        Me.btnClearCache.Text = "Clear Cache"
        Me.btnClearCache.UseVisualStyleBackColor = True
        '
        'btnReadExistedDB
        '
        Me.btnReadExistedDB.Location = New System.Drawing.Point(483, 129)
        Me.btnReadExistedDB.Name = "btnReadExistedDB"
        Me.btnReadExistedDB.Size = New System.Drawing.Size(118, 39)
        Me.btnReadExistedDB.TabIndex = 21
        Me.btnReadExistedDB.Text = "ReadExistedDB"
        Me.btnReadExistedDB.UseVisualStyleBackColor = True
        '
        'btnImportSelectedTable
        '
        Me.btnImportSelectedTable.Location = New System.Drawing.Point(3, 87)
        Me.btnImportSelectedTable.Name = "btnImportSelectedTable"
        Me.btnImportSelectedTable.Size = New System.Drawing.Size(118, 39)
        Me.btnImportSelectedTable.TabIndex = 32
        Me.btnImportSelectedTable.Text = "ImportSelectedTable"
        Me.btnImportSelectedTable.UseVisualStyleBackColor = True
        '
        'btnExportAllDataOfTF
        '
        Me.btnExportAllDataOfTF.Location = New System.Drawing.Point(123, 3)
        Me.btnExportAllDataOfTF.Name = "btnExportAllDataOfTF"
        Me.btnExportAllDataOfTF.Size = New System.Drawing.Size(118, 39)
        Me.btnExportAllDataOfTF.TabIndex = 26
        Me.btnExportAllDataOfTF.Text = "Export All Data of NorvivexFrameWork"
        Me.btnExportAllDataOfTF.UseVisualStyleBackColor = True
        '
        'btnExportSelectedDataOfTF
        '
        Me.btnExportSelectedDataOfTF.Location = New System.Drawing.Point(123, 45)
        Me.btnExportSelectedDataOfTF.Name = "btnExportSelectedDataOfTF"
        Me.btnExportSelectedDataOfTF.Size = New System.Drawing.Size(118, 39)
        Me.btnExportSelectedDataOfTF.TabIndex = 30
        Me.btnExportSelectedDataOfTF.Text = "Export Selected Data of NorvivexFrameWork"
        Me.btnExportSelectedDataOfTF.UseVisualStyleBackColor = True
        '
        'btnExportAllTables
        '
        Me.btnExportAllTables.Location = New System.Drawing.Point(123, 87)
        Me.btnExportAllTables.Name = "btnExportAllTables"
        Me.btnExportAllTables.Size = New System.Drawing.Size(118, 39)
        Me.btnExportAllTables.TabIndex = 18
        Me.btnExportAllTables.Text = "ExportAllTable2XML"
        Me.btnExportAllTables.UseVisualStyleBackColor = True
        '
        'btnTF2Html
        '
        Me.btnTF2Html.Location = New System.Drawing.Point(243, 3)
        Me.btnTF2Html.Name = "btnTF2Html"
        Me.btnTF2Html.Size = New System.Drawing.Size(118, 39)
        Me.btnTF2Html.TabIndex = 27
        Me.btnTF2Html.Text = "ExportTF2HTML"
        Me.btnTF2Html.UseVisualStyleBackColor = True
        '
        'btnUpdateHtml
        '
        Me.btnUpdateHtml.Location = New System.Drawing.Point(243, 45)
        Me.btnUpdateHtml.Name = "btnUpdateHtml"
        Me.btnUpdateHtml.Size = New System.Drawing.Size(118, 39)
        Me.btnUpdateHtml.TabIndex = 28
        Me.btnUpdateHtml.Text = "Update HTML"
        Me.btnUpdateHtml.UseVisualStyleBackColor = True
        '
        'lblLogTools
        '
        Me.lblLogTools.AutoSize = True
        Me.lblLogTools.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblLogTools.Location = New System.Drawing.Point(226, 188)
        Me.lblLogTools.Name = "lblLogTools"
        Me.lblLogTools.Size = New System.Drawing.Size(0, 13)
        Me.lblLogTools.TabIndex = 3
        '
        'btnExportSelectedTable
        '
        Me.btnExportSelectedTable.Location = New System.Drawing.Point(123, 129)
        Me.btnExportSelectedTable.Name = "btnExportSelectedTable"
        Me.btnExportSelectedTable.Size = New System.Drawing.Size(118, 39)
        Me.btnExportSelectedTable.TabIndex = 31
        Me.btnExportSelectedTable.Text = "ExportSelectedTable2Xml"
        Me.btnExportSelectedTable.UseVisualStyleBackColor = True
        '
        'Panel22
        '
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel22.Location = New System.Drawing.Point(628, 3)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(170, 593)
        Me.Panel22.TabIndex = 1
        '
        'tPageCopyPaste
        '
        Me.tPageCopyPaste.Controls.Add(Me.TableLayoutPanel21)
        Me.tPageCopyPaste.Location = New System.Drawing.Point(4, 40)
        Me.tPageCopyPaste.Name = "tPageCopyPaste"
        Me.tPageCopyPaste.Padding = New System.Windows.Forms.Padding(3)
        Me.tPageCopyPaste.Size = New System.Drawing.Size(807, 605)
        Me.tPageCopyPaste.TabIndex = 11
        Me.tPageCopyPaste.Text = "Copy  Paste"
        Me.tPageCopyPaste.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel21
        '
        Me.TableLayoutPanel21.ColumnCount = 1
        Me.TableLayoutPanel21.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.Controls.Add(Me.GroupBox2, 0, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.GroupBox10, 0, 2)
        Me.TableLayoutPanel21.Controls.Add(Me.GroupBox9, 0, 1)
        Me.TableLayoutPanel21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel21.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        Me.TableLayoutPanel21.RowCount = 3
        Me.TableLayoutPanel21.RowStyles.Add(New RowStyle(SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel21.RowStyles.Add(New RowStyle(SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel21.RowStyles.Add(New RowStyle(SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel21.Size = New System.Drawing.Size(801, 599)
        Me.TableLayoutPanel21.TabIndex = 46
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel28)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(795, 193)
        Me.GroupBox2.TabIndex = 43
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Cut"
        '
        'TableLayoutPanel28
        '
        Me.TableLayoutPanel28.ColumnCount = 2
        Me.TableLayoutPanel28.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 500.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel28.Controls.Add(Me.dgvCutPasteNode, 0, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.Panel39, 1, 0)
        Me.TableLayoutPanel28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.RowCount = 1
        Me.TableLayoutPanel28.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(789, 173)
        Me.TableLayoutPanel28.TabIndex = 41
        '
        'dgvCutPasteNode
        '
        Me.dgvCutPasteNode.AllowUserToAddRows = False
        Me.dgvCutPasteNode.AllowUserToDeleteRows = False
        Me.dgvCutPasteNode.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCutPasteNode.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCopyPasteNodeCheck, Me.ColCopyPasteNodeId, Me.ColCopyPasteNodeData})
        Me.dgvCutPasteNode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCutPasteNode.Location = New System.Drawing.Point(3, 3)
        Me.dgvCutPasteNode.Name = "dgvCutPasteNode"
        Me.dgvCutPasteNode.RowHeadersVisible = False
        Me.dgvCutPasteNode.Size = New System.Drawing.Size(494, 167)
        Me.dgvCutPasteNode.TabIndex = 0
        '
        'ColCopyPasteNodeCheck
        '
        Me.ColCopyPasteNodeCheck.HeaderText = ""
        Me.ColCopyPasteNodeCheck.Name = "ColCopyPasteNodeCheck"
        Me.ColCopyPasteNodeCheck.Width = 30
        '
        'ColCopyPasteNodeId
        '
        Me.ColCopyPasteNodeId.HeaderText = "Id"
        Me.ColCopyPasteNodeId.Name = "ColCopyPasteNodeId"
        Me.ColCopyPasteNodeId.Width = 150
        '
        'ColCopyPasteNodeData
        '
        Me.ColCopyPasteNodeData.HeaderText = "Data"
        Me.ColCopyPasteNodeData.Name = "ColCopyPasteNodeData"
        Me.ColCopyPasteNodeData.Width = 300
        '
        'Panel39
        '
        Me.Panel39.Controls.Add(Me.btnCopyPasteNodeClear)
        Me.Panel39.Controls.Add(Me.chBoxCopyPasteNodeSelectAll)
        Me.Panel39.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel39.Location = New System.Drawing.Point(503, 3)
        Me.Panel39.Name = "Panel39"
        Me.Panel39.Size = New System.Drawing.Size(283, 167)
        Me.Panel39.TabIndex = 1
        '
        'btnCopyPasteNodeClear
        '
        Me.btnCopyPasteNodeClear.Image = CType(resources.GetObject("btnCopyPasteNodeClear.Image"), System.Drawing.Image)
        Me.btnCopyPasteNodeClear.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCopyPasteNodeClear.Location = New System.Drawing.Point(1, 1)
        Me.btnCopyPasteNodeClear.Name = "btnCopyPasteNodeClear"
        Me.btnCopyPasteNodeClear.Size = New System.Drawing.Size(53, 23)
        Me.btnCopyPasteNodeClear.TabIndex = 35
        Me.btnCopyPasteNodeClear.Text = "Clear"
        Me.btnCopyPasteNodeClear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopyPasteNodeClear.UseVisualStyleBackColor = True
        '
        'chBoxCopyPasteNodeSelectAll
        '
        Me.chBoxCopyPasteNodeSelectAll.AutoSize = True
        Me.chBoxCopyPasteNodeSelectAll.Location = New System.Drawing.Point(1, 30)
        Me.chBoxCopyPasteNodeSelectAll.Name = "chBoxCopyPasteNodeSelectAll"
        Me.chBoxCopyPasteNodeSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chBoxCopyPasteNodeSelectAll.TabIndex = 40
        Me.chBoxCopyPasteNodeSelectAll.Text = "Select All"
        Me.chBoxCopyPasteNodeSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.TableLayoutPanel30)
        Me.GroupBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox10.Location = New System.Drawing.Point(3, 401)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(795, 195)
        Me.GroupBox10.TabIndex = 45
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Copy On Virtual"
        '
        'TableLayoutPanel30
        '
        Me.TableLayoutPanel30.ColumnCount = 2
        Me.TableLayoutPanel30.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 500.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel30.Controls.Add(Me.dgvCopyPasteMain, 0, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.Panel41, 1, 0)
        Me.TableLayoutPanel30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel30.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel30.Name = "TableLayoutPanel30"
        Me.TableLayoutPanel30.RowCount = 1
        Me.TableLayoutPanel30.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel30.Size = New System.Drawing.Size(789, 175)
        Me.TableLayoutPanel30.TabIndex = 43
        '
        'dgvCopyPasteMain
        '
        Me.dgvCopyPasteMain.AllowUserToAddRows = False
        Me.dgvCopyPasteMain.AllowUserToDeleteRows = False
        Me.dgvCopyPasteMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCopyPasteMain.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCopyPasteMainCheck, Me.ColCopyPasteMainId, Me.ColCopyPasteMaindata})
        Me.dgvCopyPasteMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCopyPasteMain.Location = New System.Drawing.Point(3, 3)
        Me.dgvCopyPasteMain.Name = "dgvCopyPasteMain"
        Me.dgvCopyPasteMain.RowHeadersVisible = False
        Me.dgvCopyPasteMain.Size = New System.Drawing.Size(494, 169)
        Me.dgvCopyPasteMain.TabIndex = 2
        '
        'ColCopyPasteMainCheck
        '
        Me.ColCopyPasteMainCheck.HeaderText = ""
        Me.ColCopyPasteMainCheck.Name = "ColCopyPasteMainCheck"
        Me.ColCopyPasteMainCheck.Width = 30
        '
        'ColCopyPasteMainId
        '
        Me.ColCopyPasteMainId.HeaderText = "Id"
        Me.ColCopyPasteMainId.Name = "ColCopyPasteMainId"
        Me.ColCopyPasteMainId.Width = 150
        '
        'ColCopyPasteMaindata
        '
        Me.ColCopyPasteMaindata.HeaderText = "Data"
        Me.ColCopyPasteMaindata.Name = "ColCopyPasteMaindata"
        Me.ColCopyPasteMaindata.Width = 300
        '
        'Panel41
        '
        Me.Panel41.Controls.Add(Me.btnCopyPasteMainClear)
        Me.Panel41.Controls.Add(Me.chBoxCopyPasteMainSelectAll)
        Me.Panel41.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel41.Location = New System.Drawing.Point(503, 3)
        Me.Panel41.Name = "Panel41"
        Me.Panel41.Size = New System.Drawing.Size(283, 169)
        Me.Panel41.TabIndex = 3
        '
        'btnCopyPasteMainClear
        '
        Me.btnCopyPasteMainClear.Image = CType(resources.GetObject("btnCopyPasteMainClear.Image"), System.Drawing.Image)
        Me.btnCopyPasteMainClear.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCopyPasteMainClear.Location = New System.Drawing.Point(1, 1)
        Me.btnCopyPasteMainClear.Name = "btnCopyPasteMainClear"
        Me.btnCopyPasteMainClear.Size = New System.Drawing.Size(53, 23)
        Me.btnCopyPasteMainClear.TabIndex = 39
        Me.btnCopyPasteMainClear.Text = "Clear"
        Me.btnCopyPasteMainClear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopyPasteMainClear.UseVisualStyleBackColor = True
        '
        'chBoxCopyPasteMainSelectAll
        '
        Me.chBoxCopyPasteMainSelectAll.AutoSize = True
        Me.chBoxCopyPasteMainSelectAll.Location = New System.Drawing.Point(1, 30)
        Me.chBoxCopyPasteMainSelectAll.Name = "chBoxCopyPasteMainSelectAll"
        Me.chBoxCopyPasteMainSelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chBoxCopyPasteMainSelectAll.TabIndex = 42
        Me.chBoxCopyPasteMainSelectAll.Text = "Select All"
        Me.chBoxCopyPasteMainSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.TableLayoutPanel29)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox9.Location = New System.Drawing.Point(3, 202)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(795, 193)
        Me.GroupBox9.TabIndex = 44
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Copy On Property"
        '
        'TableLayoutPanel29
        '
        Me.TableLayoutPanel29.ColumnCount = 2
        Me.TableLayoutPanel29.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 500.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel29.Controls.Add(Me.dgvCopyPasteProperty, 0, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.Panel40, 1, 0)
        Me.TableLayoutPanel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel29.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel29.Name = "TableLayoutPanel29"
        Me.TableLayoutPanel29.RowCount = 1
        Me.TableLayoutPanel29.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel29.Size = New System.Drawing.Size(789, 173)
        Me.TableLayoutPanel29.TabIndex = 42
        '
        'dgvCopyPasteProperty
        '
        Me.dgvCopyPasteProperty.AllowUserToAddRows = False
        Me.dgvCopyPasteProperty.AllowUserToDeleteRows = False
        Me.dgvCopyPasteProperty.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCopyPasteProperty.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCopyPastePropertyCheck, Me.ColCopyPastePropertyId, Me.ColCopyPastePropertyData})
        Me.dgvCopyPasteProperty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCopyPasteProperty.Location = New System.Drawing.Point(3, 3)
        Me.dgvCopyPasteProperty.Name = "dgvCopyPasteProperty"
        Me.dgvCopyPasteProperty.RowHeadersVisible = False
        Me.dgvCopyPasteProperty.Size = New System.Drawing.Size(494, 167)
        Me.dgvCopyPasteProperty.TabIndex = 1
        '
        'ColCopyPastePropertyCheck
        '
        Me.ColCopyPastePropertyCheck.HeaderText = ""
        Me.ColCopyPastePropertyCheck.Name = "ColCopyPastePropertyCheck"
        Me.ColCopyPastePropertyCheck.Width = 30
        '
        'ColCopyPastePropertyId
        '
        Me.ColCopyPastePropertyId.HeaderText = "Id"
        Me.ColCopyPastePropertyId.Name = "ColCopyPastePropertyId"
        Me.ColCopyPastePropertyId.Width = 150
        '
        'ColCopyPastePropertyData
        '
        Me.ColCopyPastePropertyData.HeaderText = "Data"
        Me.ColCopyPastePropertyData.Name = "ColCopyPastePropertyData"
        Me.ColCopyPastePropertyData.Width = 300
        '
        'Panel40
        '
        Me.Panel40.Controls.Add(Me.btnCopyPastePopertyClear)
        Me.Panel40.Controls.Add(Me.chBoxCopyPastePropertySelectAll)
        Me.Panel40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel40.Location = New System.Drawing.Point(503, 3)
        Me.Panel40.Name = "Panel40"
        Me.Panel40.Size = New System.Drawing.Size(283, 167)
        Me.Panel40.TabIndex = 2
        '
        'btnCopyPastePopertyClear
        '
        Me.btnCopyPastePopertyClear.Image = CType(resources.GetObject("btnCopyPastePopertyClear.Image"), System.Drawing.Image)
        Me.btnCopyPastePopertyClear.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCopyPastePopertyClear.Location = New System.Drawing.Point(1, 1)
        Me.btnCopyPastePopertyClear.Name = "btnCopyPastePopertyClear"
        Me.btnCopyPastePopertyClear.Size = New System.Drawing.Size(53, 23)
        Me.btnCopyPastePopertyClear.TabIndex = 37
        Me.btnCopyPastePopertyClear.Text = "Clear"
        Me.btnCopyPastePopertyClear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCopyPastePopertyClear.UseVisualStyleBackColor = True
        '
        'chBoxCopyPastePropertySelectAll
        '
        Me.chBoxCopyPastePropertySelectAll.AutoSize = True
        Me.chBoxCopyPastePropertySelectAll.Location = New System.Drawing.Point(1, 30)
        Me.chBoxCopyPastePropertySelectAll.Name = "chBoxCopyPastePropertySelectAll"
        Me.chBoxCopyPastePropertySelectAll.Size = New System.Drawing.Size(69, 17)
        Me.chBoxCopyPastePropertySelectAll.TabIndex = 41
        Me.chBoxCopyPastePropertySelectAll.Text = "Select All"
        Me.chBoxCopyPastePropertySelectAll.UseVisualStyleBackColor = True
        '
        'tPageTestUnlimitArg
        '
        Me.tPageTestUnlimitArg.Controls.Add(Me.TableLayoutPanel26)
        Me.tPageTestUnlimitArg.Location = New System.Drawing.Point(4, 40)
        Me.tPageTestUnlimitArg.Name = "tPageTestUnlimitArg"
        Me.tPageTestUnlimitArg.Padding = New System.Windows.Forms.Padding(3)
        Me.tPageTestUnlimitArg.Size = New System.Drawing.Size(807, 605)
        Me.tPageTestUnlimitArg.TabIndex = 10
        Me.tPageTestUnlimitArg.Text = "Test Unlimited Command"
        Me.tPageTestUnlimitArg.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel26
        '
        Me.TableLayoutPanel26.ColumnCount = 1
        Me.TableLayoutPanel26.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.Controls.Add(Me.chBoxUnLimitedArgumants, 0, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.pnlUnlimitedArguman, 0, 1)
        Me.TableLayoutPanel26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel26.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.TableLayoutPanel26.RowCount = 2
        Me.TableLayoutPanel26.RowStyles.Add(New RowStyle(SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel26.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.Size = New System.Drawing.Size(801, 599)
        Me.TableLayoutPanel26.TabIndex = 3
        '
        'chBoxUnLimitedArgumants
        '
        Me.chBoxUnLimitedArgumants.AutoSize = True
        Me.chBoxUnLimitedArgumants.Location = New System.Drawing.Point(3, 3)
        Me.chBoxUnLimitedArgumants.Name = "chBoxUnLimitedArgumants"
        Me.chBoxUnLimitedArgumants.Size = New System.Drawing.Size(98, 17)
        Me.chBoxUnLimitedArgumants.TabIndex = 0
        Me.chBoxUnLimitedArgumants.Text = "Unlimited Mode"
        Me.chBoxUnLimitedArgumants.UseVisualStyleBackColor = True
        '
        'pnlUnlimitedArguman
        '
        Me.pnlUnlimitedArguman.Controls.Add(Me.TableLayoutPanel27)
        Me.pnlUnlimitedArguman.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlUnlimitedArguman.Location = New System.Drawing.Point(3, 29)
        Me.pnlUnlimitedArguman.Name = "pnlUnlimitedArguman"
        Me.pnlUnlimitedArguman.Size = New System.Drawing.Size(795, 567)
        Me.pnlUnlimitedArguman.TabIndex = 2
        '
        'TableLayoutPanel27
        '
        Me.TableLayoutPanel27.ColumnCount = 2
        Me.TableLayoutPanel27.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 331.0!))
        Me.TableLayoutPanel27.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel27.Controls.Add(Me.dgvUnlimitedArgumants, 0, 0)
        Me.TableLayoutPanel27.Controls.Add(Me.UcDGVUnlimitedArguman, 0, 2)
        Me.TableLayoutPanel27.Controls.Add(Me.Panel23, 0, 1)
        Me.TableLayoutPanel27.Controls.Add(Me.GroupBox11, 1, 0)
        Me.TableLayoutPanel27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel27.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel27.Name = "TableLayoutPanel27"
        Me.TableLayoutPanel27.RowCount = 3
        Me.TableLayoutPanel27.RowStyles.Add(New RowStyle(SizeType.Percent, 50.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New RowStyle(SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel27.RowStyles.Add(New RowStyle(SizeType.Percent, 50.0!))
        Me.TableLayoutPanel27.Size = New System.Drawing.Size(795, 567)
        Me.TableLayoutPanel27.TabIndex = 5
        '
        'dgvUnlimitedArgumants
        '
        Me.dgvUnlimitedArgumants.AllowUserToAddRows = False
        Me.dgvUnlimitedArgumants.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUnlimitedArgumants.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCommand, Me.ColId, Me.ColRelationId})
        Me.dgvUnlimitedArgumants.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvUnlimitedArgumants.Location = New System.Drawing.Point(3, 3)
        Me.dgvUnlimitedArgumants.Name = "dgvUnlimitedArgumants"
        Me.dgvUnlimitedArgumants.RowHeadersVisible = False
        Me.dgvUnlimitedArgumants.Size = New System.Drawing.Size(325, 259)
        Me.dgvUnlimitedArgumants.TabIndex = 1
        '
        'ColCommand
        '
        Me.ColCommand.HeaderText = "Command"
        Me.ColCommand.Name = "ColCommand"
        '
        'ColId
        '
        Me.ColId.HeaderText = "Id1"
        Me.ColId.Name = "ColId"
        '
        'ColRelationId
        '
        Me.ColRelationId.HeaderText = "Id2"
        Me.ColRelationId.Name = "ColRelationId"
        '
        'UcDGVUnlimitedArguman
        '
        Me.UcDGVUnlimitedArguman.Location = New System.Drawing.Point(3, 304)
        Me.UcDGVUnlimitedArguman.Name = "UcDGVUnlimitedArguman"
        Me.UcDGVUnlimitedArguman.Size = New System.Drawing.Size(242, 257)
        Me.UcDGVUnlimitedArguman.TabIndex = 3
        '
        'Panel23
        '
        Me.Panel23.Controls.Add(Me.btnRunAsUnlimitedArgumants)
        Me.Panel23.Controls.Add(Me.btnClear)
        Me.Panel23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel23.Location = New System.Drawing.Point(3, 268)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(325, 30)
        Me.Panel23.TabIndex = 4
        '
        'btnRunAsUnlimitedArgumants
        '
        Me.btnRunAsUnlimitedArgumants.Location = New System.Drawing.Point(3, 3)
        Me.btnRunAsUnlimitedArgumants.Name = "btnRunAsUnlimitedArgumants"
        Me.btnRunAsUnlimitedArgumants.Size = New System.Drawing.Size(75, 23)
        Me.btnRunAsUnlimitedArgumants.TabIndex = 2
        Me.btnRunAsUnlimitedArgumants.Text = "Run"
        Me.btnRunAsUnlimitedArgumants.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(84, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 4
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.btnCostumCommandAdd)
        Me.GroupBox11.Controls.Add(Me.pnlCostumCommandId2)
        Me.GroupBox11.Controls.Add(Me.pnlCostumCommandId1)
        Me.GroupBox11.Controls.Add(Me.cmbBoxCostumCommand)
        Me.GroupBox11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox11.Location = New System.Drawing.Point(334, 3)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(458, 259)
        Me.GroupBox11.TabIndex = 5
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Costum Command"
        '
        'btnCostumCommandAdd
        '
        Me.btnCostumCommandAdd.Location = New System.Drawing.Point(18, 130)
        Me.btnCostumCommandAdd.Name = "btnCostumCommandAdd"
        Me.btnCostumCommandAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnCostumCommandAdd.TabIndex = 4
        Me.btnCostumCommandAdd.Text = "Add"
        Me.btnCostumCommandAdd.UseVisualStyleBackColor = True
        '
        'pnlCostumCommandId2
        '
        Me.pnlCostumCommandId2.Controls.Add(Me.txtBoxCostumCommandId2)
        Me.pnlCostumCommandId2.Controls.Add(Me.btnCostumCommandId2GetId)
        Me.pnlCostumCommandId2.Controls.Add(Me.chBoxCostumCommandId2IsRelative)
        Me.pnlCostumCommandId2.Controls.Add(Me.lblCostumCommandId2)
        Me.pnlCostumCommandId2.Location = New System.Drawing.Point(6, 94)
        Me.pnlCostumCommandId2.Name = "pnlCostumCommandId2"
        Me.pnlCostumCommandId2.Size = New System.Drawing.Size(342, 30)
        Me.pnlCostumCommandId2.TabIndex = 3
        '
        'txtBoxCostumCommandId2
        '
        Me.txtBoxCostumCommandId2.Location = New System.Drawing.Point(164, 5)
        Me.txtBoxCostumCommandId2.Name = "txtBoxCostumCommandId2"
        Me.txtBoxCostumCommandId2.Size = New System.Drawing.Size(150, 21)
        Me.txtBoxCostumCommandId2.TabIndex = 3
        '
        'btnCostumCommandId2GetId
        '
        Me.btnCostumCommandId2GetId.Location = New System.Drawing.Point(123, 4)
        Me.btnCostumCommandId2GetId.Name = "btnCostumCommandId2GetId"
        Me.btnCostumCommandId2GetId.Size = New System.Drawing.Size(35, 23)
        Me.btnCostumCommandId2GetId.TabIndex = 2
        Me.btnCostumCommandId2GetId.Text = "Get"
        Me.btnCostumCommandId2GetId.UseVisualStyleBackColor = True
        '
        'chBoxCostumCommandId2IsRelative
        '
        Me.chBoxCostumCommandId2IsRelative.AutoSize = True
        Me.chBoxCostumCommandId2IsRelative.Location = New System.Drawing.Point(40, 7)
        Me.chBoxCostumCommandId2IsRelative.Name = "chBoxCostumCommandId2IsRelative"
        Me.chBoxCostumCommandId2IsRelative.Size = New System.Drawing.Size(77, 17)
        Me.chBoxCostumCommandId2IsRelative.TabIndex = 1
        Me.chBoxCostumCommandId2IsRelative.Text = "Is Relative"
        Me.chBoxCostumCommandId2IsRelative.UseVisualStyleBackColor = True
        '
        'lblCostumCommandId2
        '
        Me.lblCostumCommandId2.AutoSize = True
        Me.lblCostumCommandId2.Location = New System.Drawing.Point(11, 8)
        Me.lblCostumCommandId2.Name = "lblCostumCommandId2"
        Me.lblCostumCommandId2.Size = New System.Drawing.Size(30, 13)
        Me.lblCostumCommandId2.TabIndex = 0
        Me.lblCostumCommandId2.Text = "Id2 :"
        '
        'pnlCostumCommandId1
        '
        Me.pnlCostumCommandId1.Controls.Add(Me.txtBoxCostumCommandId1)
        Me.pnlCostumCommandId1.Controls.Add(Me.btnCostumCommandId1GetId)
        Me.pnlCostumCommandId1.Controls.Add(Me.chBoxCostumCommandId1IsRelative)
        Me.pnlCostumCommandId1.Controls.Add(Me.lblCostumCommandId1)
        Me.pnlCostumCommandId1.Location = New System.Drawing.Point(6, 58)
        Me.pnlCostumCommandId1.Name = "pnlCostumCommandId1"
        Me.pnlCostumCommandId1.Size = New System.Drawing.Size(342, 30)
        Me.pnlCostumCommandId1.TabIndex = 2
        '
        'txtBoxCostumCommandId1
        '
        Me.txtBoxCostumCommandId1.Location = New System.Drawing.Point(164, 5)
        Me.txtBoxCostumCommandId1.Name = "txtBoxCostumCommandId1"
        Me.txtBoxCostumCommandId1.Size = New System.Drawing.Size(150, 21)
        Me.txtBoxCostumCommandId1.TabIndex = 3
        '
        'btnCostumCommandId1GetId
        '
        Me.btnCostumCommandId1GetId.Location = New System.Drawing.Point(123, 4)
        Me.btnCostumCommandId1GetId.Name = "btnCostumCommandId1GetId"
        Me.btnCostumCommandId1GetId.Size = New System.Drawing.Size(35, 23)
        Me.btnCostumCommandId1GetId.TabIndex = 2
        Me.btnCostumCommandId1GetId.Text = "Get"
        Me.btnCostumCommandId1GetId.UseVisualStyleBackColor = True
        '
        'chBoxCostumCommandId1IsRelative
        '
        Me.chBoxCostumCommandId1IsRelative.AutoSize = True
        Me.chBoxCostumCommandId1IsRelative.Location = New System.Drawing.Point(40, 7)
        Me.chBoxCostumCommandId1IsRelative.Name = "chBoxCostumCommandId1IsRelative"
        Me.chBoxCostumCommandId1IsRelative.Size = New System.Drawing.Size(77, 17)
        Me.chBoxCostumCommandId1IsRelative.TabIndex = 1
        Me.chBoxCostumCommandId1IsRelative.Text = "Is Relative"
        Me.chBoxCostumCommandId1IsRelative.UseVisualStyleBackColor = True
        '
        'lblCostumCommandId1
        '
        Me.lblCostumCommandId1.AutoSize = True
        Me.lblCostumCommandId1.Location = New System.Drawing.Point(11, 8)
        Me.lblCostumCommandId1.Name = "lblCostumCommandId1"
    End Sub

#End Region

End Class
