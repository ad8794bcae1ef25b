''' <summary>
''' Stand-in for the Logger32 logbook: a window titled "Logger32" that answers LookupMaster's
''' registered-message protocol. A connection request (1, hWnd) on "Logger32 1" to "Logger32 5" is
''' answered (0, 1), or (0, 0) when the LOGGER32_TAKEN setting (comma-separated names) lists the
''' name. After (2, handle) it writes into that window; (3) is answered with (3, its text box).
''' </summary>
Public Class Logger32
    Inherits Form

    Private ReadOnly names As New Dictionary(Of Integer, String)
    Private ReadOnly taken As String() = Split(Environ("LOGGER32_TAKEN"), ",")
    Private client, display As IntPtr
    Private clientMsg As Integer

    Friend WithEvents txtCall As New TextBox With {.Location = New Point(8, 8), .Width = 110}
    Friend WithEvents btnCall As New Button With {.Location = New Point(124, 6), .Width = 70, .Text = "Call"}
    Friend WithEvents btnUpdate As New Button With {.Location = New Point(198, 6), .Width = 80, .Text = "QSO update"}
    Friend WithEvents btnEOR As New Button With {.Location = New Point(282, 6), .Width = 50, .Text = "EOR"}
    ''' <summary>The text box whose handle answers (3); WM_SETTEXT writes into it.</summary>
    Friend txtLog As New TextBox With {.Location = New Point(8, 38), .Size = New Size(324, 60), .Multiline = True, .ReadOnly = True}
    ''' <summary>Every other message received, by number.</summary>
    Friend lstMessages As New ListBox With {.Location = New Point(8, 104), .Size = New Size(324, 80)}

    Public Sub New()
        Text = "Logger32"
        StartPosition = FormStartPosition.Manual
        Location = New Point(760, 0)
        ClientSize = New Size(340, 190)
        Controls.AddRange({txtCall, btnCall, btnUpdate, btnEOR, txtLog, lstMessages})
        For i = 1 To 5
            names(Calls.RegisterWindowMessage("Logger32 " & i)) = "Logger32 " & i
        Next
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        If names.ContainsKey(m.Msg) Then
            Select Case m.WParam.ToInt32()
                Case 1
                    client = m.LParam
                    If taken.Contains(names(m.Msg)) Then
                        Calls.PostMessage(client, m.Msg, IntPtr.Zero, IntPtr.Zero)
                    Else
                        clientMsg = m.Msg
                        Calls.PostMessage(client, m.Msg, IntPtr.Zero, New IntPtr(1))
                    End If
                Case 2
                    display = m.LParam
                    Write("<APP_RADIO_MODE:3>FT8")
                Case 3
                    Calls.PostMessage(client, clientMsg, New IntPtr(3), txtLog.Handle)
                Case Else
                    lstMessages.Items.Add("Message " & m.WParam.ToInt32())
                    If m.WParam.ToInt32() = 29 Then SendCall()
            End Select
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>Writes the text into LookupMaster's display window.</summary>
    Private Sub Write(text As String)
        If display <> IntPtr.Zero Then Calls.SendMessage(display, Calls.WM_SETTEXT, text)
    End Sub

    Private Sub SendCall()
        If txtCall.Text = "" Then Exit Sub
        Write("<CALL:" & Len(txtCall.Text) & ">" & txtCall.Text)
        Calls.PostMessage(client, clientMsg, New IntPtr(109), IntPtr.Zero)
    End Sub

    Private Sub btnCall_Click(sender As Object, e As EventArgs) Handles btnCall.Click
        SendCall()
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Write("<APP_QSO_UPDATE:" & Len(txtCall.Text) & ">" & txtCall.Text)
    End Sub

    Private Sub btnEOR_Click(sender As Object, e As EventArgs) Handles btnEOR.Click
        Write("<EOR>")
    End Sub
End Class
