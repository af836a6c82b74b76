' Replacement for Westwind.Utilities.Configuration, which no registry here serves: only the members
' that App.vb and frmMain call. Settings are kept as an XML file of the public settings properties.
Imports System.IO
Imports System.Reflection
Imports System.Xml.Serialization

Namespace Westwind.Utilities.Configuration

    ''' <summary>
    ''' Reads and writes the settings of an <see cref="AppConfiguration"/>.
    ''' </summary>
    Public Interface IConfigurationProvider
        Sub Read(ByVal config As AppConfiguration)
        Sub Write(ByVal config As AppConfiguration)
    End Interface

    ''' <summary>
    ''' Base class of an application's settings: every public read/write property is a setting.
    ''' </summary>
    Public MustInherit Class AppConfiguration

        <XmlIgnore()>
        Public Property Provider As IConfigurationProvider

        ''' <summary>
        ''' Loads the settings file when it exists, and writes the current values (the defaults)
        ''' when it doesn't. A file that can't be read throws, with Provider already set.
        ''' </summary>
        Public Sub Initialize()
            Me.Provider = Me.OnCreateDefaultProvider(Me.GetType().Name, Nothing)
            Me.Provider.Read(Me)
        End Sub

        ''' <summary>
        ''' Writes the settings; False when they could not be written.
        ''' </summary>
        Public Function Save() As Boolean
            Try
                Me.Provider.Write(Me)
                Return True
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                Return False
            End Try
        End Function

        Protected Overridable Function OnCreateDefaultProvider(ByVal sectionName As String,
                                                               ByVal configData As Object) As IConfigurationProvider
            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' Keeps the settings of a T in ConfigurationFile, under a root element named SectionName.
    ''' </summary>
    Public Class ConfigurationFileConfigurationProvider(Of T As AppConfiguration)
        Implements IConfigurationProvider

        Public Property SectionName As String
        Public Property ConfigurationFile As String
        Public Property EncryptionKey As String
        Public Property PropertiesToEncrypt As String

        Private Function CreateSerializer() As XmlSerializer
            Return New XmlSerializer(GetType(T), New XmlRootAttribute(Me.SectionName))
        End Function

        Public Sub Read(ByVal config As AppConfiguration) Implements IConfigurationProvider.Read
            If (Not File.Exists(Me.ConfigurationFile)) Then
                Me.Write(config)
                Return
            End If
            Dim loaded As Object
            Using reader = File.OpenRead(Me.ConfigurationFile)
                loaded = Me.CreateSerializer().Deserialize(reader)
            End Using
            For Each prop As PropertyInfo In GetType(T).GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If (prop.CanRead AndAlso prop.CanWrite AndAlso prop.Name <> "Provider") Then
                    prop.SetValue(config, prop.GetValue(loaded))
                End If
            Next
        End Sub

        Public Sub Write(ByVal config As AppConfiguration) Implements IConfigurationProvider.Write
            Using writer = File.Create(Me.ConfigurationFile)
                Me.CreateSerializer().Serialize(writer, config)
            End Using
        End Sub

    End Class

End Namespace
