Partial Class frmGarsaLia
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGarsaLia))
        Me.gBoxMasterOf.Text = "MasterOf"
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Panel6, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel4, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(388, 574)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.UcDGVMasterOf)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(3, 33)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(382, 538)
        Me.Panel6.TabIndex = 2
        '
        'UcDGVMasterOf
        '
        Me.UcDGVMasterOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVMasterOf.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVMasterOf.Name = "UcDGVMasterOf"
        Me.UcDGVMasterOf.Size = New System.Drawing.Size(382, 538)
        Me.UcDGVMasterOf.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnMasterOf)
        Me.Panel4.Controls.Add(Me.btnRefreshMasterOf)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(382, 24)
        Me.Panel4.TabIndex = 0
        '
        'btnMasterOf
        '
        Me.btnMasterOf.Image = CType(resources.GetObject("btnMasterOf.Image"), System.Drawing.Image)
        Me.btnMasterOf.Location = New System.Drawing.Point(0, 0)
        Me.btnMasterOf.Name = "btnMasterOf"
        Me.btnMasterOf.Size = New System.Drawing.Size(34, 23)
        Me.btnMasterOf.TabIndex = 13
        Me.btnMasterOf.UseVisualStyleBackColor = True
        '
        'btnRefreshMasterOf
        '
        Me.btnRefreshMasterOf.Image = CType(resources.GetObject("btnRefreshMasterOf.Image"), System.Drawing.Image)
        Me.btnRefreshMasterOf.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshMasterOf.Name = "btnRefreshMasterOf"
        Me.btnRefreshMasterOf.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshMasterOf.TabIndex = 14
        Me.btnRefreshMasterOf.UseVisualStyleBackColor = True
        '
        'gBoxDetailOf
        '
        Me.gBoxDetailOf.Controls.Add(Me.TableLayoutPanel5)
        Me.gBoxDetailOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gBoxDetailOf.Location = New System.Drawing.Point(403, 3)
        Me.gBoxDetailOf.Name = "gBoxDetailOf"
        Me.gBoxDetailOf.Size = New System.Drawing.Size(395, 593)
        Me.gBoxDetailOf.TabIndex = 6
        Me.gBoxDetailOf.TabStop = False
        Me.gBoxDetailOf.Text = "DetailOf"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Panel5, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Panel9, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(389, 573)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.UcDGVDetailOf)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(3, 33)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(383, 537)
        Me.Panel5.TabIndex = 2
        '
        'UcDGVDetailOf
        '
        Me.UcDGVDetailOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVDetailOf.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVDetailOf.Name = "UcDGVDetailOf"
        Me.UcDGVDetailOf.Size = New System.Drawing.Size(383, 537)
        Me.UcDGVDetailOf.TabIndex = 1
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.btnRefreshDetailOf)
        Me.Panel9.Controls.Add(Me.btnDetailOf)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(3, 3)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(383, 24)
        Me.Panel9.TabIndex = 0
        '
        'btnRefreshDetailOf
        '
        Me.btnRefreshDetailOf.Image = CType(resources.GetObject("btnRefreshDetailOf.Image"), System.Drawing.Image)
        Me.btnRefreshDetailOf.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshDetailOf.Name = "btnRefreshDetailOf"
        Me.btnRefreshDetailOf.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshDetailOf.TabIndex = 20
        Me.btnRefreshDetailOf.UseVisualStyleBackColor = True
        '
        'btnDetailOf
        '
        Me.btnDetailOf.Image = CType(resources.GetObject("btnDetailOf.Image"), System.Drawing.Image)
        Me.btnDetailOf.Location = New System.Drawing.Point(0, 0)
        Me.btnDetailOf.Name = "btnDetailOf"
        Me.btnDetailOf.Size = New System.Drawing.Size(34, 23)
        Me.btnDetailOf.TabIndex = 8
        Me.btnDetailOf.UseVisualStyleBackColor = True
        '
        'tPageMainVirtual
        '
        Me.tPageMainVirtual.BackColor = System.Drawing.Color.Transparent
        Me.tPageMainVirtual.Controls.Add(Me.TableLayoutPanel18)
        Me.tPageMainVirtual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tPageMainVirtual.Location = New System.Drawing.Point(4, 40)
        Me.tPageMainVirtual.Name = "tPageMainVirtual"
        Me.tPageMainVirtual.Padding = New System.Windows.Forms.Padding(3)
        Me.tPageMainVirtual.Size = New System.Drawing.Size(807, 605)
        Me.tPageMainVirtual.TabIndex = 1
        Me.tPageMainVirtual.Text = "Main-Virtual"
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.ColumnCount = 2
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.GroupBox17, 0, 3)
        Me.TableLayoutPanel18.Controls.Add(Me.GroupBox15, 0, 3)
        Me.TableLayoutPanel18.Controls.Add(Me.gBoxVirtualOf, 0, 1)
        Me.TableLayoutPanel18.Controls.Add(Me.GroupBox5, 1, 1)
        Me.TableLayoutPanel18.Controls.Add(Me.gBoxMainOf, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.GroupBox4, 1, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.GroupBox14, 0, 2)
        Me.TableLayoutPanel18.Controls.Add(Me.GroupBox16, 1, 2)
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 4
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(801, 599)
        Me.TableLayoutPanel18.TabIndex = 13
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.TableLayoutPanel36)
        Me.GroupBox17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox17.Location = New System.Drawing.Point(3, 450)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(394, 146)
        Me.GroupBox17.TabIndex = 16
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "VirtualOfGold"
        '
        'TableLayoutPanel36
        '
        Me.TableLayoutPanel36.ColumnCount = 1
        Me.TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel36.Controls.Add(Me.Panel47, 0, 1)
        Me.TableLayoutPanel36.Controls.Add(Me.Panel48, 0, 0)
        Me.TableLayoutPanel36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel36.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel36.Name = "TableLayoutPanel36"
        Me.TableLayoutPanel36.RowCount = 2
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel36.Size = New System.Drawing.Size(388, 126)
        Me.TableLayoutPanel36.TabIndex = 1
        '
        'Panel47
        '
        Me.Panel47.Controls.Add(Me.UcDGVVirtualOfGold)
        Me.Panel47.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel47.Location = New System.Drawing.Point(3, 33)
        Me.Panel47.Name = "Panel47"
        Me.Panel47.Size = New System.Drawing.Size(382, 90)
        Me.Panel47.TabIndex = 2
        '
        'UcDGVVirtualOfGold
        '
        Me.UcDGVVirtualOfGold.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVVirtualOfGold.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVVirtualOfGold.Name = "UcDGVVirtualOfGold"
        Me.UcDGVVirtualOfGold.Size = New System.Drawing.Size(382, 90)
        Me.UcDGVVirtualOfGold.TabIndex = 1
        '
        'Panel48
        '
        Me.Panel48.Controls.Add(Me.btnVirtualOfGold)
        Me.Panel48.Controls.Add(Me.btnRefreshVirtualOfGold)
        Me.Panel48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel48.Location = New System.Drawing.Point(3, 3)
        Me.Panel48.Name = "Panel48"
        Me.Panel48.Size = New System.Drawing.Size(382, 24)
        Me.Panel48.TabIndex = 0
        '
        'btnVirtualOfGold
        '
        Me.btnVirtualOfGold.ForeColor = System.Drawing.Color.Green
        Me.btnVirtualOfGold.Image = CType(resources.GetObject("btnVirtualOfGold.Image"), System.Drawing.Image)
        Me.btnVirtualOfGold.Location = New System.Drawing.Point(0, 0)
        Me.btnVirtualOfGold.Name = "btnVirtualOfGold"
        Me.btnVirtualOfGold.Size = New System.Drawing.Size(34, 23)
        Me.btnVirtualOfGold.TabIndex = 17
        Me.btnVirtualOfGold.UseVisualStyleBackColor = True
        '
        'btnRefreshVirtualOfGold
        '
        Me.btnRefreshVirtualOfGold.Image = CType(resources.GetObject("btnRefreshVirtualOfGold.Image"), System.Drawing.Image)
        Me.btnRefreshVirtualOfGold.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshVirtualOfGold.Name = "btnRefreshVirtualOfGold"
        Me.btnRefreshVirtualOfGold.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshVirtualOfGold.TabIndex = 18
        Me.btnRefreshVirtualOfGold.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.TableLayoutPanel34)
        Me.GroupBox15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox15.Location = New System.Drawing.Point(403, 450)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(395, 146)
        Me.GroupBox15.TabIndex = 14
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "VirtualsOfGold"
        '
        'TableLayoutPanel34
        '
        Me.TableLayoutPanel34.ColumnCount = 1
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel34.Controls.Add(Me.Panel43, 0, 1)
        Me.TableLayoutPanel34.Controls.Add(Me.Panel44, 0, 0)
        Me.TableLayoutPanel34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel34.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel34.Name = "TableLayoutPanel34"
        Me.TableLayoutPanel34.RowCount = 2
        Me.TableLayoutPanel34.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel34.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel34.Size = New System.Drawing.Size(389, 126)
        Me.TableLayoutPanel34.TabIndex = 1
        '
        'Panel43
        '
        Me.Panel43.Controls.Add(Me.UcDGVVirtualsOfGold)
        Me.Panel43.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel43.Location = New System.Drawing.Point(3, 33)
        Me.Panel43.Name = "Panel43"
        Me.Panel43.Size = New System.Drawing.Size(383, 90)
        Me.Panel43.TabIndex = 2
        '
        'UcDGVVirtualsOfGold
        '
        Me.UcDGVVirtualsOfGold.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVVirtualsOfGold.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVVirtualsOfGold.Name = "UcDGVVirtualsOfGold"
        Me.UcDGVVirtualsOfGold.Size = New System.Drawing.Size(383, 90)
        Me.UcDGVVirtualsOfGold.TabIndex = 1
        '
        'Panel44
        '
        Me.Panel44.Controls.Add(Me.btnVirtualsOfGold)
        Me.Panel44.Controls.Add(Me.btnRefreshVirtualsOfGold)
        Me.Panel44.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel44.Location = New System.Drawing.Point(3, 3)
        Me.Panel44.Name = "Panel44"
        Me.Panel44.Size = New System.Drawing.Size(383, 24)
        Me.Panel44.TabIndex = 0
        '
        'btnVirtualsOfGold
        '
        Me.btnVirtualsOfGold.ForeColor = System.Drawing.Color.Green
        Me.btnVirtualsOfGold.Image = CType(resources.GetObject("btnVirtualsOfGold.Image"), System.Drawing.Image)
        Me.btnVirtualsOfGold.Location = New System.Drawing.Point(0, 0)
        Me.btnVirtualsOfGold.Name = "btnVirtualsOfGold"
        Me.btnVirtualsOfGold.Size = New System.Drawing.Size(34, 23)
        Me.btnVirtualsOfGold.TabIndex = 17
        Me.btnVirtualsOfGold.UseVisualStyleBackColor = True
        '
        'btnRefreshVirtualsOfGold
        '
        Me.btnRefreshVirtualsOfGold.Image = CType(resources.GetObject("btnRefreshVirtualsOfGold.Image"), System.Drawing.Image)
        Me.btnRefreshVirtualsOfGold.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshVirtualsOfGold.Name = "btnRefreshVirtualsOfGold"
        Me.btnRefreshVirtualsOfGold.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshVirtualsOfGold.TabIndex = 18
        Me.btnRefreshVirtualsOfGold.UseVisualStyleBackColor = True
        '
        'gBoxVirtualOf
        '
        Me.gBoxVirtualOf.Controls.Add(Me.TableLayoutPanel10)
        Me.gBoxVirtualOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gBoxVirtualOf.Location = New System.Drawing.Point(3, 152)
        Me.gBoxVirtualOf.Name = "gBoxVirtualOf"
        Me.gBoxVirtualOf.Size = New System.Drawing.Size(394, 143)
        Me.gBoxVirtualOf.TabIndex = 9
        Me.gBoxVirtualOf.TabStop = False
        Me.gBoxVirtualOf.Text = "VirtualOf"
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 1
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.Panel14, 0, 1)
        Me.TableLayoutPanel10.Controls.Add(Me.Panel15, 0, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 2
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(388, 123)
        Me.TableLayoutPanel10.TabIndex = 1
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.UcDGVVirtualOf)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel14.Location = New System.Drawing.Point(3, 33)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(382, 87)
        Me.Panel14.TabIndex = 2
        '
        'UcDGVVirtualOf
        '
        Me.UcDGVVirtualOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVVirtualOf.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVVirtualOf.Name = "UcDGVVirtualOf"
        Me.UcDGVVirtualOf.Size = New System.Drawing.Size(382, 87)
        Me.UcDGVVirtualOf.TabIndex = 1
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.btnVirtualOf)
        Me.Panel15.Controls.Add(Me.btnRefreshVirtualOf)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel15.Location = New System.Drawing.Point(3, 3)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(382, 24)
        Me.Panel15.TabIndex = 0
        '
        'btnVirtualOf
        '
        Me.btnVirtualOf.ForeColor = System.Drawing.Color.Green
        Me.btnVirtualOf.Image = CType(resources.GetObject("btnVirtualOf.Image"), System.Drawing.Image)
        Me.btnVirtualOf.Location = New System.Drawing.Point(0, 0)
        Me.btnVirtualOf.Name = "btnVirtualOf"
        Me.btnVirtualOf.Size = New System.Drawing.Size(34, 23)
        Me.btnVirtualOf.TabIndex = 17
        Me.btnVirtualOf.UseVisualStyleBackColor = True
        '
        'btnRefreshVirtualOf
        '
        Me.btnRefreshVirtualOf.Image = CType(resources.GetObject("btnRefreshVirtualOf.Image"), System.Drawing.Image)
        Me.btnRefreshVirtualOf.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshVirtualOf.Name = "btnRefreshVirtualOf"
        Me.btnRefreshVirtualOf.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshVirtualOf.TabIndex = 18
        Me.btnRefreshVirtualOf.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel15)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Location = New System.Drawing.Point(403, 152)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(395, 143)
        Me.GroupBox5.TabIndex = 12
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "VirtualsOf"
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.ColumnCount = 1
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.Panel31, 0, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.Panel32, 0, 0)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 2
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(389, 123)
        Me.TableLayoutPanel15.TabIndex = 1
        '
        'Panel31
        '
        Me.Panel31.Controls.Add(Me.UcDGVVirtualsOf)
        Me.Panel31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel31.Location = New System.Drawing.Point(3, 33)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(383, 87)
        Me.Panel31.TabIndex = 2
        '
        'UcDGVVirtualsOf
        '
        Me.UcDGVVirtualsOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVVirtualsOf.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVVirtualsOf.Name = "UcDGVVirtualsOf"
        Me.UcDGVVirtualsOf.Size = New System.Drawing.Size(383, 87)
        Me.UcDGVVirtualsOf.TabIndex = 1
        '
        'Panel32
        '
        Me.Panel32.Controls.Add(Me.btnVirtualsOf)
        Me.Panel32.Controls.Add(Me.btnRefreshVirtualsOf)
        Me.Panel32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel32.Location = New System.Drawing.Point(3, 3)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(383, 24)
        Me.Panel32.TabIndex = 0
        '
        'btnVirtualsOf
        '
        Me.btnVirtualsOf.ForeColor = System.Drawing.Color.Green
        Me.btnVirtualsOf.Image = CType(resources.GetObject("btnVirtualsOf.Image"), System.Drawing.Image)
        Me.btnVirtualsOf.Location = New System.Drawing.Point(0, 0)
        Me.btnVirtualsOf.Name = "btnVirtualsOf"
        Me.btnVirtualsOf.Size = New System.Drawing.Size(34, 23)
        Me.btnVirtualsOf.TabIndex = 17
        Me.btnVirtualsOf.UseVisualStyleBackColor = True
        '
        'btnRefreshVirtualsOf
        '
        Me.btnRefreshVirtualsOf.Image = CType(resources.GetObject("btnRefreshVirtualsOf.Image"), System.Drawing.Image)
        Me.btnRefreshVirtualsOf.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshVirtualsOf.Name = "btnRefreshVirtualsOf"
        Me.btnRefreshVirtualsOf.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshVirtualsOf.TabIndex = 18
        Me.btnRefreshVirtualsOf.UseVisualStyleBackColor = True
        '
        'gBoxMainOf
        '
        Me.gBoxMainOf.Controls.Add(Me.TableLayoutPanel11)
        Me.gBoxMainOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gBoxMainOf.Location = New System.Drawing.Point(3, 3)
        Me.gBoxMainOf.Name = "gBoxMainOf"
        Me.gBoxMainOf.Size = New System.Drawing.Size(394, 143)
        Me.gBoxMainOf.TabIndex = 10
        Me.gBoxMainOf.TabStop = False
        Me.gBoxMainOf.Text = "MainOf"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 1
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Panel16, 0, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.Panel17, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 2
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(388, 123)
        Me.TableLayoutPanel11.TabIndex = 1
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.UcDGVMainOf)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel16.Location = New System.Drawing.Point(3, 33)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(382, 87)
        Me.Panel16.TabIndex = 2
        '
        'UcDGVMainOf
        '
        Me.UcDGVMainOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVMainOf.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVMainOf.Name = "UcDGVMainOf"
        Me.UcDGVMainOf.Size = New System.Drawing.Size(382, 87)
        Me.UcDGVMainOf.TabIndex = 1
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.btnMainOf)
        Me.Panel17.Controls.Add(Me.btnRefreshMainOf)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel17.Location = New System.Drawing.Point(3, 3)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(382, 24)
        Me.Panel17.TabIndex = 0
        '
        'btnMainOf
        '
        Me.btnMainOf.ForeColor = System.Drawing.Color.Green
        Me.btnMainOf.Image = CType(resources.GetObject("btnMainOf.Image"), System.Drawing.Image)
        Me.btnMainOf.Location = New System.Drawing.Point(0, 0)
        Me.btnMainOf.Name = "btnMainOf"
        Me.btnMainOf.Size = New System.Drawing.Size(34, 23)
        Me.btnMainOf.TabIndex = 12
        Me.btnMainOf.UseVisualStyleBackColor = True
        '
        'btnRefreshMainOf
        '
        Me.btnRefreshMainOf.Image = CType(resources.GetObject("btnRefreshMainOf.Image"), System.Drawing.Image)
        Me.btnRefreshMainOf.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshMainOf.Name = "btnRefreshMainOf"
        Me.btnRefreshMainOf.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshMainOf.TabIndex = 15
        Me.btnRefreshMainOf.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel7)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(403, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(395, 143)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "MainsOf"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Panel3, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.Panel30, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 2
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(389, 123)
        Me.TableLayoutPanel7.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.UcDGVMainsOf)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 33)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(383, 87)
        Me.Panel3.TabIndex = 2
        '
        'UcDGVMainsOf
        '
        Me.UcDGVMainsOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVMainsOf.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVMainsOf.Name = "UcDGVMainsOf"
        Me.UcDGVMainsOf.Size = New System.Drawing.Size(383, 87)
        Me.UcDGVMainsOf.TabIndex = 1
        '
        'Panel30
        '
        Me.Panel30.Controls.Add(Me.btnMainsOf)
        Me.Panel30.Controls.Add(Me.btnRefreshMainsOf)
        Me.Panel30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel30.Location = New System.Drawing.Point(3, 3)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(383, 24)
        Me.Panel30.TabIndex = 0
        '
        'btnMainsOf
        '
        Me.btnMainsOf.ForeColor = System.Drawing.Color.Green
        Me.btnMainsOf.Image = CType(resources.GetObject("btnMainsOf.Image"), System.Drawing.Image)
        Me.btnMainsOf.Location = New System.Drawing.Point(0, 0)
        Me.btnMainsOf.Name = "btnMainsOf"
        Me.btnMainsOf.Size = New System.Drawing.Size(34, 23)
        Me.btnMainsOf.TabIndex = 12
        Me.btnMainsOf.UseVisualStyleBackColor = True
        '
        'btnRefreshMainsOf
        '
        Me.btnRefreshMainsOf.Image = CType(resources.GetObject("btnRefreshMainsOf.Image"), System.Drawing.Image)
        Me.btnRefreshMainsOf.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshMainsOf.Name = "btnRefreshMainsOf"
        Me.btnRefreshMainsOf.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshMainsOf.TabIndex = 15
        Me.btnRefreshMainsOf.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.TableLayoutPanel33)
        Me.GroupBox14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox14.Location = New System.Drawing.Point(3, 301)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(394, 143)
        Me.GroupBox14.TabIndex = 13
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "VirtualOfGreen"
        '
        'TableLayoutPanel33
        '
        Me.TableLayoutPanel33.ColumnCount = 1
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel33.Controls.Add(Me.Panel38, 0, 1)
        Me.TableLayoutPanel33.Controls.Add(Me.Panel42, 0, 0)
        Me.TableLayoutPanel33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel33.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel33.Name = "TableLayoutPanel33"
        Me.TableLayoutPanel33.RowCount = 2
        Me.TableLayoutPanel33.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel33.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel33.Size = New System.Drawing.Size(388, 123)
        Me.TableLayoutPanel33.TabIndex = 1
        '
        'Panel38
        '
        Me.Panel38.Controls.Add(Me.UcDGVVirtualOfGreen)
        Me.Panel38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel38.Location = New System.Drawing.Point(3, 33)
        Me.Panel38.Name = "Panel38"
        Me.Panel38.Size = New System.Drawing.Size(382, 87)
        Me.Panel38.TabIndex = 2
        '
        'UcDGVVirtualOfGreen
        '
        Me.UcDGVVirtualOfGreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVVirtualOfGreen.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVVirtualOfGreen.Name = "UcDGVVirtualOfGreen"
        Me.UcDGVVirtualOfGreen.Size = New System.Drawing.Size(382, 87)
        Me.UcDGVVirtualOfGreen.TabIndex = 1
        '
        'Panel42
        '
        Me.Panel42.Controls.Add(Me.btnVirtualOfGreen)
        Me.Panel42.Controls.Add(Me.btnRefreshVirtualOfGreen)
        Me.Panel42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel42.Location = New System.Drawing.Point(3, 3)
        Me.Panel42.Name = "Panel42"
        Me.Panel42.Size = New System.Drawing.Size(382, 24)
        Me.Panel42.TabIndex = 0
        '
        'btnVirtualOfGreen
        '
        Me.btnVirtualOfGreen.ForeColor = System.Drawing.Color.Green
        Me.btnVirtualOfGreen.Image = CType(resources.GetObject("btnVirtualOfGreen.Image"), System.Drawing.Image)
        Me.btnVirtualOfGreen.Location = New System.Drawing.Point(0, 0)
        Me.btnVirtualOfGreen.Name = "btnVirtualOfGreen"
        Me.btnVirtualOfGreen.Size = New System.Drawing.Size(34, 23)
        Me.btnVirtualOfGreen.TabIndex = 17
        Me.btnVirtualOfGreen.UseVisualStyleBackColor = True
        '
        'btnRefreshVirtualOfGreen
        '
        Me.btnRefreshVirtualOfGreen.Image = CType(resources.GetObject("btnRefreshVirtualOfGreen.Image"), System.Drawing.Image)
        Me.btnRefreshVirtualOfGreen.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshVirtualOfGreen.Name = "btnRefreshVirtualOfGreen"
        Me.btnRefreshVirtualOfGreen.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshVirtualOfGreen.TabIndex = 18
        Me.btnRefreshVirtualOfGreen.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.TableLayoutPanel35)
        Me.GroupBox16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox16.Location = New System.Drawing.Point(403, 301)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(395, 143)
        Me.GroupBox16.TabIndex = 15
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "VirtualsOfGreen"
        '
        'TableLayoutPanel35
        '
        Me.TableLayoutPanel35.ColumnCount = 1
        Me.TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel35.Controls.Add(Me.Panel45, 0, 1)
        Me.TableLayoutPanel35.Controls.Add(Me.Panel46, 0, 0)
        Me.TableLayoutPanel35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel35.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel35.Name = "TableLayoutPanel35"
        Me.TableLayoutPanel35.RowCount = 2
        Me.TableLayoutPanel35.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel35.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel35.Size = New System.Drawing.Size(389, 123)
        Me.TableLayoutPanel35.TabIndex = 1
        '
        'Panel45
        '
        Me.Panel45.Controls.Add(Me.UcDGVVirtualsOfGreen)
        Me.Panel45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel45.Location = New System.Drawing.Point(3, 33)
        Me.Panel45.Name = "Panel45"
        Me.Panel45.Size = New System.Drawing.Size(383, 87)
        Me.Panel45.TabIndex = 2
        '
        'UcDGVVirtualsOfGreen
        '
        Me.UcDGVVirtualsOfGreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVVirtualsOfGreen.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVVirtualsOfGreen.Name = "UcDGVVirtualsOfGreen"
        Me.UcDGVVirtualsOfGreen.Size = New System.Drawing.Size(383, 87)
        Me.UcDGVVirtualsOfGreen.TabIndex = 1
        '
        'Panel46
        '
        Me.Panel46.Controls.Add(Me.btnVirtualsOfGreen)
        Me.Panel46.Controls.Add(Me.btnRefreshVirtualsOfGreen)
        Me.Panel46.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel46.Location = New System.Drawing.Point(3, 3)
        Me.Panel46.Name = "Panel46"
        Me.Panel46.Size = New System.Drawing.Size(383, 24)
        Me.Panel46.TabIndex = 0
        '
        'btnVirtualsOfGreen
        '
        Me.btnVirtualsOfGreen.ForeColor = System.Drawing.Color.Green
        Me.btnVirtualsOfGreen.Image = CType(resources.GetObject("btnVirtualsOfGreen.Image"), System.Drawing.Image)
        Me.btnVirtualsOfGreen.Location = New System.Drawing.Point(0, 0)
        Me.btnVirtualsOfGreen.Name = "btnVirtualsOfGreen"
        Me.btnVirtualsOfGreen.Size = New System.Drawing.Size(34, 23)
        Me.btnVirtualsOfGreen.TabIndex = 17
        Me.btnVirtualsOfGreen.UseVisualStyleBackColor = True
        '
        'btnRefreshVirtualsOfGreen
        '
        Me.btnRefreshVirtualsOfGreen.Image = CType(resources.GetObject("btnRefreshVirtualsOfGreen.Image"), System.Drawing.Image)
        Me.btnRefreshVirtualsOfGreen.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshVirtualsOfGreen.Name = "btnRefreshVirtualsOfGreen"
        Me.btnRefreshVirtualsOfGreen.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshVirtualsOfGreen.TabIndex = 18
        Me.btnRefreshVirtualsOfGreen.UseVisualStyleBackColor = True
        '
        'tPageProperty
        '
        Me.tPageProperty.BackColor = System.Drawing.Color.Transparent
        Me.tPageProperty.Controls.Add(Me.TableLayoutPanel19)
        Me.tPageProperty.Location = New System.Drawing.Point(4, 40)
        Me.tPageProperty.Name = "tPageProperty"
        Me.tPageProperty.Padding = New System.Windows.Forms.Padding(3)
        Me.tPageProperty.Size = New System.Drawing.Size(807, 605)
        Me.tPageProperty.TabIndex = 2
        Me.tPageProperty.Text = "Property"
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.ColumnCount = 2
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.GroupBox3, 0, 1)
        Me.TableLayoutPanel19.Controls.Add(Me.gBoxPropertyOf, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.gBoxWithProperty, 1, 0)
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 2
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(801, 599)
        Me.TableLayoutPanel19.TabIndex = 33
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel23)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(3, 392)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(394, 204)
        Me.GroupBox3.TabIndex = 32
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Data Of Property"
        '
        'TableLayoutPanel23
        '
        Me.TableLayoutPanel23.ColumnCount = 1
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel23.Controls.Add(Me.Panel25, 0, 1)
        Me.TableLayoutPanel23.Controls.Add(Me.TableLayoutPanel24, 0, 2)
        Me.TableLayoutPanel23.Controls.Add(Me.TableLayoutPanel25, 0, 0)
        Me.TableLayoutPanel23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel23.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.TableLayoutPanel23.RowCount = 3
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.Size = New System.Drawing.Size(388, 184)
        Me.TableLayoutPanel23.TabIndex = 36
        '
        'Panel25
        '
        Me.Panel25.Controls.Add(Me.lblTimeDataOfProperty)
        Me.Panel25.Controls.Add(Me.btnDataOfProperty)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel25.Location = New System.Drawing.Point(3, 37)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(382, 29)
        Me.Panel25.TabIndex = 1
        '
        'lblTimeDataOfProperty
        '
        Me.lblTimeDataOfProperty.AutoSize = True
        Me.lblTimeDataOfProperty.ForeColor = System.Drawing.Color.Red
        Me.lblTimeDataOfProperty.Location = New System.Drawing.Point(43, 11)
        Me.lblTimeDataOfProperty.Name = "lblTimeDataOfProperty"
        Me.lblTimeDataOfProperty.Size = New System.Drawing.Size(61, 13)
        Me.lblTimeDataOfProperty.TabIndex = 35
        Me.lblTimeDataOfProperty.Text = "Time : 0 ms"
        '
        'btnDataOfProperty
        '
        Me.btnDataOfProperty.Image = CType(resources.GetObject("btnDataOfProperty.Image"), System.Drawing.Image)
        Me.btnDataOfProperty.Location = New System.Drawing.Point(3, 3)
        Me.btnDataOfProperty.Name = "btnDataOfProperty"
        Me.btnDataOfProperty.Size = New System.Drawing.Size(34, 23)
        Me.btnDataOfProperty.TabIndex = 32
        Me.btnDataOfProperty.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.ColumnCount = 2
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.txtBoxDataOfProperty, 1, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(3, 72)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(382, 109)
        Me.TableLayoutPanel24.TabIndex = 2
        '
        'txtBoxDataOfProperty
        '
        Me.txtBoxDataOfProperty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBoxDataOfProperty.Location = New System.Drawing.Point(39, 3)
        Me.txtBoxDataOfProperty.Name = "txtBoxDataOfProperty"
        Me.txtBoxDataOfProperty.ReadOnly = True
        Me.txtBoxDataOfProperty.Size = New System.Drawing.Size(340, 103)
        Me.txtBoxDataOfProperty.TabIndex = 24
        Me.txtBoxDataOfProperty.Text = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(30, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Data"
        '
        'TableLayoutPanel25
        '
        Me.TableLayoutPanel25.ColumnCount = 2
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.Controls.Add(Me.btnGetProperty_DataOFProperty, 0, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.txtBoxGetProperty_DataOFProperty, 1, 0)
        Me.TableLayoutPanel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel25.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel25.RowCount = 1
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.Size = New System.Drawing.Size(382, 28)
        Me.TableLayoutPanel25.TabIndex = 3
        '
        'btnGetProperty_DataOFProperty
        '
        Me.btnGetProperty_DataOFProperty.Location = New System.Drawing.Point(3, 3)
        Me.btnGetProperty_DataOFProperty.Name = "btnGetProperty_DataOFProperty"
        Me.btnGetProperty_DataOFProperty.Size = New System.Drawing.Size(87, 22)
        Me.btnGetProperty_DataOFProperty.TabIndex = 33
        Me.btnGetProperty_DataOFProperty.Text = "Get Property"
        Me.btnGetProperty_DataOFProperty.UseVisualStyleBackColor = True
        '
        'txtBoxGetProperty_DataOFProperty
        '
        Me.txtBoxGetProperty_DataOFProperty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBoxGetProperty_DataOFProperty.Location = New System.Drawing.Point(98, 3)
        Me.txtBoxGetProperty_DataOFProperty.Name = "txtBoxGetProperty_DataOFProperty"
        Me.txtBoxGetProperty_DataOFProperty.Size = New System.Drawing.Size(281, 21)
        Me.txtBoxGetProperty_DataOFProperty.TabIndex = 34
        '
        'gBoxPropertyOf
        '
        Me.gBoxPropertyOf.Controls.Add(Me.TableLayoutPanel8)
        Me.gBoxPropertyOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gBoxPropertyOf.Location = New System.Drawing.Point(3, 3)
        Me.gBoxPropertyOf.Name = "gBoxPropertyOf"
        Me.gBoxPropertyOf.Size = New System.Drawing.Size(394, 383)
        Me.gBoxPropertyOf.TabIndex = 7
        Me.gBoxPropertyOf.TabStop = False
        Me.gBoxPropertyOf.Text = "PropertyOf"
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Panel10, 0, 1)
        Me.TableLayoutPanel8.Controls.Add(Me.Panel11, 0, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 2
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(388, 363)
        Me.TableLayoutPanel8.TabIndex = 1
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.UcDGVpropertyOf)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(3, 33)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(382, 327)
        Me.Panel10.TabIndex = 2
        '
        'UcDGVpropertyOf
        '
        Me.UcDGVpropertyOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVpropertyOf.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVpropertyOf.Name = "UcDGVpropertyOf"
        Me.UcDGVpropertyOf.Size = New System.Drawing.Size(382, 327)
        Me.UcDGVpropertyOf.TabIndex = 1
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.btnPropertyOf)
        Me.Panel11.Controls.Add(Me.btnRefreshPropertyOf)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(3, 3)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(382, 24)
        Me.Panel11.TabIndex = 0
        '
        'btnPropertyOf
        '
        Me.btnPropertyOf.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnPropertyOf.Image = CType(resources.GetObject("btnPropertyOf.Image"), System.Drawing.Image)
        Me.btnPropertyOf.Location = New System.Drawing.Point(0, 0)
        Me.btnPropertyOf.Name = "btnPropertyOf"
        Me.btnPropertyOf.Size = New System.Drawing.Size(34, 23)
        Me.btnPropertyOf.TabIndex = 9
        Me.btnPropertyOf.UseVisualStyleBackColor = True
        '
        'btnRefreshPropertyOf
        '
        Me.btnRefreshPropertyOf.Image = CType(resources.GetObject("btnRefreshPropertyOf.Image"), System.Drawing.Image)
        Me.btnRefreshPropertyOf.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshPropertyOf.Name = "btnRefreshPropertyOf"
        Me.btnRefreshPropertyOf.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshPropertyOf.TabIndex = 13
        Me.btnRefreshPropertyOf.UseVisualStyleBackColor = True
        '
        'gBoxWithProperty
        '
        Me.gBoxWithProperty.Controls.Add(Me.TableLayoutPanel9)
        Me.gBoxWithProperty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gBoxWithProperty.Location = New System.Drawing.Point(403, 3)
        Me.gBoxWithProperty.Name = "gBoxWithProperty"
        Me.gBoxWithProperty.Size = New System.Drawing.Size(395, 383)
        Me.gBoxWithProperty.TabIndex = 8
        Me.gBoxWithProperty.TabStop = False
        Me.gBoxWithProperty.Text = "WithProperty"
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Panel12, 0, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.Panel13, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 2
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(389, 363)
        Me.TableLayoutPanel9.TabIndex = 1
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.UcDGVWithProperty)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(3, 33)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(383, 327)
        Me.Panel12.TabIndex = 2
        '
        'UcDGVWithProperty
        '
        Me.UcDGVWithProperty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVWithProperty.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVWithProperty.Name = "UcDGVWithProperty"
        Me.UcDGVWithProperty.Size = New System.Drawing.Size(383, 327)
        Me.UcDGVWithProperty.TabIndex = 1
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.btnGetSecondIdWithProperty)
        Me.Panel13.Controls.Add(Me.txtBoxSecondIdWithProperty)
        Me.Panel13.Controls.Add(Me.btnWithProperty)
        Me.Panel13.Controls.Add(Me.btnRefreshWithProperty)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Location = New System.Drawing.Point(3, 3)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(383, 24)
        Me.Panel13.TabIndex = 0
        '
        'btnGetSecondIdWithProperty
        '
        Me.btnGetSecondIdWithProperty.Location = New System.Drawing.Point(89, 0)
        Me.btnGetSecondIdWithProperty.Name = "btnGetSecondIdWithProperty"
        Me.btnGetSecondIdWithProperty.Size = New System.Drawing.Size(87, 23)
        Me.btnGetSecondIdWithProperty.TabIndex = 20
        Me.btnGetSecondIdWithProperty.Text = "Get Second Id"
        Me.btnGetSecondIdWithProperty.UseVisualStyleBackColor = True
        '
        'txtBoxSecondIdWithProperty
        '
        Me.txtBoxSecondIdWithProperty.Location = New System.Drawing.Point(182, 2)
        Me.txtBoxSecondIdWithProperty.Name = "txtBoxSecondIdWithProperty"
        Me.txtBoxSecondIdWithProperty.Size = New System.Drawing.Size(161, 21)
        Me.txtBoxSecondIdWithProperty.TabIndex = 19
        '
        'btnWithProperty
        '
        Me.btnWithProperty.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnWithProperty.Image = CType(resources.GetObject("btnWithProperty.Image"), System.Drawing.Image)
        Me.btnWithProperty.Location = New System.Drawing.Point(0, 0)
        Me.btnWithProperty.Name = "btnWithProperty"
        Me.btnWithProperty.Size = New System.Drawing.Size(34, 23)
        Me.btnWithProperty.TabIndex = 17
        Me.btnWithProperty.UseVisualStyleBackColor = True
        '
        'btnRefreshWithProperty
        '
        Me.btnRefreshWithProperty.Image = CType(resources.GetObject("btnRefreshWithProperty.Image"), System.Drawing.Image)
        Me.btnRefreshWithProperty.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshWithProperty.Name = "btnRefreshWithProperty"
        Me.btnRefreshWithProperty.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshWithProperty.TabIndex = 18
        Me.btnRefreshWithProperty.UseVisualStyleBackColor = True
        '
        'tPageRelation
        '
        Me.tPageRelation.BackColor = System.Drawing.Color.Transparent
        Me.tPageRelation.Controls.Add(Me.TableLayoutPanel20)
        Me.tPageRelation.Location = New System.Drawing.Point(4, 40)
        Me.tPageRelation.Name = "tPageRelation"
        Me.tPageRelation.Padding = New System.Windows.Forms.Padding(3)
        Me.tPageRelation.Size = New System.Drawing.Size(807, 605)
        Me.tPageRelation.TabIndex = 3
        Me.tPageRelation.Text = "Relation"
        '
        'TableLayoutPanel20
        '
        Me.TableLayoutPanel20.ColumnCount = 2
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.gBoxMasterOfPropertyRelationOf, 0, 1)
        Me.TableLayoutPanel20.Controls.Add(Me.gBoxDetailOfPropertyRelationOf, 1, 1)
        Me.TableLayoutPanel20.Controls.Add(Me.Panel2, 0, 2)
        Me.TableLayoutPanel20.Controls.Add(Me.GroupBox7, 0, 3)
        Me.TableLayoutPanel20.Controls.Add(Me.GroupBox12, 1, 3)
        Me.TableLayoutPanel20.Controls.Add(Me.GroupBox6, 0, 4)
        Me.TableLayoutPanel20.Controls.Add(Me.GroupBox13, 1, 4)
        Me.TableLayoutPanel20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel20.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.TableLayoutPanel20.RowCount = 5
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel20.Size = New System.Drawing.Size(801, 599)
        Me.TableLayoutPanel20.TabIndex = 23
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnGetRelation)
        Me.Panel1.Controls.Add(Me.txtBoxGetRelation)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(394, 29)
        Me.Panel1.TabIndex = 0
        '
        'btnGetRelation
        '
        Me.btnGetRelation.Location = New System.Drawing.Point(6, 3)
        Me.btnGetRelation.Name = "btnGetRelation"
        Me.btnGetRelation.Size = New System.Drawing.Size(87, 23)
        Me.btnGetRelation.TabIndex = 21
        Me.btnGetRelation.Text = "Get Relation"
        Me.btnGetRelation.UseVisualStyleBackColor = True
        '
        'txtBoxGetRelation
        '
        Me.txtBoxGetRelation.Location = New System.Drawing.Point(96, 5)
        Me.txtBoxGetRelation.Name = "txtBoxGetRelation"
        Me.txtBoxGetRelation.Size = New System.Drawing.Size(177, 21)
        Me.txtBoxGetRelation.TabIndex = 22
        '
        'gBoxMasterOfPropertyRelationOf
        '
        Me.gBoxMasterOfPropertyRelationOf.Controls.Add(Me.TableLayoutPanel12)
        Me.gBoxMasterOfPropertyRelationOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gBoxMasterOfPropertyRelationOf.Location = New System.Drawing.Point(3, 38)
        Me.gBoxMasterOfPropertyRelationOf.Name = "gBoxMasterOfPropertyRelationOf"
        Me.gBoxMasterOfPropertyRelationOf.Size = New System.Drawing.Size(394, 170)
        Me.gBoxMasterOfPropertyRelationOf.TabIndex = 11
        Me.gBoxMasterOfPropertyRelationOf.TabStop = False
        Me.gBoxMasterOfPropertyRelationOf.Text = "MasterOfRelationOf"
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 1
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.Panel18, 0, 1)
        Me.TableLayoutPanel12.Controls.Add(Me.Panel19, 0, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 2
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(388, 150)
        Me.TableLayoutPanel12.TabIndex = 1
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.UcDGVMasterOfRelationOf)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel18.Location = New System.Drawing.Point(3, 33)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(382, 114)
        Me.Panel18.TabIndex = 2
        '
        'UcDGVMasterOfRelationOf
        '
        Me.UcDGVMasterOfRelationOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDGVMasterOfRelationOf.Location = New System.Drawing.Point(0, 0)
        Me.UcDGVMasterOfRelationOf.Name = "UcDGVMasterOfRelationOf"
        Me.UcDGVMasterOfRelationOf.Size = New System.Drawing.Size(382, 114)
        Me.UcDGVMasterOfRelationOf.TabIndex = 1
        '
        'Panel19
        '
        Me.Panel19.Controls.Add(Me.btnRefreshMasterOfPropertyRelationOf)
        Me.Panel19.Controls.Add(Me.btnMasterOfPropertyRelationOf)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel19.Location = New System.Drawing.Point(3, 3)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(382, 24)
        Me.Panel19.TabIndex = 0
        '
        'btnRefreshMasterOfPropertyRelationOf
        '
        Me.btnRefreshMasterOfPropertyRelationOf.Image = CType(resources.GetObject("btnRefreshMasterOfPropertyRelationOf.Image"), System.Drawing.Image)
        Me.btnRefreshMasterOfPropertyRelationOf.Location = New System.Drawing.Point(35, 0)
        Me.btnRefreshMasterOfPropertyRelationOf.Name = "btnRefreshMasterOfPropertyRelationOf"
        Me.btnRefreshMasterOfPropertyRelationOf.Size = New System.Drawing.Size(34, 23)
        Me.btnRefreshMasterOfPropertyRelationOf.TabIndex = 15
        Me.btnRefreshMasterOfPropertyRelationOf.UseVisualStyleBackColor = True
        '
        'btnMasterOfPropertyRelationOf
        '
        Me.btnMasterOfPropertyRelationOf.ForeColor = System.Drawing.Color.Goldenrod
        Me.btnMasterOfPropertyRelationOf.Image = CType(resources.GetObject("btnMasterOfPropertyRelationOf.Image"), System.Drawing.Image)
        Me.btnMasterOfPropertyRelationOf.Location = New System.Drawing.Point(0, 0)
        Me.btnMasterOfPropertyRelationOf.Name = "btnMasterOfPropertyRelationOf"
        Me.btnMasterOfPropertyRelationOf.Size = New System.Drawing.Size(34, 23)
        Me.btnMasterOfPropertyRelationOf.TabIndex = 12
        Me.btnMasterOfPropertyRelationOf.UseVisualStyleBackColor = True
        '
        'gBoxDetailOfPropertyRelationOf
        '
        Me.gBoxDetailOfPropertyRelationOf.Controls.Add(Me.TableLayoutPanel13)
        Me.gBoxDetailOfPropertyRelationOf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gBoxDetailOfPropertyRelationOf.Location = New System.Drawing.Point(403, 38)
        Me.gBoxDetailOfPropertyRelationOf.Name = "gBoxDetailOfPropertyRelationOf"
        Me.gBoxDetailOfPropertyRelationOf.Size = New System.Drawing.Size(395, 170)
        Me.gBoxDetailOfPropertyRelationOf.TabIndex = 12
        Me.gBoxDetailOfPropertyRelationOf.TabStop = False
    End Sub

End Class
