Namespace PTCalc
Partial Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        '
        'btnAdditionalSettings
        '
        Me.btnAdditionalSettings.FlatAppearance.BorderSize = 0
        Me.btnAdditionalSettings.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnAdditionalSettings.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnAdditionalSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdditionalSettings.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnAdditionalSettings.ForeColor = System.Drawing.Color.White
        Me.btnAdditionalSettings.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAdditionalSettings.Location = New System.Drawing.Point(385, 6)
        Me.btnAdditionalSettings.Name = "btnAdditionalSettings"
        Me.btnAdditionalSettings.Size = New System.Drawing.Size(123, 42)
        Me.btnAdditionalSettings.TabIndex = 6
        Me.btnAdditionalSettings.Text = "Additional" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "settings"
        Me.btnAdditionalSettings.UseVisualStyleBackColor = True
        Me.btnAdditionalSettings.Visible = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.PictureBox5.Image = My.Resources.RedArrow
        Me.PictureBox5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox5.Location = New System.Drawing.Point(0, 8)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 4
        Me.PictureBox5.TabStop = False
        Me.PictureBox5.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.Image = My.Resources.ilu_home_000
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(302, 17)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 3, 15, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(195, 195)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'btnNextB
        '
        Me.btnNextB.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNextB.AutoSize = True
        Me.btnNextB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNextB.FlatAppearance.BorderSize = 0
        Me.btnNextB.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnNextB.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnNextB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNextB.Font = New System.Drawing.Font("Verdana", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnNextB.ForeColor = System.Drawing.Color.White
        Me.btnNextB.Image = My.Resources.button_large_next
        Me.btnNextB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnNextB.Location = New System.Drawing.Point(380, 3)
        Me.btnNextB.Name = "btnNextB"
        Me.btnNextB.Size = New System.Drawing.Size(128, 35)
        Me.btnNextB.TabIndex = 4
        Me.btnNextB.Text = "Next step"
        Me.btnNextB.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.BackgroundImage = My.Resources.stepnav_bg0
        Me.TableLayoutPanel15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel15.ColumnCount = 2
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.Label58, 0, 0)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel15.TabIndex = 0
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label58.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Label58.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label58.Location = New System.Drawing.Point(3, 8)
        Me.Label58.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(114, 13)
        Me.Label58.TabIndex = 2
        Me.Label58.Text = "Proposed solutions"
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.BackgroundImage = My.Resources.stepnav_bg0
        Me.TableLayoutPanel16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TableLayoutPanel16.ColumnCount = 2
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.Label62, 0, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel16.TabIndex = 0
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label62.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Label62.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label62.Location = New System.Drawing.Point(3, 8)
        Me.Label62.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(114, 13)
        Me.Label62.TabIndex = 2
        Me.Label62.Text = "Proposed solutions"
        '
        'frmBatchRedesign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1012, 732)
        Me.Controls.Add(Me.PanelHeader)
        Me.Controls.Add(Me.TabControl1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBatchRedesign"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Batch redesign"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanelInput.ResumeLayout(False)
        Me.TableLayoutPanelInput.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TableLayoutPanelBelts.ResumeLayout(False)
        Me.TableLayoutPanelBelts.PerformLayout()
        Me.cmsBelts.ResumeLayout(False)
        CType(Me.cbZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSPZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSPA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSPB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSPC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb3V, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb5V, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb8V, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbX10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbX13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbX17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbX22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbXPZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbXPA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbXPB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbXPC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb3VX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb5VX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbPK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbPL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbPM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSPCxtra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSPBxtra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSPAxtra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbSPZxtra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb5M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb8M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb14M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb20M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbXL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbXH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbXHH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbPJ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb3Vxtra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb5Vxtra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb8Vxtra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.TableLayoutPanel21.PerformLayout()
        CType(Me.pbExportToExcelMulti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel17.ResumeLayout(False)
        CType(Me.dgvDet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.TableLayoutPanel20.PerformLayout()
        Me.TableLayoutPanel22.ResumeLayout(False)
        Me.TableLayoutPanel22.PerformLayout()
        CType(Me.errp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelHeader.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.tlpMenu.ResumeLayout(False)
        Me.tlpExceptions.ResumeLayout(False)
        Me.tlpExceptions.PerformLayout()
        Me.tlpBelt.ResumeLayout(False)
        Me.tlpBelt.PerformLayout()
        Me.tlpDetails.ResumeLayout(False)
        Me.tlpDetails.PerformLayout()
        CType(Me.pbHome, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbUpdB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
