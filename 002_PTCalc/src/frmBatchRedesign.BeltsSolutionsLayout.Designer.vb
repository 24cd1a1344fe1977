Namespace PTCalc
Partial Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cb8V.Size = New System.Drawing.Size(26, 26)
        Me.cb8V.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cb8V.TabIndex = 60
        Me.cb8V.TabStop = False
        Me.cb8V.Tag = "12"
        '
        'cbX10
        '
        Me.cbX10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbX10.Image = My.Resources.Resources.item_inactive
        Me.cbX10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbX10.Location = New System.Drawing.Point(0, 186)
        Me.cbX10.Margin = New System.Windows.Forms.Padding(0)
        Me.cbX10.Name = "cbX10"
        Me.cbX10.Size = New System.Drawing.Size(26, 26)
        Me.cbX10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbX10.TabIndex = 61
        Me.cbX10.TabStop = False
        Me.cbX10.Tag = "13"
        '
        'cbX13
        '
        Me.cbX13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbX13.Image = My.Resources.Resources.item_inactive
        Me.cbX13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbX13.Location = New System.Drawing.Point(91, 186)
        Me.cbX13.Margin = New System.Windows.Forms.Padding(0)
        Me.cbX13.Name = "cbX13"
        Me.cbX13.Size = New System.Drawing.Size(26, 26)
        Me.cbX13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbX13.TabIndex = 62
        Me.cbX13.TabStop = False
        Me.cbX13.Tag = "14"
        '
        'cbX17
        '
        Me.cbX17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbX17.Image = My.Resources.Resources.item_inactive
        Me.cbX17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbX17.Location = New System.Drawing.Point(182, 186)
        Me.cbX17.Margin = New System.Windows.Forms.Padding(0)
        Me.cbX17.Name = "cbX17"
        Me.cbX17.Size = New System.Drawing.Size(26, 26)
        Me.cbX17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbX17.TabIndex = 63
        Me.cbX17.TabStop = False
        Me.cbX17.Tag = "15"
        '
        'cbX22
        '
        Me.cbX22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbX22.Image = My.Resources.Resources.item_inactive
        Me.cbX22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbX22.Location = New System.Drawing.Point(273, 186)
        Me.cbX22.Margin = New System.Windows.Forms.Padding(0)
        Me.cbX22.Name = "cbX22"
        Me.cbX22.Size = New System.Drawing.Size(26, 26)
        Me.cbX22.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbX22.TabIndex = 64
        Me.cbX22.TabStop = False
        Me.cbX22.Tag = "16"
        '
        'cbXPZ
        '
        Me.cbXPZ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbXPZ.Image = My.Resources.Resources.item_inactive
        Me.cbXPZ.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbXPZ.Location = New System.Drawing.Point(0, 234)
        Me.cbXPZ.Margin = New System.Windows.Forms.Padding(0)
        Me.cbXPZ.Name = "cbXPZ"
        Me.cbXPZ.Size = New System.Drawing.Size(26, 26)
        Me.cbXPZ.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbXPZ.TabIndex = 65
        Me.cbXPZ.TabStop = False
        Me.cbXPZ.Tag = "17"
        '
        'cbXPA
        '
        Me.cbXPA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbXPA.Image = My.Resources.Resources.item_inactive
        Me.cbXPA.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbXPA.Location = New System.Drawing.Point(91, 234)
        Me.cbXPA.Margin = New System.Windows.Forms.Padding(0)
        Me.cbXPA.Name = "cbXPA"
        Me.cbXPA.Size = New System.Drawing.Size(26, 26)
        Me.cbXPA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbXPA.TabIndex = 66
        Me.cbXPA.TabStop = False
        Me.cbXPA.Tag = "18"
        '
        'cbXPB
        '
        Me.cbXPB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbXPB.Image = My.Resources.Resources.item_inactive
        Me.cbXPB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbXPB.Location = New System.Drawing.Point(182, 234)
        Me.cbXPB.Margin = New System.Windows.Forms.Padding(0)
        Me.cbXPB.Name = "cbXPB"
        Me.cbXPB.Size = New System.Drawing.Size(26, 26)
        Me.cbXPB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbXPB.TabIndex = 67
        Me.cbXPB.TabStop = False
        Me.cbXPB.Tag = "19"
        '
        'cbXPC
        '
        Me.cbXPC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbXPC.Image = My.Resources.Resources.item_inactive
        Me.cbXPC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbXPC.Location = New System.Drawing.Point(273, 234)
        Me.cbXPC.Margin = New System.Windows.Forms.Padding(0)
        Me.cbXPC.Name = "cbXPC"
        Me.cbXPC.Size = New System.Drawing.Size(26, 26)
        Me.cbXPC.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbXPC.TabIndex = 68
        Me.cbXPC.TabStop = False
        Me.cbXPC.Tag = "20"
        '
        'cb3VX
        '
        Me.cb3VX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb3VX.Image = My.Resources.Resources.item_inactive
        Me.cb3VX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cb3VX.Location = New System.Drawing.Point(0, 282)
        Me.cb3VX.Margin = New System.Windows.Forms.Padding(0)
        Me.cb3VX.Name = "cb3VX"
        Me.cb3VX.Size = New System.Drawing.Size(26, 26)
        Me.cb3VX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cb3VX.TabIndex = 69
        Me.cb3VX.TabStop = False
        Me.cb3VX.Tag = "21"
        '
        'cb5VX
        '
        Me.cb5VX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb5VX.Image = My.Resources.Resources.item_inactive
        Me.cb5VX.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cb5VX.Location = New System.Drawing.Point(91, 282)
        Me.cb5VX.Margin = New System.Windows.Forms.Padding(0)
        Me.cb5VX.Name = "cb5VX"
        Me.cb5VX.Size = New System.Drawing.Size(26, 26)
        Me.cb5VX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cb5VX.TabIndex = 70
        Me.cb5VX.TabStop = False
        Me.cb5VX.Tag = "22"
        '
        'cbPK
        '
        Me.cbPK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbPK.Image = My.Resources.Resources.item_inactive
        Me.cbPK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbPK.Location = New System.Drawing.Point(91, 426)
        Me.cbPK.Margin = New System.Windows.Forms.Padding(0)
        Me.cbPK.Name = "cbPK"
        Me.cbPK.Size = New System.Drawing.Size(26, 26)
        Me.cbPK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbPK.TabIndex = 75
        Me.cbPK.TabStop = False
        Me.cbPK.Tag = "27"
        '
        'cbPL
        '
        Me.cbPL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbPL.Image = My.Resources.Resources.item_inactive
        Me.cbPL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbPL.Location = New System.Drawing.Point(182, 426)
        Me.cbPL.Margin = New System.Windows.Forms.Padding(0)
        Me.cbPL.Name = "cbPL"
        Me.cbPL.Size = New System.Drawing.Size(26, 26)
        Me.cbPL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbPL.TabIndex = 76
        Me.cbPL.TabStop = False
        Me.cbPL.Tag = "28"
        '
        'cbPM
        '
        Me.cbPM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbPM.Image = My.Resources.Resources.item_inactive
        Me.cbPM.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbPM.Location = New System.Drawing.Point(273, 426)
        Me.cbPM.Margin = New System.Windows.Forms.Padding(0)
        Me.cbPM.Name = "cbPM"
        Me.cbPM.Size = New System.Drawing.Size(26, 26)
        Me.cbPM.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbPM.TabIndex = 77
        Me.cbPM.TabStop = False
        Me.cbPM.Tag = "29"
        '
        'Label104
        '
        Me.Label104.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label104.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label104.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label104.Location = New System.Drawing.Point(302, 336)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(50, 13)
        Me.Label104.TabIndex = 26
        Me.Label104.Text = "SPC XP"
        '
        'cbSPCxtra
        '
        Me.cbSPCxtra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbSPCxtra.Image = My.Resources.Resources.item_inactive
        Me.cbSPCxtra.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSPCxtra.Location = New System.Drawing.Point(273, 330)
        Me.cbSPCxtra.Margin = New System.Windows.Forms.Padding(0)
        Me.cbSPCxtra.Name = "cbSPCxtra"
        Me.cbSPCxtra.Size = New System.Drawing.Size(26, 26)
        Me.cbSPCxtra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbSPCxtra.TabIndex = 73
        Me.cbSPCxtra.TabStop = False
        Me.cbSPCxtra.Tag = "25"
        '
        'Label105
        '
        Me.Label105.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label105.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label105.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label105.Location = New System.Drawing.Point(211, 336)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(49, 13)
        Me.Label105.TabIndex = 25
        Me.Label105.Text = "SPB XP"
        '
        'cbSPBxtra
        '
        Me.cbSPBxtra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbSPBxtra.Image = My.Resources.Resources.item_inactive
        Me.cbSPBxtra.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSPBxtra.Location = New System.Drawing.Point(182, 330)
        Me.cbSPBxtra.Margin = New System.Windows.Forms.Padding(0)
        Me.cbSPBxtra.Name = "cbSPBxtra"
        Me.cbSPBxtra.Size = New System.Drawing.Size(26, 26)
        Me.cbSPBxtra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbSPBxtra.TabIndex = 72
        Me.cbSPBxtra.TabStop = False
        Me.cbSPBxtra.Tag = "24"
        '
        'Label106
        '
        Me.Label106.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label106.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label106.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label106.Location = New System.Drawing.Point(120, 336)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(49, 13)
        Me.Label106.TabIndex = 24
        Me.Label106.Text = "SPA XP"
        '
        'cbSPAxtra
        '
        Me.cbSPAxtra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbSPAxtra.Image = My.Resources.Resources.item_inactive
        Me.cbSPAxtra.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSPAxtra.Location = New System.Drawing.Point(91, 330)
        Me.cbSPAxtra.Margin = New System.Windows.Forms.Padding(0)
        Me.cbSPAxtra.Name = "cbSPAxtra"
        Me.cbSPAxtra.Size = New System.Drawing.Size(26, 26)
        Me.cbSPAxtra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbSPAxtra.TabIndex = 71
        Me.cbSPAxtra.TabStop = False
        Me.cbSPAxtra.Tag = "23"
        '
        'cbSPZxtra
        '
        Me.cbSPZxtra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbSPZxtra.Image = My.Resources.Resources.item_inactive
        Me.cbSPZxtra.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbSPZxtra.Location = New System.Drawing.Point(0, 330)
        Me.cbSPZxtra.Margin = New System.Windows.Forms.Padding(0)
        Me.cbSPZxtra.Name = "cbSPZxtra"
        Me.cbSPZxtra.Size = New System.Drawing.Size(26, 26)
        Me.cbSPZxtra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbSPZxtra.TabIndex = 87
        Me.cbSPZxtra.TabStop = False
        Me.cbSPZxtra.Tag = "39"
        '
        'Label107
        '
        Me.Label107.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label107.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label107.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label107.Location = New System.Drawing.Point(29, 336)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(49, 13)
        Me.Label107.TabIndex = 88
        Me.Label107.Text = "SPZ XP"
        '
        'Label108
        '
        Me.Label108.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label108.AutoSize = True
        Me.TableLayoutPanelBelts.SetColumnSpan(Me.Label108, 10)
        Me.Label108.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label108.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label108.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label108.Location = New System.Drawing.Point(0, 314)
        Me.Label108.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(205, 13)
        Me.Label108.TabIndex = 45
        Me.Label108.Text = "Xtra power wrapped classical belts"
        '
        'Label109
        '
        Me.Label109.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label109.AutoSize = True
        Me.TableLayoutPanelBelts.SetColumnSpan(Me.Label109, 10)
        Me.Label109.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label109.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label109.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label109.Location = New System.Drawing.Point(0, 506)
        Me.Label109.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(65, 13)
        Me.Label109.TabIndex = 48
        Me.Label109.Text = "HiTD belts"
        '
        'cb5M
        '
        Me.cb5M.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb5M.Image = My.Resources.Resources.item_inactive
        Me.cb5M.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cb5M.Location = New System.Drawing.Point(0, 522)
        Me.cb5M.Margin = New System.Windows.Forms.Padding(0)
        Me.cb5M.Name = "cb5M"
        Me.cb5M.Size = New System.Drawing.Size(26, 26)
        Me.cb5M.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cb5M.TabIndex = 83
        Me.cb5M.TabStop = False
        Me.cb5M.Tag = "35"
        '
        'Label110
        '
        Me.Label110.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label110.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label110.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label110.Location = New System.Drawing.Point(29, 528)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(23, 13)
        Me.Label110.TabIndex = 36
        Me.Label110.Text = "5M"
        '
        'cb8M
        '
        Me.cb8M.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb8M.Image = My.Resources.Resources.item_inactive
        Me.cb8M.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cb8M.Location = New System.Drawing.Point(91, 522)
        Me.cb8M.Margin = New System.Windows.Forms.Padding(0)
        Me.cb8M.Name = "cb8M"
        Me.cb8M.Size = New System.Drawing.Size(26, 26)
        Me.cb8M.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cb8M.TabIndex = 84
        Me.cb8M.TabStop = False
        Me.cb8M.Tag = "36"
        '
        'Label111
        '
        Me.Label111.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label111.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label111.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label111.Location = New System.Drawing.Point(120, 528)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(23, 13)
        Me.Label111.TabIndex = 37
        Me.Label111.Text = "8M"
        '
        'cb14M
        '
        Me.cb14M.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb14M.Image = My.Resources.Resources.item_inactive
        Me.cb14M.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cb14M.Location = New System.Drawing.Point(182, 522)
        Me.cb14M.Margin = New System.Windows.Forms.Padding(0)
        Me.cb14M.Name = "cb14M"
        Me.cb14M.Size = New System.Drawing.Size(26, 26)
        Me.cb14M.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cb14M.TabIndex = 85
        Me.cb14M.TabStop = False
        Me.cb14M.Tag = "37"
        '
        'Label112
        '
        Me.Label112.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label112.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label112.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label112.Location = New System.Drawing.Point(211, 528)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(30, 13)
        Me.Label112.TabIndex = 38
        Me.Label112.Text = "14M"
        '
        'cb20M
        '
        Me.cb20M.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb20M.Image = My.Resources.Resources.item_inactive
        Me.cb20M.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cb20M.Location = New System.Drawing.Point(273, 522)
        Me.cb20M.Margin = New System.Windows.Forms.Padding(0)
        Me.cb20M.Name = "cb20M"
        Me.cb20M.Size = New System.Drawing.Size(26, 26)
        Me.cb20M.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cb20M.TabIndex = 86
        Me.cb20M.TabStop = False
        Me.cb20M.Tag = "38"
        '
        'Label113
        '
        Me.Label113.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label113.AutoSize = True
        Me.Label113.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label113.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label113.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label113.Location = New System.Drawing.Point(302, 528)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(30, 13)
        Me.Label113.TabIndex = 39
        Me.Label113.Text = "20M"
        '
        'cbXL
        '
        Me.cbXL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbXL.Image = My.Resources.Resources.item_inactive
        Me.cbXL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbXL.Location = New System.Drawing.Point(0, 474)
        Me.cbXL.Margin = New System.Windows.Forms.Padding(0)
        Me.cbXL.Name = "cbXL"
        Me.cbXL.Size = New System.Drawing.Size(26, 26)
        Me.cbXL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbXL.TabIndex = 78
        Me.cbXL.TabStop = False
        Me.cbXL.Tag = "30"
        '
        'Label114
        '
        Me.Label114.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label114.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label114.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label114.Location = New System.Drawing.Point(29, 480)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(21, 13)
        Me.Label114.TabIndex = 31
        Me.Label114.Text = "XL"
        '
        'cbL
        '
        Me.cbL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbL.Image = My.Resources.Resources.item_inactive
        Me.cbL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbL.Location = New System.Drawing.Point(91, 474)
        Me.cbL.Margin = New System.Windows.Forms.Padding(0)
        Me.cbL.Name = "cbL"
        Me.cbL.Size = New System.Drawing.Size(26, 26)
        Me.cbL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbL.TabIndex = 79
        Me.cbL.TabStop = False
        Me.cbL.Tag = "31"
        '
        'Label115
        '
        Me.Label115.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label115.AutoSize = True
        Me.Label115.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label115.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label115.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label115.Location = New System.Drawing.Point(120, 480)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(13, 13)
        Me.Label115.TabIndex = 32
        Me.Label115.Text = "L"
        '
        'cbH
        '
        Me.cbH.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbH.Image = My.Resources.Resources.item_inactive
        Me.cbH.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbH.Location = New System.Drawing.Point(182, 474)
        Me.cbH.Margin = New System.Windows.Forms.Padding(0)
        Me.cbH.Name = "cbH"
        Me.cbH.Size = New System.Drawing.Size(26, 26)
        Me.cbH.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbH.TabIndex = 80
        Me.cbH.TabStop = False
        Me.cbH.Tag = "32"
        '
        'Label116
        '
        Me.Label116.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label116.AutoSize = True
        Me.Label116.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label116.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label116.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label116.Location = New System.Drawing.Point(211, 480)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(15, 13)
        Me.Label116.TabIndex = 33
        Me.Label116.Text = "H"
        '
        'cbXH
        '
        Me.cbXH.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbXH.Image = My.Resources.Resources.item_inactive
        Me.cbXH.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbXH.Location = New System.Drawing.Point(273, 474)
        Me.cbXH.Margin = New System.Windows.Forms.Padding(0)
        Me.cbXH.Name = "cbXH"
        Me.cbXH.Size = New System.Drawing.Size(26, 26)
        Me.cbXH.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbXH.TabIndex = 81
        Me.cbXH.TabStop = False
        Me.cbXH.Tag = "33"
        '
        'Label195
        '
        Me.Label195.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label195.AutoSize = True
        Me.Label195.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label195.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label195.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label195.Location = New System.Drawing.Point(302, 480)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(23, 13)
        Me.Label195.TabIndex = 34
        Me.Label195.Text = "XH"
        '
        'cbXHH
        '
        Me.cbXHH.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbXHH.Image = My.Resources.Resources.item_inactive
        Me.cbXHH.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbXHH.Location = New System.Drawing.Point(364, 474)
        Me.cbXHH.Margin = New System.Windows.Forms.Padding(0)
        Me.cbXHH.Name = "cbXHH"
        Me.cbXHH.Size = New System.Drawing.Size(26, 26)
        Me.cbXHH.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbXHH.TabIndex = 82
        Me.cbXHH.TabStop = False
        Me.cbXHH.Tag = "34"
        '
        'Label196
        '
        Me.Label196.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label196.AutoSize = True
        Me.Label196.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label196.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label196.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label196.Location = New System.Drawing.Point(393, 480)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(31, 13)
        Me.Label196.TabIndex = 35
        Me.Label196.Text = "XXH"
        '
        'Label197
        '
        Me.Label197.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label197.AutoSize = True
        Me.TableLayoutPanelBelts.SetColumnSpan(Me.Label197, 10)
        Me.Label197.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label197.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label197.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label197.Location = New System.Drawing.Point(0, 458)
        Me.Label197.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(127, 13)
        Me.Label197.TabIndex = 47
        Me.Label197.Text = "Classical timing belts"
        '
        'cbPJ
        '
        Me.cbPJ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbPJ.Image = My.Resources.Resources.item_inactive
        Me.cbPJ.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbPJ.Location = New System.Drawing.Point(0, 426)
        Me.cbPJ.Margin = New System.Windows.Forms.Padding(0)
        Me.cbPJ.Name = "cbPJ"
        Me.cbPJ.Size = New System.Drawing.Size(26, 26)
        Me.cbPJ.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cbPJ.TabIndex = 74
        Me.cbPJ.TabStop = False
        Me.cbPJ.Tag = "26"
        '
        'Label198
        '
        Me.Label198.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label198.AutoSize = True
        Me.Label198.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label198.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label198.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label198.Location = New System.Drawing.Point(29, 432)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(19, 13)
        Me.Label198.TabIndex = 27
        Me.Label198.Text = "PJ"
        '
        'cb3Vxtra
        '
        Me.cb3Vxtra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb3Vxtra.Image = My.Resources.Resources.item_inactive
        Me.cb3Vxtra.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cb3Vxtra.Location = New System.Drawing.Point(0, 378)
        Me.cb3Vxtra.Margin = New System.Windows.Forms.Padding(0)
        Me.cb3Vxtra.Name = "cb3Vxtra"
        Me.cb3Vxtra.Size = New System.Drawing.Size(26, 26)
        Me.cb3Vxtra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cb3Vxtra.TabIndex = 90
        Me.cb3Vxtra.TabStop = False
        Me.cb3Vxtra.Tag = "40"
        '
        'cb5Vxtra
        '
        Me.cb5Vxtra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb5Vxtra.Image = My.Resources.Resources.item_inactive
        Me.cb5Vxtra.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cb5Vxtra.Location = New System.Drawing.Point(91, 378)
        Me.cb5Vxtra.Margin = New System.Windows.Forms.Padding(0)
        Me.cb5Vxtra.Name = "cb5Vxtra"
        Me.cb5Vxtra.Size = New System.Drawing.Size(26, 26)
        Me.cb5Vxtra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cb5Vxtra.TabIndex = 91
        Me.cb5Vxtra.TabStop = False
        Me.cb5Vxtra.Tag = "41"
        '
        'cb8Vxtra
        '
        Me.cb8Vxtra.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cb8Vxtra.Image = My.Resources.Resources.item_inactive
        Me.cb8Vxtra.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cb8Vxtra.Location = New System.Drawing.Point(182, 378)
        Me.cb8Vxtra.Margin = New System.Windows.Forms.Padding(0)
        Me.cb8Vxtra.Name = "cb8Vxtra"
        Me.cb8Vxtra.Size = New System.Drawing.Size(26, 26)
        Me.cb8Vxtra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cb8Vxtra.TabIndex = 92
        Me.cb8Vxtra.TabStop = False
        Me.cb8Vxtra.Tag = "42"
        '
        'Label199
        '
        Me.Label199.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label199.AutoSize = True
        Me.TableLayoutPanelBelts.SetColumnSpan(Me.Label199, 10)
        Me.Label199.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label199.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label199.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label199.Location = New System.Drawing.Point(0, 362)
        Me.Label199.Margin = New System.Windows.Forms.Padding(0, 0, 3, 3)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(239, 13)
        Me.Label199.TabIndex = 89
        Me.Label199.Text = "Xtra power wrapped narrow wedge belts"
        '
        'Label200
        '
        Me.Label200.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label200.AutoSize = True
        Me.Label200.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label200.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label200.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label200.Location = New System.Drawing.Point(29, 384)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(41, 13)
        Me.Label200.TabIndex = 93
        Me.Label200.Text = "3V XP"
        '
        'Label201
        '
        Me.Label201.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label201.AutoSize = True
        Me.Label201.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label201.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label201.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label201.Location = New System.Drawing.Point(120, 384)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(41, 13)
        Me.Label201.TabIndex = 94
        Me.Label201.Text = "5V XP"
        '
        'Label202
        '
        Me.Label202.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label202.AutoSize = True
        Me.Label202.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label202.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label202.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label202.Location = New System.Drawing.Point(211, 384)
        Me.Label202.Name = "Label202"
        Me.Label202.Size = New System.Drawing.Size(41, 13)
        Me.Label202.TabIndex = 95
        Me.Label202.Text = "8V XP"
        '
        'Label117
        '
        Me.Label117.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label117.AutoSize = True
        Me.TableLayoutPanelBelts.SetColumnSpan(Me.Label117, 10)
        Me.Label117.Font = New System.Drawing.Font("Verdana", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label117.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Label117.Location = New System.Drawing.Point(3, 3)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(309, 17)
        Me.Label117.TabIndex = 96
        Me.Label117.Text = "Please select belt type(s) for redesign:"
        '
        'TabPage2
        '
        Me.TabPage2.BackgroundImage = My.Resources.Resources.page_mainbody_donji
        Me.TabPage2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel18)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1012, 568)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel18.ColumnCount = 2
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 980.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.TableLayoutPanel19, 0, 0)
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(12, 3)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 1
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(988, 551)
        Me.TableLayoutPanel18.TabIndex = 0
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.ColumnCount = 1
        Me.TableLayoutPanel18.SetColumnSpan(Me.TableLayoutPanel19, 2)
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.TableLayoutPanel21, 0, 4)
        Me.TableLayoutPanel19.Controls.Add(Me.dgvResults, 0, 2)
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(3, 10)
        Me.TableLayoutPanel19.Margin = New System.Windows.Forms.Padding(3, 10, 0, 0)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 5
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 475.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(985, 538)
        Me.TableLayoutPanel19.TabIndex = 0
        '
        'TableLayoutPanel21
        '
        Me.TableLayoutPanel21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel21.ColumnCount = 5
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel21.Controls.Add(Me.lblSelectColumnsSingle, 0, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.btnNextR, 2, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.btnBackR, 1, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.btnListPDF, 3, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.pbExportToExcelMulti, 4, 0)
        Me.TableLayoutPanel21.Location = New System.Drawing.Point(392, 494)
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        Me.TableLayoutPanel21.RowCount = 1
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.Size = New System.Drawing.Size(590, 41)
        Me.TableLayoutPanel21.TabIndex = 4
        '
        'lblSelectColumnsSingle
        '
        Me.lblSelectColumnsSingle.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSelectColumnsSingle.AutoSize = True
        Me.lblSelectColumnsSingle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSelectColumnsSingle.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSelectColumnsSingle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.lblSelectColumnsSingle.Location = New System.Drawing.Point(172, 14)
        Me.lblSelectColumnsSingle.Name = "lblSelectColumnsSingle"
        Me.lblSelectColumnsSingle.Size = New System.Drawing.Size(127, 12)
        Me.lblSelectColumnsSingle.TabIndex = 10
        Me.lblSelectColumnsSingle.Text = "Select visible columns"
        '
        'btnNextR
        '
        Me.btnNextR.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNextR.AutoSize = True
        Me.btnNextR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNextR.FlatAppearance.BorderSize = 0
        Me.btnNextR.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnNextR.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnNextR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNextR.Font = New System.Drawing.Font("Verdana", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnNextR.ForeColor = System.Drawing.Color.White
        Me.btnNextR.Image = My.Resources.Resources.button_large_next
        Me.btnNextR.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNextR.Location = New System.Drawing.Point(356, 3)
        Me.btnNextR.Name = "btnNextR"
        Me.btnNextR.Size = New System.Drawing.Size(128, 35)
        Me.btnNextR.TabIndex = 5
        Me.btnNextR.Text = "Next step"
        Me.btnNextR.UseVisualStyleBackColor = True
        Me.btnNextR.Visible = False
        '
        'btnBackR
        '
        Me.btnBackR.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnBackR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBackR.FlatAppearance.BorderSize = 0
        Me.btnBackR.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnBackR.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnBackR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBackR.Image = My.Resources.Resources.button_large_back
        Me.btnBackR.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnBackR.Location = New System.Drawing.Point(302, 13)
        Me.btnBackR.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBackR.Name = "btnBackR"
        Me.btnBackR.Size = New System.Drawing.Size(51, 15)
        Me.btnBackR.TabIndex = 6
        Me.btnBackR.UseVisualStyleBackColor = True
        Me.btnBackR.Visible = False
        '
        'btnListPDF
        '
        Me.btnListPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnListPDF.AutoSize = True
        Me.btnListPDF.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnListPDF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnListPDF.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnListPDF.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnListPDF.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnListPDF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnListPDF.Image = My.Resources.Resources.btnPdf5
        Me.btnListPDF.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnListPDF.Location = New System.Drawing.Point(490, 3)
        Me.btnListPDF.Name = "btnListPDF"
        Me.btnListPDF.Size = New System.Drawing.Size(52, 35)
        Me.btnListPDF.TabIndex = 8
        Me.btnListPDF.UseVisualStyleBackColor = True
        Me.btnListPDF.Visible = False
        '
        'pbExportToExcelMulti
        '
        Me.pbExportToExcelMulti.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbExportToExcelMulti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbExportToExcelMulti.Image = My.Resources.Resources.excel_export
        Me.pbExportToExcelMulti.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbExportToExcelMulti.Location = New System.Drawing.Point(555, 4)
        Me.pbExportToExcelMulti.Name = "pbExportToExcelMulti"
        Me.pbExportToExcelMulti.Size = New System.Drawing.Size(32, 32)
        Me.pbExportToExcelMulti.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbExportToExcelMulti.TabIndex = 9
        Me.pbExportToExcelMulti.TabStop = False
        '
        'dgvResults
        '
        Me.dgvResults.AllowUserToAddRows = False
        Me.dgvResults.AllowUserToDeleteRows = False
        Me.dgvResults.AllowUserToResizeRows = False
        Me.dgvResults.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvResults.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.machnumber, Me.Belt, Me.NB, Me.DriveR, Me.DriveN, Me.DrivenS, Me.CD, Me.BeltSpeed, Me.ActualSF, Me.PriceIndex, Me.bid})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvResults.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvResults.Location = New System.Drawing.Point(5, 11)
        Me.dgvResults.Margin = New System.Windows.Forms.Padding(5, 3, 3, 3)
        Me.dgvResults.MultiSelect = False
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.ReadOnly = True
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvResults.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvResults.RowTemplate.Height = 24
        Me.dgvResults.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvResults.ShowRowErrors = False
        Me.dgvResults.Size = New System.Drawing.Size(973, 469)
        Me.dgvResults.TabIndex = 6
        '
        'machnumber
        '
        Me.machnumber.DataPropertyName = "machinenumber"
        Me.machnumber.HeaderText = "Machine number"
        Me.machnumber.Name = "machnumber"
        Me.machnumber.ReadOnly = True
        '
        'Belt
        '
        Me.Belt.DataPropertyName = "BeltDsgn"
        Me.Belt.HeaderText = "Belt"
        Me.Belt.Name = "Belt"
        Me.Belt.ReadOnly = True
        Me.Belt.Width = 120
        '
        'NB
        '
        Me.NB.DataPropertyName = "NoBelts"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NB.DefaultCellStyle = DataGridViewCellStyle3
        Me.NB.HeaderText = "Number of belts/ribs or Belt width"
        Me.NB.Name = "NB"
        Me.NB.ReadOnly = True
        Me.NB.Width = 80
        '
        'DriveR
        '
        Me.DriveR.DataPropertyName = "DriveR"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DriveR.DefaultCellStyle = DataGridViewCellStyle4
        Me.DriveR.HeaderText = "DriveR diameter or Number of teeth"
        Me.DriveR.Name = "DriveR"
        Me.DriveR.ReadOnly = True
        '
        'DriveN
        '
        Me.DriveN.DataPropertyName = "DriveN"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DriveN.DefaultCellStyle = DataGridViewCellStyle5
        Me.DriveN.HeaderText = "DriveN diameter or Number of teeth"
        Me.DriveN.Name = "DriveN"
        Me.DriveN.ReadOnly = True
        '
        'DrivenS
        '
        Me.DrivenS.DataPropertyName = "DrivenSpeed"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.DrivenS.DefaultCellStyle = DataGridViewCellStyle6
        Me.DrivenS.HeaderText = "DriveN speed"
        Me.DrivenS.Name = "DrivenS"
        Me.DrivenS.ReadOnly = True
        Me.DrivenS.Width = 80
        '
        'CD
        '
        Me.CD.DataPropertyName = "Cd"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Format = "N2"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.CD.DefaultCellStyle = DataGridViewCellStyle1
        Me.CD.HeaderText = "CC distance"
        Me.CD.Name = "CD"
        Me.CD.ReadOnly = True
        '
        'BeltSpeed
        '
        Me.BeltSpeed.DataPropertyName = "BeltSpeed"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.BeltSpeed.DefaultCellStyle = DataGridViewCellStyle2
    End Sub

End Class
End Namespace
