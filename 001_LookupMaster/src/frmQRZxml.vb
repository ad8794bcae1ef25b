Public Class frmQRZxml

    ' ReadData enables Button2 only for a reply with a biography, and strBio says whose it is.
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        MsgBox(strBio, MsgBoxStyle.OkOnly, Me.Text)
    End Sub
End Class
