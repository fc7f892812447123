Namespace My
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.7.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Partial Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

#Region "Zum automatischen Speichern von My.Settings"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            defaultInstance.Save()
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
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("9600")> _
    Public Property Baud() As Double
        Get
            Return CType(Me("Baud"), Double)
        End Get
        Set(value As Double)
            Me("Baud") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("Com4")> _
    Public Property Comport() As String
        Get
            Return CType(Me("Comport"), String)
        End Get
        Set(value As String)
            Me("Comport") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property lbl_clock_margin_links() As Double
        Get
            Return CType(Me("lbl_clock_margin_links"), Double)
        End Get
        Set(value As Double)
            Me("lbl_clock_margin_links") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property lbl_clock_margin_rechts() As Double
        Get
            Return CType(Me("lbl_clock_margin_rechts"), Double)
        End Get
        Set(value As Double)
            Me("lbl_clock_margin_rechts") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("75")> _
    Public Property lbl_clock_margin_oben() As Double
        Get
            Return CType(Me("lbl_clock_margin_oben"), Double)
        End Get
        Set(value As Double)
            Me("lbl_clock_margin_oben") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property lbl_clock_margin_unten() As Double
        Get
            Return CType(Me("lbl_clock_margin_unten"), Double)
        End Get
        Set(value As Double)
            Me("lbl_clock_margin_unten") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("900")> _
    Public Property lbl_clock_fontsize() As Double
        Get
            Return CType(Me("lbl_clock_fontsize"), Double)
        End Get
        Set(value As Double)
            Me("lbl_clock_fontsize") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("200")> _
    Public Property lbl_booknumber_margin_links() As Double
        Get
            Return CType(Me("lbl_booknumber_margin_links"), Double)
        End Get
        Set(value As Double)
            Me("lbl_booknumber_margin_links") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property lbl_booknumber_margin_rechts() As Double
        Get
            Return CType(Me("lbl_booknumber_margin_rechts"), Double)
        End Get
        Set(value As Double)
            Me("lbl_booknumber_margin_rechts") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("75")> _
    Public Property lbl_booknumber_margin_oben() As Double
        Get
            Return CType(Me("lbl_booknumber_margin_oben"), Double)
        End Get
        Set(value As Double)
            Me("lbl_booknumber_margin_oben") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property lbl_booknumber_margin_unten() As Double
        Get
            Return CType(Me("lbl_booknumber_margin_unten"), Double)
        End Get
        Set(value As Double)
            Me("lbl_booknumber_margin_unten") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("900")> _
    Public Property lbl_booknumber_fontsize() As Double
        Get
            Return CType(Me("lbl_booknumber_fontsize"), Double)
        End Get
        Set(value As Double)
            Me("lbl_booknumber_fontsize") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property lbl_songnumber_margin_links() As Double
        Get
            Return CType(Me("lbl_songnumber_margin_links"), Double)
        End Get
        Set(value As Double)
            Me("lbl_songnumber_margin_links") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("200")> _
    Public Property lbl_songnumber_margin_rechts() As Double
        Get
            Return CType(Me("lbl_songnumber_margin_rechts"), Double)
        End Get
        Set(value As Double)
            Me("lbl_songnumber_margin_rechts") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("75")> _
    Public Property lbl_songnumber_margin_oben() As Double
        Get
            Return CType(Me("lbl_songnumber_margin_oben"), Double)
        End Get
        Set(value As Double)
            Me("lbl_songnumber_margin_oben") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property lbl_songnumber_margin_unten() As Double
        Get
            Return CType(Me("lbl_songnumber_margin_unten"), Double)
        End Get
        Set(value As Double)
            Me("lbl_songnumber_margin_unten") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("900")> _
    Public Property lbl_songnumber_fontsize() As Double
        Get
            Return CType(Me("lbl_songnumber_fontsize"), Double)
        End Get
        Set(value As Double)
            Me("lbl_songnumber_fontsize") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property lbl_number_margin_links() As Double
        Get
            Return CType(Me("lbl_number_margin_links"), Double)
        End Get
        Set(value As Double)
            Me("lbl_number_margin_links") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property lbl_number_margin_rechts() As Double
        Get
            Return CType(Me("lbl_number_margin_rechts"), Double)
        End Get
        Set(value As Double)
            Me("lbl_number_margin_rechts") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("75")> _
    Public Property lbl_number_margin_oben() As Double
        Get
            Return CType(Me("lbl_number_margin_oben"), Double)
        End Get
        Set(value As Double)
            Me("lbl_number_margin_oben") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property lbl_number_margin_unten() As Double
        Get
            Return CType(Me("lbl_number_margin_unten"), Double)
        End Get
        Set(value As Double)
            Me("lbl_number_margin_unten") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("900")> _
    Public Property lbl_number_fontsize() As Double
        Get
            Return CType(Me("lbl_number_fontsize"), Double)
        End Get
        Set(value As Double)
            Me("lbl_number_fontsize") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("True")> _
    Public Property monitor2() As Boolean
        Get
            Return CType(Me("monitor2"), Boolean)
        End Get
        Set(value As Boolean)
            Me("monitor2") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("False")> _
    Public Property usbtastatur() As Boolean
        Get
            Return CType(Me("usbtastatur"), Boolean)
        End Get
        Set(value As Boolean)
            Me("usbtastatur") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("False")> _
    Public Property Serialport() As Boolean
        Get
            Return CType(Me("Serialport"), Boolean)
        End Get
        Set(value As Boolean)
            Me("Serialport") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("False")> _
    Public Property mit_2_bildschirmen() As Boolean
        Get
            Return CType(Me("mit_2_bildschirmen"), Boolean)
        End Get
        Set(value As Boolean)
            Me("mit_2_bildschirmen") = value
        End Set
    End Property
End Class
End Namespace
