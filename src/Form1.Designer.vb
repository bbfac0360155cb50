Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificatela nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.LabelCONN = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChiudiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OPCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnettiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisconnettiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServerNAIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbilitaAcquisizioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisabilitaAcquisizioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RicercaDatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestioneModelliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelOPC = New System.Windows.Forms.Label()
        Me.LabelNAI = New System.Windows.Forms.Label()
        Me.LabelDTUPD = New System.Windows.Forms.Label()
        Me.GroupBoxCA1 = New System.Windows.Forms.GroupBox()
        Me.LabelIPNCA1 = New System.Windows.Forms.Label()
        Me.LabelLPNCA1 = New System.Windows.Forms.Label()
        Me.LabelIPPCA1 = New System.Windows.Forms.Label()
        Me.LabelLPPCA1 = New System.Windows.Forms.Label()
        Me.LabelIAPCA1 = New System.Windows.Forms.Label()
        Me.LabelLAPCA1 = New System.Windows.Forms.Label()
        Me.LabelIPCCA1 = New System.Windows.Forms.Label()
        Me.LabelLPCCA1 = New System.Windows.Forms.Label()
        Me.LabelIACCA1 = New System.Windows.Forms.Label()
        Me.LabelLACCA1 = New System.Windows.Forms.Label()
        Me.LabelIQRCA1 = New System.Windows.Forms.Label()
        Me.LabelLQRCA1 = New System.Windows.Forms.Label()
        Me.LabelHaderCA1 = New System.Windows.Forms.Label()
        Me.LabelIDTCA1 = New System.Windows.Forms.Label()
        Me.LabelLDTCA1 = New System.Windows.Forms.Label()
        Me.LabelCMCA1 = New System.Windows.Forms.Label()
        Me.LabelComCA1 = New System.Windows.Forms.Label()
        Me.GroupBoxCA2 = New System.Windows.Forms.GroupBox()
        Me.LabelHaderCA2 = New System.Windows.Forms.Label()
        Me.LabelIPNCA2 = New System.Windows.Forms.Label()
        Me.LabelLPNCA2 = New System.Windows.Forms.Label()
        Me.LabelIPPCA2 = New System.Windows.Forms.Label()
        Me.LabelLPPCA2 = New System.Windows.Forms.Label()
        Me.LabelIAPCA2 = New System.Windows.Forms.Label()
        Me.LabelLAPCA2 = New System.Windows.Forms.Label()
        Me.LabelIPCCA2 = New System.Windows.Forms.Label()
        Me.LabelLPCCA2 = New System.Windows.Forms.Label()
        Me.LabelIACCA2 = New System.Windows.Forms.Label()
        Me.LabelLACCA2 = New System.Windows.Forms.Label()
        Me.LabelIQRCA2 = New System.Windows.Forms.Label()
        Me.LabelLQRCA2 = New System.Windows.Forms.Label()
        Me.LabelIDTCA2 = New System.Windows.Forms.Label()
        Me.LabelLDTCA2 = New System.Windows.Forms.Label()
        Me.LabelCMCA2 = New System.Windows.Forms.Label()
        Me.LabelComCA2 = New System.Windows.Forms.Label()
        Me.GroupBoxIL1 = New System.Windows.Forms.GroupBox()
        Me.LabelHaderIL1 = New System.Windows.Forms.Label()
        Me.LabelIDMIL1 = New System.Windows.Forms.Label()
        Me.LabelLDMIL1 = New System.Windows.Forms.Label()
        Me.LabelILKIL1 = New System.Windows.Forms.Label()
        Me.LabelLLKIL1 = New System.Windows.Forms.Label()
        Me.LabelIVMIL1 = New System.Windows.Forms.Label()
        Me.LabelLVMIL1 = New System.Windows.Forms.Label()
        Me.LabelIDWIL1 = New System.Windows.Forms.Label()
        Me.LabelLDWIL1 = New System.Windows.Forms.Label()
        Me.LabelIPNIL1 = New System.Windows.Forms.Label()
        Me.LabelLPNIL1 = New System.Windows.Forms.Label()
        Me.LabelISCIL1 = New System.Windows.Forms.Label()
        Me.LabelLSCIL1 = New System.Windows.Forms.Label()
        Me.LabelIDHIL1 = New System.Windows.Forms.Label()
        Me.LabelLDHIL1 = New System.Windows.Forms.Label()
        Me.LabelIQRIL1 = New System.Windows.Forms.Label()
        Me.LabelLQRIL1 = New System.Windows.Forms.Label()
        Me.LabelIDTIL1 = New System.Windows.Forms.Label()
        Me.LabelLDTIL1 = New System.Windows.Forms.Label()
        Me.LabelCMIL1 = New System.Windows.Forms.Label()
        Me.LabelComIL1 = New System.Windows.Forms.Label()
        Me.GroupBoxIL2 = New System.Windows.Forms.GroupBox()
        Me.LabelHaderIL2 = New System.Windows.Forms.Label()
        Me.LabelIDMIL2 = New System.Windows.Forms.Label()
        Me.LabelLDMIL2 = New System.Windows.Forms.Label()
        Me.LabelILKIL2 = New System.Windows.Forms.Label()
        Me.LabelLLKIL2 = New System.Windows.Forms.Label()
        Me.LabelIVMIL2 = New System.Windows.Forms.Label()
        Me.LabelLVMIL2 = New System.Windows.Forms.Label()
        Me.LabelIDWIL2 = New System.Windows.Forms.Label()
        Me.LabelLDWIL2 = New System.Windows.Forms.Label()
        Me.LabelIPNIL2 = New System.Windows.Forms.Label()
        Me.LabelLPNIL2 = New System.Windows.Forms.Label()
        Me.LabelISCIL2 = New System.Windows.Forms.Label()
        Me.LabelLSCIL2 = New System.Windows.Forms.Label()
        Me.LabelIDHIL2 = New System.Windows.Forms.Label()
        Me.LabelLDHIL2 = New System.Windows.Forms.Label()
        Me.LabelIQRIL2 = New System.Windows.Forms.Label()
        Me.LabelLQRIL2 = New System.Windows.Forms.Label()
        Me.LabelIDTIL2 = New System.Windows.Forms.Label()
        Me.LabelLDTIL2 = New System.Windows.Forms.Label()
        Me.LabelCMIL2 = New System.Windows.Forms.Label()
        Me.LabelComIL2 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBoxCA1.SuspendLayout()
        Me.GroupBoxCA2.SuspendLayout()
        Me.GroupBoxIL1.SuspendLayout()
        Me.GroupBoxIL2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelCONN
        '
        Me.LabelCONN.AutoSize = False
        Me.LabelCONN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LabelCONN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelCONN.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCONN.Location = New System.Drawing.Point(213, 153)
        Me.LabelCONN.Name = "LabelCONN"
        Me.LabelCONN.Size = New System.Drawing.Size(140, 22)
        Me.LabelCONN.TabIndex = 0
        Me.LabelCONN.Text = "DISCONNESSO"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.valderia_objectification
        Me.PictureBox1.Location = New System.Drawing.Point(0, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(800, 125)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OPCToolStripMenuItem, Me.ServerNAIToolStripMenuItem, Me.RicercaDatiToolStripMenuItem, Me.SettingToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(800, 24)
        Me.MenuStrip1.TabIndex = 27
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChiudiToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ChiudiToolStripMenuItem
        '
        Me.ChiudiToolStripMenuItem.Name = "ChiudiToolStripMenuItem"
        Me.ChiudiToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.ChiudiToolStripMenuItem.Text = "Chiudi"
        '
        'OPCToolStripMenuItem
        '
        Me.OPCToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnettiToolStripMenuItem, Me.DisconnettiToolStripMenuItem})
        Me.OPCToolStripMenuItem.Name = "OPCToolStripMenuItem"
        Me.OPCToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.OPCToolStripMenuItem.Text = "OPC"
        '
        'ConnettiToolStripMenuItem
        '
        Me.ConnettiToolStripMenuItem.Name = "ConnettiToolStripMenuItem"
        Me.ConnettiToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ConnettiToolStripMenuItem.Text = "Connetti"
        '
        'DisconnettiToolStripMenuItem
        '
        Me.DisconnettiToolStripMenuItem.Name = "DisconnettiToolStripMenuItem"
        Me.DisconnettiToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.DisconnettiToolStripMenuItem.Text = "Disconnetti"
        '
        'ServerNAIToolStripMenuItem
        '
        Me.ServerNAIToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AbilitaAcquisizioneToolStripMenuItem, Me.DisabilitaAcquisizioneToolStripMenuItem})
        Me.ServerNAIToolStripMenuItem.Name = "ServerNAIToolStripMenuItem"
        Me.ServerNAIToolStripMenuItem.Size = New System.Drawing.Size(74, 20)
        Me.ServerNAIToolStripMenuItem.Text = "Server NAI"
        '
        'AbilitaAcquisizioneToolStripMenuItem
        '
        Me.AbilitaAcquisizioneToolStripMenuItem.Name = "AbilitaAcquisizioneToolStripMenuItem"
        Me.AbilitaAcquisizioneToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.AbilitaAcquisizioneToolStripMenuItem.Text = "Abilita Acquisizione"
        '
        'DisabilitaAcquisizioneToolStripMenuItem
        '
        Me.DisabilitaAcquisizioneToolStripMenuItem.Name = "DisabilitaAcquisizioneToolStripMenuItem"
        Me.DisabilitaAcquisizioneToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.DisabilitaAcquisizioneToolStripMenuItem.Text = "Disabilita Acquisizione"
        '
        'RicercaDatiToolStripMenuItem
        '
        Me.RicercaDatiToolStripMenuItem.Name = "RicercaDatiToolStripMenuItem"
        Me.RicercaDatiToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.RicercaDatiToolStripMenuItem.Text = "Ricerca Dati"
        '
        'SettingToolStripMenuItem
        '
        Me.SettingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GestioneModelliToolStripMenuItem})
        Me.SettingToolStripMenuItem.Name = "SettingToolStripMenuItem"
        Me.SettingToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.SettingToolStripMenuItem.Text = "Setting"
        '
        'GestioneModelliToolStripMenuItem
        '
        Me.GestioneModelliToolStripMenuItem.Name = "GestioneModelliToolStripMenuItem"
        Me.GestioneModelliToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.GestioneModelliToolStripMenuItem.Text = "Gestione Modelli"
        '
        'LabelOPC
        '
        Me.LabelOPC.AutoSize = True
        Me.LabelOPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOPC.Location = New System.Drawing.Point(-1, 153)
        Me.LabelOPC.Name = "LabelOPC"
        Me.LabelOPC.Size = New System.Drawing.Size(208, 20)
        Me.LabelOPC.TabIndex = 28
        Me.LabelOPC.Text = "Stato Connessione OPC:"
        '
        'LabelNAI
        '
        Me.LabelNAI.AutoSize = True
        Me.LabelNAI.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNAI.Location = New System.Drawing.Point(387, 153)
        Me.LabelNAI.Name = "LabelNAI"
        Me.LabelNAI.Size = New System.Drawing.Size(192, 20)
        Me.LabelNAI.TabIndex = 29
        Me.LabelNAI.Text = "Stato Agg. Server NAI:"
        '
        'LabelDTUPD
        '
        Me.LabelDTUPD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LabelDTUPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDTUPD.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDTUPD.Location = New System.Drawing.Point(585, 153)
        Me.LabelDTUPD.Name = "LabelDTUPD"
        Me.LabelDTUPD.Size = New System.Drawing.Size(203, 22)
        Me.LabelDTUPD.TabIndex = 30
        Me.LabelDTUPD.Text = "Nessuna Informazione"
        Me.LabelDTUPD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBoxCA1
        '
        Me.GroupBoxCA1.Controls.Add(Me.LabelIPNCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelLPNCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelIPPCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelLPPCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelIAPCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelLAPCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelIPCCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelLPCCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelIACCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelLACCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelIQRCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelLQRCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelHaderCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelIDTCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelLDTCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelCMCA1)
        Me.GroupBoxCA1.Controls.Add(Me.LabelComCA1)
        Me.GroupBoxCA1.Enabled = False
        Me.GroupBoxCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxCA1.Location = New System.Drawing.Point(12, 189)
        Me.GroupBoxCA1.Name = "GroupBoxCA1"
        Me.GroupBoxCA1.Size = New System.Drawing.Size(190, 250)
        Me.GroupBoxCA1.TabIndex = 31
        Me.GroupBoxCA1.TabStop = False
        Me.GroupBoxCA1.Text = "Core Assy RS1"
        '
        'LabelIPNCA1
        '
        Me.LabelIPNCA1.BackColor = System.Drawing.Color.White
        Me.LabelIPNCA1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIPNCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIPNCA1.Location = New System.Drawing.Point(72, 114)
        Me.LabelIPNCA1.Name = "LabelIPNCA1"
        Me.LabelIPNCA1.Size = New System.Drawing.Size(112, 22)
        Me.LabelIPNCA1.TabIndex = 50
        Me.LabelIPNCA1.Text = "-------------------"
        Me.LabelIPNCA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLPNCA1
        '
        Me.LabelLPNCA1.AutoSize = True
        Me.LabelLPNCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLPNCA1.Location = New System.Drawing.Point(6, 117)
        Me.LabelLPNCA1.Name = "LabelLPNCA1"
        Me.LabelLPNCA1.Size = New System.Drawing.Size(66, 16)
        Me.LabelLPNCA1.TabIndex = 49
        Me.LabelLPNCA1.Text = "Part Num:"
        '
        'LabelIPPCA1
        '
        Me.LabelIPPCA1.BackColor = System.Drawing.Color.White
        Me.LabelIPPCA1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIPPCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIPPCA1.Location = New System.Drawing.Point(72, 222)
        Me.LabelIPPCA1.Name = "LabelIPPCA1"
        Me.LabelIPPCA1.Size = New System.Drawing.Size(112, 22)
        Me.LabelIPPCA1.TabIndex = 48
        Me.LabelIPPCA1.Text = "-------------------"
        Me.LabelIPPCA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLPPCA1
        '
        Me.LabelLPPCA1.AutoSize = True
        Me.LabelLPPCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLPPCA1.Location = New System.Drawing.Point(6, 225)
        Me.LabelLPPCA1.Name = "LabelLPPCA1"
        Me.LabelLPPCA1.Size = New System.Drawing.Size(62, 16)
        Me.LabelLPPCA1.TabIndex = 47
        Me.LabelLPPCA1.Text = "Prv Pipe:"
        '
        'LabelIAPCA1
        '
        Me.LabelIAPCA1.BackColor = System.Drawing.Color.White
        Me.LabelIAPCA1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIAPCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIAPCA1.Location = New System.Drawing.Point(72, 195)
        Me.LabelIAPCA1.Name = "LabelIAPCA1"
        Me.LabelIAPCA1.Size = New System.Drawing.Size(112, 22)
        Me.LabelIAPCA1.TabIndex = 46
        Me.LabelIAPCA1.Text = "-------------------"
        Me.LabelIAPCA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLAPCA1
        '
        Me.LabelLAPCA1.AutoSize = True
        Me.LabelLAPCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLAPCA1.Location = New System.Drawing.Point(6, 198)
        Me.LabelLAPCA1.Name = "LabelLAPCA1"
        Me.LabelLAPCA1.Size = New System.Drawing.Size(61, 16)
        Me.LabelLAPCA1.TabIndex = 45
        Me.LabelLAPCA1.Text = "Act Pipe:"
        '
        'LabelIPCCA1
        '
        Me.LabelIPCCA1.BackColor = System.Drawing.Color.White
        Me.LabelIPCCA1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIPCCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIPCCA1.Location = New System.Drawing.Point(72, 168)
        Me.LabelIPCCA1.Name = "LabelIPCCA1"
        Me.LabelIPCCA1.Size = New System.Drawing.Size(112, 22)
        Me.LabelIPCCA1.TabIndex = 44
        Me.LabelIPCCA1.Text = "-------------------"
        Me.LabelIPCCA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLPCCA1
        '
        Me.LabelLPCCA1.AutoSize = True
        Me.LabelLPCCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLPCCA1.Location = New System.Drawing.Point(6, 171)
        Me.LabelLPCCA1.Name = "LabelLPCCA1"
        Me.LabelLPCCA1.Size = New System.Drawing.Size(57, 16)
        Me.LabelLPCCA1.TabIndex = 43
        Me.LabelLPCCA1.Text = "Prv Coil:"
        '
        'LabelIACCA1
        '
        Me.LabelIACCA1.BackColor = System.Drawing.Color.White
        Me.LabelIACCA1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIACCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIACCA1.Location = New System.Drawing.Point(72, 141)
        Me.LabelIACCA1.Name = "LabelIACCA1"
        Me.LabelIACCA1.Size = New System.Drawing.Size(112, 22)
        Me.LabelIACCA1.TabIndex = 42
        Me.LabelIACCA1.Text = "-------------------"
        Me.LabelIACCA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLACCA1
        '
        Me.LabelLACCA1.AutoSize = True
        Me.LabelLACCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLACCA1.Location = New System.Drawing.Point(6, 144)
        Me.LabelLACCA1.Name = "LabelLACCA1"
        Me.LabelLACCA1.Size = New System.Drawing.Size(56, 16)
        Me.LabelLACCA1.TabIndex = 41
        Me.LabelLACCA1.Text = "Act Coil:"
        '
        'LabelIQRCA1
        '
        Me.LabelIQRCA1.BackColor = System.Drawing.Color.White
        Me.LabelIQRCA1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIQRCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIQRCA1.Location = New System.Drawing.Point(72, 87)
        Me.LabelIQRCA1.Name = "LabelIQRCA1"
        Me.LabelIQRCA1.Size = New System.Drawing.Size(112, 22)
        Me.LabelIQRCA1.TabIndex = 40
        Me.LabelIQRCA1.Text = "-------------------"
        Me.LabelIQRCA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLQRCA1
        '
        Me.LabelLQRCA1.AutoSize = True
        Me.LabelLQRCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLQRCA1.Location = New System.Drawing.Point(6, 90)
        Me.LabelLQRCA1.Name = "LabelLQRCA1"
        Me.LabelLQRCA1.Size = New System.Drawing.Size(67, 16)
        Me.LabelLQRCA1.TabIndex = 39
        Me.LabelLQRCA1.Text = "QR Code:"
        '
        'LabelHaderCA1
        '
        Me.LabelHaderCA1.AutoSize = True
        Me.LabelHaderCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHaderCA1.Location = New System.Drawing.Point(19, 40)
        Me.LabelHaderCA1.Name = "LabelHaderCA1"
        Me.LabelHaderCA1.Size = New System.Drawing.Size(153, 16)
        Me.LabelHaderCA1.TabIndex = 38
        Me.LabelHaderCA1.Text = "ULTIMA ACQUISIZIONE"
        '
        'LabelIDTCA1
        '
        Me.LabelIDTCA1.BackColor = System.Drawing.Color.White
        Me.LabelIDTCA1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIDTCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIDTCA1.Location = New System.Drawing.Point(72, 61)
        Me.LabelIDTCA1.Name = "LabelIDTCA1"
        Me.LabelIDTCA1.Size = New System.Drawing.Size(112, 22)
        Me.LabelIDTCA1.TabIndex = 37
        Me.LabelIDTCA1.Text = "-------------------"
        Me.LabelIDTCA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLDTCA1
        '
        Me.LabelLDTCA1.AutoSize = True
        Me.LabelLDTCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLDTCA1.Location = New System.Drawing.Point(6, 63)
        Me.LabelLDTCA1.Name = "LabelLDTCA1"
        Me.LabelLDTCA1.Size = New System.Drawing.Size(65, 16)
        Me.LabelLDTCA1.TabIndex = 36
        Me.LabelLDTCA1.Text = "Data Ora:"
        '
        'LabelCMCA1
        '
        Me.LabelCMCA1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LabelCMCA1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelCMCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCMCA1.Location = New System.Drawing.Point(115, 15)
        Me.LabelCMCA1.Name = "LabelCMCA1"
        Me.LabelCMCA1.Size = New System.Drawing.Size(69, 22)
        Me.LabelCMCA1.TabIndex = 35
        Me.LabelCMCA1.Text = "KO"
        Me.LabelCMCA1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelComCA1
        '
        Me.LabelComCA1.AutoSize = True
        Me.LabelComCA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelComCA1.Location = New System.Drawing.Point(6, 19)
        Me.LabelComCA1.Name = "LabelComCA1"
        Me.LabelComCA1.Size = New System.Drawing.Size(103, 16)
        Me.LabelComCA1.TabIndex = 35
        Me.LabelComCA1.Text = "Comunicazione:"
        '
        'GroupBoxCA2
        '
        Me.GroupBoxCA2.Controls.Add(Me.LabelHaderCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelIPNCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelLPNCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelIPPCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelLPPCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelIAPCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelLAPCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelIPCCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelLPCCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelIACCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelLACCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelIQRCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelLQRCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelIDTCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelLDTCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelCMCA2)
        Me.GroupBoxCA2.Controls.Add(Me.LabelComCA2)
        Me.GroupBoxCA2.Enabled = False
        Me.GroupBoxCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxCA2.Location = New System.Drawing.Point(208, 189)
        Me.GroupBoxCA2.Name = "GroupBoxCA2"
        Me.GroupBoxCA2.Size = New System.Drawing.Size(190, 250)
        Me.GroupBoxCA2.TabIndex = 49
        Me.GroupBoxCA2.TabStop = False
        Me.GroupBoxCA2.Text = "Core Assy RS2"
        '
        'LabelHaderCA2
        '
        Me.LabelHaderCA2.AutoSize = True
        Me.LabelHaderCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHaderCA2.Location = New System.Drawing.Point(19, 40)
        Me.LabelHaderCA2.Name = "LabelHaderCA2"
        Me.LabelHaderCA2.Size = New System.Drawing.Size(153, 16)
        Me.LabelHaderCA2.TabIndex = 51
        Me.LabelHaderCA2.Text = "ULTIMA ACQUISIZIONE"
        '
        'LabelIPNCA2
        '
        Me.LabelIPNCA2.BackColor = System.Drawing.Color.White
        Me.LabelIPNCA2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIPNCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIPNCA2.Location = New System.Drawing.Point(72, 114)
        Me.LabelIPNCA2.Name = "LabelIPNCA2"
        Me.LabelIPNCA2.Size = New System.Drawing.Size(112, 22)
        Me.LabelIPNCA2.TabIndex = 52
        Me.LabelIPNCA2.Text = "-------------------"
        Me.LabelIPNCA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLPNCA2
        '
        Me.LabelLPNCA2.AutoSize = True
        Me.LabelLPNCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLPNCA2.Location = New System.Drawing.Point(6, 117)
        Me.LabelLPNCA2.Name = "LabelLPNCA2"
        Me.LabelLPNCA2.Size = New System.Drawing.Size(66, 16)
        Me.LabelLPNCA2.TabIndex = 51
        Me.LabelLPNCA2.Text = "Part Num:"
        '
        'LabelIPPCA2
        '
        Me.LabelIPPCA2.BackColor = System.Drawing.Color.White
        Me.LabelIPPCA2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIPPCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIPPCA2.Location = New System.Drawing.Point(72, 222)
        Me.LabelIPPCA2.Name = "LabelIPPCA2"
        Me.LabelIPPCA2.Size = New System.Drawing.Size(112, 22)
        Me.LabelIPPCA2.TabIndex = 48
        Me.LabelIPPCA2.Text = "-------------------"
        Me.LabelIPPCA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLPPCA2
        '
        Me.LabelLPPCA2.AutoSize = True
        Me.LabelLPPCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLPPCA2.Location = New System.Drawing.Point(6, 225)
        Me.LabelLPPCA2.Name = "LabelLPPCA2"
        Me.LabelLPPCA2.Size = New System.Drawing.Size(62, 16)
        Me.LabelLPPCA2.TabIndex = 47
        Me.LabelLPPCA2.Text = "Prv Pipe:"
        '
        'LabelIAPCA2
        '
        Me.LabelIAPCA2.BackColor = System.Drawing.Color.White
        Me.LabelIAPCA2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIAPCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIAPCA2.Location = New System.Drawing.Point(72, 195)
        Me.LabelIAPCA2.Name = "LabelIAPCA2"
        Me.LabelIAPCA2.Size = New System.Drawing.Size(112, 22)
        Me.LabelIAPCA2.TabIndex = 46
        Me.LabelIAPCA2.Text = "-------------------"
        Me.LabelIAPCA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLAPCA2
        '
        Me.LabelLAPCA2.AutoSize = True
        Me.LabelLAPCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLAPCA2.Location = New System.Drawing.Point(6, 198)
        Me.LabelLAPCA2.Name = "LabelLAPCA2"
        Me.LabelLAPCA2.Size = New System.Drawing.Size(61, 16)
        Me.LabelLAPCA2.TabIndex = 45
        Me.LabelLAPCA2.Text = "Act Pipe:"
        '
        'LabelIPCCA2
        '
        Me.LabelIPCCA2.BackColor = System.Drawing.Color.White
        Me.LabelIPCCA2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIPCCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIPCCA2.Location = New System.Drawing.Point(72, 168)
        Me.LabelIPCCA2.Name = "LabelIPCCA2"
        Me.LabelIPCCA2.Size = New System.Drawing.Size(112, 22)
        Me.LabelIPCCA2.TabIndex = 44
        Me.LabelIPCCA2.Text = "-------------------"
        Me.LabelIPCCA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLPCCA2
        '
        Me.LabelLPCCA2.AutoSize = True
        Me.LabelLPCCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLPCCA2.Location = New System.Drawing.Point(6, 171)
        Me.LabelLPCCA2.Name = "LabelLPCCA2"
        Me.LabelLPCCA2.Size = New System.Drawing.Size(57, 16)
        Me.LabelLPCCA2.TabIndex = 43
        Me.LabelLPCCA2.Text = "Prv Coil:"
        '
        'LabelIACCA2
        '
        Me.LabelIACCA2.BackColor = System.Drawing.Color.White
        Me.LabelIACCA2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIACCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIACCA2.Location = New System.Drawing.Point(72, 141)
        Me.LabelIACCA2.Name = "LabelIACCA2"
        Me.LabelIACCA2.Size = New System.Drawing.Size(112, 22)
        Me.LabelIACCA2.TabIndex = 42
        Me.LabelIACCA2.Text = "-------------------"
        Me.LabelIACCA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLACCA2
        '
        Me.LabelLACCA2.AutoSize = True
        Me.LabelLACCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLACCA2.Location = New System.Drawing.Point(6, 144)
        Me.LabelLACCA2.Name = "LabelLACCA2"
        Me.LabelLACCA2.Size = New System.Drawing.Size(56, 16)
        Me.LabelLACCA2.TabIndex = 41
        Me.LabelLACCA2.Text = "Act Coil:"
        '
        'LabelIQRCA2
        '
        Me.LabelIQRCA2.BackColor = System.Drawing.Color.White
        Me.LabelIQRCA2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIQRCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIQRCA2.Location = New System.Drawing.Point(72, 87)
        Me.LabelIQRCA2.Name = "LabelIQRCA2"
        Me.LabelIQRCA2.Size = New System.Drawing.Size(112, 22)
        Me.LabelIQRCA2.TabIndex = 40
        Me.LabelIQRCA2.Text = "-------------------"
        Me.LabelIQRCA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLQRCA2
        '
        Me.LabelLQRCA2.AutoSize = True
        Me.LabelLQRCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLQRCA2.Location = New System.Drawing.Point(6, 90)
        Me.LabelLQRCA2.Name = "LabelLQRCA2"
        Me.LabelLQRCA2.Size = New System.Drawing.Size(67, 16)
        Me.LabelLQRCA2.TabIndex = 39
        Me.LabelLQRCA2.Text = "QR Code:"
        '
        'LabelIDTCA2
        '
        Me.LabelIDTCA2.BackColor = System.Drawing.Color.White
        Me.LabelIDTCA2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIDTCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIDTCA2.Location = New System.Drawing.Point(72, 60)
        Me.LabelIDTCA2.Name = "LabelIDTCA2"
        Me.LabelIDTCA2.Size = New System.Drawing.Size(112, 22)
        Me.LabelIDTCA2.TabIndex = 37
        Me.LabelIDTCA2.Text = "-------------------"
        Me.LabelIDTCA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLDTCA2
        '
        Me.LabelLDTCA2.AutoSize = True
        Me.LabelLDTCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLDTCA2.Location = New System.Drawing.Point(6, 63)
        Me.LabelLDTCA2.Name = "LabelLDTCA2"
        Me.LabelLDTCA2.Size = New System.Drawing.Size(65, 16)
        Me.LabelLDTCA2.TabIndex = 36
        Me.LabelLDTCA2.Text = "Data Ora:"
        '
        'LabelCMCA2
        '
        Me.LabelCMCA2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LabelCMCA2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelCMCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCMCA2.Location = New System.Drawing.Point(115, 15)
        Me.LabelCMCA2.Name = "LabelCMCA2"
        Me.LabelCMCA2.Size = New System.Drawing.Size(69, 22)
        Me.LabelCMCA2.TabIndex = 35
        Me.LabelCMCA2.Text = "KO"
        Me.LabelCMCA2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelComCA2
        '
        Me.LabelComCA2.AutoSize = True
        Me.LabelComCA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelComCA2.Location = New System.Drawing.Point(6, 19)
        Me.LabelComCA2.Name = "LabelComCA2"
        Me.LabelComCA2.Size = New System.Drawing.Size(103, 16)
        Me.LabelComCA2.TabIndex = 35
        Me.LabelComCA2.Text = "Comunicazione:"
        '
        'GroupBoxIL1
        '
        Me.GroupBoxIL1.Controls.Add(Me.LabelHaderIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelIDMIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelLDMIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelILKIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelLLKIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelIVMIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelLVMIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelIDWIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelLDWIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelIPNIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelLPNIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelISCIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelLSCIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelIDHIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelLDHIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelIQRIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelLQRIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelIDTIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelLDTIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelCMIL1)
        Me.GroupBoxIL1.Controls.Add(Me.LabelComIL1)
        Me.GroupBoxIL1.Enabled = False
        Me.GroupBoxIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxIL1.Location = New System.Drawing.Point(404, 189)
        Me.GroupBoxIL1.Name = "GroupBoxIL1"
        Me.GroupBoxIL1.Size = New System.Drawing.Size(190, 250)
        Me.GroupBoxIL1.TabIndex = 53
        Me.GroupBoxIL1.TabStop = False
        Me.GroupBoxIL1.Text = "Inner Leak RS1"
        '
        'LabelHaderIL1
        '
        Me.LabelHaderIL1.AutoSize = True
        Me.LabelHaderIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHaderIL1.Location = New System.Drawing.Point(20, 40)
        Me.LabelHaderIL1.Name = "LabelHaderIL1"
        Me.LabelHaderIL1.Size = New System.Drawing.Size(153, 16)
        Me.LabelHaderIL1.TabIndex = 53
        Me.LabelHaderIL1.Text = "ULTIMA ACQUISIZIONE"
        '
        'LabelIDMIL1
        '
        Me.LabelIDMIL1.BackColor = System.Drawing.Color.White
        Me.LabelIDMIL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIDMIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIDMIL1.Location = New System.Drawing.Point(87, 141)
        Me.LabelIDMIL1.Name = "LabelIDMIL1"
        Me.LabelIDMIL1.Size = New System.Drawing.Size(97, 22)
        Me.LabelIDMIL1.TabIndex = 60
        Me.LabelIDMIL1.Text = "-------------------"
        Me.LabelIDMIL1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLDMIL1
        '
        Me.LabelLDMIL1.AutoSize = True
        Me.LabelLDMIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLDMIL1.Location = New System.Drawing.Point(6, 144)
        Me.LabelLDMIL1.Name = "LabelLDMIL1"
        Me.LabelLDMIL1.Size = New System.Drawing.Size(75, 16)
        Me.LabelLDMIL1.TabIndex = 59
        Me.LabelLDMIL1.Text = "Dimension:"
        '
        'LabelILKIL1
        '
        Me.LabelILKIL1.BackColor = System.Drawing.Color.White
        Me.LabelILKIL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelILKIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelILKIL1.Location = New System.Drawing.Point(149, 196)
        Me.LabelILKIL1.Name = "LabelILKIL1"
        Me.LabelILKIL1.Size = New System.Drawing.Size(35, 22)
        Me.LabelILKIL1.TabIndex = 58
        Me.LabelILKIL1.Text = "--"
        Me.LabelILKIL1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLLKIL1
        '
        Me.LabelLLKIL1.AutoSize = True
        Me.LabelLLKIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLLKIL1.Location = New System.Drawing.Point(98, 199)
        Me.LabelLLKIL1.Name = "LabelLLKIL1"
        Me.LabelLLKIL1.Size = New System.Drawing.Size(50, 16)
        Me.LabelLLKIL1.TabIndex = 57
        Me.LabelLLKIL1.Text = "I. Leak:"
        '
        'LabelIVMIL1
        '
        Me.LabelIVMIL1.BackColor = System.Drawing.Color.White
        Me.LabelIVMIL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIVMIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIVMIL1.Location = New System.Drawing.Point(58, 196)
        Me.LabelIVMIL1.Name = "LabelIVMIL1"
        Me.LabelIVMIL1.Size = New System.Drawing.Size(35, 22)
        Me.LabelIVMIL1.TabIndex = 56
        Me.LabelIVMIL1.Text = "--"
        Me.LabelIVMIL1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLVMIL1
        '
        Me.LabelLVMIL1.AutoSize = True
        Me.LabelLVMIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLVMIL1.Location = New System.Drawing.Point(3, 199)
        Me.LabelLVMIL1.Name = "LabelLVMIL1"
        Me.LabelLVMIL1.Size = New System.Drawing.Size(60, 16)
        Me.LabelLVMIL1.TabIndex = 55
        Me.LabelLVMIL1.Text = "Vacuum:"
        '
        'LabelIDWIL1
        '
        Me.LabelIDWIL1.BackColor = System.Drawing.Color.White
        Me.LabelIDWIL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIDWIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIDWIL1.Location = New System.Drawing.Point(149, 169)
        Me.LabelIDWIL1.Name = "LabelIDWIL1"
        Me.LabelIDWIL1.Size = New System.Drawing.Size(35, 22)
        Me.LabelIDWIL1.TabIndex = 54
        Me.LabelIDWIL1.Text = "--"
        Me.LabelIDWIL1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLDWIL1
        '
        Me.LabelLDWIL1.AutoSize = True
        Me.LabelLDWIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLDWIL1.Location = New System.Drawing.Point(97, 172)
        Me.LabelLDWIL1.Name = "LabelLDWIL1"
        Me.LabelLDWIL1.Size = New System.Drawing.Size(54, 16)
        Me.LabelLDWIL1.TabIndex = 53
        Me.LabelLDWIL1.Text = "Dim. W:"
        '
        'LabelIPNIL1
        '
        Me.LabelIPNIL1.BackColor = System.Drawing.Color.White
        Me.LabelIPNIL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIPNIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIPNIL1.Location = New System.Drawing.Point(72, 114)
        Me.LabelIPNIL1.Name = "LabelIPNIL1"
        Me.LabelIPNIL1.Size = New System.Drawing.Size(112, 22)
        Me.LabelIPNIL1.TabIndex = 52
        Me.LabelIPNIL1.Text = "-------------------"
        Me.LabelIPNIL1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLPNIL1
        '
        Me.LabelLPNIL1.AutoSize = True
        Me.LabelLPNIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLPNIL1.Location = New System.Drawing.Point(6, 117)
        Me.LabelLPNIL1.Name = "LabelLPNIL1"
        Me.LabelLPNIL1.Size = New System.Drawing.Size(66, 16)
        Me.LabelLPNIL1.TabIndex = 51
        Me.LabelLPNIL1.Text = "Part Num:"
        '
        'LabelISCIL1
        '
        Me.LabelISCIL1.BackColor = System.Drawing.Color.White
        Me.LabelISCIL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelISCIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelISCIL1.Location = New System.Drawing.Point(87, 222)
        Me.LabelISCIL1.Name = "LabelISCIL1"
        Me.LabelISCIL1.Size = New System.Drawing.Size(97, 22)
        Me.LabelISCIL1.TabIndex = 48
        Me.LabelISCIL1.Text = "-------------------"
        Me.LabelISCIL1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLSCIL1
        '
        Me.LabelLSCIL1.AutoSize = True
        Me.LabelLSCIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLSCIL1.Location = New System.Drawing.Point(6, 225)
        Me.LabelLSCIL1.Name = "LabelLSCIL1"
        Me.LabelLSCIL1.Size = New System.Drawing.Size(83, 16)
        Me.LabelLSCIL1.TabIndex = 47
        Me.LabelLSCIL1.Text = "Scrap Code:"
        '
        'LabelIDHIL1
        '
        Me.LabelIDHIL1.BackColor = System.Drawing.Color.White
        Me.LabelIDHIL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIDHIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIDHIL1.Location = New System.Drawing.Point(58, 169)
        Me.LabelIDHIL1.Name = "LabelIDHIL1"
        Me.LabelIDHIL1.Size = New System.Drawing.Size(35, 22)
        Me.LabelIDHIL1.TabIndex = 42
        Me.LabelIDHIL1.Text = "--"
        Me.LabelIDHIL1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLDHIL1
        '
        Me.LabelLDHIL1.AutoSize = True
        Me.LabelLDHIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLDHIL1.Location = New System.Drawing.Point(3, 172)
        Me.LabelLDHIL1.Name = "LabelLDHIL1"
        Me.LabelLDHIL1.Size = New System.Drawing.Size(51, 16)
        Me.LabelLDHIL1.TabIndex = 41
        Me.LabelLDHIL1.Text = "Dim. H:"
        '
        'LabelIQRIL1
        '
        Me.LabelIQRIL1.BackColor = System.Drawing.Color.White
        Me.LabelIQRIL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIQRIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIQRIL1.Location = New System.Drawing.Point(72, 87)
        Me.LabelIQRIL1.Name = "LabelIQRIL1"
        Me.LabelIQRIL1.Size = New System.Drawing.Size(112, 22)
        Me.LabelIQRIL1.TabIndex = 40
        Me.LabelIQRIL1.Text = "-------------------"
        Me.LabelIQRIL1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLQRIL1
        '
        Me.LabelLQRIL1.AutoSize = True
        Me.LabelLQRIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLQRIL1.Location = New System.Drawing.Point(6, 90)
        Me.LabelLQRIL1.Name = "LabelLQRIL1"
        Me.LabelLQRIL1.Size = New System.Drawing.Size(67, 16)
        Me.LabelLQRIL1.TabIndex = 39
        Me.LabelLQRIL1.Text = "QR Code:"
        '
        'LabelIDTIL1
        '
        Me.LabelIDTIL1.BackColor = System.Drawing.Color.White
        Me.LabelIDTIL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIDTIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIDTIL1.Location = New System.Drawing.Point(72, 60)
        Me.LabelIDTIL1.Name = "LabelIDTIL1"
        Me.LabelIDTIL1.Size = New System.Drawing.Size(112, 22)
        Me.LabelIDTIL1.TabIndex = 37
        Me.LabelIDTIL1.Text = "-------------------"
        Me.LabelIDTIL1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLDTIL1
        '
        Me.LabelLDTIL1.AutoSize = True
        Me.LabelLDTIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLDTIL1.Location = New System.Drawing.Point(6, 63)
        Me.LabelLDTIL1.Name = "LabelLDTIL1"
        Me.LabelLDTIL1.Size = New System.Drawing.Size(65, 16)
        Me.LabelLDTIL1.TabIndex = 36
        Me.LabelLDTIL1.Text = "Data Ora:"
        '
        'LabelCMIL1
        '
        Me.LabelCMIL1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LabelCMIL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelCMIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCMIL1.Location = New System.Drawing.Point(115, 15)
        Me.LabelCMIL1.Name = "LabelCMIL1"
        Me.LabelCMIL1.Size = New System.Drawing.Size(69, 22)
        Me.LabelCMIL1.TabIndex = 35
        Me.LabelCMIL1.Text = "KO"
        Me.LabelCMIL1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelComIL1
        '
        Me.LabelComIL1.AutoSize = True
        Me.LabelComIL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelComIL1.Location = New System.Drawing.Point(6, 19)
        Me.LabelComIL1.Name = "LabelComIL1"
        Me.LabelComIL1.Size = New System.Drawing.Size(103, 16)
        Me.LabelComIL1.TabIndex = 35
        Me.LabelComIL1.Text = "Comunicazione:"
        '
        'GroupBoxIL2
        '
        Me.GroupBoxIL2.Controls.Add(Me.LabelHaderIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelIDMIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelLDMIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelILKIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelLLKIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelIVMIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelLVMIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelIDWIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelLDWIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelIPNIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelLPNIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelISCIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelLSCIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelIDHIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelLDHIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelIQRIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelLQRIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelIDTIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelLDTIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelCMIL2)
        Me.GroupBoxIL2.Controls.Add(Me.LabelComIL2)
        Me.GroupBoxIL2.Enabled = False
        Me.GroupBoxIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxIL2.Location = New System.Drawing.Point(600, 189)
        Me.GroupBoxIL2.Name = "GroupBoxIL2"
        Me.GroupBoxIL2.Size = New System.Drawing.Size(190, 250)
        Me.GroupBoxIL2.TabIndex = 61
        Me.GroupBoxIL2.TabStop = False
        Me.GroupBoxIL2.Text = "Inner Leak RS2"
        '
        'LabelHaderIL2
        '
        Me.LabelHaderIL2.AutoSize = True
        Me.LabelHaderIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHaderIL2.Location = New System.Drawing.Point(19, 40)
        Me.LabelHaderIL2.Name = "LabelHaderIL2"
        Me.LabelHaderIL2.Size = New System.Drawing.Size(153, 16)
        Me.LabelHaderIL2.TabIndex = 61
        Me.LabelHaderIL2.Text = "ULTIMA ACQUISIZIONE"
        '
        'LabelIDMIL2
        '
        Me.LabelIDMIL2.BackColor = System.Drawing.Color.White
        Me.LabelIDMIL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIDMIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIDMIL2.Location = New System.Drawing.Point(87, 141)
        Me.LabelIDMIL2.Name = "LabelIDMIL2"
        Me.LabelIDMIL2.Size = New System.Drawing.Size(97, 22)
        Me.LabelIDMIL2.TabIndex = 60
        Me.LabelIDMIL2.Text = "-------------------"
        Me.LabelIDMIL2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLDMIL2
        '
        Me.LabelLDMIL2.AutoSize = True
        Me.LabelLDMIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLDMIL2.Location = New System.Drawing.Point(6, 144)
        Me.LabelLDMIL2.Name = "LabelLDMIL2"
        Me.LabelLDMIL2.Size = New System.Drawing.Size(75, 16)
        Me.LabelLDMIL2.TabIndex = 59
        Me.LabelLDMIL2.Text = "Dimension:"
        '
        'LabelILKIL2
        '
        Me.LabelILKIL2.BackColor = System.Drawing.Color.White
        Me.LabelILKIL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelILKIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelILKIL2.Location = New System.Drawing.Point(149, 196)
        Me.LabelILKIL2.Name = "LabelILKIL2"
        Me.LabelILKIL2.Size = New System.Drawing.Size(35, 22)
        Me.LabelILKIL2.TabIndex = 58
        Me.LabelILKIL2.Text = "--"
        Me.LabelILKIL2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLLKIL2
        '
        Me.LabelLLKIL2.AutoSize = True
        Me.LabelLLKIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLLKIL2.Location = New System.Drawing.Point(98, 199)
        Me.LabelLLKIL2.Name = "LabelLLKIL2"
        Me.LabelLLKIL2.Size = New System.Drawing.Size(50, 16)
        Me.LabelLLKIL2.TabIndex = 57
        Me.LabelLLKIL2.Text = "I. Leak:"
        '
        'LabelIVMIL2
        '
        Me.LabelIVMIL2.BackColor = System.Drawing.Color.White
        Me.LabelIVMIL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIVMIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIVMIL2.Location = New System.Drawing.Point(58, 196)
        Me.LabelIVMIL2.Name = "LabelIVMIL2"
        Me.LabelIVMIL2.Size = New System.Drawing.Size(35, 22)
        Me.LabelIVMIL2.TabIndex = 56
        Me.LabelIVMIL2.Text = "--"
        Me.LabelIVMIL2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLVMIL2
        '
        Me.LabelLVMIL2.AutoSize = True
        Me.LabelLVMIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLVMIL2.Location = New System.Drawing.Point(3, 199)
        Me.LabelLVMIL2.Name = "LabelLVMIL2"
        Me.LabelLVMIL2.Size = New System.Drawing.Size(60, 16)
        Me.LabelLVMIL2.TabIndex = 55
        Me.LabelLVMIL2.Text = "Vacuum:"
        '
        'LabelIDWIL2
        '
        Me.LabelIDWIL2.BackColor = System.Drawing.Color.White
        Me.LabelIDWIL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIDWIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIDWIL2.Location = New System.Drawing.Point(149, 169)
        Me.LabelIDWIL2.Name = "LabelIDWIL2"
        Me.LabelIDWIL2.Size = New System.Drawing.Size(35, 22)
        Me.LabelIDWIL2.TabIndex = 54
        Me.LabelIDWIL2.Text = "--"
        Me.LabelIDWIL2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLDWIL2
        '
        Me.LabelLDWIL2.AutoSize = True
        Me.LabelLDWIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLDWIL2.Location = New System.Drawing.Point(97, 172)
        Me.LabelLDWIL2.Name = "LabelLDWIL2"
        Me.LabelLDWIL2.Size = New System.Drawing.Size(54, 16)
        Me.LabelLDWIL2.TabIndex = 53
        Me.LabelLDWIL2.Text = "Dim. W:"
        '
        'LabelIPNIL2
        '
        Me.LabelIPNIL2.BackColor = System.Drawing.Color.White
        Me.LabelIPNIL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIPNIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIPNIL2.Location = New System.Drawing.Point(72, 114)
        Me.LabelIPNIL2.Name = "LabelIPNIL2"
        Me.LabelIPNIL2.Size = New System.Drawing.Size(112, 22)
        Me.LabelIPNIL2.TabIndex = 52
        Me.LabelIPNIL2.Text = "-------------------"
        Me.LabelIPNIL2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLPNIL2
        '
        Me.LabelLPNIL2.AutoSize = True
        Me.LabelLPNIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLPNIL2.Location = New System.Drawing.Point(6, 117)
        Me.LabelLPNIL2.Name = "LabelLPNIL2"
        Me.LabelLPNIL2.Size = New System.Drawing.Size(66, 16)
        Me.LabelLPNIL2.TabIndex = 51
        Me.LabelLPNIL2.Text = "Part Num:"
        '
        'LabelISCIL2
        '
        Me.LabelISCIL2.BackColor = System.Drawing.Color.White
        Me.LabelISCIL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelISCIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelISCIL2.Location = New System.Drawing.Point(87, 222)
        Me.LabelISCIL2.Name = "LabelISCIL2"
        Me.LabelISCIL2.Size = New System.Drawing.Size(97, 22)
        Me.LabelISCIL2.TabIndex = 48
        Me.LabelISCIL2.Text = "-------------------"
        Me.LabelISCIL2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLSCIL2
        '
        Me.LabelLSCIL2.AutoSize = True
        Me.LabelLSCIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLSCIL2.Location = New System.Drawing.Point(6, 225)
        Me.LabelLSCIL2.Name = "LabelLSCIL2"
        Me.LabelLSCIL2.Size = New System.Drawing.Size(83, 16)
        Me.LabelLSCIL2.TabIndex = 47
        Me.LabelLSCIL2.Text = "Scrap Code:"
        '
        'LabelIDHIL2
        '
        Me.LabelIDHIL2.BackColor = System.Drawing.Color.White
        Me.LabelIDHIL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIDHIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIDHIL2.Location = New System.Drawing.Point(58, 169)
        Me.LabelIDHIL2.Name = "LabelIDHIL2"
        Me.LabelIDHIL2.Size = New System.Drawing.Size(35, 22)
        Me.LabelIDHIL2.TabIndex = 42
        Me.LabelIDHIL2.Text = "--"
        Me.LabelIDHIL2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLDHIL2
        '
        Me.LabelLDHIL2.AutoSize = True
        Me.LabelLDHIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLDHIL2.Location = New System.Drawing.Point(3, 172)
        Me.LabelLDHIL2.Name = "LabelLDHIL2"
        Me.LabelLDHIL2.Size = New System.Drawing.Size(51, 16)
        Me.LabelLDHIL2.TabIndex = 41
        Me.LabelLDHIL2.Text = "Dim. H:"
        '
        'LabelIQRIL2
        '
        Me.LabelIQRIL2.BackColor = System.Drawing.Color.White
        Me.LabelIQRIL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIQRIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIQRIL2.Location = New System.Drawing.Point(72, 87)
        Me.LabelIQRIL2.Name = "LabelIQRIL2"
        Me.LabelIQRIL2.Size = New System.Drawing.Size(112, 22)
        Me.LabelIQRIL2.TabIndex = 40
        Me.LabelIQRIL2.Text = "-------------------"
        Me.LabelIQRIL2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLQRIL2
        '
        Me.LabelLQRIL2.AutoSize = True
        Me.LabelLQRIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLQRIL2.Location = New System.Drawing.Point(6, 90)
        Me.LabelLQRIL2.Name = "LabelLQRIL2"
        Me.LabelLQRIL2.Size = New System.Drawing.Size(67, 16)
        Me.LabelLQRIL2.TabIndex = 39
        Me.LabelLQRIL2.Text = "QR Code:"
        '
        'LabelIDTIL2
        '
        Me.LabelIDTIL2.BackColor = System.Drawing.Color.White
        Me.LabelIDTIL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelIDTIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelIDTIL2.Location = New System.Drawing.Point(72, 60)
        Me.LabelIDTIL2.Name = "LabelIDTIL2"
        Me.LabelIDTIL2.Size = New System.Drawing.Size(112, 22)
        Me.LabelIDTIL2.TabIndex = 37
        Me.LabelIDTIL2.Text = "-------------------"
        Me.LabelIDTIL2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelLDTIL2
        '
        Me.LabelLDTIL2.AutoSize = True
        Me.LabelLDTIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLDTIL2.Location = New System.Drawing.Point(6, 63)
        Me.LabelLDTIL2.Name = "LabelLDTIL2"
        Me.LabelLDTIL2.Size = New System.Drawing.Size(65, 16)
        Me.LabelLDTIL2.TabIndex = 36
        Me.LabelLDTIL2.Text = "Data Ora:"
        '
        'LabelCMIL2
        '
        Me.LabelCMIL2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LabelCMIL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelCMIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCMIL2.Location = New System.Drawing.Point(115, 15)
        Me.LabelCMIL2.Name = "LabelCMIL2"
        Me.LabelCMIL2.Size = New System.Drawing.Size(69, 22)
        Me.LabelCMIL2.TabIndex = 35
        Me.LabelCMIL2.Text = "KO"
        Me.LabelCMIL2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelComIL2
        '
        Me.LabelComIL2.AutoSize = True
        Me.LabelComIL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelComIL2.Location = New System.Drawing.Point(6, 19)
        Me.LabelComIL2.Name = "LabelComIL2"
        Me.LabelComIL2.Size = New System.Drawing.Size(103, 16)
        Me.LabelComIL2.TabIndex = 35
        Me.LabelComIL2.Text = "Comunicazione:"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.GroupBoxIL2)
        Me.Controls.Add(Me.GroupBoxIL1)
        Me.Controls.Add(Me.GroupBoxCA2)
        Me.Controls.Add(Me.GroupBoxCA1)
        Me.Controls.Add(Me.LabelDTUPD)
        Me.Controls.Add(Me.LabelNAI)
        Me.Controls.Add(Me.LabelOPC)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LabelCONN)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Traceability Core Assy - Inner Leak"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBoxCA1.ResumeLayout(False)
        Me.GroupBoxCA1.PerformLayout()
        Me.GroupBoxCA2.ResumeLayout(False)
        Me.GroupBoxCA2.PerformLayout()
        Me.GroupBoxIL1.ResumeLayout(False)
        Me.GroupBoxIL1.PerformLayout()
        Me.GroupBoxIL2.ResumeLayout(False)
        Me.GroupBoxIL2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
