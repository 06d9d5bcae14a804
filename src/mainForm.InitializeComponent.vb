Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

#Region " Vom Designer generierter Code "

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(mainForm))
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnMinimize = New System.Windows.Forms.Button
        Me.cboWelt = New System.Windows.Forms.ComboBox
        Me.ContextMenuTray = New System.Windows.Forms.ContextMenu
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.cboRasse = New System.Windows.Forms.ComboBox
        Me.btn7 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btn8 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.cboNPCLP = New System.Windows.Forms.ComboBox
        Me.lblErgText = New System.Windows.Forms.Label
        Me.txtNPCOffence = New System.Windows.Forms.TextBox
        Me.txtNPCLP = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.cboNPC = New System.Windows.Forms.ComboBox
        Me.lblResultNPC = New System.Windows.Forms.Label
        Me.btnAddNPC = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtNewNPC = New System.Windows.Forms.TextBox
        Me.btnD = New System.Windows.Forms.Button
        Me.btnU = New System.Windows.Forms.Button
        Me.btnS = New System.Windows.Forms.Button
        Me.btnK = New System.Windows.Forms.Button
        Me.btnNpcLpS = New System.Windows.Forms.Button
        Me.btnNpcLpG = New System.Windows.Forms.Button
        Me.btnNpcLp1 = New System.Windows.Forms.Button
        Me.btnNpcOrgLp = New System.Windows.Forms.Button
        Me.btnNpcLp5 = New System.Windows.Forms.Button
        Me.btnX = New System.Windows.Forms.Button
        Me.cboNPCGruppe = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.btnNpcLp6 = New System.Windows.Forms.Button
        Me.btnNpcLp2 = New System.Windows.Forms.Button
        Me.grp2 = New System.Windows.Forms.GroupBox
        Me.cboSpieler = New System.Windows.Forms.ComboBox
        Me.btnL = New System.Windows.Forms.Button
        Me.btnA = New System.Windows.Forms.Button
        Me.btnM = New System.Windows.Forms.Button
        Me.btnN = New System.Windows.Forms.Button
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtSpLP = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtSpXP = New System.Windows.Forms.TextBox
        Me.btnAddSpieler = New System.Windows.Forms.Button
        Me.lblResultSpieler = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtNewSpieler = New System.Windows.Forms.TextBox
        Me.btnSpLpS = New System.Windows.Forms.Button
        Me.btnSpLpP = New System.Windows.Forms.Button
        Me.btnSpLpH = New System.Windows.Forms.Button
        Me.btnSpOrgLp = New System.Windows.Forms.Button
        Me.btnSpLpF = New System.Windows.Forms.Button
        Me.cboSpRasse = New System.Windows.Forms.ComboBox
        Me.btnZ = New System.Windows.Forms.Button
        Me.btnY = New System.Windows.Forms.Button
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtSpV = New System.Windows.Forms.TextBox
        Me.txtSpA = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.btnP = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.chkGegnerAngreifer = New System.Windows.Forms.CheckBox
        Me.grp7 = New System.Windows.Forms.GroupBox
        Me.lblBlackPuzzle = New System.Windows.Forms.Label
        Me.lblPictureBox1 = New System.Windows.Forms.PictureBox
        Me.chkShowPuzzle = New System.Windows.Forms.CheckBox
        Me.lblStatusPuzzle = New System.Windows.Forms.Label
        Me.pctPuzzle01 = New System.Windows.Forms.PictureBox
        Me.btnStartPuzzle = New System.Windows.Forms.Button
        Me.btnStopPuzzle = New System.Windows.Forms.Button
        Me.pctPuzzle02 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle03 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle04 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle08 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle05 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle06 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle07 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle09 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle10 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle11 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle12 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle15 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle14 = New System.Windows.Forms.PictureBox
        Me.btnSelectBMP = New System.Windows.Forms.Button
        Me.pctPuzzle16 = New System.Windows.Forms.PictureBox
        Me.pctPuzzle13 = New System.Windows.Forms.PictureBox
        Me.xlblPuzzleBackground = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnMinimizeToTop = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.chkInnerAka = New System.Windows.Forms.CheckBox
        Me.txtLP = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtA = New System.Windows.Forms.TextBox
        Me.txtV = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtAW = New System.Windows.Forms.TextBox
        Me.txtVW = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtXP = New System.Windows.Forms.TextBox
        Me.btnR = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtInt = New System.Windows.Forms.TextBox
        Me.cboLPE = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.chk10Angriff = New System.Windows.Forms.CheckBox
        Me.lblSelect = New System.Windows.Forms.Label
        Me.grp8 = New System.Windows.Forms.GroupBox
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.Label25 = New System.Windows.Forms.Label
        Me.LinklblFreewar = New System.Windows.Forms.LinkLabel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblInfoVersion = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.LinklblPNForum = New System.Windows.Forms.LinkLabel
        Me.grp5 = New System.Windows.Forms.GroupBox
        Me.btnSetStandard = New System.Windows.Forms.Button
        Me.cboBackColor = New System.Windows.Forms.ComboBox
        Me.trbTransparency = New System.Windows.Forms.TrackBar
        Me.lblTransparency = New System.Windows.Forms.Label
        Me.chkTopMost = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.cboButtonBackColor = New System.Windows.Forms.ComboBox
        Me.cboButtonFontColor = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cboBackgroundImage = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.cboTransparencyKey = New System.Windows.Forms.ComboBox
        Me.chkSave = New System.Windows.Forms.CheckBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.grp6 = New System.Windows.Forms.GroupBox
        Me.cboLT = New System.Windows.Forms.ComboBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.cboChara = New System.Windows.Forms.ComboBox
        Me.lblResultChara = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtStufeA = New System.Windows.Forms.TextBox
        Me.txtStufeB = New System.Windows.Forms.TextBox
        Me.btnG = New System.Windows.Forms.Button
        Me.cbBonus = New System.Windows.Forms.CheckBox
        Me.grp4 = New System.Windows.Forms.GroupBox
        Me.txtClanWar = New System.Windows.Forms.TextBox
        Me.chkFieldNames = New System.Windows.Forms.CheckBox
        Me.btnInsertLdB = New System.Windows.Forms.Button
        Me.dgLdB = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.btnT = New System.Windows.Forms.Button
        Me.btnClanWar = New System.Windows.Forms.Button
        Me.chkClanWar = New System.Windows.Forms.CheckBox
        Me.grp3 = New System.Windows.Forms.GroupBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.chkBestAkaOnly = New System.Windows.Forms.CheckBox
        Me.btnErmitteln = New System.Windows.Forms.Button
        Me.lblResultAka1 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.lblResultAka2 = New System.Windows.Forms.Label
        Me.lblResultAka3 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.ContextMenuWelt = New System.Windows.Forms.ContextMenu
        Me.Label9 = New System.Windows.Forms.Label
        Me.grp1.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.grp7.SuspendLayout()
        Me.grp0.SuspendLayout()
        Me.grp8.SuspendLayout()
        Me.grp5.SuspendLayout()
        CType(Me.trbTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp6.SuspendLayout()
        Me.grp4.SuspendLayout()
        CType(Me.dgLdB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Location = New System.Drawing.Point(342, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(20, 20)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "X"
        '
        'btnMinimize
        '
        Me.btnMinimize.BackColor = System.Drawing.SystemColors.Control
        Me.btnMinimize.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMinimize.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinimize.ForeColor = System.Drawing.Color.Black
        Me.btnMinimize.Location = New System.Drawing.Point(294, 6)
        Me.btnMinimize.Name = "btnMinimize"
        Me.btnMinimize.Size = New System.Drawing.Size(20, 20)
        Me.btnMinimize.TabIndex = 8
        Me.btnMinimize.Text = "_"
        Me.btnMinimize.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cboWelt
        '
        Me.cboWelt.BackColor = System.Drawing.SystemColors.Window
        Me.cboWelt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWelt.Location = New System.Drawing.Point(12, 36)
        Me.cboWelt.MaxDropDownItems = 12
        Me.cboWelt.Name = "cboWelt"
        Me.cboWelt.Size = New System.Drawing.Size(96, 21)
        Me.cboWelt.TabIndex = 0
        '
        'ContextMenuTray
        '
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'cboRasse
        '
        Me.cboRasse.BackColor = System.Drawing.SystemColors.Window
        Me.cboRasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRasse.Location = New System.Drawing.Point(12, 78)
        Me.cboRasse.Name = "cboRasse"
        Me.cboRasse.Size = New System.Drawing.Size(96, 21)
        Me.cboRasse.TabIndex = 1
        '
        'btn7
        '
        Me.btn7.BackColor = System.Drawing.Color.Transparent
        Me.btn7.BackgroundImage = CType(resources.GetObject("btn7.BackgroundImage"), System.Drawing.Image)
        Me.btn7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn7.ForeColor = System.Drawing.Color.Black
        Me.btn7.Location = New System.Drawing.Point(222, 6)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(32, 32)
        Me.btn7.TabIndex = 6
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.Color.Transparent
        Me.btn4.BackgroundImage = CType(resources.GetObject("btn4.BackgroundImage"), System.Drawing.Image)
        Me.btn4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn4.ForeColor = System.Drawing.Color.Black
        Me.btn4.Location = New System.Drawing.Point(114, 6)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(32, 32)
        Me.btn4.TabIndex = 3
        '
        'btn8
        '
        Me.btn8.BackColor = System.Drawing.Color.Transparent
        Me.btn8.BackgroundImage = CType(resources.GetObject("btn8.BackgroundImage"), System.Drawing.Image)
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn8.ForeColor = System.Drawing.Color.Black
        Me.btn8.Location = New System.Drawing.Point(258, 6)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(32, 32)
        Me.btn8.TabIndex = 7
        '
        'btn5
        '
        Me.btn5.BackColor = System.Drawing.Color.Transparent
        Me.btn5.BackgroundImage = CType(resources.GetObject("btn5.BackgroundImage"), System.Drawing.Image)
        Me.btn5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn5.ForeColor = System.Drawing.Color.Black
        Me.btn5.Location = New System.Drawing.Point(150, 6)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(32, 32)
        Me.btn5.TabIndex = 4
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.Color.Transparent
        Me.btn1.BackgroundImage = CType(resources.GetObject("btn1.BackgroundImage"), System.Drawing.Image)
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn1.ForeColor = System.Drawing.Color.Black
        Me.btn1.Location = New System.Drawing.Point(6, 6)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(32, 32)
        Me.btn1.TabIndex = 0
        '
        'btn2
        '
        Me.btn2.BackColor = System.Drawing.Color.Transparent
        Me.btn2.BackgroundImage = CType(resources.GetObject("btn2.BackgroundImage"), System.Drawing.Image)
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn2.ForeColor = System.Drawing.Color.Black
        Me.btn2.Location = New System.Drawing.Point(42, 6)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(32, 32)
        Me.btn2.TabIndex = 1
        '
        'btn6
        '
        Me.btn6.BackColor = System.Drawing.Color.Transparent
        Me.btn6.BackgroundImage = CType(resources.GetObject("btn6.BackgroundImage"), System.Drawing.Image)
        Me.btn6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn6.ForeColor = System.Drawing.Color.Black
        Me.btn6.Location = New System.Drawing.Point(186, 6)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(32, 32)
        Me.btn6.TabIndex = 5
        '
        'grp1
        '
        Me.grp1.BackColor = System.Drawing.Color.Transparent
        Me.grp1.Controls.Add(Me.Label22)
        Me.grp1.Controls.Add(Me.cboNPCLP)
        Me.grp1.Controls.Add(Me.lblErgText)
        Me.grp1.Controls.Add(Me.txtNPCOffence)
        Me.grp1.Controls.Add(Me.txtNPCLP)
        Me.grp1.Controls.Add(Me.Label17)
        Me.grp1.Controls.Add(Me.Label18)
        Me.grp1.Controls.Add(Me.cboNPC)
        Me.grp1.Controls.Add(Me.lblResultNPC)
        Me.grp1.Controls.Add(Me.btnAddNPC)
        Me.grp1.Controls.Add(Me.Label23)
        Me.grp1.Controls.Add(Me.txtNewNPC)
        Me.grp1.Controls.Add(Me.btnD)
        Me.grp1.Controls.Add(Me.btnU)
        Me.grp1.Controls.Add(Me.btnS)
        Me.grp1.Controls.Add(Me.btnK)
        Me.grp1.Controls.Add(Me.btnNpcLpS)
        Me.grp1.Controls.Add(Me.btnNpcLpG)
        Me.grp1.Controls.Add(Me.btnNpcLp1)
        Me.grp1.Controls.Add(Me.btnNpcOrgLp)
        Me.grp1.Controls.Add(Me.btnNpcLp5)
        Me.grp1.Controls.Add(Me.btnX)
        Me.grp1.Controls.Add(Me.cboNPCGruppe)
        Me.grp1.Controls.Add(Me.Label39)
        Me.grp1.Controls.Add(Me.btnNpcLp6)
        Me.grp1.Controls.Add(Me.btnNpcLp2)
        Me.grp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp1.Location = New System.Drawing.Point(384, 6)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(354, 186)
        Me.grp1.TabIndex = 12
        Me.grp1.TabStop = False
        Me.grp1.Text = "NPC"
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(12, 147)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(330, 3)
        Me.Label22.TabIndex = 19
        '
        'cboNPCLP
        '
        Me.cboNPCLP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNPCLP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboNPCLP.Items.AddRange(New Object() {"alle", "nur Uniques", "nur Gruppe", ">= 10 Angriff", ">= 20 Angriff", ">= 15 LP", ">= 50 LP", ">= 100 LP", ">= 200 LP", ">= 400 LP", ">= 750 LP", ">= 2.000 LP", ">= 10.000 LP"})
        Me.cboNPCLP.Location = New System.Drawing.Point(246, 18)
        Me.cboNPCLP.MaxDropDownItems = 13
        Me.cboNPCLP.Name = "cboNPCLP"
        Me.cboNPCLP.Size = New System.Drawing.Size(96, 21)
        Me.cboNPCLP.TabIndex = 1
        '
        'lblErgText
        '
        Me.lblErgText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErgText.Location = New System.Drawing.Point(12, 84)
        Me.lblErgText.Name = "lblErgText"
        Me.lblErgText.Size = New System.Drawing.Size(54, 16)
        Me.lblErgText.TabIndex = 16
        Me.lblErgText.Text = "Ergebnis:"
        '
        'txtNPCOffence
        '
        Me.txtNPCOffence.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNPCOffence.Location = New System.Drawing.Point(12, 60)
        Me.txtNPCOffence.MaxLength = 8
        Me.txtNPCOffence.Name = "txtNPCOffence"
        Me.txtNPCOffence.Size = New System.Drawing.Size(56, 20)
        Me.txtNPCOffence.TabIndex = 2
        Me.txtNPCOffence.Text = "1"
        Me.txtNPCOffence.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNPCLP
        '
        Me.txtNPCLP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNPCLP.Location = New System.Drawing.Point(72, 60)
        Me.txtNPCLP.MaxLength = 8
        Me.txtNPCLP.Name = "txtNPCLP"
        Me.txtNPCLP.Size = New System.Drawing.Size(80, 20)
        Me.txtNPCLP.TabIndex = 3
        Me.txtNPCLP.Text = "1"
        Me.txtNPCLP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(18, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(42, 16)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Angriff"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(100, 42)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 16)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "LP"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cboNPC
        '
        Me.cboNPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboNPC.ItemHeight = 13
        Me.cboNPC.Location = New System.Drawing.Point(12, 18)
        Me.cboNPC.MaxDropDownItems = 12
        Me.cboNPC.Name = "cboNPC"
        Me.cboNPC.Size = New System.Drawing.Size(228, 21)
        Me.cboNPC.TabIndex = 0
        '
        'lblResultNPC
        '
        Me.lblResultNPC.BackColor = System.Drawing.SystemColors.Window
        Me.lblResultNPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultNPC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblResultNPC.Location = New System.Drawing.Point(12, 100)
        Me.lblResultNPC.Name = "lblResultNPC"
        Me.lblResultNPC.Size = New System.Drawing.Size(330, 42)
        Me.lblResultNPC.TabIndex = 15
        '
        'btnAddNPC
        '
        Me.btnAddNPC.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddNPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddNPC.Location = New System.Drawing.Point(270, 154)
        Me.btnAddNPC.Name = "btnAddNPC"
        Me.btnAddNPC.Size = New System.Drawing.Size(72, 24)
        Me.btnAddNPC.TabIndex = 15
        Me.btnAddNPC.Text = "Hinzufügen"
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(12, 158)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(102, 12)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Name neues NPC:"
        '
        'txtNewNPC
        '
        Me.txtNewNPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewNPC.Location = New System.Drawing.Point(114, 156)
        Me.txtNewNPC.MaxLength = 50
        Me.txtNewNPC.Name = "txtNewNPC"
        Me.txtNewNPC.Size = New System.Drawing.Size(156, 20)
        Me.txtNewNPC.TabIndex = 14
        Me.txtNewNPC.Text = ""
        '
        'btnD
        '
        Me.btnD.BackColor = System.Drawing.Color.Transparent
        Me.btnD.BackgroundImage = CType(resources.GetObject("btnD.BackgroundImage"), System.Drawing.Image)
        Me.btnD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnD.ForeColor = System.Drawing.Color.Black
        Me.btnD.Location = New System.Drawing.Point(282, 72)
        Me.btnD.Name = "btnD"
        Me.btnD.Size = New System.Drawing.Size(26, 26)
        Me.btnD.TabIndex = 7
        '
        'btnU
        '
        Me.btnU.BackColor = System.Drawing.Color.Transparent
        Me.btnU.BackgroundImage = CType(resources.GetObject("btnU.BackgroundImage"), System.Drawing.Image)
        Me.btnU.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnU.ForeColor = System.Drawing.Color.Black
        Me.btnU.Location = New System.Drawing.Point(312, 42)
        Me.btnU.Name = "btnU"
        Me.btnU.Size = New System.Drawing.Size(26, 26)
        Me.btnU.TabIndex = 6
        '
        'btnS
        '
        Me.btnS.BackColor = System.Drawing.Color.Transparent
        Me.btnS.BackgroundImage = CType(resources.GetObject("btnS.BackgroundImage"), System.Drawing.Image)
        Me.btnS.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnS.ForeColor = System.Drawing.Color.Black
        Me.btnS.Location = New System.Drawing.Point(282, 42)
        Me.btnS.Name = "btnS"
        Me.btnS.Size = New System.Drawing.Size(26, 26)
        Me.btnS.TabIndex = 5
        '
        'btnK
        '
        Me.btnK.BackColor = System.Drawing.Color.Transparent
        Me.btnK.BackgroundImage = CType(resources.GetObject("btnK.BackgroundImage"), System.Drawing.Image)
        Me.btnK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnK.ForeColor = System.Drawing.Color.Black
        Me.btnK.Location = New System.Drawing.Point(312, 72)
        Me.btnK.Name = "btnK"
        Me.btnK.Size = New System.Drawing.Size(26, 26)
        Me.btnK.TabIndex = 8
        '
        'btnNpcLpS
        '
        Me.btnNpcLpS.BackColor = System.Drawing.SystemColors.Control
        Me.btnNpcLpS.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNpcLpS.Location = New System.Drawing.Point(66, 80)
        Me.btnNpcLpS.Name = "btnNpcLpS"
        Me.btnNpcLpS.Size = New System.Drawing.Size(16, 16)
        Me.btnNpcLpS.TabIndex = 9
        Me.btnNpcLpS.Text = "S"
        Me.btnNpcLpS.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnNpcLpG
        '
        Me.btnNpcLpG.BackColor = System.Drawing.SystemColors.Control
        Me.btnNpcLpG.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNpcLpG.Location = New System.Drawing.Point(82, 80)
        Me.btnNpcLpG.Name = "btnNpcLpG"
        Me.btnNpcLpG.Size = New System.Drawing.Size(16, 16)
        Me.btnNpcLpG.TabIndex = 10
        Me.btnNpcLpG.Text = "G"
        Me.btnNpcLpG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnNpcLp1
        '
        Me.btnNpcLp1.BackColor = System.Drawing.SystemColors.Control
        Me.btnNpcLp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNpcLp1.Location = New System.Drawing.Point(98, 80)
        Me.btnNpcLp1.Name = "btnNpcLp1"
        Me.btnNpcLp1.Size = New System.Drawing.Size(16, 16)
        Me.btnNpcLp1.TabIndex = 11
        Me.btnNpcLp1.Text = "1"
        Me.btnNpcLp1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnNpcOrgLp
        '
        Me.btnNpcOrgLp.BackColor = System.Drawing.SystemColors.Control
        Me.btnNpcOrgLp.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNpcOrgLp.Location = New System.Drawing.Point(130, 42)
        Me.btnNpcOrgLp.Name = "btnNpcOrgLp"
        Me.btnNpcOrgLp.Size = New System.Drawing.Size(16, 16)
        Me.btnNpcOrgLp.TabIndex = 13
        Me.btnNpcOrgLp.Text = "+"
        Me.btnNpcOrgLp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnNpcLp5
        '
        Me.btnNpcLp5.BackColor = System.Drawing.SystemColors.Control
        Me.btnNpcLp5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNpcLp5.Location = New System.Drawing.Point(130, 80)
        Me.btnNpcLp5.Name = "btnNpcLp5"
        Me.btnNpcLp5.Size = New System.Drawing.Size(16, 16)
        Me.btnNpcLp5.TabIndex = 12
        Me.btnNpcLp5.Text = "5"
        Me.btnNpcLp5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnX
        '
        Me.btnX.BackColor = System.Drawing.Color.Transparent
        Me.btnX.BackgroundImage = CType(resources.GetObject("btnX.BackgroundImage"), System.Drawing.Image)
        Me.btnX.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnX.ForeColor = System.Drawing.Color.Black
        Me.btnX.Location = New System.Drawing.Point(252, 54)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(26, 26)
        Me.btnX.TabIndex = 4
        '
        'cboNPCGruppe
        '
        Me.cboNPCGruppe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNPCGruppe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboNPCGruppe.Items.AddRange(New Object() {"0%", "30%", "60%", "90%", "120%"})
        Me.cboNPCGruppe.Location = New System.Drawing.Point(162, 60)
        Me.cboNPCGruppe.MaxDropDownItems = 13
        Me.cboNPCGruppe.Name = "cboNPCGruppe"
        Me.cboNPCGruppe.Size = New System.Drawing.Size(78, 21)
        Me.cboNPCGruppe.TabIndex = 1
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(156, 42)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(84, 16)
        Me.Label39.TabIndex = 10
        Me.Label39.Text = "Gruppenbonus"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnNpcLp6
        '
        Me.btnNpcLp6.BackColor = System.Drawing.SystemColors.Control
        Me.btnNpcLp6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNpcLp6.Location = New System.Drawing.Point(146, 80)
        Me.btnNpcLp6.Name = "btnNpcLp6"
        Me.btnNpcLp6.Size = New System.Drawing.Size(16, 16)
        Me.btnNpcLp6.TabIndex = 12
        Me.btnNpcLp6.Text = "6"
        Me.btnNpcLp6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnNpcLp2
        '
        Me.btnNpcLp2.BackColor = System.Drawing.SystemColors.Control
        Me.btnNpcLp2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNpcLp2.Location = New System.Drawing.Point(114, 80)
        Me.btnNpcLp2.Name = "btnNpcLp2"
        Me.btnNpcLp2.Size = New System.Drawing.Size(16, 16)
        Me.btnNpcLp2.TabIndex = 11
        Me.btnNpcLp2.Text = "2"
        Me.btnNpcLp2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'grp2
        '
        Me.grp2.BackColor = System.Drawing.Color.Transparent
        Me.grp2.Controls.Add(Me.cboSpieler)
        Me.grp2.Controls.Add(Me.btnL)
        Me.grp2.Controls.Add(Me.btnA)
        Me.grp2.Controls.Add(Me.btnM)
        Me.grp2.Controls.Add(Me.btnN)
        Me.grp2.Controls.Add(Me.Label32)
        Me.grp2.Controls.Add(Me.txtSpLP)
        Me.grp2.Controls.Add(Me.Label34)
        Me.grp2.Controls.Add(Me.txtSpXP)
        Me.grp2.Controls.Add(Me.btnAddSpieler)
        Me.grp2.Controls.Add(Me.lblResultSpieler)
        Me.grp2.Controls.Add(Me.Label36)
        Me.grp2.Controls.Add(Me.Label37)
        Me.grp2.Controls.Add(Me.txtNewSpieler)
        Me.grp2.Controls.Add(Me.btnSpLpS)
        Me.grp2.Controls.Add(Me.btnSpLpP)
        Me.grp2.Controls.Add(Me.btnSpLpH)
        Me.grp2.Controls.Add(Me.btnSpOrgLp)
        Me.grp2.Controls.Add(Me.btnSpLpF)
        Me.grp2.Controls.Add(Me.cboSpRasse)
        Me.grp2.Controls.Add(Me.btnZ)
        Me.grp2.Controls.Add(Me.btnY)
        Me.grp2.Controls.Add(Me.Label38)
        Me.grp2.Controls.Add(Me.txtSpV)
        Me.grp2.Controls.Add(Me.txtSpA)
        Me.grp2.Controls.Add(Me.Label31)
        Me.grp2.Controls.Add(Me.Label33)
        Me.grp2.Controls.Add(Me.btnP)
        Me.grp2.Controls.Add(Me.Label6)
        Me.grp2.Controls.Add(Me.txtComment)
        Me.grp2.Controls.Add(Me.chkGegnerAngreifer)
        Me.grp2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp2.Location = New System.Drawing.Point(384, 18)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(354, 228)
        Me.grp2.TabIndex = 13
        Me.grp2.TabStop = False
        Me.grp2.Text = "Spieler"
        '
        'cboSpieler
        '
        Me.cboSpieler.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSpieler.ItemHeight = 13
        Me.cboSpieler.Location = New System.Drawing.Point(12, 18)
        Me.cboSpieler.MaxDropDownItems = 12
        Me.cboSpieler.Name = "cboSpieler"
        Me.cboSpieler.Size = New System.Drawing.Size(144, 21)
        Me.cboSpieler.TabIndex = 0
        '
        'btnL
        '
        Me.btnL.BackColor = System.Drawing.Color.Transparent
        Me.btnL.BackgroundImage = CType(resources.GetObject("btnL.BackgroundImage"), System.Drawing.Image)
        Me.btnL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnL.ForeColor = System.Drawing.Color.Black
        Me.btnL.Location = New System.Drawing.Point(318, 45)
        Me.btnL.Name = "btnL"
        Me.btnL.Size = New System.Drawing.Size(26, 26)
        Me.btnL.TabIndex = 12
        '
        'btnA
        '
        Me.btnA.BackColor = System.Drawing.Color.Transparent
        Me.btnA.BackgroundImage = CType(resources.GetObject("btnA.BackgroundImage"), System.Drawing.Image)
        Me.btnA.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnA.ForeColor = System.Drawing.Color.Black
        Me.btnA.Location = New System.Drawing.Point(288, 45)
        Me.btnA.Name = "btnA"
        Me.btnA.Size = New System.Drawing.Size(26, 26)
        Me.btnA.TabIndex = 11
        '
        'btnM
        '
        Me.btnM.BackColor = System.Drawing.Color.Transparent
        Me.btnM.BackgroundImage = CType(resources.GetObject("btnM.BackgroundImage"), System.Drawing.Image)
        Me.btnM.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnM.ForeColor = System.Drawing.Color.Black
        Me.btnM.Location = New System.Drawing.Point(258, 45)
        Me.btnM.Name = "btnM"
        Me.btnM.Size = New System.Drawing.Size(26, 26)
        Me.btnM.TabIndex = 10
        Me.btnM.Visible = False
        '
        'btnN
        '
        Me.btnN.BackColor = System.Drawing.Color.Transparent
        Me.btnN.BackgroundImage = CType(resources.GetObject("btnN.BackgroundImage"), System.Drawing.Image)
        Me.btnN.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnN.ForeColor = System.Drawing.Color.Black
        Me.btnN.Location = New System.Drawing.Point(318, 18)
        Me.btnN.Name = "btnN"
        Me.btnN.Size = New System.Drawing.Size(26, 26)
        Me.btnN.TabIndex = 9
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(120, 42)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(60, 12)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "LP"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtSpLP
        '
        Me.txtSpLP.Location = New System.Drawing.Point(120, 60)
        Me.txtSpLP.MaxLength = 8
        Me.txtSpLP.Name = "txtSpLP"
        Me.txtSpLP.Size = New System.Drawing.Size(66, 20)
        Me.txtSpLP.TabIndex = 4
        Me.txtSpLP.Text = "1"
        Me.txtSpLP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(192, 42)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(60, 12)
        Me.Label34.TabIndex = 2
        Me.Label34.Text = "XP"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtSpXP
        '
        Me.txtSpXP.Location = New System.Drawing.Point(192, 60)
        Me.txtSpXP.MaxLength = 8
        Me.txtSpXP.Name = "txtSpXP"
        Me.txtSpXP.Size = New System.Drawing.Size(60, 20)
        Me.txtSpXP.TabIndex = 5
        Me.txtSpXP.Text = "1"
        Me.txtSpXP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnAddSpieler
        '
        Me.btnAddSpieler.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddSpieler.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddSpieler.Location = New System.Drawing.Point(270, 196)
        Me.btnAddSpieler.Name = "btnAddSpieler"
        Me.btnAddSpieler.Size = New System.Drawing.Size(72, 24)
        Me.btnAddSpieler.TabIndex = 19
        Me.btnAddSpieler.Text = "Hinzufügen"
        '
        'lblResultSpieler
        '
        Me.lblResultSpieler.BackColor = System.Drawing.SystemColors.Window
        Me.lblResultSpieler.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultSpieler.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblResultSpieler.Location = New System.Drawing.Point(12, 144)
        Me.lblResultSpieler.Name = "lblResultSpieler"
        Me.lblResultSpieler.Size = New System.Drawing.Size(330, 42)
        Me.lblResultSpieler.TabIndex = 15
        '
        'Label36
        '
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label36.Location = New System.Drawing.Point(12, 190)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(330, 3)
        Me.Label36.TabIndex = 19
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(12, 202)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(78, 12)
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "Neuer Spieler:"
        '
        'txtNewSpieler
        '
        Me.txtNewSpieler.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewSpieler.Location = New System.Drawing.Point(90, 198)
        Me.txtNewSpieler.MaxLength = 50
        Me.txtNewSpieler.Name = "txtNewSpieler"
        Me.txtNewSpieler.Size = New System.Drawing.Size(180, 20)
        Me.txtNewSpieler.TabIndex = 18
        Me.txtNewSpieler.Text = ""
        '
        'btnSpLpS
        '
        Me.btnSpLpS.BackColor = System.Drawing.SystemColors.Control
        Me.btnSpLpS.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSpLpS.Location = New System.Drawing.Point(114, 80)
        Me.btnSpLpS.Name = "btnSpLpS"
        Me.btnSpLpS.Size = New System.Drawing.Size(16, 16)
        Me.btnSpLpS.TabIndex = 13
        Me.btnSpLpS.Text = "S"
        Me.btnSpLpS.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSpLpP
        '
        Me.btnSpLpP.BackColor = System.Drawing.SystemColors.Control
        Me.btnSpLpP.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSpLpP.Location = New System.Drawing.Point(130, 80)
        Me.btnSpLpP.Name = "btnSpLpP"
        Me.btnSpLpP.Size = New System.Drawing.Size(16, 16)
        Me.btnSpLpP.TabIndex = 14
        Me.btnSpLpP.Text = "B"
        Me.btnSpLpP.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSpLpH
        '
        Me.btnSpLpH.BackColor = System.Drawing.SystemColors.Control
        Me.btnSpLpH.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSpLpH.Location = New System.Drawing.Point(146, 80)
        Me.btnSpLpH.Name = "btnSpLpH"
        Me.btnSpLpH.Size = New System.Drawing.Size(16, 16)
        Me.btnSpLpH.TabIndex = 15
        Me.btnSpLpH.Text = "H"
        Me.btnSpLpH.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSpOrgLp
        '
        Me.btnSpOrgLp.BackColor = System.Drawing.SystemColors.Control
        Me.btnSpOrgLp.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSpOrgLp.Location = New System.Drawing.Point(178, 80)
        Me.btnSpOrgLp.Name = "btnSpOrgLp"
        Me.btnSpOrgLp.Size = New System.Drawing.Size(16, 16)
        Me.btnSpOrgLp.TabIndex = 17
        Me.btnSpOrgLp.Text = "+"
        Me.btnSpOrgLp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSpLpF
        '
        Me.btnSpLpF.BackColor = System.Drawing.SystemColors.Control
        Me.btnSpLpF.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSpLpF.Location = New System.Drawing.Point(162, 80)
        Me.btnSpLpF.Name = "btnSpLpF"
        Me.btnSpLpF.Size = New System.Drawing.Size(16, 16)
        Me.btnSpLpF.TabIndex = 16
        Me.btnSpLpF.Text = "F"
        Me.btnSpLpF.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cboSpRasse
        '
        Me.cboSpRasse.BackColor = System.Drawing.SystemColors.Window
        Me.cboSpRasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpRasse.Location = New System.Drawing.Point(162, 18)
        Me.cboSpRasse.Name = "cboSpRasse"
        Me.cboSpRasse.Size = New System.Drawing.Size(96, 21)
        Me.cboSpRasse.TabIndex = 1
        '
        'btnZ
        '
        Me.btnZ.BackColor = System.Drawing.Color.Transparent
        Me.btnZ.BackgroundImage = CType(resources.GetObject("btnZ.BackgroundImage"), System.Drawing.Image)
        Me.btnZ.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnZ.ForeColor = System.Drawing.Color.Black
        Me.btnZ.Location = New System.Drawing.Point(288, 18)
        Me.btnZ.Name = "btnZ"
        Me.btnZ.Size = New System.Drawing.Size(26, 26)
        Me.btnZ.TabIndex = 8
        '
        'btnY
        '
        Me.btnY.BackColor = System.Drawing.Color.Transparent
        Me.btnY.BackgroundImage = CType(resources.GetObject("btnY.BackgroundImage"), System.Drawing.Image)
        Me.btnY.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnY.ForeColor = System.Drawing.Color.Black
        Me.btnY.Location = New System.Drawing.Point(258, 18)
        Me.btnY.Name = "btnY"
        Me.btnY.Size = New System.Drawing.Size(26, 26)
        Me.btnY.TabIndex = 7
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(12, 126)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(54, 16)
        Me.Label38.TabIndex = 16
        Me.Label38.Text = "Ergebnis:"
        '
        'txtSpV
        '
        Me.txtSpV.Location = New System.Drawing.Point(66, 60)
        Me.txtSpV.MaxLength = 8
        Me.txtSpV.Name = "txtSpV"
        Me.txtSpV.Size = New System.Drawing.Size(48, 20)
        Me.txtSpV.TabIndex = 3
        Me.txtSpV.Text = "1"
        Me.txtSpV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSpA
        '
        Me.txtSpA.Location = New System.Drawing.Point(12, 60)
        Me.txtSpA.MaxLength = 8
        Me.txtSpA.Name = "txtSpA"
        Me.txtSpA.Size = New System.Drawing.Size(48, 20)
        Me.txtSpA.TabIndex = 2
        Me.txtSpA.Text = "1"
        Me.txtSpA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(12, 42)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(42, 18)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Angriff"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(54, 42)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(72, 18)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "Verteidigung"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnP
        '
        Me.btnP.BackColor = System.Drawing.Color.Transparent
        Me.btnP.BackgroundImage = CType(resources.GetObject("btnP.BackgroundImage"), System.Drawing.Image)
        Me.btnP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnP.ForeColor = System.Drawing.Color.Black
        Me.btnP.Location = New System.Drawing.Point(318, 72)
        Me.btnP.Name = "btnP"
        Me.btnP.Size = New System.Drawing.Size(26, 26)
        Me.btnP.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 16)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Kommentar:"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(12, 102)
        Me.txtComment.MaxLength = 60
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(330, 20)
        Me.txtComment.TabIndex = 19
        Me.txtComment.Text = ""
        '
        'chkGegnerAngreifer
        '
        Me.chkGegnerAngreifer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGegnerAngreifer.Location = New System.Drawing.Point(198, 82)
        Me.chkGegnerAngreifer.Name = "chkGegnerAngreifer"
        Me.chkGegnerAngreifer.Size = New System.Drawing.Size(126, 18)
        Me.chkGegnerAngreifer.TabIndex = 6
        Me.chkGegnerAngreifer.Text = "Gegner ist Angreifer"
        '
        'grp7
        '
        Me.grp7.BackColor = System.Drawing.Color.Transparent
        Me.grp7.Controls.Add(Me.lblBlackPuzzle)
        Me.grp7.Controls.Add(Me.lblPictureBox1)
        Me.grp7.Controls.Add(Me.chkShowPuzzle)
        Me.grp7.Controls.Add(Me.lblStatusPuzzle)
        Me.grp7.Controls.Add(Me.pctPuzzle01)
        Me.grp7.Controls.Add(Me.btnStartPuzzle)
        Me.grp7.Controls.Add(Me.btnStopPuzzle)
        Me.grp7.Controls.Add(Me.pctPuzzle02)
        Me.grp7.Controls.Add(Me.pctPuzzle03)
        Me.grp7.Controls.Add(Me.pctPuzzle04)
        Me.grp7.Controls.Add(Me.pctPuzzle08)
        Me.grp7.Controls.Add(Me.pctPuzzle05)
        Me.grp7.Controls.Add(Me.pctPuzzle06)
        Me.grp7.Controls.Add(Me.pctPuzzle07)
        Me.grp7.Controls.Add(Me.pctPuzzle09)
        Me.grp7.Controls.Add(Me.pctPuzzle10)
        Me.grp7.Controls.Add(Me.pctPuzzle11)
        Me.grp7.Controls.Add(Me.pctPuzzle12)
        Me.grp7.Controls.Add(Me.pctPuzzle15)
        Me.grp7.Controls.Add(Me.pctPuzzle14)
        Me.grp7.Controls.Add(Me.btnSelectBMP)
        Me.grp7.Controls.Add(Me.pctPuzzle16)
        Me.grp7.Controls.Add(Me.pctPuzzle13)
        Me.grp7.Controls.Add(Me.xlblPuzzleBackground)
        Me.grp7.Location = New System.Drawing.Point(384, 42)
        Me.grp7.Name = "grp7"
        Me.grp7.Size = New System.Drawing.Size(354, 246)
        Me.grp7.TabIndex = 18
        Me.grp7.TabStop = False
        Me.grp7.Text = "Das Zauberpuzzle"
        '
        'lblBlackPuzzle
        '
        Me.lblBlackPuzzle.BackColor = System.Drawing.Color.Black
        Me.lblBlackPuzzle.Location = New System.Drawing.Point(12, 48)
        Me.lblBlackPuzzle.Name = "lblBlackPuzzle"
        Me.lblBlackPuzzle.Size = New System.Drawing.Size(128, 128)
        Me.lblBlackPuzzle.TabIndex = 93
        '
        'lblPictureBox1
        '
        Me.lblPictureBox1.Image = CType(resources.GetObject("lblPictureBox1.Image"), System.Drawing.Image)
        Me.lblPictureBox1.Location = New System.Drawing.Point(168, 48)
        Me.lblPictureBox1.Name = "lblPictureBox1"
        Me.lblPictureBox1.Size = New System.Drawing.Size(128, 128)
        Me.lblPictureBox1.TabIndex = 91
        Me.lblPictureBox1.TabStop = False
        Me.lblPictureBox1.Visible = False
        '
        'chkShowPuzzle
        '
        Me.chkShowPuzzle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowPuzzle.Location = New System.Drawing.Point(168, 24)
        Me.chkShowPuzzle.Name = "chkShowPuzzle"
        Me.chkShowPuzzle.Size = New System.Drawing.Size(136, 24)
        Me.chkShowPuzzle.TabIndex = 90
        Me.chkShowPuzzle.Text = "Lösungsbild anzeigen"
        '
        'lblStatusPuzzle
        '
        Me.lblStatusPuzzle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusPuzzle.Location = New System.Drawing.Point(6, 180)
        Me.lblStatusPuzzle.Name = "lblStatusPuzzle"
        Me.lblStatusPuzzle.Size = New System.Drawing.Size(186, 32)
        Me.lblStatusPuzzle.TabIndex = 89
        '
        'pctPuzzle01
        '
        Me.pctPuzzle01.Location = New System.Drawing.Point(12, 48)
        Me.pctPuzzle01.Name = "pctPuzzle01"
        Me.pctPuzzle01.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle01.TabIndex = 84
        Me.pctPuzzle01.TabStop = False
        '
        'btnStartPuzzle
        '
        Me.btnStartPuzzle.BackColor = System.Drawing.SystemColors.Control
        Me.btnStartPuzzle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartPuzzle.Location = New System.Drawing.Point(12, 24)
        Me.btnStartPuzzle.Name = "btnStartPuzzle"
        Me.btnStartPuzzle.Size = New System.Drawing.Size(54, 20)
        Me.btnStartPuzzle.TabIndex = 69
        Me.btnStartPuzzle.Text = "Start"
        '
        'btnStopPuzzle
        '
        Me.btnStopPuzzle.BackColor = System.Drawing.SystemColors.Control
        Me.btnStopPuzzle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopPuzzle.Location = New System.Drawing.Point(84, 24)
        Me.btnStopPuzzle.Name = "btnStopPuzzle"
        Me.btnStopPuzzle.Size = New System.Drawing.Size(54, 20)
        Me.btnStopPuzzle.TabIndex = 70
        Me.btnStopPuzzle.Text = "Stop"
        '
        'pctPuzzle02
        '
        Me.pctPuzzle02.Location = New System.Drawing.Point(12, 80)
        Me.pctPuzzle02.Name = "pctPuzzle02"
        Me.pctPuzzle02.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle02.TabIndex = 83
        Me.pctPuzzle02.TabStop = False
        '
        'pctPuzzle03
        '
        Me.pctPuzzle03.Location = New System.Drawing.Point(12, 112)
        Me.pctPuzzle03.Name = "pctPuzzle03"
        Me.pctPuzzle03.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle03.TabIndex = 82
        Me.pctPuzzle03.TabStop = False
        '
        'pctPuzzle04
        '
        Me.pctPuzzle04.Location = New System.Drawing.Point(12, 144)
        Me.pctPuzzle04.Name = "pctPuzzle04"
        Me.pctPuzzle04.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle04.TabIndex = 85
        Me.pctPuzzle04.TabStop = False
        '
        'pctPuzzle08
        '
        Me.pctPuzzle08.Location = New System.Drawing.Point(42, 144)
        Me.pctPuzzle08.Name = "pctPuzzle08"
        Me.pctPuzzle08.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle08.TabIndex = 88
        Me.pctPuzzle08.TabStop = False
        '
        'pctPuzzle05
        '
        Me.pctPuzzle05.Location = New System.Drawing.Point(42, 48)
        Me.pctPuzzle05.Name = "pctPuzzle05"
        Me.pctPuzzle05.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle05.TabIndex = 87
        Me.pctPuzzle05.TabStop = False
        '
        'pctPuzzle06
        '
        Me.pctPuzzle06.Location = New System.Drawing.Point(42, 80)
        Me.pctPuzzle06.Name = "pctPuzzle06"
        Me.pctPuzzle06.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle06.TabIndex = 86
        Me.pctPuzzle06.TabStop = False
        '
        'pctPuzzle07
        '
        Me.pctPuzzle07.Location = New System.Drawing.Point(42, 112)
        Me.pctPuzzle07.Name = "pctPuzzle07"
        Me.pctPuzzle07.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle07.TabIndex = 75
        Me.pctPuzzle07.TabStop = False
        '
        'pctPuzzle09
        '
        Me.pctPuzzle09.Location = New System.Drawing.Point(78, 48)
        Me.pctPuzzle09.Name = "pctPuzzle09"
        Me.pctPuzzle09.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle09.TabIndex = 76
        Me.pctPuzzle09.TabStop = False
        '
        'pctPuzzle10
        '
        Me.pctPuzzle10.Location = New System.Drawing.Point(78, 80)
        Me.pctPuzzle10.Name = "pctPuzzle10"
        Me.pctPuzzle10.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle10.TabIndex = 73
        Me.pctPuzzle10.TabStop = False
        '
        'pctPuzzle11
        '
        Me.pctPuzzle11.Location = New System.Drawing.Point(78, 112)
        Me.pctPuzzle11.Name = "pctPuzzle11"
        Me.pctPuzzle11.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle11.TabIndex = 74
        Me.pctPuzzle11.TabStop = False
        '
        'pctPuzzle12
        '
        Me.pctPuzzle12.Location = New System.Drawing.Point(78, 144)
        Me.pctPuzzle12.Name = "pctPuzzle12"
        Me.pctPuzzle12.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle12.TabIndex = 77
        Me.pctPuzzle12.TabStop = False
        '
        'pctPuzzle15
        '
        Me.pctPuzzle15.Location = New System.Drawing.Point(108, 112)
        Me.pctPuzzle15.Name = "pctPuzzle15"
        Me.pctPuzzle15.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle15.TabIndex = 80
        Me.pctPuzzle15.TabStop = False
        '
        'pctPuzzle14
        '
        Me.pctPuzzle14.Location = New System.Drawing.Point(108, 80)
        Me.pctPuzzle14.Name = "pctPuzzle14"
        Me.pctPuzzle14.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle14.TabIndex = 79
        Me.pctPuzzle14.TabStop = False
        '
        'btnSelectBMP
        '
        Me.btnSelectBMP.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelectBMP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectBMP.Location = New System.Drawing.Point(198, 186)
        Me.btnSelectBMP.Name = "btnSelectBMP"
        Me.btnSelectBMP.Size = New System.Drawing.Size(96, 20)
        Me.btnSelectBMP.TabIndex = 72
        Me.btnSelectBMP.Text = "Bild ändern..."
        '
        'pctPuzzle16
        '
        Me.pctPuzzle16.Location = New System.Drawing.Point(108, 144)
        Me.pctPuzzle16.Name = "pctPuzzle16"
        Me.pctPuzzle16.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle16.TabIndex = 81
        Me.pctPuzzle16.TabStop = False
        '
        'pctPuzzle13
        '
        Me.pctPuzzle13.Location = New System.Drawing.Point(108, 48)
        Me.pctPuzzle13.Name = "pctPuzzle13"
        Me.pctPuzzle13.Size = New System.Drawing.Size(32, 32)
        Me.pctPuzzle13.TabIndex = 78
        Me.pctPuzzle13.TabStop = False
        '
        'xlblPuzzleBackground
        '
        Me.xlblPuzzleBackground.BackColor = System.Drawing.Color.Black
        Me.xlblPuzzleBackground.Location = New System.Drawing.Point(12, 48)
        Me.xlblPuzzleBackground.Name = "xlblPuzzleBackground"
        Me.xlblPuzzleBackground.Size = New System.Drawing.Size(128, 128)
        Me.xlblPuzzleBackground.TabIndex = 92
        '
        'Timer1
        '
        '
        'btnMinimizeToTop
        '
        Me.btnMinimizeToTop.BackColor = System.Drawing.SystemColors.Control
        Me.btnMinimizeToTop.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMinimizeToTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinimizeToTop.ForeColor = System.Drawing.Color.Black
        Me.btnMinimizeToTop.Location = New System.Drawing.Point(318, 6)
        Me.btnMinimizeToTop.Name = "btnMinimizeToTop"
        Me.btnMinimizeToTop.Size = New System.Drawing.Size(20, 20)
        Me.btnMinimizeToTop.TabIndex = 9
        Me.btnMinimizeToTop.Text = "¯"
        Me.btnMinimizeToTop.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.Color.Transparent
        Me.btn3.BackgroundImage = CType(resources.GetObject("btn3.BackgroundImage"), System.Drawing.Image)
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn3.ForeColor = System.Drawing.Color.Black
        Me.btn3.Location = New System.Drawing.Point(78, 6)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(32, 32)
        Me.btn3.TabIndex = 2
        '
        'grp0
        '
        Me.grp0.BackColor = System.Drawing.Color.Transparent
        Me.grp0.Controls.Add(Me.chkInnerAka)
        Me.grp0.Controls.Add(Me.txtLP)
        Me.grp0.Controls.Add(Me.Label1)
        Me.grp0.Controls.Add(Me.cboWelt)
        Me.grp0.Controls.Add(Me.Label3)
        Me.grp0.Controls.Add(Me.txtA)
        Me.grp0.Controls.Add(Me.txtV)
        Me.grp0.Controls.Add(Me.Label4)
        Me.grp0.Controls.Add(Me.Label5)
        Me.grp0.Controls.Add(Me.Label20)
        Me.grp0.Controls.Add(Me.Label21)
        Me.grp0.Controls.Add(Me.txtAW)
        Me.grp0.Controls.Add(Me.txtVW)
        Me.grp0.Controls.Add(Me.Label2)
        Me.grp0.Controls.Add(Me.txtXP)
        Me.grp0.Controls.Add(Me.cboRasse)
        Me.grp0.Controls.Add(Me.btnR)
        Me.grp0.Controls.Add(Me.Label19)
        Me.grp0.Controls.Add(Me.Label24)
        Me.grp0.Controls.Add(Me.txtInt)
        Me.grp0.Controls.Add(Me.cboLPE)
        Me.grp0.Controls.Add(Me.Label30)
        Me.grp0.Controls.Add(Me.chk10Angriff)
        Me.grp0.Location = New System.Drawing.Point(6, 42)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(354, 150)
        Me.grp0.TabIndex = 11
        Me.grp0.TabStop = False
        Me.grp0.Text = "Deine Angaben"
        '
        'chkInnerAka
        '
        Me.chkInnerAka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInnerAka.Location = New System.Drawing.Point(12, 108)
        Me.chkInnerAka.Name = "chkInnerAka"
        Me.chkInnerAka.Size = New System.Drawing.Size(132, 18)
        Me.chkInnerAka.TabIndex = 9
        Me.chkInnerAka.Text = "Innere Macht besucht"
        '
        'txtLP
        '
        Me.txtLP.Location = New System.Drawing.Point(114, 36)
        Me.txtLP.MaxLength = 8
        Me.txtLP.Name = "txtLP"
        Me.txtLP.Size = New System.Drawing.Size(60, 20)
        Me.txtLP.TabIndex = 2
        Me.txtLP.Text = "1"
        Me.txtLP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Auswahl der Welt"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(135, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "LP"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtA
        '
        Me.txtA.Location = New System.Drawing.Point(180, 36)
        Me.txtA.MaxLength = 8
        Me.txtA.Name = "txtA"
        Me.txtA.Size = New System.Drawing.Size(60, 20)
        Me.txtA.TabIndex = 3
        Me.txtA.Text = "1"
        Me.txtA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtV
        '
        Me.txtV.Location = New System.Drawing.Point(246, 36)
        Me.txtV.MaxLength = 8
        Me.txtV.Name = "txtV"
        Me.txtV.Size = New System.Drawing.Size(60, 20)
        Me.txtV.TabIndex = 4
        Me.txtV.Text = "1"
        Me.txtV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(188, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 18)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Angriff"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(240, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 18)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Verteidigung"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(186, 60)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 18)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "A-Waffe"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(252, 60)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(48, 18)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "V-Waffe"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtAW
        '
        Me.txtAW.Location = New System.Drawing.Point(180, 78)
        Me.txtAW.MaxLength = 3
        Me.txtAW.Name = "txtAW"
        Me.txtAW.Size = New System.Drawing.Size(60, 20)
        Me.txtAW.TabIndex = 6
        Me.txtAW.Text = "1"
        Me.txtAW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtVW
        '
        Me.txtVW.Location = New System.Drawing.Point(246, 78)
        Me.txtVW.MaxLength = 3
        Me.txtVW.Name = "txtVW"
        Me.txtVW.Size = New System.Drawing.Size(60, 20)
        Me.txtVW.TabIndex = 7
        Me.txtVW.Text = "1"
        Me.txtVW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Deine Rasse"
        '
        'txtXP
        '
        Me.txtXP.Location = New System.Drawing.Point(114, 78)
        Me.txtXP.MaxLength = 8
        Me.txtXP.Name = "txtXP"
        Me.txtXP.Size = New System.Drawing.Size(60, 20)
        Me.txtXP.TabIndex = 5
        Me.txtXP.Text = "1"
        Me.txtXP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnR
        '
        Me.btnR.BackColor = System.Drawing.Color.Transparent
        Me.btnR.BackgroundImage = CType(resources.GetObject("btnR.BackgroundImage"), System.Drawing.Image)
        Me.btnR.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnR.ForeColor = System.Drawing.Color.Black
        Me.btnR.Location = New System.Drawing.Point(318, 18)
        Me.btnR.Name = "btnR"
        Me.btnR.Size = New System.Drawing.Size(26, 26)
        Me.btnR.TabIndex = 10
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(114, 60)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(60, 12)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Deine XP"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(246, 102)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(60, 18)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Intelligenz"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtInt
        '
        Me.txtInt.Location = New System.Drawing.Point(246, 120)
        Me.txtInt.MaxLength = 8
        Me.txtInt.Name = "txtInt"
        Me.txtInt.Size = New System.Drawing.Size(60, 20)
        Me.txtInt.TabIndex = 8
        Me.txtInt.Text = "1"
        Me.txtInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboLPE
        '
        Me.cboLPE.BackColor = System.Drawing.SystemColors.Window
        Me.cboLPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLPE.Location = New System.Drawing.Point(168, 120)
        Me.cboLPE.Name = "cboLPE"
        Me.cboLPE.Size = New System.Drawing.Size(60, 21)
        Me.cboLPE.TabIndex = 10
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(156, 102)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 18)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "LP-Erhöhung in %"
        '
        'chk10Angriff
        '
        Me.chk10Angriff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk10Angriff.Location = New System.Drawing.Point(12, 126)
        Me.chk10Angriff.Name = "chk10Angriff"
        Me.chk10Angriff.Size = New System.Drawing.Size(132, 18)
        Me.chk10Angriff.TabIndex = 9
        Me.chk10Angriff.Text = "+10% Angriffsenergie"
        '
        'lblSelect
        '
        Me.lblSelect.BackColor = System.Drawing.Color.Crimson
        Me.lblSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelect.Location = New System.Drawing.Point(258, 3)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(32, 2)
        Me.lblSelect.TabIndex = 8
        '
        'grp8
        '
        Me.grp8.BackColor = System.Drawing.Color.Transparent
        Me.grp8.Controls.Add(Me.btnUpdate)
        Me.grp8.Controls.Add(Me.Label25)
        Me.grp8.Controls.Add(Me.LinklblFreewar)
        Me.grp8.Controls.Add(Me.Label8)
        Me.grp8.Controls.Add(Me.Label7)
        Me.grp8.Controls.Add(Me.lblInfoVersion)
        Me.grp8.Controls.Add(Me.Label10)
        Me.grp8.Controls.Add(Me.Label11)
        Me.grp8.Controls.Add(Me.LinklblPNForum)
        Me.grp8.Controls.Add(Me.Label9)
        Me.grp8.Location = New System.Drawing.Point(384, 54)
        Me.grp8.Name = "grp8"
        Me.grp8.Size = New System.Drawing.Size(354, 246)
        Me.grp8.TabIndex = 19
        Me.grp8.TabStop = False
        Me.grp8.Text = "Informationen"
        '
        'btnUpdate
        '
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.Location = New System.Drawing.Point(204, 42)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(108, 23)
        Me.btnUpdate.TabIndex = 19
        Me.btnUpdate.Text = "Auf Update prüfen"
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(6, 162)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(330, 3)
        Me.Label25.TabIndex = 18
        '
        'LinklblFreewar
        '
        Me.LinklblFreewar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinklblFreewar.Location = New System.Drawing.Point(12, 192)
        Me.LinklblFreewar.Name = "LinklblFreewar"
        Me.LinklblFreewar.Size = New System.Drawing.Size(192, 16)
        Me.LinklblFreewar.TabIndex = 17
        Me.LinklblFreewar.TabStop = True
        Me.LinklblFreewar.Text = "Das Spiel Freewar (www.freewar.de)"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 174)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 16)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Der Kampfrechner ist für:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(162, 18)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "erstellt von lanlevia 2004-2008"
        '
        'lblInfoVersion
        '
        Me.lblInfoVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoVersion.Location = New System.Drawing.Point(12, 24)
        Me.lblInfoVersion.Name = "lblInfoVersion"
        Me.lblInfoVersion.Size = New System.Drawing.Size(306, 18)
        Me.lblInfoVersion.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(12, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(228, 18)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Benutzung erfolgt auf eigene Verantwortung"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(12, 114)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(210, 18)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Über Dein Feedback freue ich mich sehr"
        '
        'LinklblPNForum
        '
        Me.LinklblPNForum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinklblPNForum.Location = New System.Drawing.Point(12, 132)
        Me.LinklblPNForum.Name = "LinklblPNForum"
        Me.LinklblPNForum.Size = New System.Drawing.Size(114, 16)
        Me.LinklblPNForum.TabIndex = 16
        Me.LinklblPNForum.TabStop = True
        Me.LinklblPNForum.Text = "PN an mich im Forum"
        '
        'grp5
        '
        Me.grp5.BackColor = System.Drawing.Color.Transparent
        Me.grp5.Controls.Add(Me.btnSetStandard)
        Me.grp5.Controls.Add(Me.cboBackColor)
        Me.grp5.Controls.Add(Me.trbTransparency)
        Me.grp5.Controls.Add(Me.lblTransparency)
        Me.grp5.Controls.Add(Me.chkTopMost)
        Me.grp5.Controls.Add(Me.Label12)
        Me.grp5.Controls.Add(Me.Label13)
        Me.grp5.Controls.Add(Me.Label14)
        Me.grp5.Controls.Add(Me.cboButtonBackColor)
        Me.grp5.Controls.Add(Me.cboButtonFontColor)
        Me.grp5.Controls.Add(Me.Label15)
        Me.grp5.Controls.Add(Me.cboBackgroundImage)
        Me.grp5.Controls.Add(Me.Label16)
        Me.grp5.Controls.Add(Me.cboTransparencyKey)
        Me.grp5.Controls.Add(Me.chkSave)
        Me.grp5.Controls.Add(Me.Label35)
        Me.grp5.Location = New System.Drawing.Point(384, 66)
        Me.grp5.Name = "grp5"
        Me.grp5.Size = New System.Drawing.Size(354, 246)
        Me.grp5.TabIndex = 16
        Me.grp5.TabStop = False
        Me.grp5.Text = "Einstellungen und Optionen"
        '
        'btnSetStandard
        '
        Me.btnSetStandard.BackColor = System.Drawing.SystemColors.Control
        Me.btnSetStandard.Location = New System.Drawing.Point(258, 50)
        Me.btnSetStandard.Name = "btnSetStandard"
        Me.btnSetStandard.Size = New System.Drawing.Size(84, 36)
        Me.btnSetStandard.TabIndex = 7
        Me.btnSetStandard.Text = "Standard-einstellungen"
        '
        'cboBackColor
        '
        Me.cboBackColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBackColor.Items.AddRange(New Object() {"Standard", "andere Farbe auswählen..."})
        Me.cboBackColor.Location = New System.Drawing.Point(120, 90)
        Me.cboBackColor.Name = "cboBackColor"
        Me.cboBackColor.Size = New System.Drawing.Size(156, 21)
        Me.cboBackColor.TabIndex = 6
        '
        'trbTransparency
        '
        Me.trbTransparency.BackColor = System.Drawing.SystemColors.Control
        Me.trbTransparency.Location = New System.Drawing.Point(132, 48)
        Me.trbTransparency.Maximum = 9
        Me.trbTransparency.Name = "trbTransparency"
        Me.trbTransparency.Size = New System.Drawing.Size(114, 42)
        Me.trbTransparency.TabIndex = 3
        Me.trbTransparency.TabStop = False
        Me.trbTransparency.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'lblTransparency
        '
        Me.lblTransparency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransparency.Location = New System.Drawing.Point(12, 60)
        Me.lblTransparency.Name = "lblTransparency"
        Me.lblTransparency.Size = New System.Drawing.Size(132, 16)
        Me.lblTransparency.TabIndex = 4
        Me.lblTransparency.Text = "Fenstertransparenz 0%"
        '
        'chkTopMost
        '
        Me.chkTopMost.AccessibleDescription = ""
        Me.chkTopMost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTopMost.Location = New System.Drawing.Point(12, 24)
        Me.chkTopMost.Name = "chkTopMost"
        Me.chkTopMost.Size = New System.Drawing.Size(144, 24)
        Me.chkTopMost.TabIndex = 1
        Me.chkTopMost.TabStop = False
        Me.chkTopMost.Text = "Fenster im Vordergrund"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 90)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 30)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Hintergrundfarbe des Fensters"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(12, 120)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(102, 30)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Hintergrundfarbe der Schaltflächen"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(12, 150)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(102, 18)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Schriftfarbe"
        '
        'cboButtonBackColor
        '
        Me.cboButtonBackColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboButtonBackColor.Items.AddRange(New Object() {"Standard", "transparent", "Farbe auswählen..."})
        Me.cboButtonBackColor.Location = New System.Drawing.Point(120, 120)
        Me.cboButtonBackColor.Name = "cboButtonBackColor"
        Me.cboButtonBackColor.Size = New System.Drawing.Size(156, 21)
        Me.cboButtonBackColor.TabIndex = 6
        '
        'cboButtonFontColor
        '
        Me.cboButtonFontColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboButtonFontColor.Items.AddRange(New Object() {"Standard", "andere Farbe auswählen..."})
        Me.cboButtonFontColor.Location = New System.Drawing.Point(120, 150)
        Me.cboButtonFontColor.Name = "cboButtonFontColor"
        Me.cboButtonFontColor.Size = New System.Drawing.Size(156, 21)
        Me.cboButtonFontColor.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(12, 180)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(102, 30)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Hintergrundbild für das Fenster"
        '
        'cboBackgroundImage
        '
        Me.cboBackgroundImage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBackgroundImage.Items.AddRange(New Object() {"kein Hintergrundbild", "Bild auswählen..."})
        Me.cboBackgroundImage.Location = New System.Drawing.Point(120, 180)
        Me.cboBackgroundImage.Name = "cboBackgroundImage"
        Me.cboBackgroundImage.Size = New System.Drawing.Size(156, 21)
        Me.cboBackgroundImage.TabIndex = 6
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 210)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(102, 30)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Transparente Farbe des Fensters"
        '
        'cboTransparencyKey
        '
        Me.cboTransparencyKey.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTransparencyKey.Items.AddRange(New Object() {"keine Transparenz", "Farbe auswählen..."})
        Me.cboTransparencyKey.Location = New System.Drawing.Point(120, 210)
        Me.cboTransparencyKey.Name = "cboTransparencyKey"
        Me.cboTransparencyKey.Size = New System.Drawing.Size(156, 21)
        Me.cboTransparencyKey.TabIndex = 6
        '
        'chkSave
        '
        Me.chkSave.AccessibleDescription = ""
        Me.chkSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSave.Location = New System.Drawing.Point(162, 24)
        Me.chkSave.Name = "chkSave"
        Me.chkSave.Size = New System.Drawing.Size(186, 24)
        Me.chkSave.TabIndex = 1
        Me.chkSave.TabStop = False
        Me.chkSave.Text = "Spielerkampfberichte speichern"
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(276, 180)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(72, 24)
        Me.Label35.TabIndex = 4
        Me.Label35.Text = "ist zu Lasten der Performance"
        '
        'grp6
        '
        Me.grp6.BackColor = System.Drawing.Color.Transparent
        Me.grp6.Controls.Add(Me.cboLT)
        Me.grp6.Controls.Add(Me.Label40)
        Me.grp6.Controls.Add(Me.Label41)
        Me.grp6.Controls.Add(Me.cboChara)
        Me.grp6.Controls.Add(Me.lblResultChara)
        Me.grp6.Controls.Add(Me.Label43)
        Me.grp6.Controls.Add(Me.Label44)
        Me.grp6.Controls.Add(Me.txtStufeA)
        Me.grp6.Controls.Add(Me.txtStufeB)
        Me.grp6.Controls.Add(Me.btnG)
        Me.grp6.Controls.Add(Me.cbBonus)
        Me.grp6.Location = New System.Drawing.Point(384, 30)
        Me.grp6.Name = "grp6"
        Me.grp6.Size = New System.Drawing.Size(354, 246)
        Me.grp6.TabIndex = 17
        Me.grp6.TabStop = False
        Me.grp6.Text = "Berechnung der Lerndauer von Charakterfähigkeiten"
        '
        'cboLT
        '
        Me.cboLT.BackColor = System.Drawing.SystemColors.Window
        Me.cboLT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLT.Location = New System.Drawing.Point(12, 24)
        Me.cboLT.MaxDropDownItems = 16
        Me.cboLT.Name = "cboLT"
        Me.cboLT.Size = New System.Drawing.Size(66, 21)
        Me.cboLT.TabIndex = 1
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(180, 57)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(96, 18)
        Me.Label40.TabIndex = 2
        Me.Label40.Text = "Charakterfähigkeit"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(84, 27)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(168, 18)
        Me.Label41.TabIndex = 2
        Me.Label41.Text = "Deine aktuelle Lerntechnik Stufe"
        '
        'cboChara
        '
        Me.cboChara.BackColor = System.Drawing.SystemColors.Window
        Me.cboChara.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChara.Items.AddRange(New Object() {"Angriffsenergie", "Auftragsbeziehung", "Auftragsplanung", "Diebstahlschutzwissen", "Getreideverarbeitung", "Gewebeforschung", "Glück", "Goldabbau", "Gruppenheilung", "Innere Macht", "Jagd", "Kochkunst", "Lebensenergie", "Lebenstraining", "Lerntechnik", "Magieverlängerung", "Marktwirtschaft", "Ölverwaltung", "Plünderung", "Reparaturwissen", "Schusswaffen", "Selbstheilung", "Stärketraining", "Überzeugungskraft", "Waffenkunst", "Zauberkunst", "Zaubertruhenwissen"})
        Me.cboChara.Location = New System.Drawing.Point(12, 54)
        Me.cboChara.MaxDropDownItems = 16
        Me.cboChara.Name = "cboChara"
        Me.cboChara.Size = New System.Drawing.Size(162, 21)
        Me.cboChara.TabIndex = 1
        '
        'lblResultChara
        '
        Me.lblResultChara.BackColor = System.Drawing.SystemColors.Window
        Me.lblResultChara.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultChara.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblResultChara.Location = New System.Drawing.Point(12, 132)
        Me.lblResultChara.Name = "lblResultChara"
        Me.lblResultChara.Size = New System.Drawing.Size(330, 84)
        Me.lblResultChara.TabIndex = 16
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(12, 87)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(108, 18)
        Me.Label43.TabIndex = 2
        Me.Label43.Text = "Von aktueller Stufe:"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(192, 87)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(24, 18)
        Me.Label44.TabIndex = 2
        Me.Label44.Text = "bis"
        '
        'txtStufeA
        '
        Me.txtStufeA.Location = New System.Drawing.Point(120, 84)
        Me.txtStufeA.MaxLength = 8
        Me.txtStufeA.Name = "txtStufeA"
        Me.txtStufeA.Size = New System.Drawing.Size(60, 20)
        Me.txtStufeA.TabIndex = 2
        Me.txtStufeA.Text = "1"
        Me.txtStufeA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtStufeB
        '
        Me.txtStufeB.Location = New System.Drawing.Point(222, 84)
        Me.txtStufeB.MaxLength = 8
        Me.txtStufeB.Name = "txtStufeB"
        Me.txtStufeB.Size = New System.Drawing.Size(60, 20)
        Me.txtStufeB.TabIndex = 2
        Me.txtStufeB.Text = "2"
        Me.txtStufeB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnG
        '
        Me.btnG.BackColor = System.Drawing.Color.Transparent
        Me.btnG.BackgroundImage = CType(resources.GetObject("btnG.BackgroundImage"), System.Drawing.Image)
        Me.btnG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnG.ForeColor = System.Drawing.Color.Black
        Me.btnG.Location = New System.Drawing.Point(312, 78)
        Me.btnG.Name = "btnG"
        Me.btnG.Size = New System.Drawing.Size(26, 26)
        Me.btnG.TabIndex = 7
        '
        'cbBonus
        '
        Me.cbBonus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBonus.Location = New System.Drawing.Point(12, 108)
        Me.cbBonus.Name = "cbBonus"
        Me.cbBonus.Size = New System.Drawing.Size(144, 18)
        Me.cbBonus.TabIndex = 9
        Me.cbBonus.Text = "3% Bonus durch Rasse"
        '
        'grp4
        '
        Me.grp4.BackColor = System.Drawing.Color.Transparent
        Me.grp4.Controls.Add(Me.txtClanWar)
        Me.grp4.Controls.Add(Me.chkFieldNames)
        Me.grp4.Controls.Add(Me.btnInsertLdB)
        Me.grp4.Controls.Add(Me.dgLdB)
        Me.grp4.Controls.Add(Me.btnT)
        Me.grp4.Controls.Add(Me.btnClanWar)
        Me.grp4.Controls.Add(Me.chkClanWar)
        Me.grp4.Location = New System.Drawing.Point(384, 78)
        Me.grp4.Name = "grp4"
        Me.grp4.Size = New System.Drawing.Size(354, 414)
        Me.grp4.TabIndex = 15
        Me.grp4.TabStop = False
        Me.grp4.Text = "Sortierbare Liste der Beobachtung"
        '
        'txtClanWar
        '
        Me.txtClanWar.Location = New System.Drawing.Point(6, 48)
        Me.txtClanWar.Multiline = True
        Me.txtClanWar.Name = "txtClanWar"
        Me.txtClanWar.Size = New System.Drawing.Size(342, 360)
        Me.txtClanWar.TabIndex = 22
        Me.txtClanWar.Text = ""
        Me.txtClanWar.Visible = False
        '
        'chkFieldNames
        '
        Me.chkFieldNames.Location = New System.Drawing.Point(102, 18)
        Me.chkFieldNames.Name = "chkFieldNames"
        Me.chkFieldNames.Size = New System.Drawing.Size(132, 30)
        Me.chkFieldNames.TabIndex = 21
        Me.chkFieldNames.Text = "Feldnamen anzeigen"
        '
        'btnInsertLdB
        '
        Me.btnInsertLdB.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsertLdB.Location = New System.Drawing.Point(36, 18)
        Me.btnInsertLdB.Name = "btnInsertLdB"
        Me.btnInsertLdB.Size = New System.Drawing.Size(60, 23)
        Me.btnInsertLdB.TabIndex = 13
        Me.btnInsertLdB.Text = "Einfügen"
        '
        'dgLdB
        '
        Me.dgLdB.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgLdB.CaptionVisible = False
        Me.dgLdB.DataMember = ""
        Me.dgLdB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgLdB.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgLdB.Location = New System.Drawing.Point(6, 48)
        Me.dgLdB.Name = "dgLdB"
        Me.dgLdB.PreferredRowHeight = 14
        Me.dgLdB.ReadOnly = True
        Me.dgLdB.RowHeaderWidth = 16
        Me.dgLdB.Size = New System.Drawing.Size(342, 360)
        Me.dgLdB.TabIndex = 20
        Me.dgLdB.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.dgLdB
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "LdBTable"
        Me.DataGridTableStyle1.RowHeaderWidth = 16
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Spielername"
        Me.DataGridTextBoxColumn1.MappingName = "Name"
        Me.DataGridTextBoxColumn1.Width = 135
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "XP"
        Me.DataGridTextBoxColumn2.MappingName = "XP"
        Me.DataGridTextBoxColumn2.Width = 57
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Pos. X"
        Me.DataGridTextBoxColumn3.MappingName = "Pos. X"
        Me.DataGridTextBoxColumn3.Width = 57
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "Pos. Y"
        Me.DataGridTextBoxColumn4.MappingName = "Pos. Y"
        Me.DataGridTextBoxColumn4.Width = 57
        '
        'btnT
        '
        Me.btnT.BackColor = System.Drawing.Color.Transparent
        Me.btnT.BackgroundImage = CType(resources.GetObject("btnT.BackgroundImage"), System.Drawing.Image)
        Me.btnT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnT.ForeColor = System.Drawing.Color.Black
        Me.btnT.Location = New System.Drawing.Point(6, 18)
        Me.btnT.Name = "btnT"
        Me.btnT.Size = New System.Drawing.Size(26, 26)
        Me.btnT.TabIndex = 18
        '
        'btnClanWar
        '
        Me.btnClanWar.BackColor = System.Drawing.SystemColors.Control
        Me.btnClanWar.Location = New System.Drawing.Point(234, 18)
        Me.btnClanWar.Name = "btnClanWar"
        Me.btnClanWar.Size = New System.Drawing.Size(60, 23)
        Me.btnClanWar.TabIndex = 13
        Me.btnClanWar.Text = "Clankrieg"
        '
        'chkClanWar
        '
        Me.chkClanWar.Location = New System.Drawing.Point(300, 18)
        Me.chkClanWar.Name = "chkClanWar"
        Me.chkClanWar.Size = New System.Drawing.Size(48, 24)
        Me.chkClanWar.TabIndex = 21
        Me.chkClanWar.Text = "Edit"
        '
        'grp3
        '
        Me.grp3.BackColor = System.Drawing.Color.Transparent
        Me.grp3.Controls.Add(Me.Label29)
        Me.grp3.Controls.Add(Me.chkBestAkaOnly)
        Me.grp3.Controls.Add(Me.btnErmitteln)
        Me.grp3.Controls.Add(Me.lblResultAka1)
        Me.grp3.Controls.Add(Me.Label26)
        Me.grp3.Controls.Add(Me.Label27)
        Me.grp3.Controls.Add(Me.lblResultAka2)
        Me.grp3.Controls.Add(Me.lblResultAka3)
        Me.grp3.Controls.Add(Me.Label28)
        Me.grp3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp3.Location = New System.Drawing.Point(384, 90)
        Me.grp3.Name = "grp3"
        Me.grp3.Size = New System.Drawing.Size(354, 270)
        Me.grp3.TabIndex = 14
        Me.grp3.TabStop = False
        Me.grp3.Text = "Aka-Berechnungen"
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Location = New System.Drawing.Point(12, 68)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(330, 3)
        Me.Label29.TabIndex = 20
        '
        'chkBestAkaOnly
        '
        Me.chkBestAkaOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBestAkaOnly.Location = New System.Drawing.Point(132, 72)
        Me.chkBestAkaOnly.Name = "chkBestAkaOnly"
        Me.chkBestAkaOnly.Size = New System.Drawing.Size(210, 18)
        Me.chkBestAkaOnly.TabIndex = 1
        Me.chkBestAkaOnly.Text = "Innere Macht/Intelligenz einbeziehen"
        '
        'btnErmitteln
        '
        Me.btnErmitteln.BackColor = System.Drawing.SystemColors.Control
        Me.btnErmitteln.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnErmitteln.Location = New System.Drawing.Point(258, 12)
        Me.btnErmitteln.Name = "btnErmitteln"
        Me.btnErmitteln.Size = New System.Drawing.Size(84, 24)
        Me.btnErmitteln.TabIndex = 0
        Me.btnErmitteln.Text = "Ermitteln"
        '
        'lblResultAka1
        '
        Me.lblResultAka1.BackColor = System.Drawing.SystemColors.Window
        Me.lblResultAka1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultAka1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblResultAka1.Location = New System.Drawing.Point(12, 36)
        Me.lblResultAka1.Name = "lblResultAka1"
        Me.lblResultAka1.Size = New System.Drawing.Size(330, 28)
        Me.lblResultAka1.TabIndex = 16
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(12, 18)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(246, 18)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "Übersicht Deiner Akas anhand Deiner Angaben"
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(12, 72)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(96, 18)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "Empfohlene Akas"
        '
        'lblResultAka2
        '
        Me.lblResultAka2.BackColor = System.Drawing.SystemColors.Window
        Me.lblResultAka2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultAka2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblResultAka2.Location = New System.Drawing.Point(12, 90)
        Me.lblResultAka2.Name = "lblResultAka2"
        Me.lblResultAka2.Size = New System.Drawing.Size(330, 40)
        Me.lblResultAka2.TabIndex = 16
        '
        'lblResultAka3
        '
        Me.lblResultAka3.BackColor = System.Drawing.SystemColors.Window
        Me.lblResultAka3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultAka3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblResultAka3.Location = New System.Drawing.Point(12, 148)
        Me.lblResultAka3.Name = "lblResultAka3"
        Me.lblResultAka3.Size = New System.Drawing.Size(330, 116)
        Me.lblResultAka3.TabIndex = 16
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(12, 132)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(324, 18)
        Me.Label28.TabIndex = 3
        Me.Label28.Text = "Ausblick (XP - Aka-Empfehlung - Aka-Limit aus LP und Stärke)"
        '
        'ContextMenuWelt
        '
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(174, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(168, 18)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Es sind keine weiteren Updates geplant"
        '
        'mainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(367, 294)
        Me.Controls.Add(Me.grp3)
        Me.Controls.Add(Me.lblSelect)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnMinimize)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn1)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btnMinimizeToTop)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.grp4)
        Me.Controls.Add(Me.grp5)
        Me.Controls.Add(Me.grp8)
        Me.Controls.Add(Me.grp7)
        Me.Controls.Add(Me.grp6)
        Me.Controls.Add(Me.grp2)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.grp0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "mainForm"
        Me.ShowInTaskbar = False
        Me.Text = "Lanlevia´s Kampfrechner v5.1"
        Me.grp1.ResumeLayout(False)
        Me.grp2.ResumeLayout(False)
        Me.grp7.ResumeLayout(False)
        Me.grp0.ResumeLayout(False)
        Me.grp8.ResumeLayout(False)
        Me.grp5.ResumeLayout(False)
        CType(Me.trbTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp6.ResumeLayout(False)
        Me.grp4.ResumeLayout(False)
        CType(Me.dgLdB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
