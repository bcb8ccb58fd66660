<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Install1 = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Browse1 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Uninstall1 = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.ReStartLnk = New System.Windows.Forms.Button
        Me.ReDeskLnk = New System.Windows.Forms.Button
        Me.DelStartLnk = New System.Windows.Forms.Button
        Me.DelDeskLnk = New System.Windows.Forms.Button
        Me.DelMyRoku = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Install1
        '
        Me.Install1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Install1.Location = New System.Drawing.Point(481, 72)
        Me.Install1.Name = "Install1"
        Me.Install1.Size = New System.Drawing.Size(119, 58)
        Me.Install1.TabIndex = 0
        Me.Install1.Text = "Install Chaneru"
        Me.Install1.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Browse1
        '
        Me.Browse1.Location = New System.Drawing.Point(481, 34)
        Me.Browse1.Name = "Browse1"
        Me.Browse1.Size = New System.Drawing.Size(111, 23)
        Me.Browse1.TabIndex = 1
        Me.Browse1.Text = "Browse"
        Me.Browse1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(14, 36)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(461, 20)
        Me.TextBox1.TabIndex = 2
        '
        'Uninstall1
        '
        Me.Uninstall1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Uninstall1.Location = New System.Drawing.Point(481, 136)
        Me.Uninstall1.Name = "Uninstall1"
        Me.Uninstall1.Size = New System.Drawing.Size(119, 58)
        Me.Uninstall1.TabIndex = 3
        Me.Uninstall1.Text = "Uninstall Chaneru" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SAFE"
        Me.Uninstall1.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(6, 19)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(98, 17)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = "Automatic Start"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Location = New System.Drawing.Point(6, 42)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(158, 17)
        Me.CheckBox2.TabIndex = 7
        Me.CheckBox2.Text = "Minimize window to task bar"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(6, 65)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(178, 17)
        Me.CheckBox3.TabIndex = 8
        Me.CheckBox3.Text = "Initialize iTunes tables structures"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(6, 88)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(211, 17)
        Me.CheckBox4.TabIndex = 9
        Me.CheckBox4.Text = "Build a trace file in ""My Roku""\trace.txt"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(6, 111)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(171, 17)
        Me.CheckBox5.TabIndex = 10
        Me.CheckBox5.Text = "More detailed trace information"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.CheckBox5)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.CheckBox4)
        Me.GroupBox1.Controls.Add(Me.CheckBox3)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 108)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(227, 132)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Windows Startup Link Options"
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Checked = True
        Me.CheckBox12.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox12.Location = New System.Drawing.Point(20, 85)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(117, 17)
        Me.CheckBox12.TabIndex = 14
        Me.CheckBox12.Text = "Create Startup Link"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBox6)
        Me.GroupBox2.Controls.Add(Me.CheckBox7)
        Me.GroupBox2.Controls.Add(Me.CheckBox8)
        Me.GroupBox2.Controls.Add(Me.CheckBox9)
        Me.GroupBox2.Controls.Add(Me.CheckBox10)
        Me.GroupBox2.Location = New System.Drawing.Point(247, 108)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(228, 132)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Windows Desktop Shortcut Options"
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(6, 19)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(98, 17)
        Me.CheckBox6.TabIndex = 13
        Me.CheckBox6.Text = "Automatic Start"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(6, 42)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(158, 17)
        Me.CheckBox7.TabIndex = 14
        Me.CheckBox7.Text = "Minimize window to task bar"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(6, 65)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(178, 17)
        Me.CheckBox8.TabIndex = 15
        Me.CheckBox8.Text = "Initialize iTunes tables structures"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(6, 88)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(211, 17)
        Me.CheckBox9.TabIndex = 16
        Me.CheckBox9.Text = "Build a trace file in ""My Roku""\trace.txt"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(6, 111)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(171, 17)
        Me.CheckBox10.TabIndex = 17
        Me.CheckBox10.Text = "More detailed trace information"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Checked = True
        Me.CheckBox11.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox11.Location = New System.Drawing.Point(253, 85)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(143, 17)
        Me.CheckBox11.TabIndex = 13
        Me.CheckBox11.Text = "Create Desktop Shortcut"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'ReStartLnk
        '
        Me.ReStartLnk.Location = New System.Drawing.Point(14, 246)
        Me.ReStartLnk.Name = "ReStartLnk"
        Me.ReStartLnk.Size = New System.Drawing.Size(150, 23)
        Me.ReStartLnk.TabIndex = 15
        Me.ReStartLnk.Text = "Recreate Startup Link"
        Me.ReStartLnk.UseVisualStyleBackColor = True
        '
        'ReDeskLnk
        '
        Me.ReDeskLnk.Location = New System.Drawing.Point(247, 246)
        Me.ReDeskLnk.Name = "ReDeskLnk"
        Me.ReDeskLnk.Size = New System.Drawing.Size(149, 23)
        Me.ReDeskLnk.TabIndex = 16
        Me.ReDeskLnk.Text = "Recreate Desktop Shortcut"
        Me.ReDeskLnk.UseVisualStyleBackColor = True
        '
        'DelStartLnk
        '
        Me.DelStartLnk.Location = New System.Drawing.Point(14, 275)
        Me.DelStartLnk.Name = "DelStartLnk"
        Me.DelStartLnk.Size = New System.Drawing.Size(150, 23)
        Me.DelStartLnk.TabIndex = 17
        Me.DelStartLnk.Text = "Delete Startup Link"
        Me.DelStartLnk.UseVisualStyleBackColor = True
        '
        'DelDeskLnk
        '
        Me.DelDeskLnk.Location = New System.Drawing.Point(247, 275)
        Me.DelDeskLnk.Name = "DelDeskLnk"
        Me.DelDeskLnk.Size = New System.Drawing.Size(149, 23)
        Me.DelDeskLnk.TabIndex = 18
        Me.DelDeskLnk.Text = "Delete Desktop Shortcut"
        Me.DelDeskLnk.UseVisualStyleBackColor = True
        '
        'DelMyRoku
        '
        Me.DelMyRoku.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DelMyRoku.Location = New System.Drawing.Point(481, 212)
        Me.DelMyRoku.Name = "DelMyRoku"
        Me.DelMyRoku.Size = New System.Drawing.Size(119, 90)
        Me.DelMyRoku.TabIndex = 19
        Me.DelMyRoku.Text = "Delete My Roku Folder" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WARNING!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This removes " & _
            "all settings" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "back to default"
        Me.DelMyRoku.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(365, 16)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Browse to find the Chaneru zip file you wish to install"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Label2"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 308)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DelMyRoku)
        Me.Controls.Add(Me.DelDeskLnk)
        Me.Controls.Add(Me.DelStartLnk)
        Me.Controls.Add(Me.ReDeskLnk)
        Me.Controls.Add(Me.ReStartLnk)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Uninstall1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Browse1)
        Me.Controls.Add(Me.Install1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Chaneru Server Installer"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Install1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Browse1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Uninstall1 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents ReStartLnk As System.Windows.Forms.Button
    Friend WithEvents ReDeskLnk As System.Windows.Forms.Button
    Friend WithEvents DelStartLnk As System.Windows.Forms.Button
    Friend WithEvents DelDeskLnk As System.Windows.Forms.Button
    Friend WithEvents DelMyRoku As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
