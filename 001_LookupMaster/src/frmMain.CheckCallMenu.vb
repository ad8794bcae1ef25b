' Holds the main form's disposal and its menu and button handlers. Checking the toggle item
' enlarges the form and greens an indicator only once a text file has been chosen; otherwise it
' unchecks itself and asks for one. Font and color choices are applied to the check-call window's
' label and saved in application settings, which seed the dialogs next time.
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes base disposal run even if disposing components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    Private Sub ToolStripMenuItem2_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        ' On gives heights 63 and 40, off restores 42 and 20, so both branches must change
        ' together.
        If ToolStripMenuItem2.Checked = True Then
            If boolFile_Exists = True Then
                Label10.BackColor = Color.LightGreen
                Me.Height = 63
                Label4.Height = 40
            Else
                ToolStripMenuItem2.Checked = False
                MsgBox("Select CheckCall text file first")
            End If
        Else
            Label10.BackColor = Color.Gray
            Me.Height = 42
            Label4.Height = 20
        End If
    End Sub

    Private Sub CheckCallWindowFontToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckCallWindowFontToolStripMenuItem.Click
        FontDialog2.Font = My.Settings.CheckCallWindowFont
        FontDialog2.ShowDialog()
        With frmCheckCall
            .Label1.Font = FontDialog2.Font
            ' The window is resized from the label's new size, 20 pixels wider and 50 taller.
            .Width = .Label1.Width + 20
            .Height = .Label1.Height + 50
        End With
        My.Settings.CheckCallWindowFont = FontDialog2.Font
    End Sub

    Private Sub CheckCallWindpwForecolorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckCallWindpwForecolorToolStripMenuItem.Click
        ColorDialog1.Color = My.Settings.CheckCallWindowColor
        ColorDialog1.ShowDialog()
        With frmCheckCall
            .Label1.ForeColor = ColorDialog1.Color
        End With
        My.Settings.CheckCallWindowColor = ColorDialog1.Color
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Posts message L32Msg to window L32hWnd with 29 and 0 as parameters.
        PostMessage(L32hWnd, L32Msg, 29, 0)
    End Sub
End Class
