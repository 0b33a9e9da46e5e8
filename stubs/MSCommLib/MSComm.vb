' Stand-in for the Microsoft Comm control (MSComm), which is not available here: only the members
' that WinDNC calls, with the control's documented constant values. The serial line is carried over
' TCP: opening CommPort n connects to the host:port held in the environment variable COMn
' (for example COM2=127.0.0.1:5002). DSRHolding is True while the connection is up.
Imports System.Net.Sockets
Imports System.Threading

Public Enum CommEventConstants
    comEventBreak = 1001
    comEventCTSTO = 1002
    comEventDSRTO = 1003
    comEventFrame = 1004
    comEventOverrun = 1006
    comEventCDTO = 1007
    comEventRxOver = 1008
    comEventRxParity = 1009
    comEventTxFull = 1010
    comEventDCB = 1011
End Enum

Public Enum OnCommConstants
    comEvSend = 1
    comEvReceive = 2
    comEvCTS = 3
    comEvDSR = 4
    comEvCD = 5
    comEvRing = 6
    comEvEOF = 7
End Enum

Public Enum HandshakeConstants
    comNone = 0
    comXOnXoff = 1
    comRTS = 2
End Enum

Public Class MSComm
    Public Event OnComm()

    ''' <summary>
    ''' RThreshold, SThreshold, RTSEnable and Handshaking are only stored here; the real control
    ''' raises OnComm for received data only when RThreshold is above zero, while this stub raises
    ''' it on every arrival.
    ''' </summary>
    Public Property RThreshold As Short
    Public Property SThreshold As Short
    Public Property RTSEnable As Boolean
    Public Property Handshaking As HandshakeConstants
    Public Property InputLen As Short
    Public ReadOnly Property CommEvent As Short

    Private mCommPort As Short = 1
    Private mSettings As String = "9600,N,8,1"
    Private mClient As TcpClient
    Private mConnected As Boolean
    Private ReadOnly mBuffer As New System.Text.StringBuilder

    Public Property CommPort As Short
        Get
            Return mCommPort
        End Get
        Set(value As Short)
            If value < 1 Then Throw New ArgumentException("Numero di porta non valido: " & value)
            mCommPort = value
        End Set
    End Property

    ''' <summary>"speed,parity,bits,stop", for example "9600,E,7,2".</summary>
    Public Property Settings As String
        Get
            Return mSettings
        End Get
        Set(value As String)
            Dim Parts() As String = Split(value, ",")
            If UBound(Parts) <> 3 OrElse Not IsNumeric(Parts(0)) OrElse Not Parts(1) Like "[NEOMSneoms]" _
                OrElse Not Parts(2) Like "[45678]" OrElse Array.IndexOf({"1", "1.5", "2"}, Parts(3)) < 0 Then
                Throw New ArgumentException("Impostazioni non valide: " & value)
            End If
            ' The value is checked but never applied to the TCP stream, where the real control
            ' sets the port's speed, parity, data bits and stop bits.
            mSettings = value
        End Set
    End Property

    Public Property PortOpen As Boolean
        Get
            Return mClient IsNot Nothing
        End Get
        Set(value As Boolean)
            If value = (mClient IsNot Nothing) Then
                If value Then Throw New InvalidOperationException("Porta già aperta")
                Exit Property
            End If
            If value Then
                Dim Address As String = Environment.GetEnvironmentVariable("COM" & mCommPort)
                If Address = "" Then Throw New InvalidOperationException("COM" & mCommPort & " non impostata")
                Dim Client As New TcpClient
                Dim HostPort() As String = Split(Address, ":")
                Client.Connect(HostPort(0), CInt(HostPort(1)))
                mClient = Client
                mConnected = True
                mBuffer.Length = 0
                Dim Reader As New Thread(Sub() Receive(Client, SynchronizationContext.Current))
                Reader.IsBackground = True
                Reader.Start()
            Else
                mConnected = False
                mClient.Close()
                mClient = Nothing
            End If
        End Set
    End Property

    Public ReadOnly Property DSRHolding As Boolean
        Get
            ' Reports whether the TCP connection is up, where the real control reports the state
            ' of the DSR line.
            Return mConnected
        End Get
    End Property

    Public WriteOnly Property Output As String
        Set(value As String)
            Dim Bytes(Len(value) - 1) As Byte
            For I As Integer = 1 To Len(value)
                Bytes(I - 1) = CByte(Asc(Mid(value, I, 1)))
            Next
            mClient.GetStream().Write(Bytes, 0, Bytes.Length)
        End Set
    End Property

    Public ReadOnly Property Input As String
        Get
            SyncLock mBuffer
                Dim Count As Integer = mBuffer.Length
                If InputLen > 0 AndAlso InputLen < Count Then Count = InputLen
                Input = mBuffer.ToString(0, Count)
                mBuffer.Remove(0, Count)
            End SyncLock
        End Get
    End Property

    ' Runs on its own thread; each arrival raises OnComm on the thread that opened the port.
    Private Sub Receive(Client As TcpClient, Context As SynchronizationContext)
        Dim Bytes(4095) As Byte
        Dim Count As Integer
        Do
            Try
                Count = Client.GetStream().Read(Bytes, 0, Bytes.Length)
            Catch ex As Exception
                Count = 0
            End Try
            If Count = 0 Then
                If Client Is mClient Then mConnected = False
                Exit Do
            End If
            SyncLock mBuffer
                For I As Integer = 0 To Count - 1
                    mBuffer.Append(Chr(Bytes(I)))
                Next
            End SyncLock
            Dim Arrival As SendOrPostCallback = Sub(State)
                                                    If Client IsNot mClient Then Exit Sub
                                                    _CommEvent = OnCommConstants.comEvReceive
                                                    RaiseEvent OnComm()
                                                End Sub
            If Context Is Nothing Then Arrival(Nothing) Else Context.Post(Arrival, Nothing)
        Loop
    End Sub
End Class
