Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
#If _MyType = "WindowsForms" Then
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property userName() As String
            Get
                Return CType(Me("userName"), String)
            End Get
            Set
                Me("userName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property passWord() As String
            Get
                Return CType(Me("passWord"), String)
            End Get
            Set
                Me("passWord") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property userName2() As String
            Get
                Return CType(Me("userName2"), String)
            End Get
            Set
                Me("userName2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property password2() As String
            Get
                Return CType(Me("password2"), String)
            End Get
            Set
                Me("password2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property userName3() As String
            Get
                Return CType(Me("userName3"), String)
            End Get
            Set
                Me("userName3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property passWord3() As String
            Get
                Return CType(Me("passWord3"), String)
            End Get
            Set
                Me("passWord3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property userName4() As String
            Get
                Return CType(Me("userName4"), String)
            End Get
            Set
                Me("userName4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property passWord4() As String
            Get
                Return CType(Me("passWord4"), String)
            End Get
            Set
                Me("passWord4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property userName5() As String
            Get
                Return CType(Me("userName5"), String)
            End Get
            Set
                Me("userName5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property passWord5() As String
            Get
                Return CType(Me("passWord5"), String)
            End Get
            Set
                Me("passWord5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property userName6() As String
            Get
                Return CType(Me("userName6"), String)
            End Get
            Set
                Me("userName6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property passWord6() As String
            Get
                Return CType(Me("passWord6"), String)
            End Get
            Set
                Me("passWord6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property fileName() As String
            Get
                Return CType(Me("fileName"), String)
            End Get
            Set
                Me("fileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property AutoTransfer() As Boolean
            Get
                Return CType(Me("AutoTransfer"), Boolean)
            End Get
            Set
                Me("AutoTransfer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property QRZxml() As Boolean
            Get
                Return CType(Me("QRZxml"), Boolean)
            End Get
            Set
                Me("QRZxml") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property HamQTHxml() As Boolean
            Get
                Return CType(Me("HamQTHxml"), Boolean)
            End Get
            Set
                Me("HamQTHxml") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property HamQTHadif() As Boolean
            Get
                Return CType(Me("HamQTHadif"), Boolean)
            End Get
            Set
                Me("HamQTHadif") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property HamCall() As Boolean
            Get
                Return CType(Me("HamCall"), Boolean)
            End Get
            Set
                Me("HamCall") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property QRZRUxml() As Boolean
            Get
                Return CType(Me("QRZRUxml"), Boolean)
            End Get
            Set
                Me("QRZRUxml") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property QRZCQxml() As Boolean
            Get
                Return CType(Me("QRZCQxml"), Boolean)
            End Get
            Set
                Me("QRZCQxml") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property TransferName() As Boolean
            Get
                Return CType(Me("TransferName"), Boolean)
            End Get
            Set
                Me("TransferName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property TransferQTH() As Boolean
            Get
                Return CType(Me("TransferQTH"), Boolean)
            End Get
            Set
                Me("TransferQTH") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property TransferState() As Boolean
            Get
                Return CType(Me("TransferState"), Boolean)
            End Get
            Set
                Me("TransferState") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property TransferCNTY() As Boolean
            Get
                Return CType(Me("TransferCNTY"), Boolean)
            End Get
            Set
                Me("TransferCNTY") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property TransferGrid() As Boolean
            Get
                Return CType(Me("TransferGrid"), Boolean)
            End Get
            Set
                Me("TransferGrid") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property TransferIOTA() As Boolean
            Get
                Return CType(Me("TransferIOTA"), Boolean)
            End Get
            Set
                Me("TransferIOTA") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Overwrite() As Boolean
            Get
                Return CType(Me("Overwrite"), Boolean)
            End Get
            Set
                Me("Overwrite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EnableEQSLCheck() As Boolean
            Get
                Return CType(Me("EnableEQSLCheck"), Boolean)
            End Get
            Set
                Me("EnableEQSLCheck") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EnableLookupOnStartup() As Boolean
            Get
                Return CType(Me("EnableLookupOnStartup"), Boolean)
            End Get
            Set
                Me("EnableLookupOnStartup") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Arial, 9pt")>
        Public Property CheckCallWindowFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("CheckCallWindowFont"), Global.System.Drawing.Font)
            End Get
            Set
                Me("CheckCallWindowFont") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Arial, 9pt")>
        Public Property LookupWindowDatafont() As Global.System.Drawing.Font
            Get
                Return CType(Me("LookupWindowDatafont"), Global.System.Drawing.Font)
            End Get
            Set
                Me("LookupWindowDatafont") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>
        Public Property CheckCallWindowColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("CheckCallWindowColor"), Global.System.Drawing.Color)
            End Get
            Set
                Me("CheckCallWindowColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>
        Public Property Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Location"), Global.System.Drawing.Point)
            End Get
            Set
                Me("Location") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.LookupMaster.My.MySettings
            Get
                Return Global.LookupMaster.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
