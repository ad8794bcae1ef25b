<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblQRZxml = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.lblHamQTHxml = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.lblHamQTHadif = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.lblHamCall = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.lblQRZRUxml = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.lblQRZCQxml = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblCheckCall = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'lblQRZxml
        '
        Me.lblQRZxml.Text = "QRZxml"
        Me.lblQRZxml.Location = New System.Drawing.Point(8, 31)
        Me.lblQRZxml.Name = "lblQRZxml"
        Me.lblQRZxml.Size = New System.Drawing.Size(90, 19)
        Me.lblQRZxml.TabIndex = 0
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(100, 28)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(150, 21)
        Me.TextBox1.TabIndex = 1
        '
        'TextBox2
        '
        Me.TextBox2.PasswordChar = "*"c
        Me.TextBox2.Location = New System.Drawing.Point(256, 28)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(120, 21)
        Me.TextBox2.TabIndex = 2
        '
        'lblHamQTHxml
        '
        Me.lblHamQTHxml.Text = "HamQTHxml"
        Me.lblHamQTHxml.Location = New System.Drawing.Point(8, 58)
        Me.lblHamQTHxml.Name = "lblHamQTHxml"
        Me.lblHamQTHxml.Size = New System.Drawing.Size(90, 19)
        Me.lblHamQTHxml.TabIndex = 3
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(100, 55)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(150, 21)
        Me.TextBox3.TabIndex = 4
        '
        'TextBox4
        '
        Me.TextBox4.PasswordChar = "*"c
        Me.TextBox4.Location = New System.Drawing.Point(256, 55)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(120, 21)
        Me.TextBox4.TabIndex = 5
        '
        'lblHamQTHadif
        '
        Me.lblHamQTHadif.Text = "HamQTHadif"
        Me.lblHamQTHadif.Location = New System.Drawing.Point(8, 85)
        Me.lblHamQTHadif.Name = "lblHamQTHadif"
        Me.lblHamQTHadif.Size = New System.Drawing.Size(90, 19)
        Me.lblHamQTHadif.TabIndex = 6
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(100, 82)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(150, 21)
        Me.TextBox5.TabIndex = 7
        '
        'TextBox6
        '
        Me.TextBox6.PasswordChar = "*"c
        Me.TextBox6.Location = New System.Drawing.Point(256, 82)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(120, 21)
        Me.TextBox6.TabIndex = 8
        '
        'lblHamCall
        '
        Me.lblHamCall.Text = "HamCall"
        Me.lblHamCall.Location = New System.Drawing.Point(8, 112)
        Me.lblHamCall.Name = "lblHamCall"
        Me.lblHamCall.Size = New System.Drawing.Size(90, 19)
        Me.lblHamCall.TabIndex = 9
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(100, 109)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(150, 21)
        Me.TextBox7.TabIndex = 10
        '
        'TextBox8
        '
        Me.TextBox8.PasswordChar = "*"c
        Me.TextBox8.Location = New System.Drawing.Point(256, 109)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(120, 21)
        Me.TextBox8.TabIndex = 11
        '
        'lblQRZRUxml
        '
        Me.lblQRZRUxml.Text = "QRZRUxml"
        Me.lblQRZRUxml.Location = New System.Drawing.Point(8, 139)
        Me.lblQRZRUxml.Name = "lblQRZRUxml"
        Me.lblQRZRUxml.Size = New System.Drawing.Size(90, 19)
        Me.lblQRZRUxml.TabIndex = 12
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(100, 136)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(150, 21)
        Me.TextBox9.TabIndex = 13
        '
        'TextBox10
        '
        Me.TextBox10.PasswordChar = "*"c
        Me.TextBox10.Location = New System.Drawing.Point(256, 136)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(120, 21)
        Me.TextBox10.TabIndex = 14
        '
        'lblQRZCQxml
        '
        Me.lblQRZCQxml.Text = "QRZCQxml"
        Me.lblQRZCQxml.Location = New System.Drawing.Point(8, 166)
        Me.lblQRZCQxml.Name = "lblQRZCQxml"
        Me.lblQRZCQxml.Size = New System.Drawing.Size(90, 19)
        Me.lblQRZCQxml.TabIndex = 15
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(100, 163)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(150, 21)
        Me.TextBox11.TabIndex = 16
        '
        'TextBox12
        '
        Me.TextBox12.PasswordChar = "*"c
        Me.TextBox12.Location = New System.Drawing.Point(256, 163)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(120, 21)
        Me.TextBox12.TabIndex = 17
        '
        'lblUser
        '
        Me.lblUser.Text = "User name"
        Me.lblUser.Location = New System.Drawing.Point(100, 8)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(150, 17)
        Me.lblUser.TabIndex = 18
        '
        'lblPassword
        '
        Me.lblPassword.Text = "Password"
        Me.lblPassword.Location = New System.Drawing.Point(256, 8)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(120, 17)
        Me.lblPassword.TabIndex = 19
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(382, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 19)
        Me.Label1.TabIndex = 20
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(382, 166)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(120, 19)
        Me.Label22.TabIndex = 21
        '
        'lblCheckCall
        '
        Me.lblCheckCall.Text = "CheckCall file"
        Me.lblCheckCall.Location = New System.Drawing.Point(8, 199)
        Me.lblCheckCall.Name = "lblCheckCall"
        Me.lblCheckCall.Size = New System.Drawing.Size(90, 19)
        Me.lblCheckCall.TabIndex = 22
        '
        'TextBox13
        '
        Me.TextBox13.DataBindings.Add(New System.Windows.Forms.Binding("Text", Global.LookupMaster.My.MySettings.Default, "fileName", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBox13.Text = Global.LookupMaster.My.MySettings.Default.fileName
        Me.TextBox13.Location = New System.Drawing.Point(100, 196)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(370, 21)
        Me.TextBox13.TabIndex = 23
        '
        'Button2
        '
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Location = New System.Drawing.Point(476, 194)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(30, 25)
        Me.Button2.TabIndex = 24
        '
        'Button1
        '
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Location = New System.Drawing.Point(431, 228)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 25)
        Me.Button1.TabIndex = 25
        '
        'OpenFileDialog1
        '
        '
        'frmSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 262)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.lblCheckCall)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.lblQRZCQxml)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.lblQRZRUxml)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.lblHamCall)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.lblHamQTHadif)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.lblHamQTHxml)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.lblQRZxml)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.TopMost = True
        Me.Name = "frmSetup"
        Me.Text = "Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblQRZxml As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents lblHamQTHxml As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents lblHamQTHadif As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents lblHamCall As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents lblQRZRUxml As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents lblQRZCQxml As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblCheckCall As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
