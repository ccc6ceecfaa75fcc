Partial Class EDITFORM
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TheFrame As System.Windows.Forms.GroupBox
    Friend WithEvents MYVIEWPORT As System.Windows.Forms.PictureBox
    Friend WithEvents MYTIMER As System.Windows.Forms.Timer
    Friend WithEvents MYMAIN As System.Windows.Forms.MainMenu
    Friend WithEvents Project As System.Windows.Forms.MenuItem
    Friend WithEvents Blanko As System.Windows.Forms.MenuItem
    Friend WithEvents Info As System.Windows.Forms.MenuItem
    Private WithEvents Load As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Quit As System.Windows.Forms.MenuItem
    Friend WithEvents Tool As System.Windows.Forms.MenuItem
    Friend WithEvents YScroll As System.Windows.Forms.VScrollBar
    Friend WithEvents XScroll As System.Windows.Forms.HScrollBar
    Friend WithEvents ZScroll As System.Windows.Forms.VScrollBar
    Friend WithEvents MYTIP As System.Windows.Forms.ToolTip
    Friend WithEvents BauteilGroup As System.Windows.Forms.GroupBox
    Friend WithEvents SHOWWAHLTEXT As System.Windows.Forms.TextBox
    Friend WithEvents BauWahlCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ScrollRX As System.Windows.Forms.VScrollBar
    Friend WithEvents ScrollRZ As System.Windows.Forms.VScrollBar
    Friend WithEvents ScrollRY As System.Windows.Forms.VScrollBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RXTEXT As System.Windows.Forms.TextBox
    Friend WithEvents RYTEXT As System.Windows.Forms.TextBox
    Friend WithEvents RZTEXT As System.Windows.Forms.TextBox
    Friend WithEvents AusrichtungCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents EmmesiveCheck As System.Windows.Forms.CheckBox
    Friend WithEvents CogGroup As System.Windows.Forms.GroupBox
    Friend WithEvents CocText As System.Windows.Forms.TextBox
    Friend WithEvents CocXText As System.Windows.Forms.TextBox
    Friend WithEvents CogYText As System.Windows.Forms.TextBox
    Friend WithEvents CogZText As System.Windows.Forms.TextBox
    Friend WithEvents LightGroup As System.Windows.Forms.GroupBox
    Friend WithEvents OPENDIALOG As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SAVEDIALOG As System.Windows.Forms.SaveFileDialog
    Friend WithEvents REGMA As System.Windows.Forms.MenuItem
    Friend WithEvents SaveI As System.Windows.Forms.MenuItem
    Friend WithEvents Flood As System.Windows.Forms.MenuItem
    Friend WithEvents LOADDIALOG As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DLightXText As System.Windows.Forms.TextBox
    Friend WithEvents DLightYText As System.Windows.Forms.TextBox
    Friend WithEvents DLightZText As System.Windows.Forms.TextBox
    Friend WithEvents TexturGroup As System.Windows.Forms.GroupBox
    Friend WithEvents TexturPicture As System.Windows.Forms.PictureBox
    Friend WithEvents TexturScroller As System.Windows.Forms.HScrollBar
    Friend WithEvents TexturNummerText As System.Windows.Forms.TextBox
    Friend WithEvents LPIC As System.Windows.Forms.PictureBox
    Friend WithEvents RSCROLLER As System.Windows.Forms.VScrollBar
    Friend WithEvents GSCROLLER As System.Windows.Forms.VScrollBar
    Friend WithEvents BSCROLLER As System.Windows.Forms.VScrollBar
    Friend WithEvents OTHERTIMER As System.Windows.Forms.Timer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MODECHECK As System.Windows.Forms.CheckBox
    Friend WithEvents DUMMYTEXT As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EDITFORM))
        Me.TheFrame = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.DUMMYTEXT = New System.Windows.Forms.TextBox
        Me.TexturGroup = New System.Windows.Forms.GroupBox
        Me.TexturNummerText = New System.Windows.Forms.TextBox
        Me.TexturScroller = New System.Windows.Forms.HScrollBar
        Me.TexturPicture = New System.Windows.Forms.PictureBox
        Me.LightGroup = New System.Windows.Forms.GroupBox
        Me.BSCROLLER = New System.Windows.Forms.VScrollBar
        Me.GSCROLLER = New System.Windows.Forms.VScrollBar
        Me.RSCROLLER = New System.Windows.Forms.VScrollBar
        Me.LPIC = New System.Windows.Forms.PictureBox
        Me.DLightZText = New System.Windows.Forms.TextBox
        Me.DLightYText = New System.Windows.Forms.TextBox
        Me.DLightXText = New System.Windows.Forms.TextBox
        Me.CogGroup = New System.Windows.Forms.GroupBox
        Me.CogZText = New System.Windows.Forms.TextBox
        Me.CogYText = New System.Windows.Forms.TextBox
        Me.CocXText = New System.Windows.Forms.TextBox
        Me.CocText = New System.Windows.Forms.TextBox
        Me.BauteilGroup = New System.Windows.Forms.GroupBox
        Me.MODECHECK = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.EmmesiveCheck = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.AusrichtungCheck = New System.Windows.Forms.CheckBox
        Me.RZTEXT = New System.Windows.Forms.TextBox
        Me.RYTEXT = New System.Windows.Forms.TextBox
        Me.RXTEXT = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ScrollRZ = New System.Windows.Forms.VScrollBar
        Me.ScrollRY = New System.Windows.Forms.VScrollBar
        Me.ScrollRX = New System.Windows.Forms.VScrollBar
        Me.BauWahlCombo = New System.Windows.Forms.ComboBox
        Me.SHOWWAHLTEXT = New System.Windows.Forms.TextBox
        Me.ZScroll = New System.Windows.Forms.VScrollBar
        Me.XScroll = New System.Windows.Forms.HScrollBar
        Me.YScroll = New System.Windows.Forms.VScrollBar
        Me.MYVIEWPORT = New System.Windows.Forms.PictureBox
        Me.MYTIMER = New System.Windows.Forms.Timer(Me.components)
        Me.MYMAIN = New System.Windows.Forms.MainMenu
        Me.Project = New System.Windows.Forms.MenuItem
        Me.Info = New System.Windows.Forms.MenuItem
        Me.Blanko = New System.Windows.Forms.MenuItem
        Me.Load = New System.Windows.Forms.MenuItem
        Me.REGMA = New System.Windows.Forms.MenuItem
        Me.SaveI = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.Quit = New System.Windows.Forms.MenuItem
        Me.Tool = New System.Windows.Forms.MenuItem
        Me.Flood = New System.Windows.Forms.MenuItem
        Me.MYTIP = New System.Windows.Forms.ToolTip(Me.components)
        Me.OPENDIALOG = New System.Windows.Forms.OpenFileDialog
        Me.SAVEDIALOG = New System.Windows.Forms.SaveFileDialog
        Me.LOADDIALOG = New System.Windows.Forms.OpenFileDialog
        Me.OTHERTIMER = New System.Windows.Forms.Timer(Me.components)
        Me.TheFrame.SuspendLayout()
        Me.TexturGroup.SuspendLayout()
        Me.LightGroup.SuspendLayout()
        Me.CogGroup.SuspendLayout()
        Me.BauteilGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'TheFrame
        '
        Me.TheFrame.Controls.Add(Me.Label2)
        Me.TheFrame.Controls.Add(Me.DUMMYTEXT)
        Me.TheFrame.Controls.Add(Me.TexturGroup)
        Me.TheFrame.Controls.Add(Me.LightGroup)
        Me.TheFrame.Controls.Add(Me.CogGroup)
        Me.TheFrame.Controls.Add(Me.BauteilGroup)
        Me.TheFrame.Controls.Add(Me.ZScroll)
        Me.TheFrame.Controls.Add(Me.XScroll)
        Me.TheFrame.Controls.Add(Me.YScroll)
        Me.TheFrame.Controls.Add(Me.MYVIEWPORT)
        Me.TheFrame.Location = New System.Drawing.Point(8, 8)
        Me.TheFrame.Name = "TheFrame"
        Me.TheFrame.Size = New System.Drawing.Size(640, 432)
        Me.TheFrame.TabIndex = 0
        Me.TheFrame.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(152, 376)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Info:"
        '
        'DUMMYTEXT
        '
        Me.DUMMYTEXT.Location = New System.Drawing.Point(152, 400)
        Me.DUMMYTEXT.MaxLength = 160
        Me.DUMMYTEXT.Name = "DUMMYTEXT"
        Me.DUMMYTEXT.ReadOnly = True
        Me.DUMMYTEXT.Size = New System.Drawing.Size(472, 20)
        Me.DUMMYTEXT.TabIndex = 0
        Me.DUMMYTEXT.Text = "Hier clicken, zum moven, mit der Tastatur der Kamerra ..."
        Me.MYTIP.SetToolTip(Me.DUMMYTEXT, "Info-Ausgabe ...")
        '
        'TexturGroup
        '
        Me.TexturGroup.Controls.Add(Me.TexturNummerText)
        Me.TexturGroup.Controls.Add(Me.TexturScroller)
        Me.TexturGroup.Controls.Add(Me.TexturPicture)
        Me.TexturGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TexturGroup.Location = New System.Drawing.Point(368, 296)
        Me.TexturGroup.Name = "TexturGroup"
        Me.TexturGroup.Size = New System.Drawing.Size(256, 96)
        Me.TexturGroup.TabIndex = 8
        Me.TexturGroup.TabStop = False
        Me.TexturGroup.Text = "Textur-Controll:"
        '
        'TexturNummerText
        '
        Me.TexturNummerText.Location = New System.Drawing.Point(208, 24)
        Me.TexturNummerText.MaxLength = 3
        Me.TexturNummerText.Name = "TexturNummerText"
        Me.TexturNummerText.ReadOnly = True
        Me.TexturNummerText.Size = New System.Drawing.Size(32, 20)
        Me.TexturNummerText.TabIndex = 2
        Me.TexturNummerText.Text = "0"
        Me.MYTIP.SetToolTip(Me.TexturNummerText, "Nummer der gewählten Textur ...")
        '
        'TexturScroller
        '
        Me.TexturScroller.LargeChange = 1
        Me.TexturScroller.Location = New System.Drawing.Point(16, 64)
        Me.TexturScroller.Maximum = 59
        Me.TexturScroller.Name = "TexturScroller"
        Me.TexturScroller.Size = New System.Drawing.Size(224, 16)
        Me.TexturScroller.TabIndex = 12
        '
        'TexturPicture
        '
        Me.TexturPicture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TexturPicture.Location = New System.Drawing.Point(16, 24)
        Me.TexturPicture.Name = "TexturPicture"
        Me.TexturPicture.Size = New System.Drawing.Size(32, 32)
        Me.TexturPicture.TabIndex = 0
        Me.TexturPicture.TabStop = False
        Me.MYTIP.SetToolTip(Me.TexturPicture, "Zeigt die gewählte Textur an ...")
        '
        'LightGroup
        '
        Me.LightGroup.Controls.Add(Me.BSCROLLER)
        Me.LightGroup.Controls.Add(Me.GSCROLLER)
        Me.LightGroup.Controls.Add(Me.RSCROLLER)
        Me.LightGroup.Controls.Add(Me.LPIC)
        Me.LightGroup.Controls.Add(Me.DLightZText)
        Me.LightGroup.Controls.Add(Me.DLightYText)
        Me.LightGroup.Controls.Add(Me.DLightXText)
        Me.LightGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LightGroup.Location = New System.Drawing.Point(8, 240)
        Me.LightGroup.Name = "LightGroup"
        Me.LightGroup.Size = New System.Drawing.Size(128, 176)
        Me.LightGroup.TabIndex = 7
        Me.LightGroup.TabStop = False
        Me.LightGroup.Text = "Licht-Controll"
        '
        'BSCROLLER
        '
        Me.BSCROLLER.LargeChange = 1
        Me.BSCROLLER.Location = New System.Drawing.Point(96, 24)
        Me.BSCROLLER.Maximum = 255
        Me.BSCROLLER.Name = "BSCROLLER"
        Me.BSCROLLER.Size = New System.Drawing.Size(16, 104)
        Me.BSCROLLER.TabIndex = 8
        '
        'GSCROLLER
        '
        Me.GSCROLLER.LargeChange = 1
        Me.GSCROLLER.Location = New System.Drawing.Point(72, 24)
        Me.GSCROLLER.Maximum = 255
        Me.GSCROLLER.Name = "GSCROLLER"
        Me.GSCROLLER.Size = New System.Drawing.Size(16, 104)
        Me.GSCROLLER.TabIndex = 7
        '
        'RSCROLLER
        '
        Me.RSCROLLER.LargeChange = 1
        Me.RSCROLLER.Location = New System.Drawing.Point(48, 24)
        Me.RSCROLLER.Maximum = 255
        Me.RSCROLLER.Name = "RSCROLLER"
        Me.RSCROLLER.Size = New System.Drawing.Size(16, 104)
        Me.RSCROLLER.TabIndex = 6
        '
        'LPIC
        '
        Me.LPIC.BackColor = System.Drawing.Color.Black
        Me.LPIC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LPIC.Location = New System.Drawing.Point(8, 16)
        Me.LPIC.Name = "LPIC"
        Me.LPIC.Size = New System.Drawing.Size(32, 32)
        Me.LPIC.TabIndex = 5
        Me.LPIC.TabStop = False
        Me.MYTIP.SetToolTip(Me.LPIC, "Zeigt die Lichtfarbe an ...")
        '
        'DLightZText
        '
        Me.DLightZText.Location = New System.Drawing.Point(88, 144)
        Me.DLightZText.MaxLength = 4
        Me.DLightZText.Name = "DLightZText"
        Me.DLightZText.ReadOnly = True
        Me.DLightZText.Size = New System.Drawing.Size(32, 20)
        Me.DLightZText.TabIndex = 22
        Me.DLightZText.Text = "0"
        Me.MYTIP.SetToolTip(Me.DLightZText, "B-Wert der Lichtfarbe ...")
        '
        'DLightYText
        '
        Me.DLightYText.Location = New System.Drawing.Point(48, 144)
        Me.DLightYText.MaxLength = 4
        Me.DLightYText.Name = "DLightYText"
        Me.DLightYText.ReadOnly = True
        Me.DLightYText.Size = New System.Drawing.Size(32, 20)
        Me.DLightYText.TabIndex = 21
        Me.DLightYText.Text = "0"
        Me.MYTIP.SetToolTip(Me.DLightYText, "G-Wert der Lichtfarbe ...")
        '
        'DLightXText
        '
        Me.DLightXText.Location = New System.Drawing.Point(8, 144)
        Me.DLightXText.MaxLength = 4
        Me.DLightXText.Name = "DLightXText"
        Me.DLightXText.ReadOnly = True
        Me.DLightXText.Size = New System.Drawing.Size(32, 20)
        Me.DLightXText.TabIndex = 20
        Me.DLightXText.Text = "0"
        Me.MYTIP.SetToolTip(Me.DLightXText, "R-Wert der Lichtfarbe ...")
        '
        'CogGroup
        '
        Me.CogGroup.Controls.Add(Me.CogZText)
        Me.CogGroup.Controls.Add(Me.CogYText)
        Me.CogGroup.Controls.Add(Me.CocXText)
        Me.CogGroup.Controls.Add(Me.CocText)
        Me.CogGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CogGroup.Location = New System.Drawing.Point(152, 240)
        Me.CogGroup.Name = "CogGroup"
        Me.CogGroup.Size = New System.Drawing.Size(208, 72)
        Me.CogGroup.TabIndex = 6
        Me.CogGroup.TabStop = False
        Me.CogGroup.Text = "Objekt-Controll"
        '
        'CogZText
        '
        Me.CogZText.Location = New System.Drawing.Point(152, 40)
        Me.CogZText.MaxLength = 3
        Me.CogZText.Name = "CogZText"
        Me.CogZText.Size = New System.Drawing.Size(48, 20)
        Me.CogZText.TabIndex = 16
        Me.CogZText.Text = "0"
        Me.MYTIP.SetToolTip(Me.CogZText, "Zeigt die Start-Z Rotation an ... ( 0-360 )")
        '
        'CogYText
        '
        Me.CogYText.Location = New System.Drawing.Point(80, 40)
        Me.CogYText.MaxLength = 3
        Me.CogYText.Name = "CogYText"
        Me.CogYText.Size = New System.Drawing.Size(48, 20)
        Me.CogYText.TabIndex = 15
        Me.CogYText.Text = "0"
        Me.MYTIP.SetToolTip(Me.CogYText, "Zeigt die Start-Y Rotation an ... ( 0-360 )")
        '
        'CocXText
        '
        Me.CocXText.Location = New System.Drawing.Point(8, 40)
        Me.CocXText.MaxLength = 3
        Me.CocXText.Name = "CocXText"
        Me.CocXText.Size = New System.Drawing.Size(48, 20)
        Me.CocXText.TabIndex = 14
        Me.CocXText.Text = "0"
        Me.MYTIP.SetToolTip(Me.CocXText, "Zeigt die Start-X Rotation an ... ( 0-360 )")
        '
        'CocText
        '
        Me.CocText.Location = New System.Drawing.Point(8, 16)
        Me.CocText.MaxLength = 80
        Me.CocText.Name = "CocText"
        Me.CocText.ReadOnly = True
        Me.CocText.Size = New System.Drawing.Size(192, 20)
        Me.CocText.TabIndex = 13
        Me.CocText.Text = "Default"
        Me.MYTIP.SetToolTip(Me.CocText, "Hier wird der COG-Skript ausgewählt ... ( *.TXT )")
        '
        'BauteilGroup
        '
        Me.BauteilGroup.Controls.Add(Me.MODECHECK)
        Me.BauteilGroup.Controls.Add(Me.Label4)
        Me.BauteilGroup.Controls.Add(Me.EmmesiveCheck)
        Me.BauteilGroup.Controls.Add(Me.Label3)
        Me.BauteilGroup.Controls.Add(Me.AusrichtungCheck)
        Me.BauteilGroup.Controls.Add(Me.RZTEXT)
        Me.BauteilGroup.Controls.Add(Me.RYTEXT)
        Me.BauteilGroup.Controls.Add(Me.RXTEXT)
        Me.BauteilGroup.Controls.Add(Me.Label1)
        Me.BauteilGroup.Controls.Add(Me.ScrollRZ)
        Me.BauteilGroup.Controls.Add(Me.ScrollRY)
        Me.BauteilGroup.Controls.Add(Me.ScrollRX)
        Me.BauteilGroup.Controls.Add(Me.BauWahlCombo)
        Me.BauteilGroup.Controls.Add(Me.SHOWWAHLTEXT)
        Me.BauteilGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BauteilGroup.Location = New System.Drawing.Point(368, 16)
        Me.BauteilGroup.Name = "BauteilGroup"
        Me.BauteilGroup.Size = New System.Drawing.Size(256, 272)
        Me.BauteilGroup.TabIndex = 5
        Me.BauteilGroup.TabStop = False
        Me.BauteilGroup.Text = "Bau-Controll"
        '
        'MODECHECK
        '
        Me.MODECHECK.Checked = True
        Me.MODECHECK.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MODECHECK.Location = New System.Drawing.Point(152, 216)
        Me.MODECHECK.Name = "MODECHECK"
        Me.MODECHECK.Size = New System.Drawing.Size(72, 16)
        Me.MODECHECK.TabIndex = 11
        Me.MODECHECK.Text = "Normal"
        Me.MYTIP.SetToolTip(Me.MODECHECK, "Baumode auswählen ... ( LEV / COG )")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(152, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 16)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Bau Mode:"
        '
        'EmmesiveCheck
        '
        Me.EmmesiveCheck.Location = New System.Drawing.Point(152, 160)
        Me.EmmesiveCheck.Name = "EmmesiveCheck"
        Me.EmmesiveCheck.Size = New System.Drawing.Size(96, 16)
        Me.EmmesiveCheck.TabIndex = 10
        Me.EmmesiveCheck.Text = "Emmesieve"
        Me.MYTIP.SetToolTip(Me.EmmesiveCheck, "Emmesieve-Flag setzen ...")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(152, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 16)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Flag's:"
        '
        'AusrichtungCheck
        '
        Me.AusrichtungCheck.Location = New System.Drawing.Point(152, 136)
        Me.AusrichtungCheck.Name = "AusrichtungCheck"
        Me.AusrichtungCheck.Size = New System.Drawing.Size(96, 16)
        Me.AusrichtungCheck.TabIndex = 9
        Me.AusrichtungCheck.Text = "Hitbox"
        Me.MYTIP.SetToolTip(Me.AusrichtungCheck, "Hitbox-Flag setzen ...")
        '
        'RZTEXT
        '
        Me.RZTEXT.Location = New System.Drawing.Point(104, 240)
        Me.RZTEXT.MaxLength = 3
        Me.RZTEXT.Name = "RZTEXT"
        Me.RZTEXT.ReadOnly = True
        Me.RZTEXT.Size = New System.Drawing.Size(40, 20)
        Me.RZTEXT.TabIndex = 17
        Me.RZTEXT.Text = "0"
        Me.MYTIP.SetToolTip(Me.RZTEXT, "Zeigt die Start-Z Rotation vom Bauteil an ...")
        '
        'RYTEXT
        '
        Me.RYTEXT.Location = New System.Drawing.Point(56, 240)
        Me.RYTEXT.MaxLength = 3
        Me.RYTEXT.Name = "RYTEXT"
        Me.RYTEXT.ReadOnly = True
        Me.RYTEXT.Size = New System.Drawing.Size(40, 20)
        Me.RYTEXT.TabIndex = 18
        Me.RYTEXT.Text = "0"
        Me.MYTIP.SetToolTip(Me.RYTEXT, "Zeigt die Start-Y Rotation vom Bauteil an ...")
        '
        'RXTEXT
        '
        Me.RXTEXT.Location = New System.Drawing.Point(8, 240)
        Me.RXTEXT.MaxLength = 3
        Me.RXTEXT.Name = "RXTEXT"
        Me.RXTEXT.ReadOnly = True
        Me.RXTEXT.Size = New System.Drawing.Size(40, 20)
        Me.RXTEXT.TabIndex = 19
        Me.RXTEXT.Text = "0"
        Me.MYTIP.SetToolTip(Me.RXTEXT, "Zeigt die Start-X Rotation vom Bauteil an ...")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Rotation:"
        '
        'ScrollRZ
        '
        Me.ScrollRZ.LargeChange = 1
        Me.ScrollRZ.Location = New System.Drawing.Point(112, 104)
        Me.ScrollRZ.Maximum = 360
        Me.ScrollRZ.Name = "ScrollRZ"
        Me.ScrollRZ.Size = New System.Drawing.Size(16, 120)
        Me.ScrollRZ.TabIndex = 8
        '
        'ScrollRY
        '
        Me.ScrollRY.LargeChange = 1
        Me.ScrollRY.Location = New System.Drawing.Point(64, 104)
        Me.ScrollRY.Maximum = 360
        Me.ScrollRY.Name = "ScrollRY"
        Me.ScrollRY.Size = New System.Drawing.Size(16, 120)
        Me.ScrollRY.TabIndex = 7
        '
        'ScrollRX
        '
        Me.ScrollRX.LargeChange = 1
        Me.ScrollRX.Location = New System.Drawing.Point(16, 104)
        Me.ScrollRX.Maximum = 360
        Me.ScrollRX.Name = "ScrollRX"
        Me.ScrollRX.Size = New System.Drawing.Size(16, 120)
        Me.ScrollRX.TabIndex = 6
        '
        'BauWahlCombo
        '
        Me.BauWahlCombo.Items.AddRange(New Object() {"Boden", "Decke", "Diagonal", "Hinten", "Eck Hinten Rechte", "Eck Linke Hinten", "Eck Linke Vorne", "Eck Vorne Rechte", "Empty", "???", "Kreuz ", "Kugel ", "Linke", "Linke Rechte", "LOECK ", "LUECK ", "ROECK ", "RUECK ", "OtherDiagonal", "LOECK", "LUECK", "Other ROECK ", "Other RUECK", "Other Schräge", "Other Triagonal", "Rechte", "ROECK", "RUECK", "Schräge ", "Triagonal ", "Viereck", "Vorne", "Vorne Hinten", "Würfel ", "Würfel oben", "Würfel unten", "Zylinder"})
        Me.BauWahlCombo.Location = New System.Drawing.Point(16, 24)
        Me.BauWahlCombo.Name = "BauWahlCombo"
        Me.BauWahlCombo.Size = New System.Drawing.Size(224, 21)
        Me.BauWahlCombo.TabIndex = 4
        Me.BauWahlCombo.Text = "Empty"
        Me.MYTIP.SetToolTip(Me.BauWahlCombo, "Hier wird das Bauteil ausgewählt ...")
        '
        'SHOWWAHLTEXT
        '
        Me.SHOWWAHLTEXT.Location = New System.Drawing.Point(16, 56)
        Me.SHOWWAHLTEXT.MaxLength = 20
        Me.SHOWWAHLTEXT.Name = "SHOWWAHLTEXT"
        Me.SHOWWAHLTEXT.ReadOnly = True
        Me.SHOWWAHLTEXT.Size = New System.Drawing.Size(224, 20)
        Me.SHOWWAHLTEXT.TabIndex = 5
        Me.SHOWWAHLTEXT.Text = "Empty"
        Me.MYTIP.SetToolTip(Me.SHOWWAHLTEXT, "Zeigt das gewählte Bauteil an ...")
        '
        'ZScroll
        '
        Me.ZScroll.LargeChange = 1
        Me.ZScroll.Location = New System.Drawing.Point(344, 16)
        Me.ZScroll.Maximum = 7
        Me.ZScroll.Name = "ZScroll"
        Me.ZScroll.Size = New System.Drawing.Size(16, 200)
        Me.ZScroll.TabIndex = 3
        '
        'XScroll
        '
        Me.XScroll.LargeChange = 1
        Me.XScroll.Location = New System.Drawing.Point(24, 216)
        Me.XScroll.Maximum = 7
        Me.XScroll.Name = "XScroll"
        Me.XScroll.Size = New System.Drawing.Size(320, 16)
        Me.XScroll.TabIndex = 2
        '
        'YScroll
        '
        Me.YScroll.LargeChange = 1
        Me.YScroll.Location = New System.Drawing.Point(8, 16)
        Me.YScroll.Maximum = 3
        Me.YScroll.Name = "YScroll"
        Me.YScroll.Size = New System.Drawing.Size(16, 200)
        Me.YScroll.TabIndex = 1
        '
        'MYVIEWPORT
        '
        Me.MYVIEWPORT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MYVIEWPORT.Location = New System.Drawing.Point(24, 16)
        Me.MYVIEWPORT.Name = "MYVIEWPORT"
        Me.MYVIEWPORT.Size = New System.Drawing.Size(320, 200)
        Me.MYVIEWPORT.TabIndex = 0
        Me.MYVIEWPORT.TabStop = False
        Me.MYTIP.SetToolTip(Me.MYVIEWPORT, "Baufläche der Welt ...")
        '
        'MYTIMER
        '
        Me.MYTIMER.Interval = 40
        '
        'MYMAIN
        '
        Me.MYMAIN.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Project, Me.Tool})
        '
        'Project
        '
        Me.Project.Index = 0
        Me.Project.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Info, Me.Blanko, Me.Load, Me.REGMA, Me.SaveI, Me.MenuItem1, Me.Quit})
        Me.Project.Text = "&Projeckt"
        '
        'Info
        '
        Me.Info.Index = 0
        Me.Info.Text = "&Info"
        '
        'Blanko
        '
        Me.Blanko.Index = 1
        Me.Blanko.Text = "-"
        '
        'Load
        '
        Me.Load.Index = 2
        Me.Load.Text = "&Load"
        '
        'REGMA
        '
        Me.REGMA.Index = 3
        Me.REGMA.Text = "&REG"
        '
        'SaveI
        '
        Me.SaveI.Enabled = False
        Me.SaveI.Index = 4
        Me.SaveI.Text = "&Save"
        Me.SaveI.Visible = False
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 5
        Me.MenuItem1.Text = "-"
        '
        'Quit
        '
        Me.Quit.Index = 6
        Me.Quit.Text = "&Quit"
        '
        'Tool
        '
        Me.Tool.Index = 1
        Me.Tool.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Flood})
        Me.Tool.Text = "&Tools"
        '
        'Flood
        '
        Me.Flood.Index = 0
        Me.Flood.Text = "&Flood"
        '
        'OPENDIALOG
        '
        Me.OPENDIALOG.Filter = "Cog-Text Dateien (*.txt)|*.txt"
        '
        'SAVEDIALOG
        '
        Me.SAVEDIALOG.Filter = "Level Dateien (*.lev)|*.lev"
        '
        'LOADDIALOG
        '
        Me.LOADDIALOG.Filter = "Level Dateien (*.lev)|*.lev"
        '
        'OTHERTIMER
        '
        Me.OTHERTIMER.Enabled = True
        '
        'EDITFORM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(658, 453)
        Me.Controls.Add(Me.TheFrame)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MYMAIN
        Me.Name = "EDITFORM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Simpler Karten-Editor"
        Me.TheFrame.ResumeLayout(False)
        Me.TexturGroup.ResumeLayout(False)
        Me.LightGroup.ResumeLayout(False)
        Me.CogGroup.ResumeLayout(False)
        Me.BauteilGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
