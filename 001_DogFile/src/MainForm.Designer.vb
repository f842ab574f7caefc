Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainPanel = New System.Windows.Forms.Panel()
        Me.SmallLogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DogNameLabel = New System.Windows.Forms.Label()
        Me.DogNameDisplayLabel = New System.Windows.Forms.Label()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.DateDisplayLabel = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.DogSelectComboBox = New System.Windows.Forms.ComboBox()
        Me.HomeButton = New System.Windows.Forms.Button()
        Me.DetailsButton = New System.Windows.Forms.Button()
        Me.MedButton = New System.Windows.Forms.Button()
        Me.TrainButton = New System.Windows.Forms.Button()
        Me.NotesButton = New System.Windows.Forms.Button()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.ChangePictureButton = New System.Windows.Forms.Button()
        Me.AboutButton = New System.Windows.Forms.Button()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.StartPanel = New System.Windows.Forms.Panel()
        Me.DogPictureBox = New System.Windows.Forms.PictureBox()
        Me.DetailsPanel = New System.Windows.Forms.Panel()
        Me.DPanel = New System.Windows.Forms.Panel()
        Me.DPanel2 = New System.Windows.Forms.Panel()
        Me.DDogPictureBox = New System.Windows.Forms.PictureBox()
        Me.DButton1 = New System.Windows.Forms.Button()
        Me.DButton2 = New System.Windows.Forms.Button()
        Me.DPrintButton = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.DInput1 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.DInput2 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.DInput3 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.DInput4 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.DInput5 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.DInput6 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.DInput7 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DInput8 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.DInput9 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.DInput10 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.DInput11 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.DInput12 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.DInput13 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.DInput14 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.DInput15 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.DInput16 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.DInput17 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.DInput19 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.DInput20 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.DInput21 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.DInput22 = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.DInput23 = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.DInput24 = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.DInput25 = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.DInput26 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DInput27 = New System.Windows.Forms.TextBox()
        Me.MedPanel = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MedDateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MedVetTextBox1 = New System.Windows.Forms.TextBox()
        Me.MedRemoveButton1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MedDetailsTextBox1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.MedMedicationsTextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.MedDateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MedVetTextBox2 = New System.Windows.Forms.TextBox()
        Me.MedRemoveButton2 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MedDetailsTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.MedMedicationsTextBox2 = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.MedDateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.MedVetTextBox3 = New System.Windows.Forms.TextBox()
        Me.MedRemoveButton3 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.MedDetailsTextBox3 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.MedMedicationsTextBox3 = New System.Windows.Forms.TextBox()
        Me.MedPrevButton = New System.Windows.Forms.Button()
        Me.MedNextButton = New System.Windows.Forms.Button()
        Me.MedAddButton = New System.Windows.Forms.Button()
        Me.MedPrintButton = New System.Windows.Forms.Button()
        Me.MedRecordCountLabel = New System.Windows.Forms.Label()
        Me.TrainPanel = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TrainDateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TrainSessionTextBox1 = New System.Windows.Forms.TextBox()
        Me.TrainRemoveButton1 = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TrainCommandsTextBox1 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TrainNotesTextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TrainDateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TrainSessionTextBox2 = New System.Windows.Forms.TextBox()
        Me.TrainRemoveButton2 = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TrainCommandsTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TrainNotesTextBox2 = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TrainDateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TrainSessionTextBox3 = New System.Windows.Forms.TextBox()
        Me.TrainRemoveButton3 = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TrainCommandsTextBox3 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TrainNotesTextBox3 = New System.Windows.Forms.TextBox()
        Me.TrainPrevButton = New System.Windows.Forms.Button()
        Me.TrainNextButton = New System.Windows.Forms.Button()
        Me.TrainAddButton = New System.Windows.Forms.Button()
        Me.TrainPrintButton = New System.Windows.Forms.Button()
        Me.RecordCountLabel = New System.Windows.Forms.Label()
        Me.NotesPanel = New System.Windows.Forms.Panel()
        Me.Notes = New System.Windows.Forms.RichTextBox()
        Me.BannerBox1 = New System.Windows.Forms.PictureBox()
        Me.CompanyLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.FooterLabel = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MainPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.StartPanel.SuspendLayout()
        Me.DetailsPanel.SuspendLayout()
        Me.DPanel.SuspendLayout()
        Me.DPanel2.SuspendLayout()
        Me.MedPanel.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TrainPanel.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.NotesPanel.SuspendLayout()
        CType(Me.SmallLogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DogPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DDogPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BannerBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainPanel
        '
        Me.MainPanel.BackgroundImage = My.Resources.Resources.back2
        Me.MainPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainPanel.Controls.Add(Me.FooterLabel)
        Me.MainPanel.Controls.Add(Me.CompanyLinkLabel)
        Me.MainPanel.Controls.Add(Me.BannerBox1)
        Me.MainPanel.Controls.Add(Me.NotesPanel)
        Me.MainPanel.Controls.Add(Me.TrainPanel)
        Me.MainPanel.Controls.Add(Me.MedPanel)
        Me.MainPanel.Controls.Add(Me.DetailsPanel)
        Me.MainPanel.Controls.Add(Me.StartPanel)
        Me.MainPanel.Controls.Add(Me.ExitButton)
        Me.MainPanel.Controls.Add(Me.AboutButton)
        Me.MainPanel.Controls.Add(Me.ChangePictureButton)
        Me.MainPanel.Controls.Add(Me.DeleteButton)
        Me.MainPanel.Controls.Add(Me.AddButton)
        Me.MainPanel.Controls.Add(Me.NotesButton)
        Me.MainPanel.Controls.Add(Me.TrainButton)
        Me.MainPanel.Controls.Add(Me.MedButton)
        Me.MainPanel.Controls.Add(Me.DetailsButton)
        Me.MainPanel.Controls.Add(Me.HomeButton)
        Me.MainPanel.Controls.Add(Me.DogSelectComboBox)
        Me.MainPanel.Controls.Add(Me.PictureBox2)
        Me.MainPanel.Controls.Add(Me.Panel1)
        Me.MainPanel.Controls.Add(Me.SmallLogoPictureBox)
        Me.MainPanel.Location = New System.Drawing.Point(0, 0)
        Me.MainPanel.Name = "MainPanel"
        Me.MainPanel.Size = New System.Drawing.Size(800, 640)
        Me.MainPanel.TabIndex = 0
        '
        'SmallLogoPictureBox
        '
        Me.SmallLogoPictureBox.BackColor = System.Drawing.Color.Transparent
        Me.SmallLogoPictureBox.Image = My.Resources.Resources.smalllogo
        Me.SmallLogoPictureBox.Location = New System.Drawing.Point(10, 8)
        Me.SmallLogoPictureBox.Name = "SmallLogoPictureBox"
        Me.SmallLogoPictureBox.Size = New System.Drawing.Size(200, 64)
        Me.SmallLogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.SmallLogoPictureBox.TabIndex = 0
        Me.SmallLogoPictureBox.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.DateDisplayLabel)
        Me.Panel1.Controls.Add(Me.DateLabel)
        Me.Panel1.Controls.Add(Me.DogNameDisplayLabel)
        Me.Panel1.Controls.Add(Me.DogNameLabel)
        Me.Panel1.Location = New System.Drawing.Point(220, 8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(570, 64)
        Me.Panel1.TabIndex = 1
        '
        'DogNameLabel
        '
        Me.DogNameLabel.AutoSize = True
        Me.DogNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.DogNameLabel.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DogNameLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DogNameLabel.Location = New System.Drawing.Point(10, 10)
        Me.DogNameLabel.Name = "DogNameLabel"
        Me.DogNameLabel.Size = New System.Drawing.Size(100, 17)
        Me.DogNameLabel.TabIndex = 0
        Me.DogNameLabel.Text = "Current Dog:"
        '
        'DogNameDisplayLabel
        '
        Me.DogNameDisplayLabel.BackColor = System.Drawing.Color.Transparent
        Me.DogNameDisplayLabel.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DogNameDisplayLabel.Location = New System.Drawing.Point(120, 8)
        Me.DogNameDisplayLabel.Name = "DogNameDisplayLabel"
        Me.DogNameDisplayLabel.Size = New System.Drawing.Size(300, 22)
        Me.DogNameDisplayLabel.TabIndex = 1
        Me.DogNameDisplayLabel.Text = "None Selected"
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.BackColor = System.Drawing.Color.Transparent
        Me.DateLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DateLabel.Location = New System.Drawing.Point(10, 38)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(45, 17)
        Me.DateLabel.TabIndex = 2
        Me.DateLabel.Text = "Date:"
        '
        'DateDisplayLabel
        '
        Me.DateDisplayLabel.BackColor = System.Drawing.Color.Transparent
        Me.DateDisplayLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateDisplayLabel.Location = New System.Drawing.Point(120, 38)
        Me.DateDisplayLabel.Name = "DateDisplayLabel"
        Me.DateDisplayLabel.Size = New System.Drawing.Size(200, 17)
        Me.DateDisplayLabel.TabIndex = 3
        Me.DateDisplayLabel.Text = ""
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PictureBox2.Location = New System.Drawing.Point(10, 78)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(780, 3)
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'DogSelectComboBox
        '
        Me.DogSelectComboBox.FormattingEnabled = True
        Me.DogSelectComboBox.Location = New System.Drawing.Point(10, 90)
        Me.DogSelectComboBox.Name = "DogSelectComboBox"
        Me.DogSelectComboBox.Size = New System.Drawing.Size(130, 22)
        Me.DogSelectComboBox.TabIndex = 3
        Me.DogSelectComboBox.Text = "Select Dog"
        '
        'HomeButton
        '
        Me.HomeButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HomeButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HomeButton.ForeColor = System.Drawing.Color.White
        Me.HomeButton.Location = New System.Drawing.Point(10, 122)
        Me.HomeButton.Name = "HomeButton"
        Me.HomeButton.Size = New System.Drawing.Size(130, 28)
        Me.HomeButton.TabIndex = 4
        Me.HomeButton.Text = "Home"
        Me.HomeButton.UseVisualStyleBackColor = False
        '
        'DetailsButton
        '
        Me.DetailsButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DetailsButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailsButton.ForeColor = System.Drawing.Color.White
        Me.DetailsButton.Location = New System.Drawing.Point(10, 156)
        Me.DetailsButton.Name = "DetailsButton"
        Me.DetailsButton.Size = New System.Drawing.Size(130, 28)
        Me.DetailsButton.TabIndex = 5
        Me.DetailsButton.Text = "Details"
        Me.DetailsButton.UseVisualStyleBackColor = False
        '
        'MedButton
        '
        Me.MedButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MedButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MedButton.ForeColor = System.Drawing.Color.White
        Me.MedButton.Location = New System.Drawing.Point(10, 190)
        Me.MedButton.Name = "MedButton"
        Me.MedButton.Size = New System.Drawing.Size(130, 28)
        Me.MedButton.TabIndex = 6
        Me.MedButton.Text = "Medical"
        Me.MedButton.UseVisualStyleBackColor = False
        '
        'TrainButton
        '
        Me.TrainButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TrainButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrainButton.ForeColor = System.Drawing.Color.White
        Me.TrainButton.Location = New System.Drawing.Point(10, 224)
        Me.TrainButton.Name = "TrainButton"
        Me.TrainButton.Size = New System.Drawing.Size(130, 28)
        Me.TrainButton.TabIndex = 7
        Me.TrainButton.Text = "Training"
        Me.TrainButton.UseVisualStyleBackColor = False
        '
        'NotesButton
        '
        Me.NotesButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NotesButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NotesButton.ForeColor = System.Drawing.Color.White
        Me.NotesButton.Location = New System.Drawing.Point(10, 258)
        Me.NotesButton.Name = "NotesButton"
        Me.NotesButton.Size = New System.Drawing.Size(130, 28)
        Me.NotesButton.TabIndex = 8
        Me.NotesButton.Text = "Notes"
        Me.NotesButton.UseVisualStyleBackColor = False
        '
        'AddButton
        '
        Me.AddButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AddButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddButton.ForeColor = System.Drawing.Color.White
        Me.AddButton.Location = New System.Drawing.Point(10, 304)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(130, 28)
        Me.AddButton.TabIndex = 10
        Me.AddButton.Text = "Add Dog"
        Me.AddButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DeleteButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteButton.ForeColor = System.Drawing.Color.White
        Me.DeleteButton.Location = New System.Drawing.Point(10, 338)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(130, 28)
        Me.DeleteButton.TabIndex = 11
        Me.DeleteButton.Text = "Delete Dog"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'ChangePictureButton
        '
        Me.ChangePictureButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ChangePictureButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChangePictureButton.ForeColor = System.Drawing.Color.White
        Me.ChangePictureButton.Location = New System.Drawing.Point(10, 372)
        Me.ChangePictureButton.Name = "ChangePictureButton"
        Me.ChangePictureButton.Size = New System.Drawing.Size(130, 28)
        Me.ChangePictureButton.TabIndex = 12
        Me.ChangePictureButton.Text = "Change Picture"
        Me.ChangePictureButton.UseVisualStyleBackColor = False
        '
        'AboutButton
        '
        Me.AboutButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AboutButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutButton.ForeColor = System.Drawing.Color.White
        Me.AboutButton.Location = New System.Drawing.Point(10, 418)
        Me.AboutButton.Name = "AboutButton"
        Me.AboutButton.Size = New System.Drawing.Size(130, 28)
        Me.AboutButton.TabIndex = 14
        Me.AboutButton.Text = "About"
        Me.AboutButton.UseVisualStyleBackColor = False
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ExitButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.White
        Me.ExitButton.Location = New System.Drawing.Point(10, 452)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(130, 28)
        Me.ExitButton.TabIndex = 15
        Me.ExitButton.Text = "Exit"
        Me.ExitButton.UseVisualStyleBackColor = False
        '
        'StartPanel
        '
        Me.StartPanel.BackColor = System.Drawing.Color.Transparent
        Me.StartPanel.Controls.Add(Me.DogPictureBox)
        Me.StartPanel.Location = New System.Drawing.Point(150, 90)
        Me.StartPanel.Name = "StartPanel"
        Me.StartPanel.Size = New System.Drawing.Size(640, 455)
        Me.StartPanel.TabIndex = 20
        '
        'DogPictureBox
        '
        Me.DogPictureBox.BackColor = System.Drawing.Color.Transparent
        Me.DogPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.DogPictureBox.Location = New System.Drawing.Point(10, 10)
        Me.DogPictureBox.Name = "DogPictureBox"
        Me.DogPictureBox.Size = New System.Drawing.Size(620, 435)
        Me.DogPictureBox.TabIndex = 0
        Me.DogPictureBox.TabStop = False
        '
        'DetailsPanel
        '
        Me.DetailsPanel.BackColor = System.Drawing.Color.Transparent
        Me.DetailsPanel.Controls.Add(Me.DPrintButton)
        Me.DetailsPanel.Controls.Add(Me.DButton2)
        Me.DetailsPanel.Controls.Add(Me.DButton1)
        Me.DetailsPanel.Controls.Add(Me.DDogPictureBox)
        Me.DetailsPanel.Controls.Add(Me.DPanel2)
        Me.DetailsPanel.Controls.Add(Me.DPanel)
        Me.DetailsPanel.Location = New System.Drawing.Point(150, 90)
        Me.DetailsPanel.Name = "DetailsPanel"
        Me.DetailsPanel.Size = New System.Drawing.Size(640, 455)
        Me.DetailsPanel.TabIndex = 21
        '
        'DPanel
        '
        Me.DPanel.BackColor = System.Drawing.Color.Transparent
        Me.DPanel.Controls.Add(Me.DInput14)
        Me.DPanel.Controls.Add(Me.Label43)
        Me.DPanel.Controls.Add(Me.DInput13)
        Me.DPanel.Controls.Add(Me.Label42)
        Me.DPanel.Controls.Add(Me.DInput12)
        Me.DPanel.Controls.Add(Me.Label41)
        Me.DPanel.Controls.Add(Me.DInput11)
        Me.DPanel.Controls.Add(Me.Label40)
        Me.DPanel.Controls.Add(Me.DInput10)
        Me.DPanel.Controls.Add(Me.Label39)
        Me.DPanel.Controls.Add(Me.DInput9)
        Me.DPanel.Controls.Add(Me.Label38)
        Me.DPanel.Controls.Add(Me.DInput8)
        Me.DPanel.Controls.Add(Me.Label37)
        Me.DPanel.Controls.Add(Me.DInput7)
        Me.DPanel.Controls.Add(Me.Label36)
        Me.DPanel.Controls.Add(Me.DInput6)
        Me.DPanel.Controls.Add(Me.Label35)
        Me.DPanel.Controls.Add(Me.DInput5)
        Me.DPanel.Controls.Add(Me.Label34)
        Me.DPanel.Controls.Add(Me.DInput4)
        Me.DPanel.Controls.Add(Me.Label33)
        Me.DPanel.Controls.Add(Me.DInput3)
        Me.DPanel.Controls.Add(Me.Label32)
        Me.DPanel.Controls.Add(Me.DInput2)
        Me.DPanel.Controls.Add(Me.Label31)
        Me.DPanel.Controls.Add(Me.DInput1)
        Me.DPanel.Controls.Add(Me.Label30)
        Me.DPanel.Location = New System.Drawing.Point(5, 5)
        Me.DPanel.Name = "DPanel"
        Me.DPanel.Size = New System.Drawing.Size(460, 410)
        Me.DPanel.TabIndex = 0
        '
        'DPanel2
        '
        Me.DPanel2.BackColor = System.Drawing.Color.Transparent
        Me.DPanel2.Controls.Add(Me.DInput27)
        Me.DPanel2.Controls.Add(Me.Label1)
        Me.DPanel2.Controls.Add(Me.DInput26)
        Me.DPanel2.Controls.Add(Me.Label56)
        Me.DPanel2.Controls.Add(Me.DInput25)
        Me.DPanel2.Controls.Add(Me.Label55)
        Me.DPanel2.Controls.Add(Me.DInput24)
        Me.DPanel2.Controls.Add(Me.Label54)
        Me.DPanel2.Controls.Add(Me.DInput23)
        Me.DPanel2.Controls.Add(Me.Label53)
        Me.DPanel2.Controls.Add(Me.DInput22)
        Me.DPanel2.Controls.Add(Me.Label50)
        Me.DPanel2.Controls.Add(Me.DInput21)
        Me.DPanel2.Controls.Add(Me.Label49)
        Me.DPanel2.Controls.Add(Me.DInput20)
        Me.DPanel2.Controls.Add(Me.Label48)
        Me.DPanel2.Controls.Add(Me.DInput19)
        Me.DPanel2.Controls.Add(Me.Label47)
        Me.DPanel2.Controls.Add(Me.DInput17)
        Me.DPanel2.Controls.Add(Me.Label46)
        Me.DPanel2.Controls.Add(Me.DInput16)
        Me.DPanel2.Controls.Add(Me.Label45)
        Me.DPanel2.Controls.Add(Me.DInput15)
        Me.DPanel2.Controls.Add(Me.Label44)
        Me.DPanel2.Location = New System.Drawing.Point(5, 5)
        Me.DPanel2.Name = "DPanel2"
        Me.DPanel2.Size = New System.Drawing.Size(460, 410)
        Me.DPanel2.TabIndex = 1
        '
        'DDogPictureBox
        '
        Me.DDogPictureBox.BackColor = System.Drawing.Color.Transparent
        Me.DDogPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.DDogPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DDogPictureBox.Location = New System.Drawing.Point(475, 10)
        Me.DDogPictureBox.Name = "DDogPictureBox"
        Me.DDogPictureBox.Size = New System.Drawing.Size(155, 155)
        Me.DDogPictureBox.TabIndex = 5
        Me.DDogPictureBox.TabStop = False
        '
        'DButton1
        '
        Me.DButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DButton1.ForeColor = System.Drawing.Color.White
        Me.DButton1.Location = New System.Drawing.Point(10, 422)
        Me.DButton1.Name = "DButton1"
        Me.DButton1.Size = New System.Drawing.Size(90, 26)
        Me.DButton1.TabIndex = 2
        Me.DButton1.Text = "Page 1"
        Me.DButton1.UseVisualStyleBackColor = False
        '
        'DButton2
        '
        Me.DButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DButton2.ForeColor = System.Drawing.Color.White
        Me.DButton2.Location = New System.Drawing.Point(110, 422)
        Me.DButton2.Name = "DButton2"
        Me.DButton2.Size = New System.Drawing.Size(90, 26)
        Me.DButton2.TabIndex = 3
        Me.DButton2.Text = "Page 2"
        Me.DButton2.UseVisualStyleBackColor = False
        '
        'DPrintButton
        '
        Me.DPrintButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DPrintButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DPrintButton.ForeColor = System.Drawing.Color.White
        Me.DPrintButton.Location = New System.Drawing.Point(210, 422)
        Me.DPrintButton.Name = "DPrintButton"
        Me.DPrintButton.Size = New System.Drawing.Size(90, 26)
        Me.DPrintButton.TabIndex = 4
        Me.DPrintButton.Text = "Print"
        Me.DPrintButton.UseVisualStyleBackColor = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(5, 8)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(150, 17)
        Me.Label30.TabIndex = 30
        Me.Label30.Text = "Name:"
        '
        'DInput1
        '
        Me.DInput1.Location = New System.Drawing.Point(165, 5)
        Me.DInput1.Name = "DInput1"
        Me.DInput1.Size = New System.Drawing.Size(285, 21)
        Me.DInput1.TabIndex = 0
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(5, 37)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(150, 17)
        Me.Label31.TabIndex = 31
        Me.Label31.Text = "Owner:"
        '
        'DInput2
        '
        Me.DInput2.Location = New System.Drawing.Point(165, 34)
        Me.DInput2.Name = "DInput2"
        Me.DInput2.Size = New System.Drawing.Size(285, 21)
        Me.DInput2.TabIndex = 1
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(5, 66)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(150, 17)
        Me.Label32.TabIndex = 32
        Me.Label32.Text = "Address:"
        '
        'DInput3
        '
        Me.DInput3.Location = New System.Drawing.Point(165, 63)
        Me.DInput3.Name = "DInput3"
        Me.DInput3.Size = New System.Drawing.Size(285, 21)
        Me.DInput3.TabIndex = 2
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(5, 95)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(150, 17)
        Me.Label33.TabIndex = 33
        Me.Label33.Text = "Address:"
        '
        'DInput4
        '
        Me.DInput4.Location = New System.Drawing.Point(165, 92)
        Me.DInput4.Name = "DInput4"
        Me.DInput4.Size = New System.Drawing.Size(285, 21)
        Me.DInput4.TabIndex = 3
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(5, 124)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(150, 17)
        Me.Label34.TabIndex = 34
        Me.Label34.Text = "Phone:"
        '
        'DInput5
        '
        Me.DInput5.Location = New System.Drawing.Point(165, 121)
        Me.DInput5.Name = "DInput5"
        Me.DInput5.Size = New System.Drawing.Size(285, 21)
        Me.DInput5.TabIndex = 4
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(5, 153)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(150, 17)
        Me.Label35.TabIndex = 35
        Me.Label35.Text = "Registration No.:"
        '
        'DInput6
        '
        Me.DInput6.Location = New System.Drawing.Point(165, 150)
        Me.DInput6.Name = "DInput6"
        Me.DInput6.Size = New System.Drawing.Size(285, 21)
        Me.DInput6.TabIndex = 5
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(5, 182)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(150, 17)
        Me.Label36.TabIndex = 36
        Me.Label36.Text = "Sire:"
        '
        'DInput7
        '
        Me.DInput7.Location = New System.Drawing.Point(165, 179)
        Me.DInput7.Name = "DInput7"
        Me.DInput7.Size = New System.Drawing.Size(285, 21)
        Me.DInput7.TabIndex = 6
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(5, 211)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(150, 17)
        Me.Label37.TabIndex = 37
        Me.Label37.Text = "Dam:"
        '
        'DInput8
        '
        Me.DInput8.Location = New System.Drawing.Point(165, 208)
        Me.DInput8.Name = "DInput8"
        Me.DInput8.Size = New System.Drawing.Size(285, 21)
        Me.DInput8.TabIndex = 7
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(5, 240)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(150, 17)
        Me.Label38.TabIndex = 38
        Me.Label38.Text = "Birth Date:"
        '
        'DInput9
        '
        Me.DInput9.Location = New System.Drawing.Point(165, 237)
        Me.DInput9.Name = "DInput9"
        Me.DInput9.Size = New System.Drawing.Size(285, 21)
        Me.DInput9.TabIndex = 8
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(5, 269)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(150, 17)
        Me.Label39.TabIndex = 39
        Me.Label39.Text = "Sex:"
        '
        'DInput10
        '
        Me.DInput10.Location = New System.Drawing.Point(165, 266)
        Me.DInput10.Name = "DInput10"
        Me.DInput10.Size = New System.Drawing.Size(285, 21)
        Me.DInput10.TabIndex = 9
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(5, 298)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(150, 17)
        Me.Label40.TabIndex = 40
        Me.Label40.Text = "Breed:"
        '
        'DInput11
        '
        Me.DInput11.Location = New System.Drawing.Point(165, 295)
        Me.DInput11.Name = "DInput11"
        Me.DInput11.Size = New System.Drawing.Size(285, 21)
        Me.DInput11.TabIndex = 10
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(5, 327)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(150, 17)
        Me.Label41.TabIndex = 41
        Me.Label41.Text = "Insurance Policy No.:"
        '
        'DInput12
        '
        Me.DInput12.Location = New System.Drawing.Point(165, 324)
        Me.DInput12.Name = "DInput12"
        Me.DInput12.Size = New System.Drawing.Size(285, 21)
        Me.DInput12.TabIndex = 11
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(5, 356)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(150, 17)
        Me.Label42.TabIndex = 42
        Me.Label42.Text = "Insurance Company:"
        '
        'DInput13
        '
        Me.DInput13.Location = New System.Drawing.Point(165, 353)
        Me.DInput13.Name = "DInput13"
        Me.DInput13.Size = New System.Drawing.Size(285, 21)
        Me.DInput13.TabIndex = 12
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(5, 385)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(150, 17)
        Me.Label43.TabIndex = 43
        Me.Label43.Text = "Insurance Phone:"
        '
        'DInput14
        '
        Me.DInput14.Location = New System.Drawing.Point(165, 382)
        Me.DInput14.Name = "DInput14"
        Me.DInput14.Size = New System.Drawing.Size(285, 21)
        Me.DInput14.TabIndex = 13
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(5, 8)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(150, 17)
        Me.Label44.TabIndex = 30
        Me.Label44.Text = "Food Type(s):"
        '
        'DInput15
        '
        Me.DInput15.Location = New System.Drawing.Point(165, 5)
        Me.DInput15.Name = "DInput15"
        Me.DInput15.Size = New System.Drawing.Size(285, 21)
        Me.DInput15.TabIndex = 0
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(5, 37)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(150, 17)
        Me.Label45.TabIndex = 31
        Me.Label45.Text = "Food Amount:"
        '
        'DInput16
        '
        Me.DInput16.Location = New System.Drawing.Point(165, 34)
        Me.DInput16.Name = "DInput16"
        Me.DInput16.Size = New System.Drawing.Size(285, 21)
        Me.DInput16.TabIndex = 1
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(5, 66)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(150, 17)
        Me.Label46.TabIndex = 32
        Me.Label46.Text = "Feeding Times:"
        '
        'DInput17
        '
        Me.DInput17.Location = New System.Drawing.Point(165, 63)
        Me.DInput17.Name = "DInput17"
        Me.DInput17.Size = New System.Drawing.Size(285, 21)
        Me.DInput17.TabIndex = 2
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(5, 95)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(150, 17)
        Me.Label47.TabIndex = 33
        Me.Label47.Text = "Veterinarian:"
        '
        'DInput19
        '
        Me.DInput19.Location = New System.Drawing.Point(165, 92)
        Me.DInput19.Name = "DInput19"
        Me.DInput19.Size = New System.Drawing.Size(285, 21)
        Me.DInput19.TabIndex = 3
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(5, 124)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(150, 17)
        Me.Label48.TabIndex = 34
        Me.Label48.Text = "Vet. Address:"
        '
        'DInput20
        '
        Me.DInput20.Location = New System.Drawing.Point(165, 121)
        Me.DInput20.Name = "DInput20"
        Me.DInput20.Size = New System.Drawing.Size(285, 21)
        Me.DInput20.TabIndex = 4
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(5, 153)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(150, 17)
        Me.Label49.TabIndex = 35
        Me.Label49.Text = "Vet. Address:"
        '
        'DInput21
        '
        Me.DInput21.Location = New System.Drawing.Point(165, 150)
        Me.DInput21.Name = "DInput21"
        Me.DInput21.Size = New System.Drawing.Size(285, 21)
        Me.DInput21.TabIndex = 5
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(5, 182)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(150, 17)
        Me.Label50.TabIndex = 36
        Me.Label50.Text = "Vet. Phone:"
        '
        'DInput22
        '
        Me.DInput22.Location = New System.Drawing.Point(165, 179)
        Me.DInput22.Name = "DInput22"
        Me.DInput22.Size = New System.Drawing.Size(285, 21)
        Me.DInput22.TabIndex = 6
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(5, 211)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(150, 17)
        Me.Label53.TabIndex = 37
        Me.Label53.Text = "Emergency Phone:"
        '
        'DInput23
        '
        Me.DInput23.Location = New System.Drawing.Point(165, 208)
        Me.DInput23.Name = "DInput23"
        Me.DInput23.Size = New System.Drawing.Size(285, 21)
        Me.DInput23.TabIndex = 7
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(5, 240)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(150, 17)
        Me.Label54.TabIndex = 38
        Me.Label54.Text = "Kennel:"
        '
        'DInput24
        '
        Me.DInput24.Location = New System.Drawing.Point(165, 237)
        Me.DInput24.Name = "DInput24"
        Me.DInput24.Size = New System.Drawing.Size(285, 21)
        Me.DInput24.TabIndex = 8
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(5, 269)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(150, 17)
        Me.Label55.TabIndex = 39
        Me.Label55.Text = "Address:"
        '
        'DInput25
        '
        Me.DInput25.Location = New System.Drawing.Point(165, 266)
        Me.DInput25.Name = "DInput25"
        Me.DInput25.Size = New System.Drawing.Size(285, 21)
        Me.DInput25.TabIndex = 9
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(5, 298)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(150, 17)
        Me.Label56.TabIndex = 40
        Me.Label56.Text = "Address:"
        '
        'DInput26
        '
        Me.DInput26.Location = New System.Drawing.Point(165, 295)
        Me.DInput26.Name = "DInput26"
        Me.DInput26.Size = New System.Drawing.Size(285, 21)
        Me.DInput26.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 327)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 17)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Phone:"
        '
        'DInput27
        '
        Me.DInput27.Location = New System.Drawing.Point(165, 324)
        Me.DInput27.Name = "DInput27"
        Me.DInput27.Size = New System.Drawing.Size(285, 21)
        Me.DInput27.TabIndex = 11
        '
        'MedPanel
        '
        Me.MedPanel.BackColor = System.Drawing.Color.Transparent
        Me.MedPanel.Controls.Add(Me.MedRecordCountLabel)
        Me.MedPanel.Controls.Add(Me.MedPrintButton)
        Me.MedPanel.Controls.Add(Me.MedAddButton)
        Me.MedPanel.Controls.Add(Me.MedNextButton)
        Me.MedPanel.Controls.Add(Me.MedPrevButton)
        Me.MedPanel.Controls.Add(Me.GroupBox3)
        Me.MedPanel.Controls.Add(Me.GroupBox2)
        Me.MedPanel.Controls.Add(Me.GroupBox1)
        Me.MedPanel.Location = New System.Drawing.Point(150, 90)
        Me.MedPanel.Name = "MedPanel"
        Me.MedPanel.Size = New System.Drawing.Size(640, 455)
        Me.MedPanel.TabIndex = 22
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.MedMedicationsTextBox1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.MedDetailsTextBox1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.MedRemoveButton1)
        Me.GroupBox1.Controls.Add(Me.MedVetTextBox1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.MedDateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(630, 122)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Medical Record 1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(10, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 17)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Date:"
        '
        'MedDateTimePicker1
        '
        Me.MedDateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.MedDateTimePicker1.Location = New System.Drawing.Point(60, 20)
        Me.MedDateTimePicker1.Name = "MedDateTimePicker1"
        Me.MedDateTimePicker1.Size = New System.Drawing.Size(105, 21)
        Me.MedDateTimePicker1.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(180, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 17)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Veterinarian:"
        '
        'MedVetTextBox1
        '
        Me.MedVetTextBox1.Location = New System.Drawing.Point(275, 20)
        Me.MedVetTextBox1.Name = "MedVetTextBox1"
        Me.MedVetTextBox1.Size = New System.Drawing.Size(250, 21)
        Me.MedVetTextBox1.TabIndex = 1
        '
        'MedRemoveButton1
        '
        Me.MedRemoveButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MedRemoveButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MedRemoveButton1.ForeColor = System.Drawing.Color.White
        Me.MedRemoveButton1.Location = New System.Drawing.Point(540, 19)
        Me.MedRemoveButton1.Name = "MedRemoveButton1"
        Me.MedRemoveButton1.Size = New System.Drawing.Size(80, 24)
        Me.MedRemoveButton1.TabIndex = 4
        Me.MedRemoveButton1.Text = "Remove"
        Me.MedRemoveButton1.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(10, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 17)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Details:"
        '
        'MedDetailsTextBox1
        '
        Me.MedDetailsTextBox1.Location = New System.Drawing.Point(110, 52)
        Me.MedDetailsTextBox1.Multiline = True
        Me.MedDetailsTextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MedDetailsTextBox1.Name = "MedDetailsTextBox1"
        Me.MedDetailsTextBox1.Size = New System.Drawing.Size(510, 36)
        Me.MedDetailsTextBox1.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(10, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 17)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Medications:"
        '
        'MedMedicationsTextBox1
        '
        Me.MedMedicationsTextBox1.Location = New System.Drawing.Point(110, 94)
        Me.MedMedicationsTextBox1.Name = "MedMedicationsTextBox1"
        Me.MedMedicationsTextBox1.Size = New System.Drawing.Size(510, 21)
        Me.MedMedicationsTextBox1.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.MedMedicationsTextBox2)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.MedDetailsTextBox2)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.MedRemoveButton2)
        Me.GroupBox2.Controls.Add(Me.MedVetTextBox2)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.MedDateTimePicker2)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 133)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(630, 122)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Medical Record 2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(10, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 17)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Date:"
        '
        'MedDateTimePicker2
        '
        Me.MedDateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.MedDateTimePicker2.Location = New System.Drawing.Point(60, 20)
        Me.MedDateTimePicker2.Name = "MedDateTimePicker2"
        Me.MedDateTimePicker2.Size = New System.Drawing.Size(105, 21)
        Me.MedDateTimePicker2.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(180, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 17)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Veterinarian:"
        '
        'MedVetTextBox2
        '
        Me.MedVetTextBox2.Location = New System.Drawing.Point(275, 20)
        Me.MedVetTextBox2.Name = "MedVetTextBox2"
        Me.MedVetTextBox2.Size = New System.Drawing.Size(250, 21)
        Me.MedVetTextBox2.TabIndex = 1
        '
        'MedRemoveButton2
        '
        Me.MedRemoveButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MedRemoveButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MedRemoveButton2.ForeColor = System.Drawing.Color.White
        Me.MedRemoveButton2.Location = New System.Drawing.Point(540, 19)
        Me.MedRemoveButton2.Name = "MedRemoveButton2"
        Me.MedRemoveButton2.Size = New System.Drawing.Size(80, 24)
        Me.MedRemoveButton2.TabIndex = 4
        Me.MedRemoveButton2.Text = "Remove"
        Me.MedRemoveButton2.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(10, 55)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 17)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Details:"
        '
        'MedDetailsTextBox2
        '
        Me.MedDetailsTextBox2.Location = New System.Drawing.Point(110, 52)
        Me.MedDetailsTextBox2.Multiline = True
        Me.MedDetailsTextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MedDetailsTextBox2.Name = "MedDetailsTextBox2"
        Me.MedDetailsTextBox2.Size = New System.Drawing.Size(510, 36)
        Me.MedDetailsTextBox2.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(10, 97)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 17)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Medications:"
        '
        'MedMedicationsTextBox2
        '
        Me.MedMedicationsTextBox2.Location = New System.Drawing.Point(110, 94)
        Me.MedMedicationsTextBox2.Name = "MedMedicationsTextBox2"
        Me.MedMedicationsTextBox2.Size = New System.Drawing.Size(510, 21)
        Me.MedMedicationsTextBox2.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.MedMedicationsTextBox3)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.MedDetailsTextBox3)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.MedRemoveButton3)
        Me.GroupBox3.Controls.Add(Me.MedVetTextBox3)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.MedDateTimePicker3)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 261)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(630, 122)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Medical Record 3"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(10, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 17)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Date:"
        '
        'MedDateTimePicker3
        '
        Me.MedDateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.MedDateTimePicker3.Location = New System.Drawing.Point(60, 20)
        Me.MedDateTimePicker3.Name = "MedDateTimePicker3"
        Me.MedDateTimePicker3.Size = New System.Drawing.Size(105, 21)
        Me.MedDateTimePicker3.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(180, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 17)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Veterinarian:"
        '
        'MedVetTextBox3
        '
        Me.MedVetTextBox3.Location = New System.Drawing.Point(275, 20)
        Me.MedVetTextBox3.Name = "MedVetTextBox3"
        Me.MedVetTextBox3.Size = New System.Drawing.Size(250, 21)
        Me.MedVetTextBox3.TabIndex = 1
        '
        'MedRemoveButton3
        '
        Me.MedRemoveButton3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MedRemoveButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MedRemoveButton3.ForeColor = System.Drawing.Color.White
        Me.MedRemoveButton3.Location = New System.Drawing.Point(540, 19)
        Me.MedRemoveButton3.Name = "MedRemoveButton3"
        Me.MedRemoveButton3.Size = New System.Drawing.Size(80, 24)
        Me.MedRemoveButton3.TabIndex = 4
        Me.MedRemoveButton3.Text = "Remove"
        Me.MedRemoveButton3.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(10, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 17)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Details:"
        '
        'MedDetailsTextBox3
        '
        Me.MedDetailsTextBox3.Location = New System.Drawing.Point(110, 52)
        Me.MedDetailsTextBox3.Multiline = True
        Me.MedDetailsTextBox3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MedDetailsTextBox3.Name = "MedDetailsTextBox3"
        Me.MedDetailsTextBox3.Size = New System.Drawing.Size(510, 36)
        Me.MedDetailsTextBox3.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(10, 97)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(90, 17)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Medications:"
        '
        'MedMedicationsTextBox3
        '
        Me.MedMedicationsTextBox3.Location = New System.Drawing.Point(110, 94)
        Me.MedMedicationsTextBox3.Name = "MedMedicationsTextBox3"
        Me.MedMedicationsTextBox3.Size = New System.Drawing.Size(510, 21)
        Me.MedMedicationsTextBox3.TabIndex = 3
        '
        'MedPrevButton
        '
        Me.MedPrevButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MedPrevButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MedPrevButton.ForeColor = System.Drawing.Color.White
        Me.MedPrevButton.Location = New System.Drawing.Point(5, 395)
        Me.MedPrevButton.Name = "MedPrevButton"
        Me.MedPrevButton.Size = New System.Drawing.Size(100, 28)
        Me.MedPrevButton.TabIndex = 5
        Me.MedPrevButton.Text = "< Previous"
        Me.MedPrevButton.UseVisualStyleBackColor = False
        '
        'MedNextButton
        '
        Me.MedNextButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MedNextButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MedNextButton.ForeColor = System.Drawing.Color.White
        Me.MedNextButton.Location = New System.Drawing.Point(110, 395)
        Me.MedNextButton.Name = "MedNextButton"
        Me.MedNextButton.Size = New System.Drawing.Size(100, 28)
        Me.MedNextButton.TabIndex = 6
        Me.MedNextButton.Text = "Next >"
        Me.MedNextButton.UseVisualStyleBackColor = False
        '
        'MedAddButton
        '
        Me.MedAddButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MedAddButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MedAddButton.ForeColor = System.Drawing.Color.White
        Me.MedAddButton.Location = New System.Drawing.Point(425, 395)
        Me.MedAddButton.Name = "MedAddButton"
        Me.MedAddButton.Size = New System.Drawing.Size(100, 28)
        Me.MedAddButton.TabIndex = 7
        Me.MedAddButton.Text = "Add Record"
        Me.MedAddButton.UseVisualStyleBackColor = False
        '
        'MedPrintButton
        '
        Me.MedPrintButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MedPrintButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MedPrintButton.ForeColor = System.Drawing.Color.White
        Me.MedPrintButton.Location = New System.Drawing.Point(530, 395)
        Me.MedPrintButton.Name = "MedPrintButton"
        Me.MedPrintButton.Size = New System.Drawing.Size(100, 28)
        Me.MedPrintButton.TabIndex = 8
        Me.MedPrintButton.Text = "Print"
        Me.MedPrintButton.UseVisualStyleBackColor = False
        '
        'MedRecordCountLabel
        '
        Me.MedRecordCountLabel.AutoSize = True
        Me.MedRecordCountLabel.BackColor = System.Drawing.Color.Transparent
        Me.MedRecordCountLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MedRecordCountLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MedRecordCountLabel.Location = New System.Drawing.Point(5, 432)
        Me.MedRecordCountLabel.Name = "MedRecordCountLabel"
        Me.MedRecordCountLabel.Size = New System.Drawing.Size(400, 17)
        Me.MedRecordCountLabel.TabIndex = 10
        Me.MedRecordCountLabel.Text = ""
        '
        'TrainPanel
        '
        Me.TrainPanel.BackColor = System.Drawing.Color.Transparent
        Me.TrainPanel.Controls.Add(Me.RecordCountLabel)
        Me.TrainPanel.Controls.Add(Me.TrainPrintButton)
        Me.TrainPanel.Controls.Add(Me.TrainAddButton)
        Me.TrainPanel.Controls.Add(Me.TrainNextButton)
        Me.TrainPanel.Controls.Add(Me.TrainPrevButton)
        Me.TrainPanel.Controls.Add(Me.GroupBox4)
        Me.TrainPanel.Controls.Add(Me.GroupBox5)
        Me.TrainPanel.Controls.Add(Me.GroupBox6)
        Me.TrainPanel.Location = New System.Drawing.Point(150, 90)
        Me.TrainPanel.Name = "TrainPanel"
        Me.TrainPanel.Size = New System.Drawing.Size(640, 455)
        Me.TrainPanel.TabIndex = 22
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox6.Controls.Add(Me.TrainNotesTextBox1)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Controls.Add(Me.TrainCommandsTextBox1)
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Controls.Add(Me.TrainRemoveButton1)
        Me.GroupBox6.Controls.Add(Me.TrainSessionTextBox1)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Controls.Add(Me.TrainDateTimePicker1)
        Me.GroupBox6.Controls.Add(Me.Label26)
        Me.GroupBox6.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(630, 122)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Training Record 1"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(10, 24)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(40, 17)
        Me.Label26.TabIndex = 10
        Me.Label26.Text = "Date:"
        '
        'TrainDateTimePicker1
        '
        Me.TrainDateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.TrainDateTimePicker1.Location = New System.Drawing.Point(60, 20)
        Me.TrainDateTimePicker1.Name = "TrainDateTimePicker1"
        Me.TrainDateTimePicker1.Size = New System.Drawing.Size(105, 21)
        Me.TrainDateTimePicker1.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(180, 24)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(90, 17)
        Me.Label27.TabIndex = 11
        Me.Label27.Text = "Session Time:"
        '
        'TrainSessionTextBox1
        '
        Me.TrainSessionTextBox1.Location = New System.Drawing.Point(275, 20)
        Me.TrainSessionTextBox1.Name = "TrainSessionTextBox1"
        Me.TrainSessionTextBox1.Size = New System.Drawing.Size(250, 21)
        Me.TrainSessionTextBox1.TabIndex = 1
        '
        'TrainRemoveButton1
        '
        Me.TrainRemoveButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TrainRemoveButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrainRemoveButton1.ForeColor = System.Drawing.Color.White
        Me.TrainRemoveButton1.Location = New System.Drawing.Point(540, 19)
        Me.TrainRemoveButton1.Name = "TrainRemoveButton1"
        Me.TrainRemoveButton1.Size = New System.Drawing.Size(80, 24)
        Me.TrainRemoveButton1.TabIndex = 4
        Me.TrainRemoveButton1.Text = "Remove"
        Me.TrainRemoveButton1.UseVisualStyleBackColor = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(10, 55)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(90, 17)
        Me.Label28.TabIndex = 12
        Me.Label28.Text = "Commands:"
        '
        'TrainCommandsTextBox1
        '
        Me.TrainCommandsTextBox1.Location = New System.Drawing.Point(110, 52)
        Me.TrainCommandsTextBox1.Multiline = True
        Me.TrainCommandsTextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TrainCommandsTextBox1.Name = "TrainCommandsTextBox1"
        Me.TrainCommandsTextBox1.Size = New System.Drawing.Size(510, 36)
        Me.TrainCommandsTextBox1.TabIndex = 2
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(10, 97)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(90, 17)
        Me.Label29.TabIndex = 13
        Me.Label29.Text = "Notes:"
        '
        'TrainNotesTextBox1
        '
        Me.TrainNotesTextBox1.Location = New System.Drawing.Point(110, 94)
        Me.TrainNotesTextBox1.Name = "TrainNotesTextBox1"
        Me.TrainNotesTextBox1.Size = New System.Drawing.Size(510, 21)
        Me.TrainNotesTextBox1.TabIndex = 3
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox5.Controls.Add(Me.TrainNotesTextBox2)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.TrainCommandsTextBox2)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Controls.Add(Me.TrainRemoveButton2)
        Me.GroupBox5.Controls.Add(Me.TrainSessionTextBox2)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.TrainDateTimePicker2)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 133)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(630, 122)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Training Record 2"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(10, 24)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(40, 17)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "Date:"
        '
        'TrainDateTimePicker2
        '
        Me.TrainDateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.TrainDateTimePicker2.Location = New System.Drawing.Point(60, 20)
        Me.TrainDateTimePicker2.Name = "TrainDateTimePicker2"
        Me.TrainDateTimePicker2.Size = New System.Drawing.Size(105, 21)
        Me.TrainDateTimePicker2.TabIndex = 0
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(180, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(90, 17)
        Me.Label23.TabIndex = 11
        Me.Label23.Text = "Session Time:"
        '
        'TrainSessionTextBox2
        '
        Me.TrainSessionTextBox2.Location = New System.Drawing.Point(275, 20)
        Me.TrainSessionTextBox2.Name = "TrainSessionTextBox2"
        Me.TrainSessionTextBox2.Size = New System.Drawing.Size(250, 21)
        Me.TrainSessionTextBox2.TabIndex = 1
        '
        'TrainRemoveButton2
        '
        Me.TrainRemoveButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TrainRemoveButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrainRemoveButton2.ForeColor = System.Drawing.Color.White
        Me.TrainRemoveButton2.Location = New System.Drawing.Point(540, 19)
        Me.TrainRemoveButton2.Name = "TrainRemoveButton2"
        Me.TrainRemoveButton2.Size = New System.Drawing.Size(80, 24)
        Me.TrainRemoveButton2.TabIndex = 4
        Me.TrainRemoveButton2.Text = "Remove"
        Me.TrainRemoveButton2.UseVisualStyleBackColor = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(10, 55)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(90, 17)
        Me.Label24.TabIndex = 12
        Me.Label24.Text = "Commands:"
        '
        'TrainCommandsTextBox2
        '
        Me.TrainCommandsTextBox2.Location = New System.Drawing.Point(110, 52)
        Me.TrainCommandsTextBox2.Multiline = True
        Me.TrainCommandsTextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TrainCommandsTextBox2.Name = "TrainCommandsTextBox2"
        Me.TrainCommandsTextBox2.Size = New System.Drawing.Size(510, 36)
        Me.TrainCommandsTextBox2.TabIndex = 2
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(10, 97)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 17)
        Me.Label25.TabIndex = 13
        Me.Label25.Text = "Notes:"
        '
        'TrainNotesTextBox2
        '
        Me.TrainNotesTextBox2.Location = New System.Drawing.Point(110, 94)
        Me.TrainNotesTextBox2.Name = "TrainNotesTextBox2"
        Me.TrainNotesTextBox2.Size = New System.Drawing.Size(510, 21)
        Me.TrainNotesTextBox2.TabIndex = 3
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox4.Controls.Add(Me.TrainNotesTextBox3)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.TrainCommandsTextBox3)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.TrainRemoveButton3)
        Me.GroupBox4.Controls.Add(Me.TrainSessionTextBox3)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.TrainDateTimePicker3)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 261)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(630, 122)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Training Record 3"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(10, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 17)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "Date:"
        '
        'TrainDateTimePicker3
        '
        Me.TrainDateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.TrainDateTimePicker3.Location = New System.Drawing.Point(60, 20)
        Me.TrainDateTimePicker3.Name = "TrainDateTimePicker3"
        Me.TrainDateTimePicker3.Size = New System.Drawing.Size(105, 21)
        Me.TrainDateTimePicker3.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(180, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(90, 17)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "Session Time:"
        '
        'TrainSessionTextBox3
        '
        Me.TrainSessionTextBox3.Location = New System.Drawing.Point(275, 20)
        Me.TrainSessionTextBox3.Name = "TrainSessionTextBox3"
        Me.TrainSessionTextBox3.Size = New System.Drawing.Size(250, 21)
        Me.TrainSessionTextBox3.TabIndex = 1
        '
        'TrainRemoveButton3
        '
        Me.TrainRemoveButton3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TrainRemoveButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrainRemoveButton3.ForeColor = System.Drawing.Color.White
        Me.TrainRemoveButton3.Location = New System.Drawing.Point(540, 19)
        Me.TrainRemoveButton3.Name = "TrainRemoveButton3"
        Me.TrainRemoveButton3.Size = New System.Drawing.Size(80, 24)
        Me.TrainRemoveButton3.TabIndex = 4
        Me.TrainRemoveButton3.Text = "Remove"
        Me.TrainRemoveButton3.UseVisualStyleBackColor = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(10, 55)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(90, 17)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "Commands:"
        '
        'TrainCommandsTextBox3
        '
        Me.TrainCommandsTextBox3.Location = New System.Drawing.Point(110, 52)
        Me.TrainCommandsTextBox3.Multiline = True
        Me.TrainCommandsTextBox3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TrainCommandsTextBox3.Name = "TrainCommandsTextBox3"
        Me.TrainCommandsTextBox3.Size = New System.Drawing.Size(510, 36)
        Me.TrainCommandsTextBox3.TabIndex = 2
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(10, 97)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(90, 17)
        Me.Label21.TabIndex = 13
        Me.Label21.Text = "Notes:"
        '
        'TrainNotesTextBox3
        '
        Me.TrainNotesTextBox3.Location = New System.Drawing.Point(110, 94)
        Me.TrainNotesTextBox3.Name = "TrainNotesTextBox3"
        Me.TrainNotesTextBox3.Size = New System.Drawing.Size(510, 21)
        Me.TrainNotesTextBox3.TabIndex = 3
        '
        'TrainPrevButton
        '
        Me.TrainPrevButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TrainPrevButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrainPrevButton.ForeColor = System.Drawing.Color.White
        Me.TrainPrevButton.Location = New System.Drawing.Point(5, 395)
        Me.TrainPrevButton.Name = "TrainPrevButton"
        Me.TrainPrevButton.Size = New System.Drawing.Size(100, 28)
        Me.TrainPrevButton.TabIndex = 5
        Me.TrainPrevButton.Text = "< Previous"
        Me.TrainPrevButton.UseVisualStyleBackColor = False
        '
        'TrainNextButton
        '
        Me.TrainNextButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TrainNextButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrainNextButton.ForeColor = System.Drawing.Color.White
        Me.TrainNextButton.Location = New System.Drawing.Point(110, 395)
        Me.TrainNextButton.Name = "TrainNextButton"
        Me.TrainNextButton.Size = New System.Drawing.Size(100, 28)
        Me.TrainNextButton.TabIndex = 6
        Me.TrainNextButton.Text = "Next >"
        Me.TrainNextButton.UseVisualStyleBackColor = False
        '
        'TrainAddButton
        '
        Me.TrainAddButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TrainAddButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrainAddButton.ForeColor = System.Drawing.Color.White
        Me.TrainAddButton.Location = New System.Drawing.Point(425, 395)
        Me.TrainAddButton.Name = "TrainAddButton"
        Me.TrainAddButton.Size = New System.Drawing.Size(100, 28)
        Me.TrainAddButton.TabIndex = 7
        Me.TrainAddButton.Text = "Add Record"
        Me.TrainAddButton.UseVisualStyleBackColor = False
        '
        'TrainPrintButton
        '
        Me.TrainPrintButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TrainPrintButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrainPrintButton.ForeColor = System.Drawing.Color.White
        Me.TrainPrintButton.Location = New System.Drawing.Point(530, 395)
        Me.TrainPrintButton.Name = "TrainPrintButton"
        Me.TrainPrintButton.Size = New System.Drawing.Size(100, 28)
        Me.TrainPrintButton.TabIndex = 8
        Me.TrainPrintButton.Text = "Print"
        Me.TrainPrintButton.UseVisualStyleBackColor = False
        '
        'RecordCountLabel
        '
        Me.RecordCountLabel.AutoSize = True
        Me.RecordCountLabel.BackColor = System.Drawing.Color.Transparent
        Me.RecordCountLabel.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecordCountLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RecordCountLabel.Location = New System.Drawing.Point(5, 432)
        Me.RecordCountLabel.Name = "RecordCountLabel"
        Me.RecordCountLabel.Size = New System.Drawing.Size(400, 17)
        Me.RecordCountLabel.TabIndex = 10
        Me.RecordCountLabel.Text = ""
        '
        'NotesPanel
        '
        Me.NotesPanel.BackColor = System.Drawing.Color.Transparent
        Me.NotesPanel.Controls.Add(Me.Notes)
        Me.NotesPanel.Location = New System.Drawing.Point(150, 90)
        Me.NotesPanel.Name = "NotesPanel"
        Me.NotesPanel.Size = New System.Drawing.Size(640, 455)
        Me.NotesPanel.TabIndex = 23
        '
        'Notes
        '
        Me.Notes.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Notes.Location = New System.Drawing.Point(5, 5)
        Me.Notes.Name = "Notes"
        Me.Notes.Size = New System.Drawing.Size(630, 445)
        Me.Notes.TabIndex = 0
        Me.Notes.Text = ""
        '
        'BannerBox1
        '
        Me.BannerBox1.BackColor = System.Drawing.Color.Transparent
        Me.BannerBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BannerBox1.Location = New System.Drawing.Point(236, 552)
        Me.BannerBox1.Name = "BannerBox1"
        Me.BannerBox1.Size = New System.Drawing.Size(468, 60)
        Me.BannerBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.BannerBox1.TabIndex = 30
        Me.BannerBox1.TabStop = False
        Me.BannerBox1.Visible = False
        '
        'CompanyLinkLabel
        '
        Me.CompanyLinkLabel.AutoSize = True
        Me.CompanyLinkLabel.BackColor = System.Drawing.Color.Transparent
        Me.CompanyLinkLabel.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CompanyLinkLabel.LinkColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CompanyLinkLabel.Location = New System.Drawing.Point(330, 570)
        Me.CompanyLinkLabel.Name = "CompanyLinkLabel"
        Me.CompanyLinkLabel.Size = New System.Drawing.Size(250, 18)
        Me.CompanyLinkLabel.TabIndex = 31
        Me.CompanyLinkLabel.TabStop = True
        Me.CompanyLinkLabel.Text = "Free Dog Leash Training Guide"
        '
        'FooterLabel
        '
        Me.FooterLabel.BackColor = System.Drawing.Color.Transparent
        Me.FooterLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FooterLabel.Location = New System.Drawing.Point(0, 617)
        Me.FooterLabel.Name = "FooterLabel"
        Me.FooterLabel.Size = New System.Drawing.Size(800, 18)
        Me.FooterLabel.TabIndex = 32
        Me.FooterLabel.Text = "Copyright 2011 - Example Labs"
        Me.FooterLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 640)
        Me.Controls.Add(Me.MainPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dog File Pro"
        CType(Me.SmallLogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DogPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DDogPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BannerBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NotesPanel.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TrainPanel.ResumeLayout(False)
        Me.TrainPanel.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MedPanel.ResumeLayout(False)
        Me.MedPanel.PerformLayout()
        Me.DPanel2.ResumeLayout(False)
        Me.DPanel2.PerformLayout()
        Me.DPanel.ResumeLayout(False)
        Me.DPanel.PerformLayout()
        Me.DetailsPanel.ResumeLayout(False)
        Me.StartPanel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MainPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents AboutButton As System.Windows.Forms.Button
    Friend WithEvents MedButton As System.Windows.Forms.Button
    Friend WithEvents DetailsButton As System.Windows.Forms.Button
    Friend WithEvents TrainButton As System.Windows.Forms.Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents NotesButton As System.Windows.Forms.Button
    Friend WithEvents StartPanel As System.Windows.Forms.Panel
    Friend WithEvents HomeButton As System.Windows.Forms.Button
    Friend WithEvents MedPanel As System.Windows.Forms.Panel
    Friend WithEvents NotesPanel As System.Windows.Forms.Panel
    Friend WithEvents MedPrintButton As System.Windows.Forms.Button
    Friend WithEvents MedPrevButton As System.Windows.Forms.Button
    Friend WithEvents MedNextButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents MedDetailsTextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents MedMedicationsTextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents MedVetTextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents MedDateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents MedDetailsTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents MedMedicationsTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents MedVetTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents MedDateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DetailsPanel As System.Windows.Forms.Panel
    Friend WithEvents DogSelectComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DogPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents SmallLogoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents CompanyLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents DogNameLabel As System.Windows.Forms.Label
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents DateDisplayLabel As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DogNameDisplayLabel As System.Windows.Forms.Label
    Friend WithEvents ChangePictureButton As System.Windows.Forms.Button
    Friend WithEvents DDogPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents DPanel As System.Windows.Forms.Panel
    Friend WithEvents DInput14 As System.Windows.Forms.TextBox
    Friend WithEvents DInput13 As System.Windows.Forms.TextBox
    Friend WithEvents DInput12 As System.Windows.Forms.TextBox
    Friend WithEvents DInput11 As System.Windows.Forms.TextBox
    Friend WithEvents DInput10 As System.Windows.Forms.TextBox
    Friend WithEvents DInput9 As System.Windows.Forms.TextBox
    Friend WithEvents DInput8 As System.Windows.Forms.TextBox
    Friend WithEvents DInput7 As System.Windows.Forms.TextBox
    Friend WithEvents DInput6 As System.Windows.Forms.TextBox
    Friend WithEvents DInput5 As System.Windows.Forms.TextBox
    Friend WithEvents DInput4 As System.Windows.Forms.TextBox
    Friend WithEvents DInput3 As System.Windows.Forms.TextBox
    Friend WithEvents DInput2 As System.Windows.Forms.TextBox
    Friend WithEvents DInput1 As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
End Class
