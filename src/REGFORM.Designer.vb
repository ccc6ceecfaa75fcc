Partial Class REGFORM
    Inherits System.Windows.Forms.Form

    'Die Form überschreibt den Löschvorgang der Basisklasse, um Komponenten zu bereinigen.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents MYREGTIP As System.Windows.Forms.ToolTip
    Friend WithEvents MYBUTTON As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents MYLIZENZTEXT As System.Windows.Forms.TextBox
    Public WithEvents MYLIZENZKEYTEXT As System.Windows.Forms.TextBox
    Public WithEvents MYLIZENZIDEETEXT As System.Windows.Forms.TextBox
    Public WithEvents MYLIZENZNUMBERTEXT As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(REGFORM))
        Me.MYREGTIP = New System.Windows.Forms.ToolTip(Me.components)
        Me.MYBUTTON = New System.Windows.Forms.Button
        Me.MYLIZENZTEXT = New System.Windows.Forms.TextBox
        Me.MYLIZENZKEYTEXT = New System.Windows.Forms.TextBox
        Me.MYLIZENZIDEETEXT = New System.Windows.Forms.TextBox
        Me.MYLIZENZNUMBERTEXT = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'MYBUTTON
        '
        Me.MYBUTTON.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MYBUTTON.Location = New System.Drawing.Point(296, 144)
        Me.MYBUTTON.Name = "MYBUTTON"
        Me.MYBUTTON.Size = New System.Drawing.Size(56, 24)
        Me.MYBUTTON.TabIndex = 4
        Me.MYBUTTON.Text = "Oky"
        Me.MYREGTIP.SetToolTip(Me.MYBUTTON, "Hier wird bestätigt")
        '
        'MYLIZENZTEXT
        '
        Me.MYLIZENZTEXT.Location = New System.Drawing.Point(96, 8)
        Me.MYLIZENZTEXT.MaxLength = 40
        Me.MYLIZENZTEXT.Name = "MYLIZENZTEXT"
        Me.MYLIZENZTEXT.Size = New System.Drawing.Size(256, 20)
        Me.MYLIZENZTEXT.TabIndex = 0
        Me.MYLIZENZTEXT.Text = ""
        Me.MYREGTIP.SetToolTip(Me.MYLIZENZTEXT, "Hier wird Lizenz-Artu und Lizenz-Name eingegeben")
        '
        'MYLIZENZKEYTEXT
        '
        Me.MYLIZENZKEYTEXT.Location = New System.Drawing.Point(96, 40)
        Me.MYLIZENZKEYTEXT.MaxLength = 80
        Me.MYLIZENZKEYTEXT.Multiline = True
        Me.MYLIZENZKEYTEXT.Name = "MYLIZENZKEYTEXT"
        Me.MYLIZENZKEYTEXT.Size = New System.Drawing.Size(256, 48)
        Me.MYLIZENZKEYTEXT.TabIndex = 1
        Me.MYLIZENZKEYTEXT.Text = ""
        Me.MYREGTIP.SetToolTip(Me.MYLIZENZKEYTEXT, "Hier wird der Lizenz-Key eingegeben")
        '
        'MYLIZENZIDEETEXT
        '
        Me.MYLIZENZIDEETEXT.Location = New System.Drawing.Point(96, 104)
        Me.MYLIZENZIDEETEXT.MaxLength = 8
        Me.MYLIZENZIDEETEXT.Name = "MYLIZENZIDEETEXT"
        Me.MYLIZENZIDEETEXT.Size = New System.Drawing.Size(56, 20)
        Me.MYLIZENZIDEETEXT.TabIndex = 2
        Me.MYLIZENZIDEETEXT.Text = ""
        Me.MYREGTIP.SetToolTip(Me.MYLIZENZIDEETEXT, "Hier wird die Lizenz-Idee eingegeben")
        '
        'MYLIZENZNUMBERTEXT
        '
        Me.MYLIZENZNUMBERTEXT.Location = New System.Drawing.Point(296, 104)
        Me.MYLIZENZNUMBERTEXT.MaxLength = 8
        Me.MYLIZENZNUMBERTEXT.Name = "MYLIZENZNUMBERTEXT"
        Me.MYLIZENZNUMBERTEXT.Size = New System.Drawing.Size(56, 20)
        Me.MYLIZENZNUMBERTEXT.TabIndex = 3
        Me.MYLIZENZNUMBERTEXT.Text = ""
        Me.MYREGTIP.SetToolTip(Me.MYLIZENZNUMBERTEXT, "Hier wird die Lizenz-Nummer eingegeben")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Lizenz:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Lizenz Key:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Lizenz Idee:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(192, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Lizenz Number:"
        '
        'REGFORM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(362, 175)
        Me.Controls.Add(Me.MYLIZENZNUMBERTEXT)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MYLIZENZIDEETEXT)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MYLIZENZKEYTEXT)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MYLIZENZTEXT)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MYBUTTON)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "REGFORM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bitte Ihre Lizenz-Daten eingeben ..."
        Me.ResumeLayout(False)

    End Sub

End Class
