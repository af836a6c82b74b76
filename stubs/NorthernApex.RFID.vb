' Stand-in for NorthernApex's reader library and the ThingMagic M5e module it drives (neither is
' here): only what frmMain uses. The "port" is the path of a text file that lists the tags in the
' reader's field, one EPC in hex a line.
Imports System.IO
Imports System.Threading
Imports NorthernApex.CabineTRACK.AWC
Imports NorthernApex.RFID.ThingMagic.C1G2

Namespace NorthernApex.RFID.ThingMagic

    Public Enum Antennas As Byte
        Antenna1 = 1
        Antenna2 = 2
    End Enum

    Public Enum ReadWriteMode
        [ReadOnly]
        ReadWrite
    End Enum

    Public Class ReaderInformation
        Public PortName As String
    End Class

    Public Class M5eControl

        Public Delegate Sub ConnectionStatusChangedDelegate(ByVal connected As Boolean)
        Public Delegate Sub ReaderInformationChangeDelegate(ByVal sender As M5eControl, ByVal info As ReaderInformation)
        Public Delegate Sub StatusChangeDelegate(ByVal sender As M5eControl, ByVal status As CtrlState)
        Public Delegate Sub RFIDTagsReadDelegate(ByVal sender As M5eControl, ByVal tags As List(Of RFIDTag))
        Public Delegate Sub RFIDTagReadDelegate(ByVal sender As M5eControl, ByVal tag As IAWCTag)

        Public Event Connected As ConnectionStatusChangedDelegate
        Public Event InfoChanged As ReaderInformationChangeDelegate
        Public Event StatusChange As StatusChangeDelegate
        Public Event TagsRead As RFIDTagsReadDelegate
        Public Event TagRead As RFIDTagReadDelegate

        Public Enum CtrlState
            Idle
            Reading
        End Enum

        Private _ReadThread As Thread
        Private ReadOnly _StopReading As New ManualResetEvent(False)

        Public Property Antennas As Antennas
        Public ReadOnly Property PortName As String
        Public ReadOnly Property IsOpen As Boolean
        Public ReadOnly Property IsConnected As Boolean

        Public Sub Init(ByVal portName As String)
            _PortName = portName
        End Sub

        ''' <summary>
        ''' Opens the port; the reader answers when the port's file exists.
        ''' </summary>
        Public Sub Connect()
            _IsOpen = True
            _IsConnected = File.Exists(Me.PortName)
            RaiseEvent Connected(Me.IsConnected)
            If (Me.IsConnected) Then
                RaiseEvent InfoChanged(Me, New ReaderInformation() With {.PortName = Me.PortName})
            End If
        End Sub

        Public Function Disconnect(Optional ByVal timeout As Integer = 0) As Boolean
            Me.StopRFIDTagsAsync(0)
            _IsOpen = False
            _IsConnected = False
            Return True
        End Function

        ''' <summary>
        ''' The stand-in writes no tags, so it reads the field the same way in either mode.
        ''' </summary>
        Public Sub SetReadWriteMode(ByVal mode As ReadWriteMode)
        End Sub

        ''' <summary>
        ''' Reads the field a few times a second on a background thread until StopRFIDTagsAsync.
        ''' </summary>
        Public Sub ReadRFIDTagsAsync(ByVal options As Integer)
            _StopReading.Reset()
            _ReadThread = New Thread(AddressOf ReadLoop) With {.IsBackground = True}
            _ReadThread.Start()
        End Sub

        Public Sub StopRFIDTagsAsync(ByVal options As Integer)
            If (_ReadThread Is Nothing) Then Return
            _StopReading.Set()
            _ReadThread.Join()
            _ReadThread = Nothing
        End Sub

        Private Sub ReadLoop()
            RaiseEvent StatusChange(Me, CtrlState.Reading)
            Do
                Dim tags As New List(Of RFIDTag)
                Try
                    For Each line In File.ReadAllLines(Me.PortName)
                        If (line.Trim() <> "") Then tags.Add(New RFIDTag(line.Trim()))
                    Next
                Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is FormatException
                    ' The field could not be read this time (file busy or not hex): try again.
                    tags.Clear()
                End Try
                RaiseEvent TagsRead(Me, tags)
                For Each tag In tags
                    If (TypeOf tag.EPCData Is IAWCTag) Then RaiseEvent TagRead(Me, CType(tag.EPCData, IAWCTag))
                Next
            Loop Until _StopReading.WaitOne(250)
            RaiseEvent StatusChange(Me, CtrlState.Idle)
        End Sub

    End Class

End Namespace

Namespace NorthernApex.RFID.ThingMagic.C1G2

    ''' <summary>
    ''' A Class 1 Gen 2 tag. A tag whose EPC bytes are all printable ASCII carries AWC data, and its
    ''' EPCData is an IAWCTag; any other tag's EPCData is its EPC in hex.
    ''' </summary>
    Public Class RFIDTag

        Public EPCData As Object

        Public Sub New(ByVal epcHex As String)
            Dim epc(epcHex.Length \ 2 - 1) As Byte
            For i = 0 To epc.Length - 1
                epc(i) = Convert.ToByte(epcHex.Substring(i * 2, 2), 16)
            Next
            If (epc.Length > 0 AndAlso epc.All(Function(b) b >= &H20 AndAlso b <= &H7E)) Then
                Me.EPCData = New AWCTag(Text.Encoding.ASCII.GetString(epc))
            Else
                Me.EPCData = BitConverter.ToString(epc).Replace("-", "")
            End If
        End Sub

    End Class

End Namespace

Namespace NorthernApex.CabineTRACK.AWC

    Public Interface IAWCTag
    End Interface

    ''' <summary>
    ''' The AWC data a tag carries; ToString gives its text.
    ''' </summary>
    Public Class AWCTag
        Implements IAWCTag

        Private ReadOnly _Data As String

        Public Sub New(ByVal data As String)
            _Data = data
        End Sub

        Public Overrides Function ToString() As String
            Return _Data
        End Function

    End Class

End Namespace

Namespace NorthernApex.Windows.Forms

    ''' <summary>
    ''' Declared by frmMain and never used.
    ''' </summary>
    Public Class FormValidator
    End Class

End Namespace
