<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashScreen))
        Me.Pb_Splash = New System.Windows.Forms.ProgressBar()
        Me.lbl_Pleasewait = New System.Windows.Forms.Label()
        Me.lbl_Copyright = New System.Windows.Forms.Label()
        Me.lbl_AppTitle = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pb_Splash
        '
        Me.Pb_Splash.Location = New System.Drawing.Point(9, 135)
        Me.Pb_Splash.MarqueeAnimationSpeed = 300
        Me.Pb_Splash.Maximum = 5000
        Me.Pb_Splash.Name = "Pb_Splash"
        Me.Pb_Splash.Size = New System.Drawing.Size(303, 23)
        Me.Pb_Splash.Step = 25
        Me.Pb_Splash.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.Pb_Splash.TabIndex = 1
        '
        'lbl_Pleasewait
        '
        Me.lbl_Pleasewait.AutoSize = True
        Me.lbl_Pleasewait.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Pleasewait.Location = New System.Drawing.Point(6, 105)
        Me.lbl_Pleasewait.Name = "lbl_Pleasewait"
        Me.lbl_Pleasewait.Size = New System.Drawing.Size(67, 13)
        Me.lbl_Pleasewait.TabIndex = 0
        Me.lbl_Pleasewait.Text = "pleasewait"
        '
        'lbl_Copyright
        '
        Me.lbl_Copyright.AutoSize = True
        Me.lbl_Copyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Copyright.Location = New System.Drawing.Point(6, 75)
        Me.lbl_Copyright.Name = "lbl_Copyright"
        Me.lbl_Copyright.Size = New System.Drawing.Size(50, 13)
        Me.lbl_Copyright.TabIndex = 0
        Me.lbl_Copyright.Text = "copyright"
        '
        'lbl_AppTitle
        '
        Me.lbl_AppTitle.AutoSize = True
        Me.lbl_AppTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AppTitle.Location = New System.Drawing.Point(6, 16)
        Me.lbl_AppTitle.Name = "lbl_AppTitle"
        Me.lbl_AppTitle.Size = New System.Drawing.Size(42, 24)
        Me.lbl_AppTitle.TabIndex = 0
        Me.lbl_AppTitle.Text = "title"
        '
        'Timer1
        '
        '
        'lbl_Version
        '
        Me.lbl_Version.AutoSize = True
        Me.lbl_Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Version.Location = New System.Drawing.Point(6, 51)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(85, 13)
        Me.lbl_Version.TabIndex = 2
        Me.lbl_Version.Text = "Version {0}.{1:2}"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(165, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(147, 62)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'SplashScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(329, 179)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lbl_Version)
        Me.Controls.Add(Me.Pb_Splash)
        Me.Controls.Add(Me.lbl_Pleasewait)
        Me.Controls.Add(Me.lbl_AppTitle)
        Me.Controls.Add(Me.lbl_Copyright)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_AppTitle As System.Windows.Forms.Label
    Friend WithEvents Pb_Splash As System.Windows.Forms.ProgressBar
    Friend WithEvents lbl_Pleasewait As System.Windows.Forms.Label
    Friend WithEvents lbl_Copyright As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
