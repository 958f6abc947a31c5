Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property LoadCDAtStart() As Boolean
            Get
                Return CType(Me("LoadCDAtStart"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LoadCDAtStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property LoadNASAtStart() As Boolean
            Get
                Return CType(Me("LoadNASAtStart"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LoadNASAtStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("%n - %a - %t")> _
        Public Property FilenameToTag_Setting() As String
            Get
                Return CType(Me("FilenameToTag_Setting"), String)
            End Get
            Set(ByVal value As String)
                Me("FilenameToTag_Setting") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("3")> _
        Public Property FilenameToTag_Char() As String
            Get
                Return CType(Me("FilenameToTag_Char"), String)
            End Get
            Set(ByVal value As String)
                Me("FilenameToTag_Char") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("xy")> _
        Public Property FilenameToTag_Replace() As String
            Get
                Return CType(Me("FilenameToTag_Replace"), String)
            End Get
            Set(ByVal value As String)
                Me("FilenameToTag_Replace") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("## (01, 02, 03, ... 11, 12)")> _
        Public Property TrackFormat() As String
            Get
                Return CType(Me("TrackFormat"), String)
            End Get
            Set(ByVal value As String)
                Me("TrackFormat") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("%n - %i - %t")> _
        Public Property TagToFilename() As String
            Get
                Return CType(Me("TagToFilename"), String)
            End Get
            Set(ByVal value As String)
                Me("TagToFilename") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("$-")> _
        Public Property TagToFilenameReplace() As String
            Get
                Return CType(Me("TagToFilenameReplace"), String)
            End Get
            Set(ByVal value As String)
                Me("TagToFilenameReplace") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("3")> _
        Public Property TagCharacter() As String
            Get
                Return CType(Me("TagCharacter"), String)
            End Get
            Set(ByVal value As String)
                Me("TagCharacter") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.gxRenamer.My.MySettings
            Get
                Return Global.gxRenamer.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
