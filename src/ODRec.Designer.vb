Partial Class ODRec
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ODRec))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.SetStart = New System.Windows.Forms.Button()
        Me.SetStop = New System.Windows.Forms.Button()
        Me.OpenVideo = New System.Windows.Forms.Button()
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.SaveDB = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LoadModel = New System.Windows.Forms.Button()
        Me.SaveModel = New System.Windows.Forms.Button()
        Me.ValidateBehavior = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PanelF9 = New System.Windows.Forms.Panel()
        Me.PanelF8 = New System.Windows.Forms.Panel()
        Me.PanelF7 = New System.Windows.Forms.Panel()
        Me.PanelF6 = New System.Windows.Forms.Panel()
        Me.PanelF5 = New System.Windows.Forms.Panel()
        Me.PanelF4 = New System.Windows.Forms.Panel()
        Me.PanelF3 = New System.Windows.Forms.Panel()
        Me.PanelF2 = New System.Windows.Forms.Panel()
        Me.PanelF1 = New System.Windows.Forms.Panel()
        Me.CheckBoxF9 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxF8 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxF7 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxF6 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxF5 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxF4 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxF3 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxF2 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxF1 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxF9 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxF8 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxF7 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxF6 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxF5 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxF4 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxF3 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxF2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxF1 = New System.Windows.Forms.TextBox()
        Me.LastEventLbl = New System.Windows.Forms.Label()
        Me.LastAction = New System.Windows.Forms.Label()
        Me.cmd_prev = New System.Windows.Forms.Button()
        Me.cmd_next = New System.Windows.Forms.Button()
        Me.MuteCB = New System.Windows.Forms.CheckBox()
        Me.cmd_play = New System.Windows.Forms.Button()
        Me.CurTime = New System.Windows.Forms.Label()
        Me.TrackBarPlay = New System.Windows.Forms.TrackBar()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Soft = New System.Windows.Forms.Label()
        Me.URLProject = New System.Windows.Forms.LinkLabel()
        Me.SaveBitmap = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TimeFrmtmm = New System.Windows.Forms.CheckBox()
        Me.TimeFrmtHH = New System.Windows.Forms.CheckBox()
        Me.SaveTable = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimePlus = New System.Windows.Forms.Button()
        Me.TimeMinus = New System.Windows.Forms.Button()
        Me.SaveFileDialog3 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.LogoBox = New System.Windows.Forms.PictureBox()
        Me.SpeedCB = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.TrackBarPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Video Files | *.avi; *.mpg; *.m2t; *.wmv; *.vob; *.mkv; *.flv| Audio Files|*.mp3" & _
            ";*.mp4;*.wav;*.wma"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ResetButton)
        Me.GroupBox1.Controls.Add(Me.SetStart)
        Me.GroupBox1.Controls.Add(Me.SetStop)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 379)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(289, 50)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Step 3: Set your time sequence"
        '
        'ResetButton
        '
        Me.ResetButton.Enabled = False
        Me.ResetButton.Location = New System.Drawing.Point(228, 19)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(47, 23)
        Me.ResetButton.TabIndex = 3
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'SetStart
        '
        Me.SetStart.Enabled = False
        Me.SetStart.Location = New System.Drawing.Point(9, 19)
        Me.SetStart.Name = "SetStart"
        Me.SetStart.Size = New System.Drawing.Size(104, 23)
        Me.SetStart.TabIndex = 2
        Me.SetStart.UseVisualStyleBackColor = True
        '
        'SetStop
        '
        Me.SetStop.Enabled = False
        Me.SetStop.Location = New System.Drawing.Point(119, 19)
        Me.SetStop.Name = "SetStop"
        Me.SetStop.Size = New System.Drawing.Size(105, 23)
        Me.SetStop.TabIndex = 1
        Me.SetStop.UseVisualStyleBackColor = True
        '
        'OpenVideo
        '
        Me.OpenVideo.Location = New System.Drawing.Point(206, 16)
        Me.OpenVideo.Name = "OpenVideo"
        Me.OpenVideo.Size = New System.Drawing.Size(75, 23)
        Me.OpenVideo.TabIndex = 0
        Me.OpenVideo.Text = "Search"
        Me.OpenVideo.UseVisualStyleBackColor = True
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(313, 18)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(636, 477)
        Me.AxWindowsMediaPlayer1.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.OpenVideo)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(289, 49)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Step 1: Load your media file"
        '
        'SaveDB
        '
        Me.SaveDB.Enabled = False
        Me.SaveDB.Location = New System.Drawing.Point(113, 29)
        Me.SaveDB.Name = "SaveDB"
        Me.SaveDB.Size = New System.Drawing.Size(76, 23)
        Me.SaveDB.TabIndex = 0
        Me.SaveDB.Text = "Save DB file"
        Me.SaveDB.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "csv"
        Me.SaveFileDialog1.Filter = "Data Files | *.csv"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LoadModel)
        Me.GroupBox3.Controls.Add(Me.SaveModel)
        Me.GroupBox3.Controls.Add(Me.ValidateBehavior)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.PanelF9)
        Me.GroupBox3.Controls.Add(Me.PanelF8)
        Me.GroupBox3.Controls.Add(Me.PanelF7)
        Me.GroupBox3.Controls.Add(Me.PanelF6)
        Me.GroupBox3.Controls.Add(Me.PanelF5)
        Me.GroupBox3.Controls.Add(Me.PanelF4)
        Me.GroupBox3.Controls.Add(Me.PanelF3)
        Me.GroupBox3.Controls.Add(Me.PanelF2)
        Me.GroupBox3.Controls.Add(Me.PanelF1)
        Me.GroupBox3.Controls.Add(Me.CheckBoxF9)
        Me.GroupBox3.Controls.Add(Me.CheckBoxF8)
        Me.GroupBox3.Controls.Add(Me.CheckBoxF7)
        Me.GroupBox3.Controls.Add(Me.CheckBoxF6)
        Me.GroupBox3.Controls.Add(Me.CheckBoxF5)
        Me.GroupBox3.Controls.Add(Me.CheckBoxF4)
        Me.GroupBox3.Controls.Add(Me.CheckBoxF3)
        Me.GroupBox3.Controls.Add(Me.CheckBoxF2)
        Me.GroupBox3.Controls.Add(Me.CheckBoxF1)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.TextBoxF9)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.TextBoxF8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.TextBoxF7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.TextBoxF6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.TextBoxF5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.TextBoxF4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.TextBoxF3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.TextBoxF2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.TextBoxF1)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 67)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(290, 306)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Step 2: Key attribution"
        '
        'LoadModel
        '
        Me.LoadModel.Enabled = False
        Me.LoadModel.Location = New System.Drawing.Point(103, 275)
        Me.LoadModel.Name = "LoadModel"
        Me.LoadModel.Size = New System.Drawing.Size(70, 23)
        Me.LoadModel.TabIndex = 71
        Me.LoadModel.Text = "Load model"
        Me.LoadModel.UseVisualStyleBackColor = True
        '
        'SaveModel
        '
        Me.SaveModel.Enabled = False
        Me.SaveModel.Location = New System.Drawing.Point(6, 275)
        Me.SaveModel.Name = "SaveModel"
        Me.SaveModel.Size = New System.Drawing.Size(91, 23)
        Me.SaveModel.TabIndex = 70
        Me.SaveModel.Text = "Save as model"
        Me.SaveModel.UseVisualStyleBackColor = True
        '
        'ValidateBehavior
        '
        Me.ValidateBehavior.Enabled = False
        Me.ValidateBehavior.Location = New System.Drawing.Point(216, 275)
        Me.ValidateBehavior.Name = "ValidateBehavior"
        Me.ValidateBehavior.Size = New System.Drawing.Size(67, 23)
        Me.ValidateBehavior.TabIndex = 69
        Me.ValidateBehavior.Text = "Validate"
        Me.ValidateBehavior.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(244, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(31, 13)
        Me.Label17.TabIndex = 68
        Me.Label17.Text = "Color"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(154, 19)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(67, 13)
        Me.Label16.TabIndex = 67
        Me.Label16.Text = "Capture type"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(55, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 13)
        Me.Label15.TabIndex = 66
        Me.Label15.Text = "Behaviour"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(25, 13)
        Me.Label14.TabIndex = 65
        Me.Label14.Text = "Key"
        '
        'PanelF9
        '
        Me.PanelF9.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.PanelF9.Enabled = False
        Me.PanelF9.Location = New System.Drawing.Point(248, 244)
        Me.PanelF9.Name = "PanelF9"
        Me.PanelF9.Size = New System.Drawing.Size(22, 19)
        Me.PanelF9.TabIndex = 62
        '
        'PanelF8
        '
        Me.PanelF8.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PanelF8.Enabled = False
        Me.PanelF8.Location = New System.Drawing.Point(248, 218)
        Me.PanelF8.Name = "PanelF8"
        Me.PanelF8.Size = New System.Drawing.Size(22, 19)
        Me.PanelF8.TabIndex = 62
        '
        'PanelF7
        '
        Me.PanelF7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.PanelF7.Enabled = False
        Me.PanelF7.Location = New System.Drawing.Point(248, 192)
        Me.PanelF7.Name = "PanelF7"
        Me.PanelF7.Size = New System.Drawing.Size(22, 19)
        Me.PanelF7.TabIndex = 62
        '
        'PanelF6
        '
        Me.PanelF6.BackColor = System.Drawing.Color.Gray
        Me.PanelF6.Enabled = False
        Me.PanelF6.Location = New System.Drawing.Point(248, 166)
        Me.PanelF6.Name = "PanelF6"
        Me.PanelF6.Size = New System.Drawing.Size(22, 19)
        Me.PanelF6.TabIndex = 64
        '
        'PanelF5
        '
        Me.PanelF5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PanelF5.Enabled = False
        Me.PanelF5.Location = New System.Drawing.Point(248, 139)
        Me.PanelF5.Name = "PanelF5"
        Me.PanelF5.Size = New System.Drawing.Size(22, 19)
        Me.PanelF5.TabIndex = 62
        '
        'PanelF4
        '
        Me.PanelF4.BackColor = System.Drawing.Color.Yellow
        Me.PanelF4.Enabled = False
        Me.PanelF4.Location = New System.Drawing.Point(248, 114)
        Me.PanelF4.Name = "PanelF4"
        Me.PanelF4.Size = New System.Drawing.Size(22, 19)
        Me.PanelF4.TabIndex = 63
        '
        'PanelF3
        '
        Me.PanelF3.BackColor = System.Drawing.Color.Lime
        Me.PanelF3.Enabled = False
        Me.PanelF3.Location = New System.Drawing.Point(248, 88)
        Me.PanelF3.Name = "PanelF3"
        Me.PanelF3.Size = New System.Drawing.Size(22, 19)
        Me.PanelF3.TabIndex = 62
        '
        'PanelF2
        '
        Me.PanelF2.BackColor = System.Drawing.Color.Blue
        Me.PanelF2.Enabled = False
        Me.PanelF2.Location = New System.Drawing.Point(248, 62)
        Me.PanelF2.Name = "PanelF2"
        Me.PanelF2.Size = New System.Drawing.Size(22, 19)
        Me.PanelF2.TabIndex = 61
        '
        'PanelF1
        '
        Me.PanelF1.BackColor = System.Drawing.Color.Red
        Me.PanelF1.Enabled = False
        Me.PanelF1.Location = New System.Drawing.Point(248, 37)
        Me.PanelF1.Name = "PanelF1"
        Me.PanelF1.Size = New System.Drawing.Size(22, 19)
        Me.PanelF1.TabIndex = 60
        '
        'CheckBoxF9
        '
        Me.CheckBoxF9.AutoSize = True
        Me.CheckBoxF9.Enabled = False
        Me.CheckBoxF9.Location = New System.Drawing.Point(161, 247)
        Me.CheckBoxF9.Name = "CheckBoxF9"
        Me.CheckBoxF9.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxF9.TabIndex = 29
        Me.CheckBoxF9.Text = "Period"
        Me.CheckBoxF9.UseVisualStyleBackColor = True
        '
        'CheckBoxF8
        '
        Me.CheckBoxF8.AutoSize = True
        Me.CheckBoxF8.Enabled = False
        Me.CheckBoxF8.Location = New System.Drawing.Point(161, 221)
        Me.CheckBoxF8.Name = "CheckBoxF8"
        Me.CheckBoxF8.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxF8.TabIndex = 28
        Me.CheckBoxF8.Text = "Period"
        Me.CheckBoxF8.UseVisualStyleBackColor = True
        '
        'CheckBoxF7
        '
        Me.CheckBoxF7.AutoSize = True
        Me.CheckBoxF7.Enabled = False
        Me.CheckBoxF7.Location = New System.Drawing.Point(161, 195)
        Me.CheckBoxF7.Name = "CheckBoxF7"
        Me.CheckBoxF7.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxF7.TabIndex = 27
        Me.CheckBoxF7.Text = "Period"
        Me.CheckBoxF7.UseVisualStyleBackColor = True
        '
        'CheckBoxF6
        '
        Me.CheckBoxF6.AutoSize = True
        Me.CheckBoxF6.Enabled = False
        Me.CheckBoxF6.Location = New System.Drawing.Point(161, 169)
        Me.CheckBoxF6.Name = "CheckBoxF6"
        Me.CheckBoxF6.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxF6.TabIndex = 26
        Me.CheckBoxF6.Text = "Period"
        Me.CheckBoxF6.UseVisualStyleBackColor = True
        '
        'CheckBoxF5
        '
        Me.CheckBoxF5.AutoSize = True
        Me.CheckBoxF5.Enabled = False
        Me.CheckBoxF5.Location = New System.Drawing.Point(161, 143)
        Me.CheckBoxF5.Name = "CheckBoxF5"
        Me.CheckBoxF5.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxF5.TabIndex = 25
        Me.CheckBoxF5.Text = "Period"
        Me.CheckBoxF5.UseVisualStyleBackColor = True
        '
        'CheckBoxF4
        '
        Me.CheckBoxF4.AutoSize = True
        Me.CheckBoxF4.Enabled = False
        Me.CheckBoxF4.Location = New System.Drawing.Point(161, 117)
        Me.CheckBoxF4.Name = "CheckBoxF4"
        Me.CheckBoxF4.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxF4.TabIndex = 24
        Me.CheckBoxF4.Text = "Period"
        Me.CheckBoxF4.UseVisualStyleBackColor = True
        '
        'CheckBoxF3
        '
        Me.CheckBoxF3.AutoSize = True
        Me.CheckBoxF3.Enabled = False
        Me.CheckBoxF3.Location = New System.Drawing.Point(161, 91)
        Me.CheckBoxF3.Name = "CheckBoxF3"
        Me.CheckBoxF3.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxF3.TabIndex = 23
        Me.CheckBoxF3.Text = "Period"
        Me.CheckBoxF3.UseVisualStyleBackColor = True
        '
        'CheckBoxF2
        '
        Me.CheckBoxF2.AutoSize = True
        Me.CheckBoxF2.Enabled = False
        Me.CheckBoxF2.Location = New System.Drawing.Point(161, 65)
        Me.CheckBoxF2.Name = "CheckBoxF2"
        Me.CheckBoxF2.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxF2.TabIndex = 22
        Me.CheckBoxF2.Text = "Period"
        Me.CheckBoxF2.UseVisualStyleBackColor = True
        '
        'CheckBoxF1
        '
        Me.CheckBoxF1.AutoSize = True
        Me.CheckBoxF1.Enabled = False
        Me.CheckBoxF1.Location = New System.Drawing.Point(161, 39)
        Me.CheckBoxF1.Name = "CheckBoxF1"
        Me.CheckBoxF1.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxF1.TabIndex = 21
        Me.CheckBoxF1.Text = "Period"
        Me.CheckBoxF1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 247)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(19, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "F9"
        '
        'TextBoxF9
        '
        Me.TextBoxF9.Enabled = False
        Me.TextBoxF9.Location = New System.Drawing.Point(44, 244)
        Me.TextBoxF9.Name = "TextBoxF9"
        Me.TextBoxF9.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxF9.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 221)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(19, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "F8"
        '
        'TextBoxF8
        '
        Me.TextBoxF8.Enabled = False
        Me.TextBoxF8.Location = New System.Drawing.Point(44, 218)
        Me.TextBoxF8.Name = "TextBoxF8"
        Me.TextBoxF8.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxF8.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 195)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(19, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "F7"
        '
        'TextBoxF7
        '
        Me.TextBoxF7.Enabled = False
        Me.TextBoxF7.Location = New System.Drawing.Point(44, 192)
        Me.TextBoxF7.Name = "TextBoxF7"
        Me.TextBoxF7.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxF7.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 169)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "F6"
        '
        'TextBoxF6
        '
        Me.TextBoxF6.Enabled = False
        Me.TextBoxF6.Location = New System.Drawing.Point(44, 166)
        Me.TextBoxF6.Name = "TextBoxF6"
        Me.TextBoxF6.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxF6.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 143)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(19, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "F5"
        '
        'TextBoxF5
        '
        Me.TextBoxF5.Enabled = False
        Me.TextBoxF5.Location = New System.Drawing.Point(44, 140)
        Me.TextBoxF5.Name = "TextBoxF5"
        Me.TextBoxF5.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxF5.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "F4"
        '
        'TextBoxF4
        '
        Me.TextBoxF4.Enabled = False
        Me.TextBoxF4.Location = New System.Drawing.Point(44, 114)
        Me.TextBoxF4.Name = "TextBoxF4"
        Me.TextBoxF4.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxF4.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "F3"
        '
        'TextBoxF3
        '
        Me.TextBoxF3.Enabled = False
        Me.TextBoxF3.Location = New System.Drawing.Point(44, 88)
        Me.TextBoxF3.Name = "TextBoxF3"
        Me.TextBoxF3.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxF3.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "F2"
        '
        'TextBoxF2
        '
        Me.TextBoxF2.Enabled = False
        Me.TextBoxF2.Location = New System.Drawing.Point(44, 62)
        Me.TextBoxF2.Name = "TextBoxF2"
        Me.TextBoxF2.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxF2.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(19, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "F1"
        '
        'TextBoxF1
        '
        Me.TextBoxF1.Enabled = False
        Me.TextBoxF1.Location = New System.Drawing.Point(44, 36)
        Me.TextBoxF1.Name = "TextBoxF1"
        Me.TextBoxF1.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxF1.TabIndex = 0
        '
        'LastEventLbl
        '
        Me.LastEventLbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LastEventLbl.AutoSize = True
        Me.LastEventLbl.Location = New System.Drawing.Point(578, 551)
        Me.LastEventLbl.Name = "LastEventLbl"
        Me.LastEventLbl.Size = New System.Drawing.Size(60, 13)
        Me.LastEventLbl.TabIndex = 70
        Me.LastEventLbl.Text = "Last event:"
        '
        'LastAction
        '
        Me.LastAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LastAction.AutoSize = True
        Me.LastAction.Location = New System.Drawing.Point(644, 551)
        Me.LastAction.Name = "LastAction"
        Me.LastAction.Size = New System.Drawing.Size(10, 13)
        Me.LastAction.TabIndex = 0
        Me.LastAction.Text = "-"
        '
        'cmd_prev
        '
        Me.cmd_prev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_prev.Enabled = False
        Me.cmd_prev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_prev.Location = New System.Drawing.Point(313, 535)
        Me.cmd_prev.Name = "cmd_prev"
        Me.cmd_prev.Size = New System.Drawing.Size(35, 23)
        Me.cmd_prev.TabIndex = 27
        Me.cmd_prev.Text = "|<"
        Me.cmd_prev.UseVisualStyleBackColor = True
        '
        'cmd_next
        '
        Me.cmd_next.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_next.Enabled = False
        Me.cmd_next.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_next.Location = New System.Drawing.Point(460, 535)
        Me.cmd_next.Name = "cmd_next"
        Me.cmd_next.Size = New System.Drawing.Size(35, 23)
        Me.cmd_next.TabIndex = 25
        Me.cmd_next.Text = ">|"
        Me.cmd_next.UseVisualStyleBackColor = True
        '
        'MuteCB
        '
        Me.MuteCB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MuteCB.AutoSize = True
        Me.MuteCB.Enabled = False
        Me.MuteCB.Location = New System.Drawing.Point(501, 539)
        Me.MuteCB.Name = "MuteCB"
        Me.MuteCB.Size = New System.Drawing.Size(82, 17)
        Me.MuteCB.TabIndex = 21
        Me.MuteCB.Text = "Mute sound"
        Me.MuteCB.UseVisualStyleBackColor = True
        '
        'cmd_play
        '
        Me.cmd_play.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_play.Enabled = False
        Me.cmd_play.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_play.Location = New System.Drawing.Point(418, 535)
        Me.cmd_play.Name = "cmd_play"
        Me.cmd_play.Size = New System.Drawing.Size(36, 23)
        Me.cmd_play.TabIndex = 22
        Me.cmd_play.Text = ">"
        Me.cmd_play.UseVisualStyleBackColor = True
        '
        'CurTime
        '
        Me.CurTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CurTime.AutoSize = True
        Me.CurTime.BackColor = System.Drawing.SystemColors.Control
        Me.CurTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurTime.ForeColor = System.Drawing.Color.Black
        Me.CurTime.Location = New System.Drawing.Point(778, 534)
        Me.CurTime.Name = "CurTime"
        Me.CurTime.Size = New System.Drawing.Size(171, 13)
        Me.CurTime.TabIndex = 12
        Me.CurTime.Text = "00:00:00.000 / 00:00:00.000"
        '
        'TrackBarPlay
        '
        Me.TrackBarPlay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackBarPlay.Enabled = False
        Me.TrackBarPlay.Location = New System.Drawing.Point(327, 497)
        Me.TrackBarPlay.Maximum = 3
        Me.TrackBarPlay.Name = "TrackBarPlay"
        Me.TrackBarPlay.Size = New System.Drawing.Size(608, 45)
        Me.TrackBarPlay.TabIndex = 7
        Me.TrackBarPlay.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.Soft)
        Me.GroupBox5.Controls.Add(Me.URLProject)
        Me.GroupBox5.Location = New System.Drawing.Point(11, 502)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(290, 56)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "About"
        '
        'Soft
        '
        Me.Soft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Soft.AutoSize = True
        Me.Soft.Location = New System.Drawing.Point(97, 15)
        Me.Soft.Name = "Soft"
        Me.Soft.Size = New System.Drawing.Size(190, 13)
        Me.Soft.TabIndex = 3
        Me.Soft.Text = "ODRec v1.00 beta 5 by John DOE"
        '
        'URLProject
        '
        Me.URLProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.URLProject.AutoSize = True
        Me.URLProject.Location = New System.Drawing.Point(145, 33)
        Me.URLProject.Name = "URLProject"
        Me.URLProject.Size = New System.Drawing.Size(142, 13)
        Me.URLProject.TabIndex = 0
        Me.URLProject.TabStop = True
        Me.URLProject.Text = "http://odrec.example"
        '
        'SaveBitmap
        '
        Me.SaveBitmap.Enabled = False
        Me.SaveBitmap.Location = New System.Drawing.Point(6, 29)
        Me.SaveBitmap.Name = "SaveBitmap"
        Me.SaveBitmap.Size = New System.Drawing.Size(91, 23)
        Me.SaveBitmap.TabIndex = 1
        Me.SaveBitmap.Text = "Save Bitmap Graph"
        Me.SaveBitmap.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TimeFrmtmm)
        Me.GroupBox6.Controls.Add(Me.TimeFrmtHH)
        Me.GroupBox6.Controls.Add(Me.SaveTable)
        Me.GroupBox6.Controls.Add(Me.SaveDB)
        Me.GroupBox6.Controls.Add(Me.SaveBitmap)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 435)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(289, 61)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Step 4: Save your Job!"
        '
        'TimeFrmtmm
        '
        Me.TimeFrmtmm.AutoSize = True
        Me.TimeFrmtmm.Checked = True
        Me.TimeFrmtmm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TimeFrmtmm.Enabled = False
        Me.TimeFrmtmm.Location = New System.Drawing.Point(210, 10)
        Me.TimeFrmtmm.Name = "TimeFrmtmm"
        Me.TimeFrmtmm.Size = New System.Drawing.Size(76, 17)
        Me.TimeFrmtmm.TabIndex = 4
        Me.TimeFrmtmm.Text = "mm:ss.hhh"
        Me.TimeFrmtmm.UseVisualStyleBackColor = True
        '
        'TimeFrmtHH
        '
        Me.TimeFrmtHH.AutoSize = True
        Me.TimeFrmtHH.Enabled = False
        Me.TimeFrmtHH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeFrmtHH.Location = New System.Drawing.Point(129, 10)
        Me.TimeFrmtHH.Name = "TimeFrmtHH"
        Me.TimeFrmtHH.Size = New System.Drawing.Size(74, 17)
        Me.TimeFrmtHH.TabIndex = 3
        Me.TimeFrmtHH.Text = "HH:mm:ss"
        Me.TimeFrmtHH.UseVisualStyleBackColor = True
        '
        'SaveTable
        '
        Me.SaveTable.Enabled = False
        Me.SaveTable.Location = New System.Drawing.Point(207, 29)
        Me.SaveTable.Name = "SaveTable"
        Me.SaveTable.Size = New System.Drawing.Size(75, 23)
        Me.SaveTable.TabIndex = 2
        Me.SaveTable.Text = "Save Table File"
        Me.SaveTable.UseVisualStyleBackColor = True
        '
        'SaveFileDialog2
        '
        Me.SaveFileDialog2.DefaultExt = "bmp"
        Me.SaveFileDialog2.Filter = "Bitmap files (*.bmp) | *.bmp"
        '
        'TimePlus
        '
        Me.TimePlus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TimePlus.Enabled = False
        Me.TimePlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimePlus.Location = New System.Drawing.Point(931, 497)
        Me.TimePlus.Name = "TimePlus"
        Me.TimePlus.Size = New System.Drawing.Size(18, 27)
        Me.TimePlus.TabIndex = 28
        Me.TimePlus.Text = "+"
        Me.TimePlus.UseVisualStyleBackColor = True
        '
        'TimeMinus
        '
        Me.TimeMinus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TimeMinus.Enabled = False
        Me.TimeMinus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeMinus.Location = New System.Drawing.Point(313, 497)
        Me.TimeMinus.Name = "TimeMinus"
        Me.TimeMinus.Size = New System.Drawing.Size(18, 27)
        Me.TimeMinus.TabIndex = 29
        Me.TimeMinus.Text = "-"
        Me.TimeMinus.UseVisualStyleBackColor = True
        '
        'SaveFileDialog3
        '
        Me.SaveFileDialog3.DefaultExt = "odr"
        Me.SaveFileDialog3.Filter = "ODRec model (.*odr)| *.odr"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.Filter = "ODRec model (.*odr)| *.odr"
        '
        'LogoBox
        '
        Me.LogoBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LogoBox.BackColor = System.Drawing.Color.White
        Me.LogoBox.Image = CType(resources.GetObject("LogoBox.Image"), System.Drawing.Image)
        Me.LogoBox.Location = New System.Drawing.Point(313, 18)
        Me.LogoBox.Name = "LogoBox"
        Me.LogoBox.Size = New System.Drawing.Size(636, 477)
        Me.LogoBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.LogoBox.TabIndex = 72
        Me.LogoBox.TabStop = False
        '
        'SpeedCB
        '
        Me.SpeedCB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SpeedCB.Enabled = False
        Me.SpeedCB.FormattingEnabled = True
        Me.SpeedCB.Items.AddRange(New Object() {"0.1x", "0.5x", "1x", "2x", "4x", "8x"})
        Me.SpeedCB.Location = New System.Drawing.Point(354, 537)
        Me.SpeedCB.Name = "SpeedCB"
        Me.SpeedCB.Size = New System.Drawing.Size(42, 21)
        Me.SpeedCB.TabIndex = 75
        '
        'ODRec
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(960, 568)
        Me.Controls.Add(Me.SpeedCB)
        Me.Controls.Add(Me.LogoBox)
        Me.Controls.Add(Me.LastAction)
        Me.Controls.Add(Me.LastEventLbl)
        Me.Controls.Add(Me.TimeMinus)
        Me.Controls.Add(Me.TimePlus)
        Me.Controls.Add(Me.MuteCB)
        Me.Controls.Add(Me.cmd_next)
        Me.Controls.Add(Me.cmd_prev)
        Me.Controls.Add(Me.CurTime)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.cmd_play)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.TrackBarPlay)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "ODRec"
        Me.Text = "Observational Data Recorder v1.00 beta 5"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.TrackBarPlay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
