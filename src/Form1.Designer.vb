Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenFile = New System.Windows.Forms.MenuItem()
        Me.MenRun = New System.Windows.Forms.MenuItem()
        Me.MenMarks = New System.Windows.Forms.MenuItem()
        Me.MenBoundary = New System.Windows.Forms.MenuItem()
        Me.MenExit = New System.Windows.Forms.MenuItem()
        Me.MenHelp = New System.Windows.Forms.MenuItem()
        Me.MenReadme = New System.Windows.Forms.MenuItem()
        Me.MenDonation = New System.Windows.Forms.MenuItem()
        Me.MenAbout = New System.Windows.Forms.MenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenFile, Me.MenHelp})
        '
        'MenFile
        '
        Me.MenFile.Index = 0
        Me.MenFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenRun, Me.MenMarks, Me.MenBoundary, Me.MenExit})
        Me.MenFile.Text = "File"
        '
        'MenRun
        '
        Me.MenRun.Index = 0
        Me.MenRun.Text = "Create a Route file"
        '
        'MenMarks
        '
        Me.MenMarks.Index = 1
        Me.MenMarks.Text = "Create a Marks file"
        '
        'MenBoundary
        '
        Me.MenBoundary.Index = 2
        Me.MenBoundary.Text = "Create a Boundary file"
        '
        'MenExit
        '
        Me.MenExit.Index = 3
        Me.MenExit.Text = "Exit"
        '
        'MenHelp
        '
        Me.MenHelp.Index = 1
        Me.MenHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenReadme, Me.MenDonation, Me.MenAbout})
        Me.MenHelp.Text = "Help"
        '
        'MenReadme
        '
        Me.MenReadme.Index = 0
        Me.MenReadme.Text = "Readme.doc"
        '
        'MenDonation
        '
        Me.MenDonation.Index = 1
        Me.MenDonation.Text = "Make a donation"
        '
        'MenAbout
        '
        Me.MenAbout.Index = 2
        Me.MenAbout.Text = "About"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "comma seperated values (*.csv) | *.csv"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(96, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(320, 312)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ClientSize = New System.Drawing.Size(544, 358)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "CoastalCon 2.0"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MenReadme As System.Windows.Forms.MenuItem
    Friend WithEvents MenAbout As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenRun As System.Windows.Forms.MenuItem
    Friend WithEvents MenExit As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenMarks As System.Windows.Forms.MenuItem
    Friend WithEvents MenBoundary As System.Windows.Forms.MenuItem
    Friend WithEvents MenDonation As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
