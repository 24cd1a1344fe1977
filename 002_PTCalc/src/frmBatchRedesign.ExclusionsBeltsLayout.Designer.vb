Namespace PTCalc
Partial Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'lblBeltSpeed
        '
        Me.lblBeltSpeed.Name = "lblBeltSpeed"
        Me.lblBeltSpeed.Size = New System.Drawing.Size(118, 12)
        Me.lblBeltSpeed.TabIndex = 6
        Me.lblBeltSpeed.Text = "Belt speed too high."
        '
        'lblNotAppBelt
        '
        Me.lblNotAppBelt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblNotAppBelt.AutoSize = True
        Me.lblNotAppBelt.Font = New System.Drawing.Font("Verdana", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblNotAppBelt.ForeColor = System.Drawing.Color.Red
        Me.lblNotAppBelt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNotAppBelt.Location = New System.Drawing.Point(3, 24)
        Me.lblNotAppBelt.Name = "lblNotAppBelt"
        Me.lblNotAppBelt.Size = New System.Drawing.Size(142, 12)
        Me.lblNotAppBelt.TabIndex = 2
        Me.lblNotAppBelt.Text = "Belt type not suggested."
        '
        'lblCDshort
        '
        Me.lblCDshort.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCDshort.AutoSize = True
        Me.lblCDshort.Font = New System.Drawing.Font("Verdana", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblCDshort.ForeColor = System.Drawing.Color.Red
        Me.lblCDshort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCDshort.Location = New System.Drawing.Point(3, 44)
        Me.lblCDshort.Name = "lblCDshort"
        Me.lblCDshort.Size = New System.Drawing.Size(150, 12)
        Me.lblCDshort.TabIndex = 3
        Me.lblCDshort.Text = "Center distance too short."
        '
        'lblCDlong
        '
        Me.lblCDlong.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblCDlong.AutoSize = True
        Me.lblCDlong.Font = New System.Drawing.Font("Verdana", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblCDlong.ForeColor = System.Drawing.Color.Red
        Me.lblCDlong.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCDlong.Location = New System.Drawing.Point(3, 64)
        Me.lblCDlong.Name = "lblCDlong"
        Me.lblCDlong.Size = New System.Drawing.Size(146, 12)
        Me.lblCDlong.TabIndex = 4
        Me.lblCDlong.Text = "Center distance too long."
        '
        'lblRimSpeed
        '
        Me.lblRimSpeed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRimSpeed.AutoSize = True
        Me.lblRimSpeed.Font = New System.Drawing.Font("Verdana", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblRimSpeed.ForeColor = System.Drawing.Color.Red
        Me.lblRimSpeed.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRimSpeed.Location = New System.Drawing.Point(3, 84)
        Me.lblRimSpeed.Name = "lblRimSpeed"
        Me.lblRimSpeed.Size = New System.Drawing.Size(152, 12)
        Me.lblRimSpeed.TabIndex = 5
        Me.lblRimSpeed.Text = "Pulley rim speed too high."
        '
        'lblSFLow
        '
        Me.lblSFLow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSFLow.AutoSize = True
        Me.lblSFLow.Font = New System.Drawing.Font("Verdana", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSFLow.ForeColor = System.Drawing.Color.Red
        Me.lblSFLow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSFLow.Location = New System.Drawing.Point(3, 124)
        Me.lblSFLow.Name = "lblSFLow"
        Me.lblSFLow.Size = New System.Drawing.Size(128, 12)
        Me.lblSFLow.TabIndex = 7
        Me.lblSFLow.Text = "Too low service factor."
        '
        'lblSFhigh
        '
        Me.lblSFhigh.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSFhigh.AutoSize = True
        Me.lblSFhigh.Font = New System.Drawing.Font("Verdana", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSFhigh.ForeColor = System.Drawing.Color.Red
        Me.lblSFhigh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblSFhigh.Location = New System.Drawing.Point(3, 144)
        Me.lblSFhigh.Name = "lblSFhigh"
        Me.lblSFhigh.Size = New System.Drawing.Size(135, 12)
        Me.lblSFhigh.TabIndex = 8
        Me.lblSFhigh.Text = "Too high service factor."
        '
        'Label55
        '
        Me.Label55.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Verdana", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label55.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label55.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label55.Location = New System.Drawing.Point(3, 4)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(319, 12)
        Me.Label55.TabIndex = 9
        Me.Label55.Text = "Checked messages will exclude machine from redesign:"
        '
        'cbNotAppBelt
        '
        Me.cbNotAppBelt.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbNotAppBelt.AutoSize = True
        Me.cbNotAppBelt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbNotAppBelt.Location = New System.Drawing.Point(344, 23)
        Me.cbNotAppBelt.Name = "cbNotAppBelt"
        Me.cbNotAppBelt.Size = New System.Drawing.Size(15, 14)
        Me.cbNotAppBelt.TabIndex = 10
        Me.cbNotAppBelt.UseVisualStyleBackColor = True
        '
        'cbCDshort
        '
        Me.cbCDshort.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbCDshort.AutoSize = True
        Me.cbCDshort.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbCDshort.Location = New System.Drawing.Point(344, 43)
        Me.cbCDshort.Name = "cbCDshort"
        Me.cbCDshort.Size = New System.Drawing.Size(15, 14)
        Me.cbCDshort.TabIndex = 11
        Me.cbCDshort.UseVisualStyleBackColor = True
        '
        'cbCDlong
        '
        Me.cbCDlong.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbCDlong.AutoSize = True
        Me.cbCDlong.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbCDlong.Location = New System.Drawing.Point(344, 63)
        Me.cbCDlong.Name = "cbCDlong"
        Me.cbCDlong.Size = New System.Drawing.Size(15, 14)
        Me.cbCDlong.TabIndex = 12
        Me.cbCDlong.UseVisualStyleBackColor = True
        '
        'cbRimSpeed
        '
        Me.cbRimSpeed.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbRimSpeed.AutoSize = True
        Me.cbRimSpeed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbRimSpeed.Location = New System.Drawing.Point(344, 83)
        Me.cbRimSpeed.Name = "cbRimSpeed"
        Me.cbRimSpeed.Size = New System.Drawing.Size(15, 14)
        Me.cbRimSpeed.TabIndex = 13
        Me.cbRimSpeed.UseVisualStyleBackColor = True
        '
        'cbBeltSpeed
        '
        Me.cbBeltSpeed.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbBeltSpeed.AutoSize = True
        Me.cbBeltSpeed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbBeltSpeed.Location = New System.Drawing.Point(344, 103)
        Me.cbBeltSpeed.Name = "cbBeltSpeed"
        Me.cbBeltSpeed.Size = New System.Drawing.Size(15, 14)
        Me.cbBeltSpeed.TabIndex = 14
        Me.cbBeltSpeed.UseVisualStyleBackColor = True
        '
        'cbSFLow
        '
        Me.cbSFLow.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbSFLow.AutoSize = True
        Me.cbSFLow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbSFLow.Location = New System.Drawing.Point(344, 123)
        Me.cbSFLow.Name = "cbSFLow"
        Me.cbSFLow.Size = New System.Drawing.Size(15, 14)
        Me.cbSFLow.TabIndex = 15
        Me.cbSFLow.UseVisualStyleBackColor = True
        '
        'cbSFhigh
        '
        Me.cbSFhigh.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbSFhigh.AutoSize = True
        Me.cbSFhigh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbSFhigh.Location = New System.Drawing.Point(344, 143)
        Me.cbSFhigh.Name = "cbSFhigh"
        Me.cbSFhigh.Size = New System.Drawing.Size(15, 14)
        Me.cbSFhigh.TabIndex = 16
        Me.cbSFhigh.UseVisualStyleBackColor = True
        '
        'TableLayoutPanelBelts
        '
        Me.TableLayoutPanelBelts.ColumnCount = 10
        Me.TableLayoutPanelBelts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanelBelts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanelBelts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanelBelts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanelBelts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TableLayoutPanelBelts.ContextMenuStrip = Me.cmsBelts
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label4, 0, 17)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label10, 0, 11)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label11, 0, 9)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label32, 0, 7)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label51, 0, 5)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label52, 0, 3)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label76, 0, 1)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label77, 1, 2)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label78, 3, 2)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label79, 5, 2)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label81, 7, 2)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label82, 9, 2)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label83, 1, 4)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label84, 3, 4)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label85, 5, 4)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label86, 7, 4)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label87, 1, 6)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label88, 3, 6)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label89, 5, 6)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label90, 1, 8)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label91, 3, 8)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label92, 5, 8)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label93, 7, 8)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label94, 1, 10)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label95, 3, 10)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label96, 5, 10)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label97, 7, 10)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label98, 1, 12)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label99, 3, 12)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label100, 3, 18)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label101, 5, 18)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label103, 7, 18)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbZ, 0, 2)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbA, 2, 2)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbB, 4, 2)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbC, 6, 2)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbD, 8, 2)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbSPZ, 0, 4)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbSPA, 2, 4)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbSPB, 4, 4)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbSPC, 6, 4)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cb3V, 0, 6)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cb5V, 2, 6)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cb8V, 4, 6)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbX10, 0, 8)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbX13, 2, 8)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbX17, 4, 8)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbX22, 6, 8)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbXPZ, 0, 10)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbXPA, 2, 10)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbXPB, 4, 10)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbXPC, 6, 10)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cb3VX, 0, 12)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cb5VX, 2, 12)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbPK, 2, 18)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbPL, 4, 18)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbPM, 6, 18)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label104, 7, 14)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbSPCxtra, 6, 14)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label105, 5, 14)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbSPBxtra, 4, 14)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label106, 3, 14)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbSPAxtra, 2, 14)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbSPZxtra, 0, 14)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label107, 1, 14)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label108, 0, 13)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label109, 0, 21)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cb5M, 0, 22)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label110, 1, 22)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cb8M, 2, 22)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label111, 3, 22)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cb14M, 4, 22)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label112, 5, 22)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cb20M, 6, 22)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label113, 7, 22)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbXL, 0, 20)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label114, 1, 20)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbL, 2, 20)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label115, 3, 20)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbH, 4, 20)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label116, 5, 20)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbXH, 6, 20)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label195, 7, 20)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbXHH, 8, 20)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label196, 9, 20)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label197, 0, 19)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cbPJ, 0, 18)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label198, 1, 18)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cb3Vxtra, 0, 16)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cb5Vxtra, 2, 16)
        Me.TableLayoutPanelBelts.Controls.Add(Me.cb8Vxtra, 4, 16)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label199, 0, 15)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label200, 1, 16)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label201, 3, 16)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label202, 5, 16)
        Me.TableLayoutPanelBelts.Controls.Add(Me.Label117, 0, 0)
        Me.TableLayoutPanelBelts.Location = New System.Drawing.Point(10, 5)
        Me.TableLayoutPanelBelts.Margin = New System.Windows.Forms.Padding(10, 5, 3, 3)
        Me.TableLayoutPanelBelts.Name = "TableLayoutPanelBelts"
        Me.TableLayoutPanelBelts.RowCount = 24
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanelBelts.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanelBelts.Size = New System.Drawing.Size(439, 546)
        Me.TableLayoutPanelBelts.TabIndex = 2
        '
        'cmsBelts
        '
        Me.cmsBelts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripSeparator1, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4})
        Me.cmsBelts.Name = "cmsBelts"
        Me.cmsBelts.Size = New System.Drawing.Size(175, 98)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(174, 22)
        Me.ToolStripMenuItem1.Text = "Select all"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(174, 22)
        Me.ToolStripMenuItem2.Text = "Deselect all"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(171, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(174, 22)
        Me.ToolStripMenuItem3.Text = "Select V-belts"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(174, 22)
        Me.ToolStripMenuItem4.Text = "Select Timing belts"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.TableLayoutPanelBelts.SetColumnSpan(Me.Label4, 10)
        Me.Label4.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(0, 410)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Ribbed belts"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.TableLayoutPanelBelts.SetColumnSpan(Me.Label10, 10)
        Me.Label10.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(0, 266)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(224, 13)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = "Cogged row edge narrow wedge belts"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.TableLayoutPanelBelts.SetColumnSpan(Me.Label11, 10)
        Me.Label11.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(0, 218)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(180, 13)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "Cogged row edge wedge belts"
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.TableLayoutPanelBelts.SetColumnSpan(Me.Label32, 10)
        Me.Label32.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(0, 170)
        Me.Label32.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(190, 13)
        Me.Label32.TabIndex = 42
        Me.Label32.Text = "Cogged row edge classical belts"
        '
        'Label51
        '
        Me.Label51.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label51.AutoSize = True
        Me.TableLayoutPanelBelts.SetColumnSpan(Me.Label51, 10)
        Me.Label51.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label51.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label51.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label51.Location = New System.Drawing.Point(0, 122)
        Me.Label51.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(174, 13)
        Me.Label51.TabIndex = 41
        Me.Label51.Text = "Wrapped narrow wedge belts"
        '
        'Label52
        '
        Me.Label52.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label52.AutoSize = True
        Me.TableLayoutPanelBelts.SetColumnSpan(Me.Label52, 10)
        Me.Label52.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label52.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label52.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label52.Location = New System.Drawing.Point(0, 74)
        Me.Label52.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(130, 13)
        Me.Label52.TabIndex = 40
        Me.Label52.Text = "Wrapped wedge belts"
        '
        'Label76
        '
        Me.Label76.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label76.AutoSize = True
        Me.TableLayoutPanelBelts.SetColumnSpan(Me.Label76, 10)
        Me.Label76.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label76.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label76.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label76.Location = New System.Drawing.Point(0, 26)
        Me.Label76.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(140, 13)
        Me.Label76.TabIndex = 0
        Me.Label76.Text = "Wrapped classical belts"
        '
        'Label77
        '
        Me.Label77.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label77.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label77.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label77.Location = New System.Drawing.Point(29, 48)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(15, 13)
        Me.Label77.TabIndex = 1
        Me.Label77.Text = "Z"
        '
        'Label78
        '
        Me.Label78.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label78.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label78.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label78.Location = New System.Drawing.Point(120, 48)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(15, 13)
        Me.Label78.TabIndex = 2
        Me.Label78.Text = "A"
        '
        'Label79
        '
        Me.Label79.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label79.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label79.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label79.Location = New System.Drawing.Point(211, 48)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(15, 13)
        Me.Label79.TabIndex = 3
        Me.Label79.Text = "B"
        '
        'Label81
        '
        Me.Label81.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label81.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label81.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label81.Location = New System.Drawing.Point(302, 48)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(16, 13)
        Me.Label81.TabIndex = 4
        Me.Label81.Text = "C"
        '
        'Label82
        '
        Me.Label82.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label82.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label82.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label82.Location = New System.Drawing.Point(393, 48)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(16, 13)
        Me.Label82.TabIndex = 5
        Me.Label82.Text = "D"
        '
        'Label83
        '
        Me.Label83.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label83.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label83.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label83.Location = New System.Drawing.Point(29, 96)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(30, 13)
        Me.Label83.TabIndex = 6
        Me.Label83.Text = "SPZ"
        '
        'Label84
        '
        Me.Label84.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label84.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label84.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label84.Location = New System.Drawing.Point(120, 96)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(30, 13)
        Me.Label84.TabIndex = 7
        Me.Label84.Text = "SPA"
        '
        'Label85
        '
        Me.Label85.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label85.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label85.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label85.Location = New System.Drawing.Point(211, 96)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(30, 13)
        Me.Label85.TabIndex = 8
        Me.Label85.Text = "SPB"
        '
        'Label86
        '
        Me.Label86.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label86.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label86.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label86.Location = New System.Drawing.Point(302, 96)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(31, 13)
        Me.Label86.TabIndex = 9
        Me.Label86.Text = "SPC"
        '
        'Label87
        '
        Me.Label87.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label87.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label87.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label87.Location = New System.Drawing.Point(29, 144)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(22, 13)
        Me.Label87.TabIndex = 10
        Me.Label87.Text = "3V"
        '
        'Label88
        '
        Me.Label88.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label88.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label88.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label88.Location = New System.Drawing.Point(120, 144)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(22, 13)
        Me.Label88.TabIndex = 11
        Me.Label88.Text = "5V"
        '
        'Label89
        '
        Me.Label89.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label89.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label89.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label89.Location = New System.Drawing.Point(211, 144)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(22, 13)
        Me.Label89.TabIndex = 12
        Me.Label89.Text = "8V"
        '
        'Label90
        '
        Me.Label90.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label90.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label90.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label90.Location = New System.Drawing.Point(29, 192)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(50, 13)
        Me.Label90.TabIndex = 13
        Me.Label90.Text = "X10/ZX"
        '
        'Label91
        '
        Me.Label91.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label91.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label91.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label91.Location = New System.Drawing.Point(120, 192)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(50, 13)
        Me.Label91.TabIndex = 14
        Me.Label91.Text = "X13/AX"
        '
        'Label92
        '
        Me.Label92.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label92.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label92.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label92.Location = New System.Drawing.Point(211, 192)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(50, 13)
        Me.Label92.TabIndex = 15
        Me.Label92.Text = "X17/BX"
        '
        'Label93
        '
        Me.Label93.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label93.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label93.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label93.Location = New System.Drawing.Point(302, 192)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(51, 13)
        Me.Label93.TabIndex = 16
        Me.Label93.Text = "X22/CX"
        '
        'Label94
        '
        Me.Label94.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label94.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label94.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label94.Location = New System.Drawing.Point(29, 240)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(30, 13)
        Me.Label94.TabIndex = 17
        Me.Label94.Text = "XPZ"
        '
        'Label95
        '
        Me.Label95.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label95.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label95.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label95.Location = New System.Drawing.Point(120, 240)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(30, 13)
        Me.Label95.TabIndex = 18
        Me.Label95.Text = "XPA"
        '
        'Label96
        '
        Me.Label96.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label96.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label96.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label96.Location = New System.Drawing.Point(211, 240)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(30, 13)
        Me.Label96.TabIndex = 19
        Me.Label96.Text = "XPB"
        '
        'Label97
        '
        Me.Label97.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label97.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label97.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label97.Location = New System.Drawing.Point(302, 240)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(31, 13)
        Me.Label97.TabIndex = 20
        Me.Label97.Text = "XPC"
        '
        'Label98
        '
        Me.Label98.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label98.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label98.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label98.Location = New System.Drawing.Point(29, 288)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(30, 13)
        Me.Label98.TabIndex = 22
        Me.Label98.Text = "3VX"
        '
        'Label99
        '
        Me.Label99.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label99.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label99.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label99.Location = New System.Drawing.Point(120, 288)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(30, 13)
        Me.Label99.TabIndex = 23
        Me.Label99.Text = "5VX"
        '
        'Label100
        '
        Me.Label100.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label100.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label100.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label100.Location = New System.Drawing.Point(120, 432)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(22, 13)
        Me.Label100.TabIndex = 28
        Me.Label100.Text = "PK"
        '
        'Label101
        '
        Me.Label101.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label101.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label101.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label101.Location = New System.Drawing.Point(211, 432)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(20, 13)
        Me.Label101.TabIndex = 29
        Me.Label101.Text = "PL"
        '
        'Label103
        '
        Me.Label103.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label103.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label103.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label103.Location = New System.Drawing.Point(302, 432)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(23, 13)
        Me.Label103.TabIndex = 30
        Me.Label103.Text = "PM"
        '
        'cbZ
        '
        Me.cbZ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbZ.Image = My.Resources.Resources.item_inactive
        Me.cbZ.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbZ.Location = New System.Drawing.Point(0, 42)
        Me.cbZ.Margin = New System.Windows.Forms.Padding(0)
        Me.cbZ.Name = "cbZ"
        Me.cbZ.Size = New System.Drawing.Size(26, 26)
        Me.cbZ.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbZ.TabIndex = 49
        Me.cbZ.TabStop = False
        Me.cbZ.Tag = "1"
        '
        'cbA
        '
        Me.cbA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbA.Image = My.Resources.Resources.item_inactive
        Me.cbA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbA.Location = New System.Drawing.Point(91, 42)
        Me.cbA.Margin = New System.Windows.Forms.Padding(0)
        Me.cbA.Name = "cbA"
        Me.cbA.Size = New System.Drawing.Size(26, 26)
        Me.cbA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbA.TabIndex = 50
        Me.cbA.TabStop = False
        Me.cbA.Tag = "2"
        '
        'cbB
        '
        Me.cbB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbB.Image = My.Resources.Resources.item_inactive
        Me.cbB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbB.Location = New System.Drawing.Point(182, 42)
        Me.cbB.Margin = New System.Windows.Forms.Padding(0)
        Me.cbB.Name = "cbB"
        Me.cbB.Size = New System.Drawing.Size(26, 26)
        Me.cbB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbB.TabIndex = 51
        Me.cbB.TabStop = False
        Me.cbB.Tag = "3"
        '
        'cbC
        '
        Me.cbC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbC.Image = My.Resources.Resources.item_inactive
        Me.cbC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbC.Location = New System.Drawing.Point(273, 42)
        Me.cbC.Margin = New System.Windows.Forms.Padding(0)
        Me.cbC.Name = "cbC"
        Me.cbC.Size = New System.Drawing.Size(26, 26)
        Me.cbC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbC.TabIndex = 52
        Me.cbC.TabStop = False
        Me.cbC.Tag = "4"
        '
        'cbD
        '
        Me.cbD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbD.Image = My.Resources.Resources.item_inactive
        Me.cbD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbD.Location = New System.Drawing.Point(364, 42)
        Me.cbD.Margin = New System.Windows.Forms.Padding(0)
        Me.cbD.Name = "cbD"
        Me.cbD.Size = New System.Drawing.Size(26, 26)
        Me.cbD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbD.TabIndex = 53
        Me.cbD.TabStop = False
        Me.cbD.Tag = "5"
        '
        'cbSPZ
        '
        Me.cbSPZ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbSPZ.Image = My.Resources.Resources.item_inactive
        Me.cbSPZ.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSPZ.Location = New System.Drawing.Point(0, 90)
        Me.cbSPZ.Margin = New System.Windows.Forms.Padding(0)
        Me.cbSPZ.Name = "cbSPZ"
        Me.cbSPZ.Size = New System.Drawing.Size(26, 26)
        Me.cbSPZ.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbSPZ.TabIndex = 54
        Me.cbSPZ.TabStop = False
        Me.cbSPZ.Tag = "6"
        '
        'cbSPA
        '
        Me.cbSPA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbSPA.Image = My.Resources.Resources.item_inactive
        Me.cbSPA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSPA.Location = New System.Drawing.Point(91, 90)
        Me.cbSPA.Margin = New System.Windows.Forms.Padding(0)
        Me.cbSPA.Name = "cbSPA"
        Me.cbSPA.Size = New System.Drawing.Size(26, 26)
        Me.cbSPA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbSPA.TabIndex = 55
        Me.cbSPA.TabStop = False
        Me.cbSPA.Tag = "7"
        '
        'cbSPB
        '
        Me.cbSPB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbSPB.Image = My.Resources.Resources.item_inactive
        Me.cbSPB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSPB.Location = New System.Drawing.Point(182, 90)
        Me.cbSPB.Margin = New System.Windows.Forms.Padding(0)
        Me.cbSPB.Name = "cbSPB"
        Me.cbSPB.Size = New System.Drawing.Size(26, 26)
        Me.cbSPB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbSPB.TabIndex = 56
        Me.cbSPB.TabStop = False
        Me.cbSPB.Tag = "8"
        '
        'cbSPC
        '
        Me.cbSPC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbSPC.Image = My.Resources.Resources.item_inactive
        Me.cbSPC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSPC.Location = New System.Drawing.Point(273, 90)
        Me.cbSPC.Margin = New System.Windows.Forms.Padding(0)
        Me.cbSPC.Name = "cbSPC"
        Me.cbSPC.Size = New System.Drawing.Size(26, 26)
        Me.cbSPC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbSPC.TabIndex = 57
        Me.cbSPC.TabStop = False
        Me.cbSPC.Tag = "9"
        '
        'cb3V
        '
        Me.cb3V.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb3V.Image = My.Resources.Resources.item_inactive
        Me.cb3V.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cb3V.Location = New System.Drawing.Point(0, 138)
        Me.cb3V.Margin = New System.Windows.Forms.Padding(0)
        Me.cb3V.Name = "cb3V"
        Me.cb3V.Size = New System.Drawing.Size(26, 26)
        Me.cb3V.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cb3V.TabIndex = 58
        Me.cb3V.TabStop = False
        Me.cb3V.Tag = "10"
        '
        'cb5V
        '
        Me.cb5V.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb5V.Image = My.Resources.Resources.item_inactive
        Me.cb5V.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cb5V.Location = New System.Drawing.Point(91, 138)
        Me.cb5V.Margin = New System.Windows.Forms.Padding(0)
        Me.cb5V.Name = "cb5V"
        Me.cb5V.Size = New System.Drawing.Size(26, 26)
        Me.cb5V.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cb5V.TabIndex = 59
        Me.cb5V.TabStop = False
        Me.cb5V.Tag = "11"
        '
        'cb8V
        '
        Me.cb8V.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb8V.Image = My.Resources.Resources.item_inactive
        Me.cb8V.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cb8V.Location = New System.Drawing.Point(182, 138)
        Me.cb8V.Margin = New System.Windows.Forms.Padding(0)
        Me.cb8V.Name = "cb8V"
    End Sub

End Class
End Namespace
