Imports System.IO

''' <summary>
''' The six services' user names and passwords, in the order of the service menu, and the
''' CheckCall text file. Save writes them to My.Settings and to Module1, where frmMain reads them.
''' </summary>
Public Class frmSetup

    Private Sub frmSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = My.Settings.userName
        TextBox2.Text = My.Settings.passWord
        TextBox3.Text = My.Settings.userName2
        TextBox4.Text = My.Settings.password2
        TextBox5.Text = My.Settings.userName3
        TextBox6.Text = My.Settings.passWord3
        TextBox7.Text = My.Settings.userName4
        TextBox8.Text = My.Settings.passWord4
        TextBox9.Text = My.Settings.userName5
        TextBox10.Text = My.Settings.passWord5
        TextBox11.Text = My.Settings.userName6
        TextBox12.Text = My.Settings.passWord6
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        userName = TextBox1.Text
        passWord = TextBox2.Text
        userName2 = TextBox3.Text
        passWord2 = TextBox4.Text
        userName3 = TextBox5.Text
        passWord3 = TextBox6.Text
        userName4 = TextBox7.Text
        passWord4 = TextBox8.Text
        userName5 = TextBox9.Text
        passWord5 = TextBox10.Text
        userName6 = TextBox11.Text
        passWord6 = TextBox12.Text
        My.Settings.userName = userName
        My.Settings.passWord = passWord
        My.Settings.userName2 = userName2
        My.Settings.password2 = passWord2
        My.Settings.userName3 = userName3
        My.Settings.passWord3 = passWord3
        My.Settings.userName4 = userName4
        My.Settings.passWord4 = passWord4
        My.Settings.userName5 = userName5
        My.Settings.passWord5 = passWord5
        My.Settings.userName6 = userName6
        My.Settings.passWord6 = passWord6

        FileName = TextBox13.Text
        My.Settings.fileName = FileName
        FileTitle = Path.GetFileName(FileName)
        boolFile_Exists = File.Exists(FileName)
        My.Settings.Save()
        ' Hidden, not closed, so the expiry dates in Label1 and Label22 stay.
        Me.Hide()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBox13.Text = OpenFileDialog1.FileName
        End If
    End Sub
End Class
