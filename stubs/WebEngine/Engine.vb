Imports System.Net
Imports System.Threading

''' <summary>
''' Stand-in for the browser engine that Mono's WebBrowser loads when MONO_BROWSER_ENGINE is
''' "webkit" (through Mono.WebKit.WebBrowser, see Emitter). Go fetches the URL over HTTP from the
''' base address in the LOOKUP_SERVER setting, with the URL's host as the first part of the path,
''' and the reply's text becomes the document body. LoadFinished, and so the control's
''' DocumentCompleted, is raised on the control's thread.
''' </summary>
Public Class Engine
    Private owner As Control
    Private page As IDocument
    Private loadFinished As LoadFinishedEventHandler

    Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean
        owner = Control.FromHandle(handle)
        Return True
    End Function

    Public Function get_Initialized() As Boolean
        Return True
    End Function

    Public Function get_Document() As IDocument
        Return page
    End Function

    Public Function get_Offline() As Boolean
        Return False
    End Function

    ' The control calls these as it is shown, resized, focused and disposed; nothing is drawn.
    Public Sub Activate()
    End Sub
    Public Sub Deactivate()
    End Sub
    Public Sub FocusIn(focus As FocusOption)
    End Sub
    Public Sub FocusOut()
    End Sub
    Public Sub Resize(width As Integer, height As Integer)
    End Sub
    Public Sub Shutdown()
    End Sub

    ' Mono's control reloads whenever its form is enabled again, as around every modal dialog.
    ' The reply stays as it is, as it does on Windows, rather than being fetched and handled again.
    Public Sub Reload(options As ReloadOption)
    End Sub

    Public Sub add_LoadFinished(handler As LoadFinishedEventHandler)
        loadFinished = CType([Delegate].Combine(loadFinished, handler), LoadFinishedEventHandler)
    End Sub

    Public Sub remove_LoadFinished(handler As LoadFinishedEventHandler)
        loadFinished = CType([Delegate].Remove(loadFinished, handler), LoadFinishedEventHandler)
    End Sub

    Public Sub Go(url As String)
        Dim target As New Uri(url)
        Dim server = Environment.GetEnvironmentVariable("LOOKUP_SERVER")
        Dim address = If(String.IsNullOrEmpty(server), url, server.TrimEnd("/"c) & "/" & target.Host & target.PathAndQuery)
        ThreadPool.QueueUserWorkItem(Sub() owner.BeginInvoke(New Action(Of String, String)(AddressOf Finish), url, Fetch(address)))
    End Sub

    ''' <summary>The reply's text, also for an error status; the error's message when there is no reply.</summary>
    Private Shared Function Fetch(address As String) As String
        Try
            Using client As New WebClient With {.Encoding = Text.Encoding.UTF8, .Proxy = Nothing}
                Return client.DownloadString(address)
            End Using
        Catch ex As WebException When ex.Response IsNot Nothing
            Using reader As New IO.StreamReader(ex.Response.GetResponseStream(), Text.Encoding.UTF8)
                Return reader.ReadToEnd()
            End Using
        Catch ex As WebException
            Return ex.Message
        End Try
    End Function

    Private Sub Finish(url As String, text As String)
        page = CType(Activator.CreateInstance(Type.GetType("Mono.WebKit.Page, mono-webkit"), New Page(url, text)), IDocument)
        If loadFinished IsNot Nothing Then loadFinished(Me, New LoadFinishedEventArgs(url))
    End Sub
End Class

''' <summary>A fetched reply: the document and its body, whose text is the reply's text.</summary>
Public Class Page
    Private ReadOnly url, text As String

    Public Sub New(url As String, text As String)
        Me.url = url
        Me.text = text
    End Sub

    Public Function get_Url() As String
        Return url
    End Function

    Public Function get_InnerText() As String
        Return text
    End Function

    Public Function get_InnerHTML() As String
        Return text
    End Function

    Public Function get_OuterHTML() As String
        Return text
    End Function
End Class
