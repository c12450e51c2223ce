Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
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

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Language() As String
            Get
                Return CType(Me("Language"), String)
            End Get
            Set
                Me("Language") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("6")> _
        Public Property TextSize() As Integer
            Get
                Return CType(Me("TextSize"), Integer)
            End Get
            Set
                Me("TextSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DirToMainImage() As String
            Get
                Return CType(Me("DirToMainImage"), String)
            End Get
            Set
                Me("DirToMainImage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DefaultColor() As Boolean
            Get
                Return CType(Me("DefaultColor"), Boolean)
            End Get
            Set
                Me("DefaultColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("32768")> _
        Public Property GutColor() As Integer
            Get
                Return CType(Me("GutColor"), Integer)
            End Get
            Set
                Me("GutColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("26367")> _
        Public Property NormalColor() As Integer
            Get
                Return CType(Me("NormalColor"), Integer)
            End Get
            Set
                Me("NormalColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("255")> _
        Public Property BadColor() As Integer
            Get
                Return CType(Me("BadColor"), Integer)
            End Get
            Set
                Me("BadColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Green")> _
        Public Property GutColorColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("GutColorColor"), Global.System.Drawing.Color)
            End Get
            Set
                Me("GutColorColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("DarkOrange")> _
        Public Property NormalColorColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("NormalColorColor"), Global.System.Drawing.Color)
            End Get
            Set
                Me("NormalColorColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")> _
        Public Property BadColorColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("BadColorColor"), Global.System.Drawing.Color)
            End Get
            Set
                Me("BadColorColor") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://downloads.example/fileadmin/Downloads/ReportHuman/AppReportVersion.txt")> _
        Public Property VersionURL() As String
            Get
                Return CType(Me("VersionURL"), String)
            End Get
            Set
                Me("VersionURL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("https://downloads.example/fileadmin/Downloads/ReportHuman/Screen_Report_Setup.msi")> _
        Public Property InstallAppURL() As String
            Get
                Return CType(Me("InstallAppURL"), String)
            End Get
            Set
                Me("InstallAppURL") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.ScreenReport.My.MySettings
            Get
                Return Global.ScreenReport.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
