' Holds the station's saved settings and the app-wide helpers built on them. AppConfig fills every
' new instance with hard-coded defaults. The Westwind base class's Initialize then asks
' OnCreateDefaultProvider for a file provider under the common application-data folder. The first
' time App is touched, its shared constructor creates and initializes the one shared
' Configuration. If that load throws, it renames the file aside and initializes a fresh default
' instance, which InitLogger then reads while BuildExceptionText and SignalFailure help callers
' report errors.
Imports Westwind.Utilities.Configuration
Imports NorthernApex.Config
Imports NorthernApex.Logger

Public Class AppConfig
    Inherits AppConfiguration

    Friend Const AppName As String = "DoorQualityAuditStation"

#Region " Default Config Settings "
    ''' <summary>
    ''' SetDefaults writes these values into every new instance before Initialize reads any file.
    ''' </summary>
    Private Const DEFAULT_SettingsUpgraded As Boolean = False
    Private Const DEFAULT_RG900_SerialNumber As String = ""
    Private Const DEFAULT_RG900_Antenna As Byte = 1
    Private Const DEFAULT_RG900_TxPower_dBm As Double = 20.0
    Private Const DEFAULT_InactiveTimer_Minutes As Integer = 30
    Private Const DEFAULT_InstalledResourceCode As String = "VszE3PyWU0sG/AwIowG+JPE7SRSE1dmElTzA26m7uJo="
    Private Const DEFAULT_VerboseLogging As Boolean = False
    Private Const DEFAULT_WindowState As FormWindowState = FormWindowState.Normal
    Private Const DEFAULT_RFID_COMPort As String = "COM1"
    Private Const DEFAULT_RFID_OperatingMode As ReadWriteMode = ReadWriteMode.ReadOnly
    Private Const DEFAULT_RFID_OptionsPassword As String = ""
#End Region

#Region " Property Backers "
    Private _SettingsUpgraded As Boolean
    Private _RG900_SerialNumber As String
    Private _RG900_Antenna As Byte
    Private _RG900_TxPower_dBm As Double
    Private _InactiveTimer_Minutes As Integer
    Private _InstalledResourceCode As String
    Private _VerboseLogging As Boolean
    Private _Location As Point
    Private _WindowState As FormWindowState
    Private _RFID_COMPort As String
    Private _RFID_OperatingMode As ReadWriteMode
    Private _RFID_OptionsPassword As String
#End Region

    ''' <summary>
    ''' Because SetDefaults runs here, each instance starts from the DEFAULT_ values, including the
    ''' one built after a failed load.
    ''' </summary>
    Public Sub New()
        Me.SetDefaults()
    End Sub

    ''' <summary>
    ''' Returns a new instance on every call, not a cached one; App holds the shared copy.
    ''' </summary>
    Public Shared Function GetInstance() As AppConfig
        Return New AppConfig()
    End Function

