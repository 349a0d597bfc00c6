Option Strict On
Option Explicit On


<Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Partial Friend NotInheritable Class ol2bpSettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared defaultInstance As ol2bpSettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New ol2bpSettings), ol2bpSettings)

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub New()
        MyBase.New()
    End Sub

    Public Shared ReadOnly Property [Default]() As ol2bpSettings
        Get
            Return defaultInstance
        End Get
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("4")> _
    Public Property WeeksToAdd() As Integer
        Get
            Return CType(Me("WeeksToAdd"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("WeeksToAdd") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("2")> _
    Public Property WeeksToSubtract() As Integer
        Get
            Return CType(Me("WeeksToSubtract"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("WeeksToSubtract") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("Desktop")> _
    Public Property SaveFolder() As String
        Get
            Return CType(Me("SaveFolder"), String)
        End Get
        Set(ByVal value As String)
            Me("SaveFolder") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("_@_")> _
    Public Property separator() As String
        Get
            Return CType(Me("separator"), String)
        End Get
        Set(ByVal value As String)
            Me("separator") = value
        End Set
    End Property
End Class
