' Stand-in for the acquisition card's library (Automation.BDaq): the card is a device that this
' machine does not have. The samples come from the text file named by the environment variable
' BDAQ_SIGNAL_FILE, one line per scan with comma-separated voltages, column k being channel k.
' While that file exists, device number 0 is present; any other number, or no file, is a card
' that is not plugged in. Deleting the file unplugs the selected card, putting it back plugs it in.
Imports System.Globalization
Imports System.IO
Imports System.Threading

Namespace Global.Automation.BDaq

    Public Enum ErrorCode
        Success = 0
        ErrorDeviceNotExist
        ErrorFuncBusy
        ErrorParamOutOfRange
        ErrorBufferIsEmpty
    End Enum

    Public Enum ControlState
        Idle
        Ready
        Running
        Stopped
    End Enum

    Public Enum SignalDrop
        SigInternalClock
        SigExtDigClock
    End Enum

    Public Enum ValueRange
        V_Neg10To10
    End Enum

    Public Enum AiSignalType
        SingleEnded
        Differential
    End Enum

    Public Class DeviceInformation
        Public ReadOnly Property DeviceNumber As Integer

        Public Sub New(deviceNumber As Integer)
            Me.DeviceNumber = deviceNumber
        End Sub
    End Class

    Public Class DeviceEventArgs
        Inherits EventArgs
    End Class

    Public Class BfdAiEventArgs
        Inherits EventArgs

        Public ReadOnly Property Count As Integer
        Public ReadOnly Property Offset As Integer

        Public Sub New(count As Integer, offset As Integer)
            Me.Count = count
            Me.Offset = offset
        End Sub
    End Class

    Public Class Device
        Public Event Reconnected As EventHandler(Of DeviceEventArgs)
        Public Event Removed As EventHandler(Of DeviceEventArgs)
        Public Event PropertyChanged As EventHandler(Of DeviceEventArgs)

        Public Property Description As String = ""

        Friend Sub RaisePlugged(present As Boolean)
            If present Then
                RaiseEvent Reconnected(Me, New DeviceEventArgs())
            Else
                RaiseEvent Removed(Me, New DeviceEventArgs())
            End If
        End Sub
    End Class

    Public Class ScanChannel
        Public Property ChannelStart As Integer
        Public Property ChannelCount As Integer = 1
        Public Property IntervalCount As Integer = 1
        ''' <summary>
        ''' Scans to capture; each scan holds one value of every channel.
        ''' </summary>
        Public Property Samples As Integer = 1
    End Class

    Public Class ConvertClock
        Public Property Source As SignalDrop
        Public Property Rate As Double
    End Class

    Public Class AnalogInputChannel
        Public Property ValueRange As ValueRange
        Public Property SignalType As AiSignalType
    End Class

    Public Class BufferedAiCtrl
        Implements IDisposable

        Public Const SignalFileVariable As String = "BDAQ_SIGNAL_FILE"

        Public Event DataReady As EventHandler(Of BfdAiEventArgs)
        Public Event Stopped As EventHandler(Of BfdAiEventArgs)

        Public ReadOnly Property Device As New Device()
        Public ReadOnly Property ScanChannel As New ScanChannel()
        Public ReadOnly Property ConvertClock As New ConvertClock()
        Public ReadOnly Property Channels As AnalogInputChannel() = Enumerable.Range(0, 16).Select(Function(i) New AnalogInputChannel()).ToArray()
        Public Property Streaming As Boolean
        Public ReadOnly Property State As ControlState = ControlState.Idle

        Private selectedDeviceValue As DeviceInformation
        Private captured As Double() = New Double() {}
        Private capturedCount As Integer
        Private stopRequested As Boolean
        Private watcher As Thread
        Private disposed As Boolean

        Private Shared Function SignalFile() As String
            Return Environment.GetEnvironmentVariable(SignalFileVariable)
        End Function

        Private Shared Function IsPresent(deviceNumber As Integer) As Boolean
            Return deviceNumber = 0 AndAlso Not String.IsNullOrEmpty(SignalFile()) AndAlso File.Exists(SignalFile())
        End Function

        ''' <summary>
        ''' Selecting a device that is not plugged in throws, and leaves no device selected.
        ''' </summary>
        Public Property SelectedDevice As DeviceInformation
            Get
                Return selectedDeviceValue
            End Get
            Set(value As DeviceInformation)
                selectedDeviceValue = Nothing
                Device.Description = ""
                If value Is Nothing OrElse Not IsPresent(value.DeviceNumber) Then
                    Throw New ArgumentException("No device is present at that number.")
                End If
                selectedDeviceValue = value
                Device.Description = "Signal file card 4716,BID#" & value.DeviceNumber
                If watcher Is Nothing Then
                    watcher = New Thread(AddressOf WatchDevice) With {.IsBackground = True}
                    watcher.Start()
                End If
            End Set
        End Property

        ''' <summary>
        ''' About once a second, while a device is selected: Removed when its signal file has gone
        ''' away, Reconnected when the file is back.
        ''' </summary>
        Private Sub WatchDevice()
            Dim present As Boolean = True
            While Not disposed
                Thread.Sleep(1000)
                Dim selected As DeviceInformation = selectedDeviceValue
                If disposed OrElse selected Is Nothing OrElse IsPresent(selected.DeviceNumber) = present Then Continue While
                present = Not present
                Device.RaisePlugged(present)
            End While
        End Sub

        Public ReadOnly Property Initialized As Boolean
            Get
                Return selectedDeviceValue IsNot Nothing AndAlso IsPresent(selectedDeviceValue.DeviceNumber)
            End Get
        End Property

        Public ReadOnly Property BufferCapacity As Integer
            Get
                Return ScanChannel.Samples * ScanChannel.ChannelCount
            End Get
        End Property

        Public Function Prepare() As ErrorCode
            If Not Initialized Then Return ErrorCode.ErrorDeviceNotExist
            If State = ControlState.Running Then Return ErrorCode.ErrorFuncBusy
            _State = ControlState.Ready
            Return ErrorCode.Success
        End Function

        ''' <summary>
        ''' Reads the whole capture from the signal file, going on from its first line again when
        ''' it holds fewer lines, then raises DataReady and Stopped from a background thread.
        ''' </summary>
        Public Function Start() As ErrorCode
            If Not Initialized Then Return ErrorCode.ErrorDeviceNotExist
            If State = ControlState.Running Then Return ErrorCode.ErrorFuncBusy
            If ScanChannel.Samples < 1 OrElse ScanChannel.ChannelCount < 1 Then Return ErrorCode.ErrorParamOutOfRange

            Dim lines As String() = File.ReadAllLines(SignalFile()).Where(Function(l) l.Trim() <> "").ToArray()
            If lines.Length = 0 Then Return ErrorCode.ErrorBufferIsEmpty

            Dim scans As Integer = ScanChannel.Samples
            Dim channelCount As Integer = ScanChannel.ChannelCount
            Dim channelStart As Integer = ScanChannel.ChannelStart
            Dim values(scans * channelCount - 1) As Double
            For scan As Integer = 0 To scans - 1
                Dim fields As String() = lines(scan Mod lines.Length).Split(","c)
                For channel As Integer = 0 To channelCount - 1
                    Dim column As Integer = channelStart + channel
                    If column < fields.Length Then
                        values(scan * channelCount + channel) = Double.Parse(fields(column), CultureInfo.InvariantCulture)
                    End If
                Next
            Next

            captured = values
            capturedCount = 0
            stopRequested = False
            _State = ControlState.Running

            Dim sectionSize As Integer = Math.Max(1, ScanChannel.IntervalCount) * channelCount
            Dim worker As New Thread(
                Sub()
                    Dim offset As Integer = 0
                    While offset < values.Length AndAlso Not stopRequested
                        Dim size As Integer = Math.Min(sectionSize, values.Length - offset)
                        capturedCount = offset + size
                        RaiseEvent DataReady(Me, New BfdAiEventArgs(capturedCount, offset))
                        offset += size
                    End While
                    If stopRequested Then Return
                    _State = ControlState.Stopped
                    RaiseEvent Stopped(Me, New BfdAiEventArgs(capturedCount, 0))
                End Sub)
            worker.IsBackground = True
            worker.Start()
            Return ErrorCode.Success
        End Function

        Public Function [Stop]() As ErrorCode
            If State = ControlState.Running Then
                stopRequested = True
                _State = ControlState.Stopped
            End If
            Return ErrorCode.Success
        End Function

        ''' <summary>
        ''' Copies the first count captured values, interlaced scan by scan, into buffer.
        ''' </summary>
        Public Function GetData(count As Integer, buffer As Double()) As ErrorCode
            If capturedCount = 0 Then Return ErrorCode.ErrorBufferIsEmpty
            If count < 0 OrElse count > capturedCount OrElse count > buffer.Length Then Return ErrorCode.ErrorParamOutOfRange
            Array.Copy(captured, buffer, count)
            Return ErrorCode.Success
        End Function

        ''' <summary>
        ''' The stand-in's properties never change behind the program's back.
        ''' </summary>
        Public Function UpdateProperties() As ErrorCode
            Return ErrorCode.Success
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            [Stop]()
            disposed = True
        End Sub

    End Class

End Namespace
