Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Provides shared helpers for locating a per-executable folder under the machine-wide application
''' data folder and for measuring user idle time. The folder path is built once and reused. Both
''' idle-time queries ask GetLastInputInfo for the tick count of the last input and subtract it from
''' the current tick count. A small record pairs a code with its data for display.
''' </summary>
Public Module Globals

    Public Function GetCommonAppDataPath() As String
        ' A Static local keeps its value between calls, so the path is built only on the first
        ' call.
        Static _CommonAppDataPath As String = Nothing
        If _CommonAppDataPath Is Nothing Then
            _CommonAppDataPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            ' For example, an executable named Foo.exe gives the common application data path
            ' followed by Foo; the folder is not created here.
            _CommonAppDataPath = Path.Combine(_CommonAppDataPath, Path.GetFileNameWithoutExtension(Application.ExecutablePath))
        End If
        Return _CommonAppDataPath
    End Function

#Region "Supporting Classes and Structures"
    Public Structure LASTINPUTINFO
        Public cbSize As UInt32
        Public dwTime As UInt32
    End Structure
#End Region

#Region "Interop for pinvokes"

    'Declaring the API function to obtain the tick on last input.
    <DllImport("user32.dll")>
    Public Function GetLastInputInfo(ByRef plii As LASTINPUTINFO) As Boolean
    End Function

#End Region

#Region "Functions"

    'This function obtains the time elapsed since the last input
    Public Function GetIdleTimeSpan() As TimeSpan
        Dim idleTime As TimeSpan
        Dim lastInput As New LASTINPUTINFO()
        ' GetLastInputInfo requires cbSize to hold the structure size, which is 8 bytes, before
        ' the call.
        lastInput.cbSize = Marshal.SizeOf(lastInput)
        lastInput.dwTime = 0
        If GetLastInputInfo(lastInput) Then
            ' The Integer and UInt32 operands widen to Long. The mask keeps the 32-bit wrapped
            ' difference, so TickCount -2147483000 and dwTime 2147484000 give 296 ms instead of a
            ' negative value.
            idleTime = TimeSpan.FromMilliseconds((Environment.TickCount - lastInput.dwTime) And &HFFFFFFFFL)
        End If
        ' If the call fails, idleTime stays TimeSpan.Zero.
        Return idleTime
    End Function

    Public Function GetLastUserInputTime() As DateTime

        Dim lastInputDateTime As DateTime
        Dim lastInput As New LASTINPUTINFO()
        lastInput.cbSize = Marshal.SizeOf(lastInput)
        If GetLastInputInfo(lastInput) Then
            lastInputDateTime = DateTime.Now.Subtract(TimeSpan.FromMilliseconds((Environment.TickCount - lastInput.dwTime) And &HFFFFFFFFL))
        Else
            ' Nothing assigned to a DateTime is DateTime.MinValue.
            lastInputDateTime = Nothing
        End If
        Return lastInputDateTime

    End Function

    Public Class CodeInfo
        Public Code As String
        Public Data1 As String
        Public IsGlaze As Boolean
        Public IsSPCCHR As Boolean

        Public Sub New()

        End Sub
        Public Sub New(Code As String, Data1 As String)
            Me.Code = Code
            Me.Data1 = Data1
        End Sub
        Public Sub New(Code As String, Data1 As String, IsSPCCHR As Boolean)
            Me.New(Code, Data1)
            Me.IsSPCCHR = IsSPCCHR
        End Sub
        ''' <summary>
        ''' ButtonText joins Code and Data1, so "A1" and "Red" give "A1 : Red".
        ''' </summary>
        Public ReadOnly Property ButtonText As String
            Get
                Return String.Format("{0} : {1}", Code, Data1)
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return String.Format("Code: {0}, Data1: {1}, IsGlaze: {2}, IsSPCCHR: {3}", Code, Data1, IsGlaze, IsSPCCHR)
        End Function
    End Class

#End Region

End Module