#Region " Properties "
    ''' <summary>
    ''' Each property passes straight through to its backing field with no range or null check.
    ''' Whatever the file or a caller supplies is kept as given, such as a negative
    ''' InactiveTimer_Minutes.
    ''' </summary>
    Public Property SettingsUpgraded() As Boolean
        Get
            Return Me._SettingsUpgraded
        End Get
        Set(ByVal value As Boolean)
            Me._SettingsUpgraded = value
        End Set
    End Property

    Public Property RG900_SerialNumber() As String
        Get
            Return Me._RG900_SerialNumber
        End Get
        Set(ByVal value As String)
            Me._RG900_SerialNumber = value
        End Set
    End Property

    Public Property RG900_Antenna() As Byte
        Get
            Return Me._RG900_Antenna
        End Get
        Set(ByVal value As Byte)
            Me._RG900_Antenna = value
        End Set
    End Property

    Public Property RG900_TxPower_dBm() As Double
        Get
            Return Me._RG900_TxPower_dBm
        End Get
        Set(ByVal value As Double)
            Me._RG900_TxPower_dBm = value
        End Set
    End Property

    Public Property InactiveTimer_Minutes() As Integer
        Get
            Return Me._InactiveTimer_Minutes
        End Get
        Set(ByVal value As Integer)
            Me._InactiveTimer_Minutes = value
        End Set
    End Property

    Public Property InstalledResourceCode() As String
        Get
            Return Me._InstalledResourceCode
        End Get
        Set(ByVal value As String)
            Me._InstalledResourceCode = value
        End Set
    End Property

    Public Property VerboseLogging() As Boolean
        Get
            Return Me._VerboseLogging
        End Get
        Set(ByVal value As Boolean)
            Me._VerboseLogging = value
        End Set
    End Property

    Public Property Location() As Point
        Get
            Return Me._Location
        End Get
        Set(ByVal value As Point)
            Me._Location = value
        End Set
    End Property

    Public Property WindowState() As FormWindowState
        Get
            Return Me._WindowState
        End Get
        Set(ByVal value As FormWindowState)
            Me._WindowState = value
        End Set
    End Property

    Public Property RFID_COMPort() As String
        Get
            Return Me._RFID_COMPort
        End Get
        Set(ByVal value As String)
            Me._RFID_COMPort = value
        End Set
    End Property

    Public Property RFID_OperatingMode() As ReadWriteMode
        Get
            Return Me._RFID_OperatingMode
        End Get
        Set(ByVal value As ReadWriteMode)
            Me._RFID_OperatingMode = value
        End Set
    End Property

    Public Property RFID_OptionsPassword() As String
        Get
            Return Me._RFID_OptionsPassword
        End Get
        Set(ByVal value As String)
            Me._RFID_OptionsPassword = value
        End Set
    End Property

    ''' <summary>
    ''' Point is a structure, so it cannot be a Const. Being Shared ReadOnly, it is set before any
    ''' instance constructor runs, so SetDefaults can use it even though it is declared below the
    ''' properties.
    ''' </summary>
    Private Shared ReadOnly DEFAULT_Location As New Point(324, 174)
