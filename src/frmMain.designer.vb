Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.WDP_Logo = New System.Windows.Forms.PictureBox()
        Me.HintergrundLogo = New System.Windows.Forms.PictureBox()
        Me.Logo4 = New System.Windows.Forms.PictureBox()
        Me.Logo3 = New System.Windows.Forms.PictureBox()
        Me.Logo2 = New System.Windows.Forms.PictureBox()
        Me.HalloweenBMP = New System.Windows.Forms.PictureBox()
        Me.KarnevalBMP = New System.Windows.Forms.PictureBox()
        Me.NeujahrBMP = New System.Windows.Forms.PictureBox()
        Me.WeihnachtenBMP = New System.Windows.Forms.PictureBox()
        Me.OsternBMP = New System.Windows.Forms.PictureBox()
        Me.LadungBMP = New System.Windows.Forms.PictureBox()
        Me.Abladen_L_Takt8 = New System.Windows.Forms.PictureBox()
        Me.Abladen_L_Takt7 = New System.Windows.Forms.PictureBox()
        Me.Abladen_L_Takt6 = New System.Windows.Forms.PictureBox()
        Me.Abladen_L_Takt5 = New System.Windows.Forms.PictureBox()
        Me.Abladen_R_Takt8 = New System.Windows.Forms.PictureBox()
        Me.Abladen_R_Takt7 = New System.Windows.Forms.PictureBox()
        Me.Abladen_R_Takt6 = New System.Windows.Forms.PictureBox()
        Me.Abladen_R_Takt5 = New System.Windows.Forms.PictureBox()
        Me.Schienenbild = New System.Windows.Forms.PictureBox()
        Me.Lokbild_L_Takt8 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_R_Takt8 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_L_Takt7 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_R_Takt7 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_L_Takt6 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_R_Takt6 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_L_Takt5 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_R_Takt5 = New System.Windows.Forms.PictureBox()
        Me.Abladen_L_Takt4 = New System.Windows.Forms.PictureBox()
        Me.Abladen_L_Takt3 = New System.Windows.Forms.PictureBox()
        Me.Abladen_L_Takt2 = New System.Windows.Forms.PictureBox()
        Me.Abladen_L_Takt1 = New System.Windows.Forms.PictureBox()
        Me.Abladen_R_Takt4 = New System.Windows.Forms.PictureBox()
        Me.Abladen_R_Takt3 = New System.Windows.Forms.PictureBox()
        Me.Abladen_R_Takt2 = New System.Windows.Forms.PictureBox()
        Me.Abladen_R_Takt1 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_L_Takt4 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_R_Takt4 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_L_Takt3 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_R_Takt3 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_L_Takt2 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_R_Takt2 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_L_Takt1 = New System.Windows.Forms.PictureBox()
        Me.Lokbild_R_Takt1 = New System.Windows.Forms.PictureBox()
        Me.Gleisbild = New System.Windows.Forms.PictureBox()
        Me.LadungRotateBMP = New System.Windows.Forms.PictureBox()
        Me.Zug = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Restart = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.WDP_Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HintergrundLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HalloweenBMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KarnevalBMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NeujahrBMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WeihnachtenBMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OsternBMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LadungBMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_L_Takt8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_L_Takt7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_L_Takt6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_L_Takt5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_R_Takt8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_R_Takt7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_R_Takt6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_R_Takt5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Schienenbild, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_L_Takt8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_R_Takt8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_L_Takt7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_R_Takt7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_L_Takt6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_R_Takt6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_L_Takt5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_R_Takt5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_L_Takt4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_L_Takt3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_L_Takt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_L_Takt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_R_Takt4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_R_Takt3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_R_Takt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Abladen_R_Takt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_L_Takt4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_R_Takt4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_L_Takt3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_R_Takt3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_L_Takt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_R_Takt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_L_Takt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lokbild_R_Takt1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gleisbild, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LadungRotateBMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Zug, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Abspann"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.WDP_Logo)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(24, 526)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(101, 101)
        Me.Panel1.TabIndex = 51
        Me.Panel1.Visible = False
        '
        'WDP_Logo
        '
        Me.WDP_Logo.BackColor = System.Drawing.Color.Transparent
        Me.WDP_Logo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.WDP_Logo.Location = New System.Drawing.Point(3, 40)
        Me.WDP_Logo.Name = "WDP_Logo"
        Me.WDP_Logo.Size = New System.Drawing.Size(67, 33)
        Me.WDP_Logo.TabIndex = 17
        Me.WDP_Logo.TabStop = False
        '
        'HintergrundLogo
        '
        Me.HintergrundLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.HintergrundLogo.Location = New System.Drawing.Point(24, 432)
        Me.HintergrundLogo.Name = "HintergrundLogo"
        Me.HintergrundLogo.Size = New System.Drawing.Size(66, 37)
        Me.HintergrundLogo.TabIndex = 55
        Me.HintergrundLogo.TabStop = False
        Me.HintergrundLogo.Visible = False
        '
        'Logo4
        '
        Me.Logo4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Logo4.Location = New System.Drawing.Point(24, 378)
        Me.Logo4.Name = "Logo4"
        Me.Logo4.Size = New System.Drawing.Size(66, 37)
        Me.Logo4.TabIndex = 54
        Me.Logo4.TabStop = False
        Me.Logo4.Visible = False
        '
        'Logo3
        '
        Me.Logo3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Logo3.Location = New System.Drawing.Point(24, 324)
        Me.Logo3.Name = "Logo3"
        Me.Logo3.Size = New System.Drawing.Size(66, 37)
        Me.Logo3.TabIndex = 53
        Me.Logo3.TabStop = False
        Me.Logo3.Visible = False
        '
        'Logo2
        '
        Me.Logo2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Logo2.Location = New System.Drawing.Point(24, 269)
        Me.Logo2.Name = "Logo2"
        Me.Logo2.Size = New System.Drawing.Size(66, 37)
        Me.Logo2.TabIndex = 52
        Me.Logo2.TabStop = False
        Me.Logo2.Visible = False
        '
        'HalloweenBMP
        '
        Me.HalloweenBMP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.HalloweenBMP.Location = New System.Drawing.Point(161, 215)
        Me.HalloweenBMP.Name = "HalloweenBMP"
        Me.HalloweenBMP.Size = New System.Drawing.Size(69, 37)
        Me.HalloweenBMP.TabIndex = 49
        Me.HalloweenBMP.TabStop = False
        Me.HalloweenBMP.Visible = False
        '
        'KarnevalBMP
        '
        Me.KarnevalBMP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.KarnevalBMP.Location = New System.Drawing.Point(161, 269)
        Me.KarnevalBMP.Name = "KarnevalBMP"
        Me.KarnevalBMP.Size = New System.Drawing.Size(69, 37)
        Me.KarnevalBMP.TabIndex = 48
        Me.KarnevalBMP.TabStop = False
        Me.KarnevalBMP.Visible = False
        '
        'NeujahrBMP
        '
        Me.NeujahrBMP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.NeujahrBMP.Location = New System.Drawing.Point(161, 377)
        Me.NeujahrBMP.Name = "NeujahrBMP"
        Me.NeujahrBMP.Size = New System.Drawing.Size(69, 37)
        Me.NeujahrBMP.TabIndex = 47
        Me.NeujahrBMP.TabStop = False
        Me.NeujahrBMP.Visible = False
        '
        'WeihnachtenBMP
        '
        Me.WeihnachtenBMP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.WeihnachtenBMP.Location = New System.Drawing.Point(161, 323)
        Me.WeihnachtenBMP.Name = "WeihnachtenBMP"
        Me.WeihnachtenBMP.Size = New System.Drawing.Size(69, 37)
        Me.WeihnachtenBMP.TabIndex = 46
        Me.WeihnachtenBMP.TabStop = False
        Me.WeihnachtenBMP.Visible = False
        '
        'OsternBMP
        '
        Me.OsternBMP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.OsternBMP.Location = New System.Drawing.Point(161, 161)
        Me.OsternBMP.Name = "OsternBMP"
        Me.OsternBMP.Size = New System.Drawing.Size(69, 37)
        Me.OsternBMP.TabIndex = 45
        Me.OsternBMP.TabStop = False
        Me.OsternBMP.Visible = False
        '
        'LadungBMP
        '
        Me.LadungBMP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LadungBMP.Location = New System.Drawing.Point(161, 53)
        Me.LadungBMP.Name = "LadungBMP"
        Me.LadungBMP.Size = New System.Drawing.Size(69, 38)
        Me.LadungBMP.TabIndex = 44
        Me.LadungBMP.TabStop = False
        Me.LadungBMP.Visible = False
        '
        'Abladen_L_Takt8
        '
        Me.Abladen_L_Takt8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_L_Takt8.Location = New System.Drawing.Point(747, 434)
        Me.Abladen_L_Takt8.Name = "Abladen_L_Takt8"
        Me.Abladen_L_Takt8.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_L_Takt8.TabIndex = 43
        Me.Abladen_L_Takt8.TabStop = False
        Me.Abladen_L_Takt8.Visible = False
        '
        'Abladen_L_Takt7
        '
        Me.Abladen_L_Takt7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_L_Takt7.Location = New System.Drawing.Point(747, 379)
        Me.Abladen_L_Takt7.Name = "Abladen_L_Takt7"
        Me.Abladen_L_Takt7.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_L_Takt7.TabIndex = 42
        Me.Abladen_L_Takt7.TabStop = False
        Me.Abladen_L_Takt7.Visible = False
        '
        'Abladen_L_Takt6
        '
        Me.Abladen_L_Takt6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_L_Takt6.Location = New System.Drawing.Point(747, 324)
        Me.Abladen_L_Takt6.Name = "Abladen_L_Takt6"
        Me.Abladen_L_Takt6.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_L_Takt6.TabIndex = 41
        Me.Abladen_L_Takt6.TabStop = False
        Me.Abladen_L_Takt6.Visible = False
        '
        'Abladen_L_Takt5
        '
        Me.Abladen_L_Takt5.BackColor = System.Drawing.Color.Transparent
        Me.Abladen_L_Takt5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_L_Takt5.Location = New System.Drawing.Point(747, 269)
        Me.Abladen_L_Takt5.Name = "Abladen_L_Takt5"
        Me.Abladen_L_Takt5.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_L_Takt5.TabIndex = 40
        Me.Abladen_L_Takt5.TabStop = False
        Me.Abladen_L_Takt5.Visible = False
        '
        'Abladen_R_Takt8
        '
        Me.Abladen_R_Takt8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_R_Takt8.Location = New System.Drawing.Point(654, 434)
        Me.Abladen_R_Takt8.Name = "Abladen_R_Takt8"
        Me.Abladen_R_Takt8.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_R_Takt8.TabIndex = 39
        Me.Abladen_R_Takt8.TabStop = False
        Me.Abladen_R_Takt8.Visible = False
        '
        'Abladen_R_Takt7
        '
        Me.Abladen_R_Takt7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_R_Takt7.Location = New System.Drawing.Point(654, 379)
        Me.Abladen_R_Takt7.Name = "Abladen_R_Takt7"
        Me.Abladen_R_Takt7.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_R_Takt7.TabIndex = 38
        Me.Abladen_R_Takt7.TabStop = False
        Me.Abladen_R_Takt7.Visible = False
        '
        'Abladen_R_Takt6
        '
        Me.Abladen_R_Takt6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_R_Takt6.Location = New System.Drawing.Point(654, 324)
        Me.Abladen_R_Takt6.Name = "Abladen_R_Takt6"
        Me.Abladen_R_Takt6.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_R_Takt6.TabIndex = 37
        Me.Abladen_R_Takt6.TabStop = False
        Me.Abladen_R_Takt6.Visible = False
        '
        'Abladen_R_Takt5
        '
        Me.Abladen_R_Takt5.BackColor = System.Drawing.Color.Transparent
        Me.Abladen_R_Takt5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_R_Takt5.Location = New System.Drawing.Point(654, 269)
        Me.Abladen_R_Takt5.Name = "Abladen_R_Takt5"
        Me.Abladen_R_Takt5.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_R_Takt5.TabIndex = 36
        Me.Abladen_R_Takt5.TabStop = False
        Me.Abladen_R_Takt5.Visible = False
        '
        'Schienenbild
        '
        Me.Schienenbild.BackColor = System.Drawing.Color.Transparent
        Me.Schienenbild.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Schienenbild.Location = New System.Drawing.Point(22, 161)
        Me.Schienenbild.Name = "Schienenbild"
        Me.Schienenbild.Size = New System.Drawing.Size(68, 37)
        Me.Schienenbild.TabIndex = 35
        Me.Schienenbild.TabStop = False
        Me.Schienenbild.Visible = False
        '
        'Lokbild_L_Takt8
        '
        Me.Lokbild_L_Takt8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_L_Takt8.Location = New System.Drawing.Point(525, 431)
        Me.Lokbild_L_Takt8.Name = "Lokbild_L_Takt8"
        Me.Lokbild_L_Takt8.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_L_Takt8.TabIndex = 33
        Me.Lokbild_L_Takt8.TabStop = False
        Me.Lokbild_L_Takt8.Visible = False
        '
        'Lokbild_R_Takt8
        '
        Me.Lokbild_R_Takt8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_R_Takt8.Location = New System.Drawing.Point(437, 431)
        Me.Lokbild_R_Takt8.Name = "Lokbild_R_Takt8"
        Me.Lokbild_R_Takt8.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_R_Takt8.TabIndex = 32
        Me.Lokbild_R_Takt8.TabStop = False
        Me.Lokbild_R_Takt8.Visible = False
        '
        'Lokbild_L_Takt7
        '
        Me.Lokbild_L_Takt7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_L_Takt7.Location = New System.Drawing.Point(525, 377)
        Me.Lokbild_L_Takt7.Name = "Lokbild_L_Takt7"
        Me.Lokbild_L_Takt7.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_L_Takt7.TabIndex = 31
        Me.Lokbild_L_Takt7.TabStop = False
        Me.Lokbild_L_Takt7.Visible = False
        '
        'Lokbild_R_Takt7
        '
        Me.Lokbild_R_Takt7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_R_Takt7.Location = New System.Drawing.Point(437, 377)
        Me.Lokbild_R_Takt7.Name = "Lokbild_R_Takt7"
        Me.Lokbild_R_Takt7.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_R_Takt7.TabIndex = 30
        Me.Lokbild_R_Takt7.TabStop = False
        Me.Lokbild_R_Takt7.Visible = False
        '
        'Lokbild_L_Takt6
        '
        Me.Lokbild_L_Takt6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_L_Takt6.Location = New System.Drawing.Point(525, 323)
        Me.Lokbild_L_Takt6.Name = "Lokbild_L_Takt6"
        Me.Lokbild_L_Takt6.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_L_Takt6.TabIndex = 29
        Me.Lokbild_L_Takt6.TabStop = False
        Me.Lokbild_L_Takt6.Visible = False
        '
        'Lokbild_R_Takt6
        '
        Me.Lokbild_R_Takt6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_R_Takt6.Location = New System.Drawing.Point(437, 323)
        Me.Lokbild_R_Takt6.Name = "Lokbild_R_Takt6"
        Me.Lokbild_R_Takt6.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_R_Takt6.TabIndex = 28
        Me.Lokbild_R_Takt6.TabStop = False
        Me.Lokbild_R_Takt6.Visible = False
        '
        'Lokbild_L_Takt5
        '
        Me.Lokbild_L_Takt5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_L_Takt5.Location = New System.Drawing.Point(525, 269)
        Me.Lokbild_L_Takt5.Name = "Lokbild_L_Takt5"
        Me.Lokbild_L_Takt5.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_L_Takt5.TabIndex = 27
        Me.Lokbild_L_Takt5.TabStop = False
        Me.Lokbild_L_Takt5.Visible = False
        '
        'Lokbild_R_Takt5
        '
        Me.Lokbild_R_Takt5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_R_Takt5.Location = New System.Drawing.Point(437, 269)
        Me.Lokbild_R_Takt5.Name = "Lokbild_R_Takt5"
        Me.Lokbild_R_Takt5.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_R_Takt5.TabIndex = 26
        Me.Lokbild_R_Takt5.TabStop = False
        Me.Lokbild_R_Takt5.Visible = False
        '
        'Abladen_L_Takt4
        '
        Me.Abladen_L_Takt4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_L_Takt4.Location = New System.Drawing.Point(747, 214)
        Me.Abladen_L_Takt4.Name = "Abladen_L_Takt4"
        Me.Abladen_L_Takt4.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_L_Takt4.TabIndex = 25
        Me.Abladen_L_Takt4.TabStop = False
        Me.Abladen_L_Takt4.Visible = False
        '
        'Abladen_L_Takt3
        '
        Me.Abladen_L_Takt3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_L_Takt3.Location = New System.Drawing.Point(747, 162)
        Me.Abladen_L_Takt3.Name = "Abladen_L_Takt3"
        Me.Abladen_L_Takt3.Size = New System.Drawing.Size(72, 36)
        Me.Abladen_L_Takt3.TabIndex = 24
        Me.Abladen_L_Takt3.TabStop = False
        Me.Abladen_L_Takt3.Visible = False
        '
        'Abladen_L_Takt2
        '
        Me.Abladen_L_Takt2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_L_Takt2.Location = New System.Drawing.Point(747, 107)
        Me.Abladen_L_Takt2.Name = "Abladen_L_Takt2"
        Me.Abladen_L_Takt2.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_L_Takt2.TabIndex = 23
        Me.Abladen_L_Takt2.TabStop = False
        Me.Abladen_L_Takt2.Visible = False
        '
        'Abladen_L_Takt1
        '
        Me.Abladen_L_Takt1.BackColor = System.Drawing.Color.Transparent
        Me.Abladen_L_Takt1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_L_Takt1.Location = New System.Drawing.Point(747, 53)
        Me.Abladen_L_Takt1.Name = "Abladen_L_Takt1"
        Me.Abladen_L_Takt1.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_L_Takt1.TabIndex = 22
        Me.Abladen_L_Takt1.TabStop = False
        Me.Abladen_L_Takt1.Visible = False
        '
        'Abladen_R_Takt4
        '
        Me.Abladen_R_Takt4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_R_Takt4.Location = New System.Drawing.Point(654, 214)
        Me.Abladen_R_Takt4.Name = "Abladen_R_Takt4"
        Me.Abladen_R_Takt4.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_R_Takt4.TabIndex = 21
        Me.Abladen_R_Takt4.TabStop = False
        Me.Abladen_R_Takt4.Visible = False
        '
        'Abladen_R_Takt3
        '
        Me.Abladen_R_Takt3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_R_Takt3.Location = New System.Drawing.Point(654, 162)
        Me.Abladen_R_Takt3.Name = "Abladen_R_Takt3"
        Me.Abladen_R_Takt3.Size = New System.Drawing.Size(72, 36)
        Me.Abladen_R_Takt3.TabIndex = 20
        Me.Abladen_R_Takt3.TabStop = False
        Me.Abladen_R_Takt3.Visible = False
        '
        'Abladen_R_Takt2
        '
        Me.Abladen_R_Takt2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_R_Takt2.Location = New System.Drawing.Point(654, 107)
        Me.Abladen_R_Takt2.Name = "Abladen_R_Takt2"
        Me.Abladen_R_Takt2.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_R_Takt2.TabIndex = 19
        Me.Abladen_R_Takt2.TabStop = False
        Me.Abladen_R_Takt2.Visible = False
        '
        'Abladen_R_Takt1
        '
        Me.Abladen_R_Takt1.BackColor = System.Drawing.Color.Transparent
        Me.Abladen_R_Takt1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Abladen_R_Takt1.Location = New System.Drawing.Point(654, 53)
        Me.Abladen_R_Takt1.Name = "Abladen_R_Takt1"
        Me.Abladen_R_Takt1.Size = New System.Drawing.Size(72, 38)
        Me.Abladen_R_Takt1.TabIndex = 18
        Me.Abladen_R_Takt1.TabStop = False
        Me.Abladen_R_Takt1.Visible = False
        '
        'Lokbild_L_Takt4
        '
        Me.Lokbild_L_Takt4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_L_Takt4.Location = New System.Drawing.Point(525, 215)
        Me.Lokbild_L_Takt4.Name = "Lokbild_L_Takt4"
        Me.Lokbild_L_Takt4.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_L_Takt4.TabIndex = 14
        Me.Lokbild_L_Takt4.TabStop = False
        Me.Lokbild_L_Takt4.Visible = False
        '
        'Lokbild_R_Takt4
        '
        Me.Lokbild_R_Takt4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_R_Takt4.Location = New System.Drawing.Point(437, 215)
        Me.Lokbild_R_Takt4.Name = "Lokbild_R_Takt4"
        Me.Lokbild_R_Takt4.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_R_Takt4.TabIndex = 13
        Me.Lokbild_R_Takt4.TabStop = False
        Me.Lokbild_R_Takt4.Visible = False
        '
        'Lokbild_L_Takt3
        '
        Me.Lokbild_L_Takt3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_L_Takt3.Location = New System.Drawing.Point(525, 161)
        Me.Lokbild_L_Takt3.Name = "Lokbild_L_Takt3"
        Me.Lokbild_L_Takt3.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_L_Takt3.TabIndex = 11
        Me.Lokbild_L_Takt3.TabStop = False
        Me.Lokbild_L_Takt3.Visible = False
        '
        'Lokbild_R_Takt3
        '
        Me.Lokbild_R_Takt3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_R_Takt3.Location = New System.Drawing.Point(437, 161)
        Me.Lokbild_R_Takt3.Name = "Lokbild_R_Takt3"
        Me.Lokbild_R_Takt3.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_R_Takt3.TabIndex = 10
        Me.Lokbild_R_Takt3.TabStop = False
        Me.Lokbild_R_Takt3.Visible = False
        '
        'Lokbild_L_Takt2
        '
        Me.Lokbild_L_Takt2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_L_Takt2.Location = New System.Drawing.Point(525, 107)
        Me.Lokbild_L_Takt2.Name = "Lokbild_L_Takt2"
        Me.Lokbild_L_Takt2.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_L_Takt2.TabIndex = 8
        Me.Lokbild_L_Takt2.TabStop = False
        Me.Lokbild_L_Takt2.Visible = False
        '
        'Lokbild_R_Takt2
        '
        Me.Lokbild_R_Takt2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_R_Takt2.Location = New System.Drawing.Point(437, 107)
        Me.Lokbild_R_Takt2.Name = "Lokbild_R_Takt2"
        Me.Lokbild_R_Takt2.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_R_Takt2.TabIndex = 7
        Me.Lokbild_R_Takt2.TabStop = False
        Me.Lokbild_R_Takt2.Visible = False
        '
        'Lokbild_L_Takt1
        '
        Me.Lokbild_L_Takt1.BackColor = System.Drawing.Color.Transparent
        Me.Lokbild_L_Takt1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_L_Takt1.Location = New System.Drawing.Point(525, 53)
        Me.Lokbild_L_Takt1.Name = "Lokbild_L_Takt1"
        Me.Lokbild_L_Takt1.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_L_Takt1.TabIndex = 5
        Me.Lokbild_L_Takt1.TabStop = False
        Me.Lokbild_L_Takt1.Visible = False
        '
        'Lokbild_R_Takt1
        '
        Me.Lokbild_R_Takt1.BackColor = System.Drawing.Color.Transparent
        Me.Lokbild_R_Takt1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Lokbild_R_Takt1.Location = New System.Drawing.Point(437, 53)
        Me.Lokbild_R_Takt1.Name = "Lokbild_R_Takt1"
        Me.Lokbild_R_Takt1.Size = New System.Drawing.Size(72, 37)
        Me.Lokbild_R_Takt1.TabIndex = 4
        Me.Lokbild_R_Takt1.TabStop = False
        Me.Lokbild_R_Takt1.Visible = False
        '
        'Gleisbild
        '
        Me.Gleisbild.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Gleisbild.Location = New System.Drawing.Point(22, 53)
        Me.Gleisbild.Name = "Gleisbild"
        Me.Gleisbild.Size = New System.Drawing.Size(68, 37)
        Me.Gleisbild.TabIndex = 0
        Me.Gleisbild.TabStop = False
        Me.Gleisbild.Visible = False
        '
        'LadungRotateBMP
        '
        Me.LadungRotateBMP.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LadungRotateBMP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LadungRotateBMP.Location = New System.Drawing.Point(161, 107)
        Me.LadungRotateBMP.Name = "LadungRotateBMP"
        Me.LadungRotateBMP.Size = New System.Drawing.Size(69, 37)
        Me.LadungRotateBMP.TabIndex = 59
        Me.LadungRotateBMP.TabStop = False
        Me.LadungRotateBMP.Visible = False
        '
        'Zug
        '
        Me.Zug.Location = New System.Drawing.Point(22, 107)
        Me.Zug.Name = "Zug"
        Me.Zug.Size = New System.Drawing.Size(68, 37)
        Me.Zug.TabIndex = 60
        Me.Zug.TabStop = False
        Me.Zug.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(161, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 19)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "Ladung"
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(433, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 19)
        Me.Label3.TabIndex = 63
        Me.Label3.Text = "Lokbild von rechts"
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(650, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 19)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "Lokbild von links"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 19)
        Me.Label5.TabIndex = 65
        Me.Label5.Text = "GB/Zug/Schiene"
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 233)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 19)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Logos"
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(297, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 19)
        Me.Label7.TabIndex = 68
        Me.Label7.Text = "Sonstiges"
        Me.Label7.Visible = False
        '
        'Restart
        '
        Me.Restart.Interval = 500
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(916, 660)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Zug)
        Me.Controls.Add(Me.LadungRotateBMP)
        Me.Controls.Add(Me.HintergrundLogo)
        Me.Controls.Add(Me.Logo4)
        Me.Controls.Add(Me.Logo3)
        Me.Controls.Add(Me.Logo2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.HalloweenBMP)
        Me.Controls.Add(Me.KarnevalBMP)
        Me.Controls.Add(Me.NeujahrBMP)
        Me.Controls.Add(Me.WeihnachtenBMP)
        Me.Controls.Add(Me.OsternBMP)
        Me.Controls.Add(Me.LadungBMP)
        Me.Controls.Add(Me.Abladen_L_Takt8)
        Me.Controls.Add(Me.Abladen_L_Takt7)
        Me.Controls.Add(Me.Abladen_L_Takt6)
        Me.Controls.Add(Me.Abladen_L_Takt5)
        Me.Controls.Add(Me.Abladen_R_Takt8)
        Me.Controls.Add(Me.Abladen_R_Takt7)
        Me.Controls.Add(Me.Abladen_R_Takt6)
        Me.Controls.Add(Me.Abladen_R_Takt5)
        Me.Controls.Add(Me.Schienenbild)
        Me.Controls.Add(Me.Lokbild_L_Takt8)
        Me.Controls.Add(Me.Lokbild_R_Takt8)
        Me.Controls.Add(Me.Lokbild_L_Takt7)
        Me.Controls.Add(Me.Lokbild_R_Takt7)
        Me.Controls.Add(Me.Lokbild_L_Takt6)
        Me.Controls.Add(Me.Lokbild_R_Takt6)
        Me.Controls.Add(Me.Lokbild_L_Takt5)
        Me.Controls.Add(Me.Lokbild_R_Takt5)
        Me.Controls.Add(Me.Abladen_L_Takt4)
        Me.Controls.Add(Me.Abladen_L_Takt3)
        Me.Controls.Add(Me.Abladen_L_Takt2)
        Me.Controls.Add(Me.Abladen_L_Takt1)
        Me.Controls.Add(Me.Abladen_R_Takt4)
        Me.Controls.Add(Me.Abladen_R_Takt3)
        Me.Controls.Add(Me.Abladen_R_Takt2)
        Me.Controls.Add(Me.Abladen_R_Takt1)
        Me.Controls.Add(Me.Lokbild_L_Takt4)
        Me.Controls.Add(Me.Lokbild_R_Takt4)
        Me.Controls.Add(Me.Lokbild_L_Takt3)
        Me.Controls.Add(Me.Lokbild_R_Takt3)
        Me.Controls.Add(Me.Lokbild_L_Takt2)
        Me.Controls.Add(Me.Lokbild_R_Takt2)
        Me.Controls.Add(Me.Lokbild_L_Takt1)
        Me.Controls.Add(Me.Lokbild_R_Takt1)
        Me.Controls.Add(Me.Gleisbild)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.WDP_Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HintergrundLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HalloweenBMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KarnevalBMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NeujahrBMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WeihnachtenBMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OsternBMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LadungBMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_L_Takt8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_L_Takt7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_L_Takt6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_L_Takt5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_R_Takt8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_R_Takt7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_R_Takt6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_R_Takt5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Schienenbild, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_L_Takt8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_R_Takt8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_L_Takt7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_R_Takt7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_L_Takt6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_R_Takt6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_L_Takt5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_R_Takt5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_L_Takt4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_L_Takt3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_L_Takt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_L_Takt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_R_Takt4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_R_Takt3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_R_Takt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Abladen_R_Takt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_L_Takt4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_R_Takt4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_L_Takt3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_R_Takt3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_L_Takt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_R_Takt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_L_Takt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lokbild_R_Takt1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gleisbild, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LadungRotateBMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Zug, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
