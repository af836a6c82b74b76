Namespace My

    'NOTE: This file is auto-generated; do not modify it directly.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        'Mono saves a setting still at its default as an empty value, so each is set before a save.
        Protected Overrides Sub OnSettingsSaving(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CancelEventArgs)
            For Each prop As Global.System.Configuration.SettingsProperty In Me.Properties
                Me(prop.Name) = Me(prop.Name)
            Next
            MyBase.OnSettingsSaving(sender, e)
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property SettingsUpgraded() As Boolean
            Get
                Return CType(Me("SettingsUpgraded"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SettingsUpgraded") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("COM1")> _
        Public Property RFID_COMPort() As String
            Get
                Return CType(Me("RFID_COMPort"), String)
            End Get
            Set(ByVal value As String)
                Me("RFID_COMPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property RFID_Antennas() As Byte
            Get
                Return CType(Me("RFID_Antennas"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("RFID_Antennas") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("ReadOnly")> _
        Public Property RFID_OperatingMode() As Global.NorthernApex.RFID.ThingMagic.ReadWriteMode
            Get
                Return CType(Me("RFID_OperatingMode"), Global.NorthernApex.RFID.ThingMagic.ReadWriteMode)
            End Get
            Set(ByVal value As Global.NorthernApex.RFID.ThingMagic.ReadWriteMode)
                Me("RFID_OperatingMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RFID_OptionsPassword() As String
            Get
                Return CType(Me("RFID_OptionsPassword"), String)
            End Get
            Set(ByVal value As String)
                Me("RFID_OptionsPassword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property LogToFile() As Boolean
            Get
                Return CType(Me("LogToFile"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LogToFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("30")> _
        Public Property InactiveTimeout() As Integer
            Get
                Return CType(Me("InactiveTimeout"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("InactiveTimeout") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property WindowLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("WindowLocation"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("WindowLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property WindowState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("WindowState"), Global.System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As Global.System.Windows.Forms.FormWindowState)
                Me("WindowState") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Door_Quality_Audit_Station.My.MySettings
            Get
                Return Global.Door_Quality_Audit_Station.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
