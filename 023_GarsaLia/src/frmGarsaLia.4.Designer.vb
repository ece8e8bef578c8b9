Partial Class frmGarsaLia
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGarsaLia))
        Me.lblCostumCommandId1.Size = New System.Drawing.Size(30, 13)
        Me.lblCostumCommandId1.TabIndex = 0
        Me.lblCostumCommandId1.Text = "Id1 :"
        Me.cmbBoxCostumCommand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoxCostumCommand.FormattingEnabled = True
        Me.cmbBoxCostumCommand.Location = New System.Drawing.Point(20, 31)
        Me.cmbBoxCostumCommand.Name = "cmbBoxCostumCommand"
        Me.cmbBoxCostumCommand.Size = New System.Drawing.Size(144, 21)
        Me.cmbBoxCostumCommand.TabIndex = 1
        '
        'tPageUpdateSite
        '
        Me.tPageUpdateSite.Controls.Add(Me.pnlSiteMng)
        Me.tPageUpdateSite.Location = New System.Drawing.Point(4, 40)
        Me.tPageUpdateSite.Name = "tPageUpdateSite"
        Me.tPageUpdateSite.Size = New System.Drawing.Size(807, 605)
        Me.tPageUpdateSite.TabIndex = 12
        Me.tPageUpdateSite.Text = "Update Site"
        Me.tPageUpdateSite.UseVisualStyleBackColor = True
        '
        'pnlSiteMng
        '
        Me.pnlSiteMng.Controls.Add(Me.btnImportDataFromLocalToSite)
        Me.pnlSiteMng.Controls.Add(Me.btnExportHZTables)
        Me.pnlSiteMng.Controls.Add(Me.btnDeleteAndCreateHZTablesFromSite)
        Me.pnlSiteMng.Controls.Add(Me.txtBoxSiteDBName)
        Me.pnlSiteMng.Controls.Add(Me.Label14)
        Me.pnlSiteMng.Controls.Add(Me.txtBoxSiteConnectionString)
        Me.pnlSiteMng.Controls.Add(Me.Label13)
        Me.pnlSiteMng.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSiteMng.Location = New System.Drawing.Point(0, 0)
        Me.pnlSiteMng.Name = "pnlSiteMng"
        Me.pnlSiteMng.Size = New System.Drawing.Size(807, 605)
        Me.pnlSiteMng.TabIndex = 3
        '
        'btnImportDataFromLocalToSite
        '
        Me.btnImportDataFromLocalToSite.Location = New System.Drawing.Point(37, 147)
        Me.btnImportDataFromLocalToSite.Name = "btnImportDataFromLocalToSite"
        Me.btnImportDataFromLocalToSite.Size = New System.Drawing.Size(248, 23)
        Me.btnImportDataFromLocalToSite.TabIndex = 37
        Me.btnImportDataFromLocalToSite.Text = "Import Data Form local To Site"
        Me.btnImportDataFromLocalToSite.UseVisualStyleBackColor = True
        '
        'btnExportHZTables
        '
        Me.btnExportHZTables.Location = New System.Drawing.Point(37, 89)
        Me.btnExportHZTables.Name = "btnExportHZTables"
        Me.btnExportHZTables.Size = New System.Drawing.Size(248, 23)
        Me.btnExportHZTables.TabIndex = 36
        Me.btnExportHZTables.Text = "Export HZ Tables From local database"
        Me.btnExportHZTables.UseVisualStyleBackColor = True
        '
        'btnDeleteAndCreateHZTablesFromSite
        '
        Me.btnDeleteAndCreateHZTablesFromSite.Location = New System.Drawing.Point(37, 118)
        Me.btnDeleteAndCreateHZTablesFromSite.Name = "btnDeleteAndCreateHZTablesFromSite"
        Me.btnDeleteAndCreateHZTablesFromSite.Size = New System.Drawing.Size(248, 23)
        Me.btnDeleteAndCreateHZTablesFromSite.TabIndex = 35
        Me.btnDeleteAndCreateHZTablesFromSite.Text = "Delete And Create HZ Tables From Site"
        Me.btnDeleteAndCreateHZTablesFromSite.UseVisualStyleBackColor = True
        '
        'txtBoxSiteDBName
        '
        Me.txtBoxSiteDBName.Location = New System.Drawing.Point(163, 51)
        Me.txtBoxSiteDBName.Name = "txtBoxSiteDBName"
        Me.txtBoxSiteDBName.Size = New System.Drawing.Size(132, 21)
        Me.txtBoxSiteDBName.TabIndex = 32
        Me.txtBoxSiteDBName.Text = "sitedb.example_main"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(34, 54)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(119, 13)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Database Name in Site:"
        '
        'txtBoxSiteConnectionString
        '
        Me.txtBoxSiteConnectionString.Location = New System.Drawing.Point(163, 24)
        Me.txtBoxSiteConnectionString.Name = "txtBoxSiteConnectionString"
        Me.txtBoxSiteConnectionString.Size = New System.Drawing.Size(537, 21)
        Me.txtBoxSiteConnectionString.TabIndex = 30
        Me.txtBoxSiteConnectionString.Text = "Data Source=sitedb.example; Initial Catalog= sitedb.example_main; User ID=sitedb" & _
            ".example_db-user; Password=<password>;"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(34, 27)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(127, 13)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "ConnectionString of Site:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(18, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(45, 9)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetPropertyToolStripMenuItem, Me.GetVirtualToolStripMenuItem})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(141, 48)
        '
        'GetPropertyToolStripMenuItem
        '
        Me.GetPropertyToolStripMenuItem.Name = "GetPropertyToolStripMenuItem"
        Me.GetPropertyToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.GetPropertyToolStripMenuItem.Text = "Get Property"
        '
        'GetVirtualToolStripMenuItem
        '
        Me.GetVirtualToolStripMenuItem.Name = "GetVirtualToolStripMenuItem"
        Me.GetVirtualToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.GetVirtualToolStripMenuItem.Text = "Get Virtual"
        '
        'TreeView2
        '
        Me.TreeView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView2.LineColor = System.Drawing.Color.Empty
        Me.TreeView2.Location = New System.Drawing.Point(3, 3)
        Me.TreeView2.Name = "TreeView2"
        Me.TreeView2.Size = New System.Drawing.Size(380, 8)
        Me.TreeView2.TabIndex = 1
        '
        'OpenFileDialogShowXml
        '
        Me.OpenFileDialogShowXml.DefaultExt = "*.xml"
        Me.OpenFileDialogShowXml.Filter = "Xml Files|*.xml;"
        '
        'SaveFileDialogCreateScriptTable
        '
        Me.SaveFileDialogCreateScriptTable.DefaultExt = "*.xml"
        Me.SaveFileDialogCreateScriptTable.Filter = "Xml Files|*.xml;"
        '
        'frmGarsaLia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1261, 685)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGarsaLia"
        Me.Text = " "
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel24.ResumeLayout(False)
        Me.Panel24.PerformLayout()
        CType(Me.PicBoxRefreshTree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.tPageSelectedNode.ResumeLayout(False)
        Me.tPageSelectedNode.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.pnlAdvancedOrderingTools.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.pnlGetVirtualType.ResumeLayout(False)
        Me.pnlGetVirtualType.PerformLayout()
        Me.gBoxSelectedNode.ResumeLayout(False)
        Me.gBoxSelectedNode.PerformLayout()
        Me.pnlAdvancedselectedNode.ResumeLayout(False)
        Me.pnlAdvancedselectedNode.PerformLayout()
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.tPageSearch.ResumeLayout(False)
        Me.TableLayoutPanel37.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.TableLayoutPanel38.ResumeLayout(False)
        Me.tPageParentChildren.ResumeLayout(False)
        Me.tPageMasterDetail.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.gBoxMasterOf.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.gBoxDetailOf.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.tPageMainVirtual.ResumeLayout(False)
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.TableLayoutPanel36.ResumeLayout(False)
        Me.Panel47.ResumeLayout(False)
        Me.Panel48.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.TableLayoutPanel34.ResumeLayout(False)
        Me.Panel43.ResumeLayout(False)
        Me.Panel44.ResumeLayout(False)
        Me.gBoxVirtualOf.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.Panel31.ResumeLayout(False)
        Me.Panel32.ResumeLayout(False)
        Me.gBoxMainOf.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.Panel16.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel30.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.TableLayoutPanel33.ResumeLayout(False)
        Me.Panel38.ResumeLayout(False)
        Me.Panel42.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.TableLayoutPanel35.ResumeLayout(False)
        Me.Panel45.ResumeLayout(False)
        Me.Panel46.ResumeLayout(False)
        Me.tPageProperty.ResumeLayout(False)
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel23.ResumeLayout(False)
        Me.Panel25.ResumeLayout(False)
        Me.Panel25.PerformLayout()
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.TableLayoutPanel24.PerformLayout()
        Me.TableLayoutPanel25.ResumeLayout(False)
        Me.TableLayoutPanel25.PerformLayout()
        Me.gBoxPropertyOf.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.gBoxWithProperty.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.tPageRelation.ResumeLayout(False)
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gBoxMasterOfPropertyRelationOf.ResumeLayout(False)
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.Panel18.ResumeLayout(False)
        Me.Panel19.ResumeLayout(False)
        Me.gBoxDetailOfPropertyRelationOf.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        Me.Panel21.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.Panel35.ResumeLayout(False)
        Me.Panel36.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.TableLayoutPanel31.ResumeLayout(False)
        Me.Panel27.ResumeLayout(False)
        Me.Panel28.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.Panel33.ResumeLayout(False)
        Me.Panel34.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.TableLayoutPanel32.ResumeLayout(False)
        Me.Panel29.ResumeLayout(False)
        Me.Panel37.ResumeLayout(False)
        Me.tPageLimitedQuery.ResumeLayout(False)
        Me.tPageLimitedQuery.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.tPageLog.ResumeLayout(False)
        Me.tPageLog.PerformLayout()
        Me.tPageTools.ResumeLayout(False)
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tPageCopyPaste.ResumeLayout(False)
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel28.ResumeLayout(False)
        CType(Me.dgvCutPasteNode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel39.ResumeLayout(False)
        Me.Panel39.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.TableLayoutPanel30.ResumeLayout(False)
        CType(Me.dgvCopyPasteMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel41.ResumeLayout(False)
        Me.Panel41.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.TableLayoutPanel29.ResumeLayout(False)
        CType(Me.dgvCopyPasteProperty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel40.ResumeLayout(False)
        Me.Panel40.PerformLayout()
        Me.tPageTestUnlimitArg.ResumeLayout(False)
        Me.TableLayoutPanel26.ResumeLayout(False)
        Me.TableLayoutPanel26.PerformLayout()
        Me.pnlUnlimitedArguman.ResumeLayout(False)
        Me.TableLayoutPanel27.ResumeLayout(False)
        CType(Me.dgvUnlimitedArgumants, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel23.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.pnlCostumCommandId2.ResumeLayout(False)
        Me.pnlCostumCommandId2.PerformLayout()
        Me.pnlCostumCommandId1.ResumeLayout(False)
        Me.pnlCostumCommandId1.PerformLayout()
        Me.tPageUpdateSite.ResumeLayout(False)
        Me.pnlSiteMng.ResumeLayout(False)
        Me.pnlSiteMng.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
