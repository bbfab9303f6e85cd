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
         Global.System.Configuration.DefaultSettingValueAttribute("13")> _
        Public Property paibanpai() As String
            Get
                Return CType(Me("paibanpai"), String)
            End Get
            Set(ByVal value As String)
                Me("paibanpai") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property paibansor() As String
            Get
                Return CType(Me("paibansor"), String)
            End Get
            Set(ByVal value As String)
                Me("paibansor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("59190")> _
        Public Property paibanci() As String
            Get
                Return CType(Me("paibanci"), String)
            End Get
            Set(ByVal value As String)
                Me("paibanci") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property lisen() As String
            Get
                Return CType(Me("lisen"), String)
            End Get
            Set(ByVal value As String)
                Me("lisen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property renshu() As Integer
            Get
                Return CType(Me("renshu"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("renshu") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("no")> _
        Public Property yingshe() As String
            Get
                Return CType(Me("yingshe"), String)
            End Get
            Set(ByVal value As String)
                Me("yingshe") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("dateandweekday")> _
        Public Property riqigeshi() As String
            Get
                Return CType(Me("riqigeshi"), String)
            End Get
            Set(ByVal value As String)
                Me("riqigeshi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("distance")> _
        Public Property paiban_point() As String
            Get
                Return CType(Me("paiban_point"), String)
            End Get
            Set(ByVal value As String)
                Me("paiban_point") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("01234")> _
        Public Property dingzhi() As String
            Get
                Return CType(Me("dingzhi"), String)
            End Get
            Set(ByVal value As String)
                Me("dingzhi") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("date")> _
        Public Property zongzuobiao() As String
            Get
                Return CType(Me("zongzuobiao"), String)
            End Get
            Set(ByVal value As String)
                Me("zongzuobiao") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2009-01-01")> _
        Public Property startdate() As Date
            Get
                Return CType(Me("startdate"), Date)
            End Get
            Set(ByVal value As Date)
                Me("startdate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2009-01-07")> _
        Public Property enddate() As Date
            Get
                Return CType(Me("enddate"), Date)
            End Get
            Set(ByVal value As Date)
                Me("enddate") = value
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
        Friend ReadOnly Property Settings() As Global.auto_shifts_table.My.MySettings
            Get
                Return Global.auto_shifts_table.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
