Option Strict On
Option Explicit On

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

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("edi")> _
        Public Property EdiFileExt() As String
            Get
                Return CType(Me("EdiFileExt"), String)
            End Get
            Set(ByVal value As String)
                Me("EdiFileExt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property EdiMyAddr() As String
            Get
                Return CType(Me("EdiMyAddr"), String)
            End Get
            Set(ByVal value As String)
                Me("EdiMyAddr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property EdiMyAddrQualifier() As String
            Get
                Return CType(Me("EdiMyAddrQualifier"), String)
            End Get
            Set(ByVal value As String)
                Me("EdiMyAddrQualifier") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property winState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("winState"), Global.System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As Global.System.Windows.Forms.FormWindowState)
                Me("winState") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("20, 20")> _
        Public Property winLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("winLocation"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("winLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("775, 513")> _
        Public Property winSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("winSize"), Global.System.Drawing.Size)
            End Get
            Set(ByVal value As Global.System.Drawing.Size)
                Me("winSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("188")> _
        Public Property nTvdWidth() As Integer
            Get
                Return CType(Me("nTvdWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("nTvdWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property bExpandIsa() As Boolean
            Get
                Return CType(Me("bExpandIsa"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("bExpandIsa") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property bExpandGs() As Boolean
            Get
                Return CType(Me("bExpandGs"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("bExpandGs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property bExpandSt() As Boolean
            Get
                Return CType(Me("bExpandSt"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("bExpandSt") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.EdiEditor.My.MySettings
            Get
                Return Global.EdiEditor.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
