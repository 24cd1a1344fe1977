Namespace PTCalc
Partial Class frmBatchRedesign
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanelInput = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRedesign = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnDirectory = New System.Windows.Forms.Button()
        Me.tbDirectory = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.tbSFmax = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.tbSFmin = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.tbCDTolMinus = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.tbCDTolPlus = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.tbSDriveNTol = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.cbSF = New System.Windows.Forms.CheckBox()
        Me.cbDrivenSTol = New System.Windows.Forms.CheckBox()
        Me.cbCDTolPlus = New System.Windows.Forms.CheckBox()
        Me.cbCDTolMinus = New System.Windows.Forms.CheckBox()
        Me.tbMaxNoBelts = New System.Windows.Forms.TextBox()
        Me.cbMaxNoBelts = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnClearAllM = New System.Windows.Forms.Button()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblBeltSpeed = New System.Windows.Forms.Label()
        Me.lblNotAppBelt = New System.Windows.Forms.Label()
        Me.lblCDshort = New System.Windows.Forms.Label()
        Me.lblCDlong = New System.Windows.Forms.Label()
        Me.lblRimSpeed = New System.Windows.Forms.Label()
        Me.lblSFLow = New System.Windows.Forms.Label()
        Me.lblSFhigh = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.cbNotAppBelt = New System.Windows.Forms.CheckBox()
        Me.cbCDshort = New System.Windows.Forms.CheckBox()
        Me.cbCDlong = New System.Windows.Forms.CheckBox()
        Me.cbRimSpeed = New System.Windows.Forms.CheckBox()
        Me.cbBeltSpeed = New System.Windows.Forms.CheckBox()
        Me.cbSFLow = New System.Windows.Forms.CheckBox()
        Me.cbSFhigh = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanelBelts = New System.Windows.Forms.TableLayoutPanel()
        Me.cmsBelts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.cbZ = New System.Windows.Forms.PictureBox()
        Me.cbA = New System.Windows.Forms.PictureBox()
        Me.cbB = New System.Windows.Forms.PictureBox()
        Me.cbC = New System.Windows.Forms.PictureBox()
        Me.cbD = New System.Windows.Forms.PictureBox()
        Me.cbSPZ = New System.Windows.Forms.PictureBox()
        Me.cbSPA = New System.Windows.Forms.PictureBox()
        Me.cbSPB = New System.Windows.Forms.PictureBox()
        Me.cbSPC = New System.Windows.Forms.PictureBox()
        Me.cb3V = New System.Windows.Forms.PictureBox()
        Me.cb5V = New System.Windows.Forms.PictureBox()
        Me.cb8V = New System.Windows.Forms.PictureBox()
        Me.cbX10 = New System.Windows.Forms.PictureBox()
        Me.cbX13 = New System.Windows.Forms.PictureBox()
        Me.cbX17 = New System.Windows.Forms.PictureBox()
        Me.cbX22 = New System.Windows.Forms.PictureBox()
        Me.cbXPZ = New System.Windows.Forms.PictureBox()
        Me.cbXPA = New System.Windows.Forms.PictureBox()
        Me.cbXPB = New System.Windows.Forms.PictureBox()
        Me.cbXPC = New System.Windows.Forms.PictureBox()
        Me.cb3VX = New System.Windows.Forms.PictureBox()
        Me.cb5VX = New System.Windows.Forms.PictureBox()
        Me.cbPK = New System.Windows.Forms.PictureBox()
        Me.cbPL = New System.Windows.Forms.PictureBox()
        Me.cbPM = New System.Windows.Forms.PictureBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.cbSPCxtra = New System.Windows.Forms.PictureBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.cbSPBxtra = New System.Windows.Forms.PictureBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.cbSPAxtra = New System.Windows.Forms.PictureBox()
        Me.cbSPZxtra = New System.Windows.Forms.PictureBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.cb5M = New System.Windows.Forms.PictureBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.cb8M = New System.Windows.Forms.PictureBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.cb14M = New System.Windows.Forms.PictureBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.cb20M = New System.Windows.Forms.PictureBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.cbXL = New System.Windows.Forms.PictureBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.cbL = New System.Windows.Forms.PictureBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.cbH = New System.Windows.Forms.PictureBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.cbXH = New System.Windows.Forms.PictureBox()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.cbXHH = New System.Windows.Forms.PictureBox()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.Label197 = New System.Windows.Forms.Label()
        Me.cbPJ = New System.Windows.Forms.PictureBox()
        Me.Label198 = New System.Windows.Forms.Label()
        Me.cb3Vxtra = New System.Windows.Forms.PictureBox()
        Me.cb5Vxtra = New System.Windows.Forms.PictureBox()
        Me.cb8Vxtra = New System.Windows.Forms.PictureBox()
        Me.Label199 = New System.Windows.Forms.Label()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.Label202 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblSelectColumnsSingle = New System.Windows.Forms.Label()
        Me.btnNextR = New System.Windows.Forms.Button()
        Me.btnBackR = New System.Windows.Forms.Button()
        Me.btnListPDF = New System.Windows.Forms.Button()
        Me.pbExportToExcelMulti = New System.Windows.Forms.PictureBox()
        Me.dgvResults = New System.Windows.Forms.DataGridView()
        Me.machnumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Belt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DriveR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DriveN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DrivenS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BeltSpeed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActualSF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PriceIndex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvDet = New System.Windows.Forms.DataGridView()
        Me.machinenumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.batchid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel20 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.lblFinishedTime = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.lblStartTime = New System.Windows.Forms.Label()
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnRedesignManualy = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.lblG9 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.lblG10 = New System.Windows.Forms.Label()
        Me.lblG7 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblG1 = New System.Windows.Forms.Label()
        Me.lblG2 = New System.Windows.Forms.Label()
        Me.lblG3 = New System.Windows.Forms.Label()
        Me.lblG4 = New System.Windows.Forms.Label()
        Me.lblG5 = New System.Windows.Forms.Label()
        Me.lblG6 = New System.Windows.Forms.Label()
        Me.lblG8 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCharts = New System.Windows.Forms.Label()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblHlp3 = New System.Windows.Forms.Label()
        Me.lblHlp2 = New System.Windows.Forms.Label()
        Me.lblHlp1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnBatch = New System.Windows.Forms.Button()
        Me.btnMulti = New System.Windows.Forms.Button()
        Me.btnSingle = New System.Windows.Forms.Button()
        Me.lblTitleB = New System.Windows.Forms.Label()
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSelChart = New System.Windows.Forms.Button()
        Me.errp = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.PanelHeader = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblLng = New System.Windows.Forms.Label()
        Me.btnUpd = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.lblTitleNew = New System.Windows.Forms.Label()
        Me.lblLang = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbLng = New System.Windows.Forms.ComboBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.tlpMenu = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp5 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpExceptions = New System.Windows.Forms.TableLayoutPanel()
        Me.lblExceptions = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.tlp3 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpBelt = New System.Windows.Forms.TableLayoutPanel()
        Me.lblBatchRedesign = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tlpDetails = New System.Windows.Forms.TableLayoutPanel()
        Me.lblProposedSolutions = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tlp9 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlLogo = New System.Windows.Forms.Panel()
        Me.pbHome = New System.Windows.Forms.PictureBox()
        Me.btnCharts = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.btnUpdB = New System.Windows.Forms.Button()
        Me.pbUpdB = New System.Windows.Forms.PictureBox()
        Me.btnAdditionalSettings = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnNextB = New System.Windows.Forms.Button()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanelInput.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanelBelts.SuspendLayout()
        Me.cmsBelts.SuspendLayout()
        CType(Me.cbZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSPZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSPA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSPB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSPC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb3V, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb5V, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb8V, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbX10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbX13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbX17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbX22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbXPZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbXPA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbXPB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbXPC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb3VX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb5VX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbPK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbPL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbPM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSPCxtra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSPBxtra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSPAxtra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbSPZxtra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb5M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb8M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb14M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb20M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbXL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbXH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbXHH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbPJ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb3Vxtra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb5Vxtra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb8Vxtra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.TableLayoutPanel21.SuspendLayout()
        CType(Me.pbExportToExcelMulti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        CType(Me.dgvDet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel20.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        CType(Me.errp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelHeader.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tlpMenu.SuspendLayout()
        Me.tlpExceptions.SuspendLayout()
        Me.tlpBelt.SuspendLayout()
        Me.tlpDetails.SuspendLayout()
        CType(Me.pbHome, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbUpdB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(-4, 138)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1020, 597)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.BackgroundImage = My.Resources.Resources.page_mainbody_donji
        Me.TabPage1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1012, 568)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.38057!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.61943!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanelInput, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanelBelts, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(12, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(988, 554)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'TableLayoutPanelInput
        '
        Me.TableLayoutPanelInput.ColumnCount = 1
        Me.TableLayoutPanelInput.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelInput.Controls.Add(Me.btnRedesign, 0, 7)
        Me.TableLayoutPanelInput.Controls.Add(Me.Panel6, 0, 0)
        Me.TableLayoutPanelInput.Controls.Add(Me.TableLayoutPanel10, 0, 1)
        Me.TableLayoutPanelInput.Controls.Add(Me.Panel7, 0, 3)
        Me.TableLayoutPanelInput.Controls.Add(Me.TableLayoutPanel11, 0, 4)
        Me.TableLayoutPanelInput.Controls.Add(Me.TableLayoutPanel13, 0, 6)
        Me.TableLayoutPanelInput.Controls.Add(Me.TableLayoutPanel14, 0, 5)
        Me.TableLayoutPanelInput.Location = New System.Drawing.Point(481, 10)
        Me.TableLayoutPanelInput.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.TableLayoutPanelInput.Name = "TableLayoutPanelInput"
        Me.TableLayoutPanelInput.RowCount = 8
        Me.TableLayoutPanelInput.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelInput.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelInput.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanelInput.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelInput.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanelInput.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 197.0!))
        Me.TableLayoutPanelInput.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelInput.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanelInput.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanelInput.Size = New System.Drawing.Size(488, 536)
        Me.TableLayoutPanelInput.TabIndex = 3
        '
        'btnRedesign
        '
        Me.btnRedesign.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRedesign.AutoSize = True
        Me.btnRedesign.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRedesign.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnRedesign.FlatAppearance.BorderSize = 0
        Me.btnRedesign.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnRedesign.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnRedesign.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRedesign.Font = New System.Drawing.Font("Verdana", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnRedesign.ForeColor = System.Drawing.Color.White
        Me.btnRedesign.Image = My.Resources.Resources.button_large_next
        Me.btnRedesign.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRedesign.Location = New System.Drawing.Point(357, 492)
        Me.btnRedesign.Name = "btnRedesign"
        Me.btnRedesign.Size = New System.Drawing.Size(128, 40)
        Me.btnRedesign.TabIndex = 16
        Me.btnRedesign.TabStop = False
        Me.btnRedesign.Text = "Redesign"
        Me.btnRedesign.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel6.Controls.Add(Me.Label53)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(488, 30)
        Me.Panel6.TabIndex = 0
        '
        'Label53
        '
        Me.Label53.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label53.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label53.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label53.Location = New System.Drawing.Point(3, 8)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(158, 14)
        Me.Label53.TabIndex = 0
        Me.Label53.Text = "Select output directory"
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.TableLayoutPanel10.ColumnCount = 4
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.btnDirectory, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.tbDirectory, 3, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Label56, 2, 0)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(0, 40)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(484, 30)
        Me.TableLayoutPanel10.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(3, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Browse"
        '
        'btnDirectory
        '
        Me.btnDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDirectory.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirectory.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnDirectory.FlatAppearance.BorderSize = 0
        Me.btnDirectory.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnDirectory.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnDirectory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDirectory.Image = My.Resources.Resources.button_more
        Me.btnDirectory.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDirectory.Location = New System.Drawing.Point(52, 3)
        Me.btnDirectory.Name = "btnDirectory"
        Me.btnDirectory.Size = New System.Drawing.Size(20, 24)
        Me.btnDirectory.TabIndex = 13
        Me.btnDirectory.TabStop = False
        Me.btnDirectory.UseVisualStyleBackColor = True
        '
        'tbDirectory
        '
        Me.tbDirectory.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.tbDirectory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.tbDirectory.Location = New System.Drawing.Point(196, 3)
        Me.tbDirectory.MaxLength = 10
        Me.tbDirectory.Name = "tbDirectory"
        Me.tbDirectory.Size = New System.Drawing.Size(264, 20)
        Me.tbDirectory.TabIndex = 1
        Me.tbDirectory.Tag = "0"
        '
        'Label56
        '
        Me.Label56.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label56.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label56.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label56.Location = New System.Drawing.Point(82, 9)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(108, 12)
        Me.Label56.TabIndex = 10
        Me.Label56.Text = "Selected directory:"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel7.Controls.Add(Me.Label57)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 82)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(488, 30)
        Me.Panel7.TabIndex = 2
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.Label57.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label57.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label57.Location = New System.Drawing.Point(3, 8)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(201, 14)
        Me.Label57.TabIndex = 0
        Me.Label57.Text = "Service factor and tolerances"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.AutoSize = True
        Me.TableLayoutPanel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.TableLayoutPanel11.ColumnCount = 5
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.tbSFmax, 3, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Label9, 0, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.Label61, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.tbSFmin, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Label72, 0, 4)
        Me.TableLayoutPanel11.Controls.Add(Me.tbCDTolMinus, 1, 4)
        Me.TableLayoutPanel11.Controls.Add(Me.Label71, 0, 3)
        Me.TableLayoutPanel11.Controls.Add(Me.tbCDTolPlus, 1, 3)
        Me.TableLayoutPanel11.Controls.Add(Me.Label60, 0, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.tbSDriveNTol, 1, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.Label54, 2, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.cbSF, 4, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.cbDrivenSTol, 4, 2)
        Me.TableLayoutPanel11.Controls.Add(Me.cbCDTolPlus, 4, 3)
        Me.TableLayoutPanel11.Controls.Add(Me.cbCDTolMinus, 4, 4)
        Me.TableLayoutPanel11.Controls.Add(Me.tbMaxNoBelts, 1, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.cbMaxNoBelts, 4, 1)
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(0, 122)
        Me.TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 5
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(370, 125)
        Me.TableLayoutPanel11.TabIndex = 3
        '
        'tbSFmax
        '
        Me.tbSFmax.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.tbSFmax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.tbSFmax.Location = New System.Drawing.Point(278, 3)
        Me.tbSFmax.MaxLength = 10
        Me.tbSFmax.Name = "tbSFmax"
        Me.tbSFmax.Size = New System.Drawing.Size(55, 20)
        Me.tbSFmax.TabIndex = 3
        Me.tbSFmax.Tag = "1"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(3, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(130, 12)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Max. number of belts:"
        '
        'Label61
        '
        Me.Label61.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label61.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label61.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label61.Location = New System.Drawing.Point(3, 6)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(167, 12)
        Me.Label61.TabIndex = 1
        Me.Label61.Text = "Redesign only if SF in range:"
        '
        'tbSFmin
        '
        Me.tbSFmin.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.tbSFmin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.tbSFmin.Location = New System.Drawing.Point(193, 3)
        Me.tbSFmin.MaxLength = 10
        Me.tbSFmin.Name = "tbSFmin"
        Me.tbSFmin.Size = New System.Drawing.Size(58, 20)
        Me.tbSFmin.TabIndex = 2
        Me.tbSFmin.Tag = "1"
        '
        'Label72
        '
        Me.Label72.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label72.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label72.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label72.Location = New System.Drawing.Point(3, 106)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(181, 12)
        Me.Label72.TabIndex = 23
        Me.Label72.Text = "Center distance tolerance - (%)"
        '
        'tbCDTolMinus
        '
        Me.tbCDTolMinus.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.tbCDTolMinus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.tbCDTolMinus.Location = New System.Drawing.Point(193, 103)
        Me.tbCDTolMinus.MaxLength = 10
        Me.tbCDTolMinus.Name = "tbCDTolMinus"
        Me.tbCDTolMinus.Size = New System.Drawing.Size(58, 20)
        Me.tbCDTolMinus.TabIndex = 6
        Me.tbCDTolMinus.Tag = "0"
        '
        'Label71
        '
        Me.Label71.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label71.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label71.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label71.Location = New System.Drawing.Point(3, 81)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(184, 12)
        Me.Label71.TabIndex = 20
        Me.Label71.Text = "Center distance tolerance + (%)"
        '
        'tbCDTolPlus
        '
        Me.tbCDTolPlus.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.tbCDTolPlus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.tbCDTolPlus.Location = New System.Drawing.Point(193, 78)
        Me.tbCDTolPlus.MaxLength = 10
        Me.tbCDTolPlus.Name = "tbCDTolPlus"
        Me.tbCDTolPlus.Size = New System.Drawing.Size(58, 20)
        Me.tbCDTolPlus.TabIndex = 5
        Me.tbCDTolPlus.Tag = "0"
        '
        'Label60
        '
        Me.Label60.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label60.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label60.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label60.Location = New System.Drawing.Point(3, 56)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(180, 12)
        Me.Label60.TabIndex = 12
        Me.Label60.Text = "DriveN speed tolerance +/- (%)"
        '
        'tbSDriveNTol
        '
        Me.tbSDriveNTol.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.tbSDriveNTol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.tbSDriveNTol.Location = New System.Drawing.Point(193, 53)
        Me.tbSDriveNTol.MaxLength = 10
        Me.tbSDriveNTol.Name = "tbSDriveNTol"
        Me.tbSDriveNTol.Size = New System.Drawing.Size(58, 20)
        Me.tbSDriveNTol.TabIndex = 4
        Me.tbSDriveNTol.Tag = "0"
        '
        'Label54
        '
        Me.Label54.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(258, 6)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(12, 13)
        Me.Label54.TabIndex = 26
        Me.Label54.Text = "–"
        '
        'cbSF
        '
        Me.cbSF.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbSF.AutoSize = True
        Me.cbSF.Checked = True
        Me.cbSF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbSF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbSF.Location = New System.Drawing.Point(347, 5)
        Me.cbSF.Name = "cbSF"
        Me.cbSF.Size = New System.Drawing.Size(15, 14)
        Me.cbSF.TabIndex = 27
        Me.cbSF.UseVisualStyleBackColor = True
        '
        'cbDrivenSTol
        '
        Me.cbDrivenSTol.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbDrivenSTol.AutoSize = True
        Me.cbDrivenSTol.Checked = True
        Me.cbDrivenSTol.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbDrivenSTol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbDrivenSTol.Location = New System.Drawing.Point(347, 55)
        Me.cbDrivenSTol.Name = "cbDrivenSTol"
        Me.cbDrivenSTol.Size = New System.Drawing.Size(15, 14)
        Me.cbDrivenSTol.TabIndex = 28
        Me.cbDrivenSTol.UseVisualStyleBackColor = True
        '
        'cbCDTolPlus
        '
        Me.cbCDTolPlus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbCDTolPlus.AutoSize = True
        Me.cbCDTolPlus.Checked = True
        Me.cbCDTolPlus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbCDTolPlus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbCDTolPlus.Location = New System.Drawing.Point(347, 80)
        Me.cbCDTolPlus.Name = "cbCDTolPlus"
        Me.cbCDTolPlus.Size = New System.Drawing.Size(15, 14)
        Me.cbCDTolPlus.TabIndex = 29
        Me.cbCDTolPlus.UseVisualStyleBackColor = True
        '
        'cbCDTolMinus
        '
        Me.cbCDTolMinus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbCDTolMinus.AutoSize = True
        Me.cbCDTolMinus.Checked = True
        Me.cbCDTolMinus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbCDTolMinus.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbCDTolMinus.Location = New System.Drawing.Point(347, 105)
        Me.cbCDTolMinus.Name = "cbCDTolMinus"
        Me.cbCDTolMinus.Size = New System.Drawing.Size(15, 14)
        Me.cbCDTolMinus.TabIndex = 30
        Me.cbCDTolMinus.UseVisualStyleBackColor = True
        '
        'tbMaxNoBelts
        '
        Me.tbMaxNoBelts.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.tbMaxNoBelts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.tbMaxNoBelts.Location = New System.Drawing.Point(193, 28)
        Me.tbMaxNoBelts.MaxLength = 10
        Me.tbMaxNoBelts.Name = "tbMaxNoBelts"
        Me.tbMaxNoBelts.Size = New System.Drawing.Size(58, 20)
        Me.tbMaxNoBelts.TabIndex = 3
        Me.tbMaxNoBelts.Tag = "1"
        '
        'cbMaxNoBelts
        '
        Me.cbMaxNoBelts.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbMaxNoBelts.AutoSize = True
        Me.cbMaxNoBelts.Checked = True
        Me.cbMaxNoBelts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbMaxNoBelts.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbMaxNoBelts.Location = New System.Drawing.Point(347, 30)
        Me.cbMaxNoBelts.Name = "cbMaxNoBelts"
        Me.cbMaxNoBelts.Size = New System.Drawing.Size(15, 14)
        Me.cbMaxNoBelts.TabIndex = 31
        Me.cbMaxNoBelts.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 69.85447!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.14553!))
        Me.TableLayoutPanel13.Controls.Add(Me.btnClearAllM, 1, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Label75, 0, 0)
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(3, 447)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(481, 33)
        Me.TableLayoutPanel13.TabIndex = 7
        '
        'btnClearAllM
        '
        Me.btnClearAllM.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClearAllM.AutoSize = True
        Me.btnClearAllM.BackgroundImage = My.Resources.Resources.bddc_002_r10_c14
        Me.btnClearAllM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearAllM.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClearAllM.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnClearAllM.FlatAppearance.BorderSize = 0
        Me.btnClearAllM.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnClearAllM.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnClearAllM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearAllM.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnClearAllM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.btnClearAllM.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnClearAllM.Location = New System.Drawing.Point(395, 3)
        Me.btnClearAllM.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.btnClearAllM.Name = "btnClearAllM"
        Me.btnClearAllM.Size = New System.Drawing.Size(83, 23)
        Me.btnClearAllM.TabIndex = 6
        Me.btnClearAllM.TabStop = False
        Me.btnClearAllM.Text = "Reset"
        Me.btnClearAllM.UseVisualStyleBackColor = True
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label75.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Label75.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label75.Location = New System.Drawing.Point(3, 5)
        Me.Label75.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(240, 13)
        Me.Label75.TabIndex = 7
        Me.Label75.Text = "Fields marked with * are not mandatory."
        Me.Label75.Visible = False
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 91.82561!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.174388!))
        Me.TableLayoutPanel14.Controls.Add(Me.lblBeltSpeed, 0, 5)
        Me.TableLayoutPanel14.Controls.Add(Me.lblNotAppBelt, 0, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.lblCDshort, 0, 2)
        Me.TableLayoutPanel14.Controls.Add(Me.lblCDlong, 0, 3)
        Me.TableLayoutPanel14.Controls.Add(Me.lblRimSpeed, 0, 4)
        Me.TableLayoutPanel14.Controls.Add(Me.lblSFLow, 0, 6)
        Me.TableLayoutPanel14.Controls.Add(Me.lblSFhigh, 0, 7)
        Me.TableLayoutPanel14.Controls.Add(Me.Label55, 0, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.cbNotAppBelt, 1, 1)
        Me.TableLayoutPanel14.Controls.Add(Me.cbCDshort, 1, 2)
        Me.TableLayoutPanel14.Controls.Add(Me.cbCDlong, 1, 3)
        Me.TableLayoutPanel14.Controls.Add(Me.cbRimSpeed, 1, 4)
        Me.TableLayoutPanel14.Controls.Add(Me.cbBeltSpeed, 1, 5)
        Me.TableLayoutPanel14.Controls.Add(Me.cbSFLow, 1, 6)
        Me.TableLayoutPanel14.Controls.Add(Me.cbSFhigh, 1, 7)
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(3, 257)
        Me.TableLayoutPanel14.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 9
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(367, 170)
        Me.TableLayoutPanel14.TabIndex = 17
        '
        'lblBeltSpeed
        '
        Me.lblBeltSpeed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblBeltSpeed.AutoSize = True
        Me.lblBeltSpeed.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblBeltSpeed.ForeColor = System.Drawing.Color.Red
        Me.lblBeltSpeed.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBeltSpeed.Location = New System.Drawing.Point(3, 104)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
    End Sub
End Class
End Namespace