#End Region

    ''' <summary>
    ''' This ensures that the config file contains all the latest settings
    ''' </summary>
    Public Sub SetDefaults()
        ' Every backed setting is overwritten, so calling this on a loaded instance discards the
        ' values that came from the file.
        Me.SettingsUpgraded = DEFAULT_SettingsUpgraded
        Me.RG900_SerialNumber = DEFAULT_RG900_SerialNumber
        Me.RG900_Antenna = DEFAULT_RG900_Antenna
        Me.RG900_TxPower_dBm = DEFAULT_RG900_TxPower_dBm
        Me.InactiveTimer_Minutes = DEFAULT_InactiveTimer_Minutes
        Me.InstalledResourceCode = DEFAULT_InstalledResourceCode
        Me.VerboseLogging = DEFAULT_VerboseLogging
        Me.Location = DEFAULT_Location
        Me.WindowState = DEFAULT_WindowState
        Me.RFID_COMPort = DEFAULT_RFID_COMPort
        Me.RFID_OperatingMode = DEFAULT_RFID_OperatingMode
        Me.RFID_OptionsPassword = DEFAULT_RFID_OptionsPassword
    End Sub

    ''' <summary>
    ''' CALLED AUTOMATICALLY by Westwind.Utilities.Configuration's AppConfiguration.Initialize
    '''   Specializes the provider for this application
    ''' </summary>
    Protected Overrides Function OnCreateDefaultProvider(ByVal sectionName As String,
                                                         ByVal configData As Object) As Westwind.Utilities.Configuration.IConfigurationProvider
        ' The config file path lies inside this folder, so the folder is created first; writing
        ' the file into a missing folder would fail.
        If Not IO.Directory.Exists(GetCommonAppDataPath()) Then
            IO.Directory.CreateDirectory(GetCommonAppDataPath())
        End If
        ' The provider is typed on AppConfig so it reads and writes this class's properties. App
        ' later casts Provider back to this same type to find the file path.
        Dim provider As New ConfigurationFileConfigurationProvider(Of AppConfig)()
        provider.SectionName = sectionName

        'Update this file location if using SQLconfig
        provider.ConfigurationFile = IO.Path.Combine(GetCommonAppDataPath(), "DoorQualityAuditStation.config")

        'Update this encrypt key if using SQLconfig
        provider.EncryptionKey = "<encryption-key>"
        provider.PropertiesToEncrypt = ""

        Return provider
    End Function
End Class

''' <summary>
'''  Global utility/library class that provides several app wide utility properties.
''' </summary>
Public Class App
    ''' <summary>
    ''' Application Configuration Settings
    ''' </summary>
    Public Shared Configuration As AppConfig

    ''' <summary>
    ''' Runs once, on first use of any shared member of App, so Configuration is loaded before
    ''' InitLogger or any other member reads it.
    ''' </summary>
    Shared Sub New()
        'We need to call GetInstance() no matter what
        Configuration = AppConfig.GetInstance()

        'Try to access the config file and automatically load it
        Try
            Configuration.Initialize()
        Catch ex As Exception
            CBErrorLogger.Log(ex)

            'There was a problem with the COnfig file!
            Dim configFile As String = CType(Configuration.Provider, ConfigurationFileConfigurationProvider(Of AppConfig)).ConfigurationFile

            'Move the config file to a dated .bad file so we can look at it later
            Dim badFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(configFile),
                                                    String.Format("{0}.{1}.bad",
                                                                  "DoorQualityAuditStation.config",
                                                                  Date.Now.ToString("yyyyMMdd_HHmmss")))
            ' The file keeps its folder and is renamed to the config name plus a
            ' year-month-day_hour-minute-second stamp and ".bad". With the original gone, the next
            ' Initialize has no file to read, so the fresh instance's defaults stand.
            IO.File.Move(configFile, badFile)

            'Reset config to defaults.
            Configuration = AppConfig.GetInstance()
            Configuration.Initialize()

            CBLog(LogLevel.Error, "AppConfig Load Failure: {0}", ex)

            CBErrorLogger.ShowLogViewer()
        End Try
    End Sub

    ''' <summary>
    ''' Entries go to DoorQualityAuditStation.log in the common application-data folder while
    ''' VerboseLogging is on, and to no file while it is off.
    ''' </summary>
    Public Shared Sub InitLogger()
        ' The log path is chosen when this runs, so a later change to VerboseLogging has no effect
        ' until InitLogger is called again.
        SetLogFile(If(Configuration.VerboseLogging, IO.Path.Combine(GetCommonAppDataPath(), "DoorQualityAuditStation.log"), Nothing))
    End Sub

    ''' <summary>
    ''' The type, message and stack trace of ex and of each inner exception.
    ''' </summary>
    Public Shared Function BuildExceptionText(ByVal ex As Exception) As String
        Dim text As New System.Text.StringBuilder()
        ' Walks the InnerException chain from the outermost exception inward, and Nothing as input
        ' returns an empty string. For example, a wrapper around one inner exception yields four
        ' lines: the wrapper's type and message, its stack trace, then the same two for the inner
        ' one.
        Do While (ex IsNot Nothing)
            text.AppendLine(String.Format("{0}: {1}", ex.GetType().FullName, ex.Message))
            ' StackTrace is Nothing for an exception that was never thrown, and AppendLine then
            ' adds only a line break.
            text.AppendLine(ex.StackTrace)
            ex = ex.InnerException
        Loop
        Return text.ToString()
    End Function

    ''' <summary>
    ''' Shows a modal box and logs nothing itself, so callers log the error before calling it. The
    ''' calling thread waits until OK is pressed.
    ''' </summary>
    Public Shared Sub SignalFailure()
        MessageBox.Show("An error occurred and has been logged.", "Door Quality Audit Station", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

End Class
