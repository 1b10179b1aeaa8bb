<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.Text3 = New System.Windows.Forms.TextBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button13 = New System.Windows.Forms.Button
        Me.Text4 = New System.Windows.Forms.TextBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(35, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(219, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Launch Oblivion With OBSE"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(35, 48)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(219, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Launch Oblivion Without OBSE"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(38, 19)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(219, 23)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Launch OBMM"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(35, 162)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(219, 23)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "Backup Oblivion.ini File"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.OBSE
        Me.PictureBox1.Location = New System.Drawing.Point(80, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(219, 166)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(35, 106)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(219, 23)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "Launch The CS With OBSE"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(35, 135)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(219, 23)
        Me.Button6.TabIndex = 6
        Me.Button6.Text = "Launch The CS Without OBSE"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(38, 19)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(219, 23)
        Me.Button7.TabIndex = 7
        Me.Button7.Text = "Set Oblivion Directory"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Text1
        '
        Me.Text1.Location = New System.Drawing.Point(38, 48)
        Me.Text1.Name = "Text1"
        Me.Text1.Size = New System.Drawing.Size(219, 20)
        Me.Text1.TabIndex = 8
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(38, 130)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(219, 23)
        Me.Button8.TabIndex = 9
        Me.Button8.Text = "Set Incremental Save Program Directory"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Text2
        '
        Me.Text2.Location = New System.Drawing.Point(38, 159)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(219, 20)
        Me.Text2.TabIndex = 10
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(38, 185)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(219, 23)
        Me.Button9.TabIndex = 11
        Me.Button9.Text = "Set Oblivion Character Manger Directory"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Text3
        '
        Me.Text3.Location = New System.Drawing.Point(38, 214)
        Me.Text3.Name = "Text3"
        Me.Text3.Size = New System.Drawing.Size(219, 20)
        Me.Text3.TabIndex = 12
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(38, 48)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(219, 23)
        Me.Button10.TabIndex = 13
        Me.Button10.Text = "Launch Incremental Save Program"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(38, 77)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(219, 23)
        Me.Button11.TabIndex = 14
        Me.Button11.Text = "Launch Oblivion Character Manager"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(35, 77)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(219, 23)
        Me.Button12.TabIndex = 15
        Me.Button12.Text = "Launch Official Oblivion Launcher"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Text4)
        Me.GroupBox1.Controls.Add(Me.Button13)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Text3)
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Controls.Add(Me.Text2)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.Text1)
        Me.GroupBox1.Location = New System.Drawing.Point(373, 300)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(296, 303)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button11)
        Me.GroupBox2.Controls.Add(Me.Button10)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Location = New System.Drawing.Point(373, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(295, 282)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Utility Launchers"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button12)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Location = New System.Drawing.Point(45, 184)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(292, 419)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Oblivion Launchers"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(38, 75)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(219, 23)
        Me.Button13.TabIndex = 13
        Me.Button13.Text = "Set Oblivion.ini Directory"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Text4
        '
        Me.Text4.Location = New System.Drawing.Point(38, 104)
        Me.Text4.Name = "Text4"
        Me.Text4.Size = New System.Drawing.Size(219, 20)
        Me.Text4.TabIndex = 14
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(712, 615)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(718, 645)
        Me.MinimumSize = New System.Drawing.Size(718, 645)
        Me.Name = "Form1"
        Me.Text = "OBSE Launcher"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Text1 As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Text3 As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Text4 As System.Windows.Forms.TextBox
    Friend WithEvents Button13 As System.Windows.Forms.Button

End Class
