Imports System.Net
Imports System.Net.Sockets
Imports System.Threading.Tasks

''' <summary>Receive and send through the MSComm stand-in, with the CNC end on a listener of this machine.</summary>
Public Class TransferTests
    ''' <summary>
    ''' Port 0 lets the system pick a free port; the constructor points COM1 at it, so the form's
    ''' port connects to this listener.
    ''' </summary>
    Private ReadOnly CncEnd As New TcpListener(IPAddress.Loopback, 0)

    Public Sub New()
        CncEnd.Start()
        Environment.SetEnvironmentVariable("COM1", "127.0.0.1:" & CType(CncEnd.LocalEndpoint, IPEndPoint).Port)
    End Sub

    ''' <summary>"25 8D 00*3" gives &amp;H25 &amp;H8D and three &amp;H00.</summary>
    Private Shared Function Bytes(Text As String) As Byte()
        Dim Result As New List(Of Byte)
        For Each Token In Text.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' A token without a star gets "*1" appended, so Parts(1) always holds the count;
            ' "00*150" gives one hundred fifty zero bytes.
            Dim Parts = (Token & "*1").Split("*"c)
            Result.AddRange(Enumerable.Repeat(Convert.ToByte(Parts(0), 16), CInt(Parts(1))))
        Next
        Return Result.ToArray()
    End Function

    <Theory>
    <InlineData("NUM750/760", "25 8D 0A 4E B1 B0 A0 C7 B1 00 7F 8D 0A", "%" & vbLf & "N10 G1" & vbLf)>
    <InlineData("FANUC", "25 8D 0A 4E B1 B0 A0 C7 B1 00 7F 8D 0A", "%" & vbLf & "N10 G1" & vbLf)>
    <InlineData("ASCII", "4E 31 30 0A 58 E8 0A", "N10" & vbLf & "Xè" & vbLf)>
    Sub ReceivedBytesAppearInTheBox(Cnc As String, Data As String, Expected As String)
        Dim Form = NewForm()
        WinDNC.TipoCNC = Cnc
        ' The first click opens the port, which connects to the listener; the second, after the
        ' text has arrived, ends reception.
        Click(Form.Button1)
        Using Client = CncEnd.AcceptTcpClient()
            Client.GetStream().Write(Bytes(Data), 0, Bytes(Data).Length)
            ' The stub posts each arrival to this thread, so WaitFor must pump messages for the
            ' box to fill.
            WaitFor(Function() Form.RichTextBox1.Text = Expected)
        End Using
        Click(Form.Button1)

        Assert.Equal(Expected, Form.RichTextBox1.Text)
        Assert.Equal("Fine ricezione!", Form.Label1.Text)
    End Sub

    ''' <summary>
    ''' The file holds an empty line before M30; the ASCII row ends lines with 0D and skips it,
    ''' while FILE BINARIO keeps every 0A.
    ''' </summary>
    <Theory>
    <InlineData("NUM750/760", "00*150 A5 8D 0A 47 B1 A0 D8 B1 8D 0A 4D 33 30 8D 0A 00 93")>
    <InlineData("FANUC", "1B A6 48 C5 3A 12 A5 A0 0A 8D 8D A5 0A 8D 8D 47 B1 A0 D8 B1 0A 8D 8D 4D 33 30 0A 8D 8D A5 14")>
    <InlineData("ASCII", "25 0D 47 31 20 58 31 0D 4D 33 30 0D")>
    <InlineData("FILE BINARIO", "25 0A 47 31 20 58 31 0A 0A 4D 33 30 0A")>
    Sub OpenedFileIsSentLineByLine(Cnc As String, Expected As String)
        Dim Form = NewForm()
        WinDNC.TipoCNC = Cnc
        File.WriteAllText("programma.nc", "%" & vbLf & "G1 X1" & vbLf & vbLf & "M30" & vbLf)
        Answer(Path.GetFullPath("programma.nc"))
        Click(Form.Button5)
        Click(Form.Button2)
        Dim Received As New MemoryStream
        Using Client = CncEnd.AcceptTcpClient()
            ' CopyTo returns only when the form closes its end, so Reading completes after the
            ' whole file is sent.
            Dim Reading = Task.Run(Sub() Client.GetStream().CopyTo(Received))
            Answer(DialogResult.OK)
            WaitFor(Function() Reading.IsCompleted)
        End Using

        Assert.Equal(Bytes(Expected), Received.ToArray())
        Assert.Equal({"File inviato!"}, Messages)
        Assert.Equal("Fine trasmissione!", Form.Label1.Text)
    End Sub

    <Theory>
    <InlineData("Button1", "Ricezione interrotta.")>
    <InlineData("Button2", "Trasmissione interrotta.")>
    Sub PortThatCannotOpenShowsTheSerialError(Button As String, Ending As String)
        Dim Form = NewForm()
        ' With the listener stopped, connecting fails, so opening the port throws.
        CncEnd.Stop()
        ' An empty box keeps Button1 from asking the overwrite question; Button2 gets text to
        ' send.
        Form.RichTextBox1.Text = If(Button = "Button2", "G1", "")
        Answer(DialogResult.OK)
        Click(CType(Form.Controls(Button), Button))

        Assert.Equal({"Errore da seriale!!" & vbCrLf & Ending}, Messages)
    End Sub
End Class
