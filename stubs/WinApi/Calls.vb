Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' Stand-in for user32 and kernel32: winapi.c hands every call to Dispatch, and the calls get their
''' Windows meaning among the forms of this process. Strings arrive as pointers to UTF-8 text.
''' </summary>
Public Class Calls

    Friend Const WM_SETTEXT As Integer = 12
    Private Shared ReadOnly messages As New Dictionary(Of String, Integer)

    Public Shared Function Dispatch(name As String, a As Long, b As Long, c As Long, d As Long) As Long
        Select Case name
            ' The class name in argument a is ignored, and only this process's open forms are
            ' searched. User32 instead searches every top-level window on the desktop and also
            ' matches the class when one is given.
            Case "FindWindow" : Return FindWindow(Text(b)).ToInt64()
            Case "RegisterWindowMessage" : Return RegisterWindowMessage(Text(a))
            Case "PostMessage" : Return If(PostMessage(New IntPtr(a), CInt(b), New IntPtr(c), New IntPtr(d)), 1, 0)
            Case "SendMessage"
                If b = WM_SETTEXT Then Return SendMessage(New IntPtr(a), WM_SETTEXT, Text(d))
                Return SendMessage(New IntPtr(a), CInt(b), New IntPtr(c), New IntPtr(d)).ToInt64()
            Case "GetPrivateProfileInt" : Return GetPrivateProfileInt(Text(a), Text(b), CInt(c), Text(d))
            Case "WritePrivateProfileString" : Return WritePrivateProfileString(Text(a), Text(b), Text(c), Text(d))
        End Select
        Throw New EntryPointNotFoundException(name)
    End Function

    Private Shared Function Text(pointer As Long) As String
        Return Marshal.PtrToStringAnsi(New IntPtr(pointer))
    End Function

    ''' <summary>The handle of the open top-level form with this title, or zero.</summary>
    Public Shared Function FindWindow(title As String) As IntPtr
        For Each f As Form In Application.OpenForms
            If f.Text = title Then Return f.Handle
        Next
        Return IntPtr.Zero
    End Function

    ''' <summary>Each name gets its own number from &amp;HC000 up, the same one each time.</summary>
    Public Shared Function RegisterWindowMessage(name As String) As Integer
        SyncLock messages
            ' Numbers are counted per process, and names are compared case-sensitively. Windows
            ' shares these numbers across the whole system and ignores case in the name.
            If Not messages.ContainsKey(name) Then messages(name) = &HC000 + messages.Count
            Return messages(name)
        End SyncLock
    End Function

    ''' <summary>Queues the message for the window's WndProc and returns at once.</summary>
    Public Shared Function PostMessage(hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As Boolean
        Dim target = Control.FromHandle(hWnd)
        If target Is Nothing Then Return False
        target.BeginInvoke(New Action(Sub() Deliver(target, msg, wParam, lParam)))
        Return True
    End Function

    ''' <summary>Delivers the message to the window's WndProc before it returns.</summary>
    Public Shared Function SendMessage(hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
        Dim target = Control.FromHandle(hWnd)
        If target Is Nothing Then Return IntPtr.Zero
        Return CType(target.Invoke(New Func(Of IntPtr)(Function() Deliver(target, msg, wParam, lParam))), IntPtr)
    End Function

    ''' <summary>WM_SETTEXT: sets the window's text.</summary>
    Public Shared Function SendMessage(hWnd As IntPtr, msg As Integer, text As String) As Long
        Dim target = Control.FromHandle(hWnd)
        If target Is Nothing Then Return 0
        ' The text is set directly, so WM_SETTEXT never reaches the window's WndProc, unlike in
        ' Windows.
        target.Invoke(New Action(Sub() target.Text = text))
        Return 1
    End Function

    Private Shared Function Deliver(target As Control, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
        Dim args As Object() = {Message.Create(target.Handle, msg, wParam, lParam)}
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
        Return DirectCast(args(0), Message).Result
    End Function

    ' INI files: "[section]" lines, then "key=value" lines. Paths may use "\" as Windows writes them.

    Public Shared Function GetPrivateProfileInt(section As String, key As String, value As Integer, file As String) As Integer
        Dim lines = ReadIni(file)
        Dim i = FindKey(lines, section, key)
        If i >= 0 Then Integer.TryParse(lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim(), value)
        Return value
    End Function

    Public Shared Function WritePrivateProfileString(section As String, key As String, value As String, file As String) As Integer
        Dim lines = ReadIni(file)
        Dim i = FindKey(lines, section, key)
        If i >= 0 Then
            lines(i) = key & "=" & value
        Else
            Dim s = lines.FindIndex(Function(l) l.Trim().Equals("[" & section & "]", StringComparison.OrdinalIgnoreCase))
            If s < 0 Then
                lines.Add("[" & section & "]")
                s = lines.Count - 1
            End If
            lines.Insert(s + 1, key & "=" & value)
        End If
        System.IO.File.WriteAllLines(file.Replace("\"c, "/"c), lines)
        Return 1
    End Function

    Private Shared Function ReadIni(file As String) As List(Of String)
        ' A bare file name is taken relative to the current directory here, whereas Windows looks
        ' for it in the Windows directory.
        file = file.Replace("\"c, "/"c)
        Return If(System.IO.File.Exists(file), System.IO.File.ReadAllLines(file).ToList(), New List(Of String))
    End Function

    Private Shared Function FindKey(lines As List(Of String), section As String, key As String) As Integer
        Dim inSection = False
        For i = 0 To lines.Count - 1
            Dim l = lines(i).Trim()
            If l.StartsWith("[") Then
                inSection = l.Equals("[" & section & "]", StringComparison.OrdinalIgnoreCase)
            ElseIf inSection AndAlso l.Contains("=") AndAlso l.Substring(0, l.IndexOf("="c)).Trim().Equals(key, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next
        Return -1
    End Function
End Class
