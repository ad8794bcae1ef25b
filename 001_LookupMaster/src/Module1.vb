Imports System.Runtime.InteropServices

''' <summary>
''' The state that frmMain, frmSetup and the result windows share, and the user32 calls that carry
''' the conversation with Logger32.
''' </summary>
Module Module1

    'Logger32 connection
    Public L32hWnd, GhW, Logger32TextBoxhWnd As IntPtr
    Public L32Msg As Integer
    Public tBuffer, RadioInUse As String
    Public Connected As Boolean
    ' Timer intervals in ms; frmMain_Load sets both before connectToLogger32.
    Public isLogger32There, rejectRetry As Integer

    'Service credentials, loaded from My.Settings and saved by frmSetup
    Public userName, passWord, userName2, passWord2, userName3, passWord3 As String
    Public userName4, passWord4, userName5, passWord5, userName6, passWord6 As String

    'CheckCall text file
    Public FileName, FileTitle, strPath As String
    Public boolFile_Exists As Boolean

    'Lookup state
    Public searchCall, callString, idString, ExpDateString, strBio As String
    Public flagUpdate, flagInitLookup, flagQRZsearch As Boolean
    Public sw As New Stopwatch
    Public strArryDate() As String
    Public posFrom, posTo, posCall, posCallUpdate, ascii As Integer

    'Fields read from a reply
    Public strCall, strFname, strFullname, strName, nickName, lname, namefmt, fname As String
    Public strQTH, strCity, strState, tempState, strCounty, strCountry, strDXCC As String
    Public strGrid, strIOTA, strQSLMgr, strOtherCall, strDistrict, strDOK As String
    Public addr, addr1, addr2, zip, country, address, address2 As String
    Public addr_name, addr_street1, addr_city, addr_zip As String
    Public lenCall, lenFname, lenName, lenEName, lenNickname, lenlname, lennamefmt As Integer
    Public lenQTH, lenState, lenCounty, lenCountry, lenDXCC, lenDistrict, lenDOK As Integer
    Public lenGrid, lenIOTA, lenQSLMgr, lenOtherCall, lenSessionID, lenExpDate As Integer
    Public lenaddr1, lenzip, lenaddress, lenaddr_name, lenaddr_street1, lenaddr_city, lenaddr_zip As Integer

    'ADIF fields built from a reply; TransferCheck joins the ticked ones into sendADIF
    Public adifCall, adifName, adifQTH, adifState, adifCNTY, adifDXCC, adifGrid, adifIOTA As String
    Public sendADIF As String

    ''' <summary>
    ''' Starts frmMain's Timer, which looks for the Logger32 window every isLogger32There ms.
    ''' </summary>
    Public Sub connectToLogger32()
        frmMain.Timer.Interval = isLogger32There
        frmMain.Timer.Enabled = True
    End Sub

    ' A null class name matches any window class.
    <DllImport("user32", CharSet:=CharSet.Ansi)>
    Public Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function

    <DllImport("user32", CharSet:=CharSet.Ansi)>
    Public Function RegisterWindowMessage(ByVal lpString As String) As Integer
    End Function

    ' PostMessage queues the message and returns at once.
    <DllImport("user32")>
    Public Function PostMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Boolean
    End Function

    ' SendMessage returns after the window has handled the message. The String form carries
    ' the text of WM_SETTEXT (12).
    <DllImport("user32")>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Long, ByVal lParam As Long) As Long
    End Function

    <DllImport("user32", CharSet:=CharSet.Ansi)>
    Public Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Long, ByVal lParam As String) As Long
    End Function

End Module
