<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class New_Custom_Action
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(New_Custom_Action))
        Me.txt_CACommandLine = New System.Windows.Forms.TextBox
        Me.txt_CAName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn_OK = New System.Windows.Forms.Button
        Me.btn_Cancel = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txt_Arguments = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btn_Browse = New System.Windows.Forms.Button
        Me.radio_Local = New System.Windows.Forms.RadioButton
        Me.radio_Remote = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'txt_CACommandLine
        '
        Me.txt_CACommandLine.Location = New System.Drawing.Point(92, 40)
        Me.txt_CACommandLine.Name = "txt_CACommandLine"
        Me.txt_CACommandLine.Size = New System.Drawing.Size(328, 20)
        Me.txt_CACommandLine.TabIndex = 9
        '
        'txt_CAName
        '
        Me.txt_CAName.Location = New System.Drawing.Point(92, 12)
        Me.txt_CAName.Name = "txt_CAName"
        Me.txt_CAName.Size = New System.Drawing.Size(142, 20)
        Me.txt_CAName.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Arguments"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Name"
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(345, 127)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 14
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(426, 127)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 15
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 105)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Target"
        '
        'txt_Arguments
        '
        Me.txt_Arguments.Location = New System.Drawing.Point(92, 70)
        Me.txt_Arguments.Name = "txt_Arguments"
        Me.txt_Arguments.Size = New System.Drawing.Size(328, 20)
        Me.txt_Arguments.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "File name"
        '
        'btn_Browse
        '
        Me.btn_Browse.Image = CType(resources.GetObject("btn_Browse.Image"), System.Drawing.Image)
        Me.btn_Browse.Location = New System.Drawing.Point(426, 38)
        Me.btn_Browse.Name = "btn_Browse"
        Me.btn_Browse.Size = New System.Drawing.Size(30, 23)
        Me.btn_Browse.TabIndex = 10
        Me.btn_Browse.UseVisualStyleBackColor = True
        '
        'radio_Local
        '
        Me.radio_Local.AutoSize = True
        Me.radio_Local.Location = New System.Drawing.Point(92, 103)
        Me.radio_Local.Name = "radio_Local"
        Me.radio_Local.Size = New System.Drawing.Size(51, 17)
        Me.radio_Local.TabIndex = 12
        Me.radio_Local.TabStop = True
        Me.radio_Local.Text = "Local"
        Me.radio_Local.UseVisualStyleBackColor = True
        '
        'radio_Remote
        '
        Me.radio_Remote.AutoSize = True
        Me.radio_Remote.Location = New System.Drawing.Point(149, 103)
        Me.radio_Remote.Name = "radio_Remote"
        Me.radio_Remote.Size = New System.Drawing.Size(62, 17)
        Me.radio_Remote.TabIndex = 13
        Me.radio_Remote.TabStop = True
        Me.radio_Remote.Text = "Remote"
        Me.radio_Remote.UseVisualStyleBackColor = True
        '
        'New_Custom_Action
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(513, 156)
        Me.Controls.Add(Me.radio_Remote)
        Me.Controls.Add(Me.radio_Local)
        Me.Controls.Add(Me.btn_Browse)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_Arguments)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.txt_CACommandLine)
        Me.Controls.Add(Me.txt_CAName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "New_Custom_Action"
        Me.Text = "Define New Custom Action"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_CACommandLine As System.Windows.Forms.TextBox
    Friend WithEvents txt_CAName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_Arguments As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btn_Browse As System.Windows.Forms.Button
    Friend WithEvents radio_Local As System.Windows.Forms.RadioButton
    Friend WithEvents radio_Remote As System.Windows.Forms.RadioButton
End Class
