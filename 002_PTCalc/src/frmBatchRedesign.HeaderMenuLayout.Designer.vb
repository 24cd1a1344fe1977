Namespace PTCalc
Partial Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(511, 48)
        Me.TableLayoutPanel7.TabIndex = 7
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(511, 120)
        Me.TableLayoutPanel5.TabIndex = 5
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 3
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 33)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(505, 48)
        Me.TableLayoutPanel9.TabIndex = 1
        '
        'btnBatch
        '
        Me.btnBatch.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnBatch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBatch.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnBatch.FlatAppearance.BorderSize = 0
        Me.btnBatch.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnBatch.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnBatch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBatch.Font = New System.Drawing.Font("Verdana", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnBatch.ForeColor = System.Drawing.Color.White
        Me.btnBatch.Image = My.Resources.Resources.button_large_next
        Me.btnBatch.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnBatch.Location = New System.Drawing.Point(3, 4)
        Me.btnBatch.Name = "btnBatch"
        Me.btnBatch.Size = New System.Drawing.Size(128, 40)
        Me.btnBatch.TabIndex = 0
        Me.btnBatch.TabStop = False
        Me.btnBatch.Text = "Batch"
        Me.btnBatch.UseVisualStyleBackColor = True
        '
        'btnMulti
        '
        Me.btnMulti.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnMulti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMulti.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnMulti.FlatAppearance.BorderSize = 0
        Me.btnMulti.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnMulti.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnMulti.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMulti.Font = New System.Drawing.Font("Verdana", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnMulti.ForeColor = System.Drawing.Color.White
        Me.btnMulti.Image = My.Resources.Resources.button_large_next
        Me.btnMulti.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnMulti.Location = New System.Drawing.Point(171, 4)
        Me.btnMulti.Name = "btnMulti"
        Me.btnMulti.Size = New System.Drawing.Size(128, 40)
        Me.btnMulti.TabIndex = 1
        Me.btnMulti.TabStop = False
        Me.btnMulti.Text = "Multi"
        Me.btnMulti.UseVisualStyleBackColor = True
        '
        'btnSingle
        '
        Me.btnSingle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSingle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSingle.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnSingle.FlatAppearance.BorderSize = 0
        Me.btnSingle.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnSingle.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnSingle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSingle.Font = New System.Drawing.Font("Verdana", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnSingle.ForeColor = System.Drawing.Color.White
        Me.btnSingle.Image = My.Resources.Resources.button_large_next
        Me.btnSingle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSingle.Location = New System.Drawing.Point(339, 4)
        Me.btnSingle.Name = "btnSingle"
        Me.btnSingle.Size = New System.Drawing.Size(128, 40)
        Me.btnSingle.TabIndex = 2
        Me.btnSingle.TabStop = False
        Me.btnSingle.Text = "Single"
        Me.btnSingle.UseVisualStyleBackColor = True
        '
        'lblTitleB
        '
        Me.lblTitleB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTitleB.AutoSize = True
        Me.lblTitleB.Font = New System.Drawing.Font("Verdana", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lblTitleB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblTitleB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitleB.Location = New System.Drawing.Point(3, 8)
        Me.lblTitleB.Name = "lblTitleB"
        Me.lblTitleB.Size = New System.Drawing.Size(0, 16)
        Me.lblTitleB.TabIndex = 0
        '
        'TableLayoutPanel26
        '
        Me.TableLayoutPanel26.ColumnCount = 2
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.TableLayoutPanel26.RowCount = 1
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.Size = New System.Drawing.Size(505, 48)
        Me.TableLayoutPanel26.TabIndex = 8
        '
        'btnSelChart
        '
        Me.btnSelChart.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSelChart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSelChart.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnSelChart.FlatAppearance.BorderSize = 0
        Me.btnSelChart.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnSelChart.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnSelChart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelChart.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnSelChart.ForeColor = System.Drawing.Color.White
        Me.btnSelChart.Image = My.Resources.Resources.button_large_next
        Me.btnSelChart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSelChart.Location = New System.Drawing.Point(3, 4)
        Me.btnSelChart.Name = "btnSelChart"
        Me.btnSelChart.Size = New System.Drawing.Size(128, 40)
        Me.btnSelChart.TabIndex = 0
        Me.btnSelChart.TabStop = False
        Me.btnSelChart.Text = "Select chart"
        Me.btnSelChart.UseVisualStyleBackColor = True
        '
        'errp
        '
        Me.errp.ContainerControl = Me
        '
        'Label59
        '
        Me.Label59.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label59.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label59.Location = New System.Drawing.Point(3, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(0, 13)
        Me.Label59.TabIndex = 9
        '
        'Label63
        '
        Me.Label63.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label63.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label63.Location = New System.Drawing.Point(3, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(0, 13)
        Me.Label63.TabIndex = 10
        '
        'PanelHeader
        '
        Me.PanelHeader.BackColor = System.Drawing.Color.White
        Me.PanelHeader.ColumnCount = 2
        Me.PanelHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.PanelHeader.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PanelHeader.Controls.Add(Me.pnlLogo, 0, 0)
        Me.PanelHeader.Controls.Add(Me.TableLayoutPanel1, 1, 0)
        Me.PanelHeader.Controls.Add(Me.tlpMenu, 0, 1)
        Me.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.RowCount = 2
        Me.PanelHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 92.0!))
        Me.PanelHeader.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.PanelHeader.Size = New System.Drawing.Size(1012, 138)
        Me.PanelHeader.TabIndex = 5
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblLng, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnUpd, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnHelp, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitleNew, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblLang, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(220, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(792, 92)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblLng
        '
        Me.lblLng.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLng.AutoSize = True
        Me.lblLng.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblLng.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLng.Location = New System.Drawing.Point(607, 16)
        Me.lblLng.Name = "lblLng"
        Me.lblLng.Size = New System.Drawing.Size(66, 13)
        Me.lblLng.TabIndex = 1
        Me.lblLng.Text = "Language:"
        '
        'btnUpd
        '
        Me.btnUpd.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnUpd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUpd.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnUpd.FlatAppearance.BorderSize = 0
        Me.btnUpd.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnUpd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnUpd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpd.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnUpd.ForeColor = System.Drawing.Color.White
        Me.btnUpd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnUpd.Location = New System.Drawing.Point(733, 49)
        Me.btnUpd.Name = "btnUpd"
        Me.btnUpd.Size = New System.Drawing.Size(56, 40)
        Me.btnUpd.TabIndex = 5
        Me.btnUpd.TabStop = False
        Me.btnUpd.UseVisualStyleBackColor = True
        Me.btnUpd.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnHelp.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnHelp.FlatAppearance.BorderSize = 0
        Me.btnHelp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnHelp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHelp.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnHelp.ForeColor = System.Drawing.Color.White
        Me.btnHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnHelp.Location = New System.Drawing.Point(733, 3)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 40)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.TabStop = False
        Me.btnHelp.UseVisualStyleBackColor = True
        Me.btnHelp.Visible = False
        '
        'lblTitleNew
        '
        Me.lblTitleNew.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTitleNew.AutoSize = True
        Me.TableLayoutPanel1.SetRowSpan(Me.lblTitleNew, 2)
        Me.lblTitleNew.Font = New System.Drawing.Font("Verdana", 22.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lblTitleNew.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblTitleNew.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitleNew.Location = New System.Drawing.Point(3, 33)
        Me.lblTitleNew.Name = "lblTitleNew"
        Me.lblTitleNew.Size = New System.Drawing.Size(174, 25)
        Me.lblTitleNew.TabIndex = 0
        Me.lblTitleNew.Text = "Batch redesign"
        '
        'lblLang
        '
        Me.lblLang.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblLang.AutoSize = True
        Me.lblLang.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lblLang.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLang.Location = New System.Drawing.Point(679, 16)
        Me.lblLang.Name = "lblLang"
        Me.lblLang.Size = New System.Drawing.Size(0, 13)
        Me.lblLang.TabIndex = 2
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cmbLng, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSave, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnOpen, 2, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(607, 49)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(120, 30)
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.TabIndex = 3
        Me.TableLayoutPanel2.Visible = False
        '
        'cmbLng
        '
        Me.cmbLng.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLng.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.cmbLng.FormattingEnabled = True
        Me.cmbLng.Location = New System.Drawing.Point(3, 3)
        Me.cmbLng.Name = "cmbLng"
        Me.cmbLng.Size = New System.Drawing.Size(54, 21)
        Me.cmbLng.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnSave.FlatAppearance.BorderSize = 0
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSave.Location = New System.Drawing.Point(63, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.TabIndex = 1
        Me.btnSave.TabStop = False
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpen.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnOpen.FlatAppearance.BorderSize = 0
        Me.btnOpen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnOpen.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpen.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnOpen.ForeColor = System.Drawing.Color.White
        Me.btnOpen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOpen.Location = New System.Drawing.Point(93, 3)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnOpen.TabIndex = 2
        Me.btnOpen.TabStop = False
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'tlpMenu
        '
        Me.tlpMenu.ColumnCount = 7
        Me.tlpMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.tlpMenu.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpMenu.Controls.Add(Me.tlp1, 0, 0)
        Me.tlpMenu.Controls.Add(Me.tlpBelt, 1, 0)
        Me.tlpMenu.Controls.Add(Me.tlp3, 2, 0)
        Me.tlpMenu.Controls.Add(Me.tlpDetails, 3, 0)
        Me.tlpMenu.Controls.Add(Me.tlp5, 4, 0)
        Me.tlpMenu.Controls.Add(Me.tlpExceptions, 5, 0)
        Me.tlpMenu.Controls.Add(Me.tlp9, 6, 0)
        Me.tlpMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMenu.Location = New System.Drawing.Point(0, 95)
        Me.tlpMenu.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.tlpMenu.Name = "tlpMenu"
        Me.tlpMenu.RowCount = 1
        Me.tlpMenu.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMenu.Size = New System.Drawing.Size(1012, 40)
        Me.PanelHeader.SetColumnSpan(Me.tlpMenu, 2)
        Me.tlpMenu.TabIndex = 1
        '
        'tlp5
        '
        Me.tlp5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlp5.ColumnCount = 1
        Me.tlp5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp5.Location = New System.Drawing.Point(664, 0)
        Me.tlp5.Margin = New System.Windows.Forms.Padding(0)
        Me.tlp5.Name = "tlp5"
        Me.tlp5.RowCount = 1
        Me.tlp5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp5.Size = New System.Drawing.Size(20, 40)
        Me.tlp5.TabIndex = 4
        '
        'tlpExceptions
        '
        Me.tlpExceptions.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlpExceptions.ColumnCount = 2
        Me.tlpExceptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpExceptions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpExceptions.Controls.Add(Me.Label65, 0, 0)
        Me.tlpExceptions.Controls.Add(Me.lblExceptions, 1, 0)
        Me.tlpExceptions.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tlpExceptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpExceptions.Location = New System.Drawing.Point(684, 0)
        Me.tlpExceptions.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpExceptions.Name = "tlpExceptions"
        Me.tlpExceptions.RowCount = 1
        Me.tlpExceptions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpExceptions.Size = New System.Drawing.Size(318, 40)
        Me.tlpExceptions.TabIndex = 5
        '
        'lblExceptions
        '
        Me.lblExceptions.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblExceptions.AutoSize = True
        Me.lblExceptions.BackColor = System.Drawing.Color.Transparent
        Me.lblExceptions.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExceptions.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblExceptions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblExceptions.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblExceptions.Location = New System.Drawing.Point(26, 13)
        Me.lblExceptions.Name = "lblExceptions"
        Me.lblExceptions.Size = New System.Drawing.Size(69, 13)
        Me.lblExceptions.TabIndex = 1
        Me.lblExceptions.Text = "Exceptions"
        '
        'Label65
        '
        Me.Label65.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label65.AutoSize = True
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label65.Font = New System.Drawing.Font("Verdana", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label65.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Label65.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label65.Location = New System.Drawing.Point(3, 12)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(17, 16)
        Me.Label65.TabIndex = 0
        Me.Label65.Text = "3."
        '
        'tlp3
        '
        Me.tlp3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlp3.ColumnCount = 1
        Me.tlp3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp3.Location = New System.Drawing.Point(327, 0)
        Me.tlp3.Margin = New System.Windows.Forms.Padding(0)
        Me.tlp3.Name = "tlp3"
        Me.tlp3.RowCount = 1
        Me.tlp3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp3.Size = New System.Drawing.Size(20, 40)
        Me.tlp3.TabIndex = 2
        '
        'tlp1
        '
        Me.tlp1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlp1.ColumnCount = 1
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp1.Location = New System.Drawing.Point(0, 0)
        Me.tlp1.Margin = New System.Windows.Forms.Padding(0)
        Me.tlp1.Name = "tlp1"
        Me.tlp1.RowCount = 1
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp1.Size = New System.Drawing.Size(10, 40)
        Me.tlp1.TabIndex = 0
        '
        'tlpBelt
        '
        Me.tlpBelt.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlpBelt.ColumnCount = 2
        Me.tlpBelt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBelt.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBelt.Controls.Add(Me.Label2, 0, 0)
        Me.tlpBelt.Controls.Add(Me.lblBatchRedesign, 1, 0)
        Me.tlpBelt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tlpBelt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBelt.Location = New System.Drawing.Point(10, 0)
        Me.tlpBelt.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpBelt.Name = "tlpBelt"
        Me.tlpBelt.RowCount = 1
        Me.tlpBelt.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBelt.Size = New System.Drawing.Size(317, 40)
        Me.tlpBelt.TabIndex = 1
        '
        'lblBatchRedesign
        '
        Me.lblBatchRedesign.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBatchRedesign.AutoSize = True
        Me.lblBatchRedesign.BackColor = System.Drawing.Color.Transparent
        Me.lblBatchRedesign.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBatchRedesign.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblBatchRedesign.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblBatchRedesign.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBatchRedesign.Location = New System.Drawing.Point(26, 13)
        Me.lblBatchRedesign.Name = "lblBatchRedesign"
        Me.lblBatchRedesign.Size = New System.Drawing.Size(93, 13)
        Me.lblBatchRedesign.TabIndex = 1
        Me.lblBatchRedesign.Text = "Batch redesign"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label2.Font = New System.Drawing.Font("Verdana", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(3, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "1."
        '
        'tlpDetails
        '
        Me.tlpDetails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlpDetails.ColumnCount = 2
        Me.tlpDetails.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDetails.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDetails.Controls.Add(Me.Label5, 0, 0)
        Me.tlpDetails.Controls.Add(Me.lblProposedSolutions, 1, 0)
        Me.tlpDetails.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tlpDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDetails.Location = New System.Drawing.Point(347, 0)
        Me.tlpDetails.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpDetails.Name = "tlpDetails"
        Me.tlpDetails.RowCount = 1
        Me.tlpDetails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDetails.Size = New System.Drawing.Size(317, 40)
        Me.tlpDetails.TabIndex = 3
        '
        'lblProposedSolutions
        '
        Me.lblProposedSolutions.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblProposedSolutions.AutoSize = True
        Me.lblProposedSolutions.BackColor = System.Drawing.Color.Transparent
        Me.lblProposedSolutions.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblProposedSolutions.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblProposedSolutions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblProposedSolutions.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProposedSolutions.Location = New System.Drawing.Point(26, 13)
        Me.lblProposedSolutions.Name = "lblProposedSolutions"
        Me.lblProposedSolutions.Size = New System.Drawing.Size(114, 13)
        Me.lblProposedSolutions.TabIndex = 1
        Me.lblProposedSolutions.Text = "Proposed solutions"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label5.Font = New System.Drawing.Font("Verdana", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(3, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "2."
        '
        'tlp9
        '
        Me.tlp9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tlp9.ColumnCount = 1
        Me.tlp9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp9.Location = New System.Drawing.Point(1002, 0)
        Me.tlp9.Margin = New System.Windows.Forms.Padding(0)
        Me.tlp9.Name = "tlp9"
        Me.tlp9.RowCount = 1
        Me.tlp9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp9.Size = New System.Drawing.Size(10, 40)
        Me.tlp9.TabIndex = 6
        '
        'pnlLogo
        '
        Me.pnlLogo.BackColor = System.Drawing.Color.White
        Me.pnlLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLogo.Location = New System.Drawing.Point(0, 0)
        Me.pnlLogo.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLogo.Name = "pnlLogo"
        Me.pnlLogo.Size = New System.Drawing.Size(220, 92)
        Me.pnlLogo.TabIndex = 2
        '
        'pbHome
        '
        Me.pbHome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbHome.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbHome.Location = New System.Drawing.Point(3, 3)
        Me.pbHome.Name = "pbHome"
        Me.pbHome.Size = New System.Drawing.Size(32, 32)
        Me.pbHome.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbHome.TabIndex = 0
        Me.pbHome.TabStop = False
        '
        'btnCharts
        '
        Me.btnCharts.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCharts.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCharts.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnCharts.FlatAppearance.BorderSize = 0
        Me.btnCharts.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnCharts.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCharts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCharts.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnCharts.ForeColor = System.Drawing.Color.White
        Me.btnCharts.Image = My.Resources.Resources.button_large_next
        Me.btnCharts.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCharts.Location = New System.Drawing.Point(3, 3)
        Me.btnCharts.Name = "btnCharts"
        Me.btnCharts.Size = New System.Drawing.Size(128, 40)
        Me.btnCharts.TabIndex = 1
        Me.btnCharts.TabStop = False
        Me.btnCharts.Text = "Charts"
        Me.btnCharts.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox3.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 2
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox4.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 3
        Me.PictureBox4.TabStop = False
        '
        'btnUpdB
        '
        Me.btnUpdB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnUpdB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUpdB.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnUpdB.FlatAppearance.BorderSize = 0
        Me.btnUpdB.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnUpdB.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnUpdB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdB.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnUpdB.ForeColor = System.Drawing.Color.White
        Me.btnUpdB.Image = My.Resources.Resources.button_large_next
        Me.btnUpdB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnUpdB.Location = New System.Drawing.Point(3, 3)
        Me.btnUpdB.Name = "btnUpdB"
        Me.btnUpdB.Size = New System.Drawing.Size(128, 40)
        Me.btnUpdB.TabIndex = 4
        Me.btnUpdB.TabStop = False
        Me.btnUpdB.Text = "Update"
        Me.btnUpdB.UseVisualStyleBackColor = True
        '
        'pbUpdB
        '
        Me.pbUpdB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbUpdB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbUpdB.Location = New System.Drawing.Point(3, 3)
        Me.pbUpdB.Name = "pbUpdB"
        Me.pbUpdB.Size = New System.Drawing.Size(22, 22)
        Me.pbUpdB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbUpdB.TabIndex = 5
        Me.pbUpdB.TabStop = False
        '
        'btnAdditionalSettings
        '
        Me.btnAdditionalSettings.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnAdditionalSettings.AutoSize = True
        Me.btnAdditionalSettings.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAdditionalSettings.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnAdditionalSettings.Image = My.Resources.Resources.button_large_next
    End Sub
End Class
End Namespace
