Option Strict Off
Option Explicit On
Imports MSCommLib
Imports MSCommLib.CommEventConstants
Imports MSCommLib.OnCommConstants

Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Codice generato da Progettazione Windows Form "

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere il codice del costruttore dopo la chiamata a InitializeComponent

    End Sub

    ''' <summary>
    ''' STAThread is needed because the MSComm ActiveX control and the common file dialogs require a
    ''' single-threaded apartment.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New Form1())
    End Sub
    ''' <summary>
    ''' Created with the form and declared WithEvents so that MSComm1_OnComm receives its events; it
    ''' stays closed until a receive or send opens it, and SetCOM closes it again.
    ''' </summary>
    Public WithEvents MSComm1 As New MSCommLib.MSComm
#End Region

    Private Sub Form_Unload(ByVal Cancel As Integer)
        SetCOM()
    End Sub

    ''' <summary>
    ''' ProtezioneProgramma runs first because it can end the program; ReadVariabili must come
    ''' before BarraDiStato, which displays TipoCNC, the port parameters and NomeFile.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProtezioneProgramma()
        ReadVariabili()
        BarraDiStato()
        RigaDiStato()
    End Sub

    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

    ''' <summary>
    ''' Re-reads the shared settings into the status bar on every tick, so values changed elsewhere
    ''' appear without another explicit call.
    ''' </summary>
    Private Sub Timer1_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        BarraDiStato()
    End Sub

    ''' <summary>
    ''' Keeps resetting the label to the idle text; starting a receive, send or edit disables Timer2
    ''' so the red status text stays, and the stop branches enable it again.
    ''' </summary>
    Private Sub Timer2_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer2.Elapsed
        RigaDiStato()
    End Sub


    Private Sub BarraDiStato()
        Me.StatusBarCN.Text = TipoCNC
        Me.StatusBarRS232.Text = Serial & ":" & Speed & "-" & Parity & "-" & Bit & "-" & BStop
        Dim MyStr As Object
        ' Names longer than 15 characters keep only their last 15 behind a \.. prefix, so for a
        ' 22-character path the first 7 characters are dropped.
        If Len(NomeFile) > 15 Then
            MyStr = "\.." & Microsoft.VisualBasic.Right(NomeFile, 15)
        Else
            MyStr = NomeFile
        End If

        Me.StatusBarFile.Text = MyStr
    End Sub


    Private Sub RigaDiStato()
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Text = "WinDNC (by Tecnoservizi). Tutti i diritti riservati. www.tecnoservizi.example"
    End Sub


    ''' <summary>
    ''' Toggles reception. SetCOM runs on both branches, so a receive in progress is stopped by
    ''' closing the port before the colour is checked; Lime is tested by name because Color.Lime
    ''' reports the Name "Lime" while SystemColors.Control does not.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        RichTextBox1.ReadOnly = True
        RichTextBox1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Button2.BackColor = System.Drawing.SystemColors.Control
        Button3.BackColor = System.Drawing.SystemColors.Control
        SetCOM()
        If Button1.BackColor.Name = "Lime" Then
            Button1.BackColor = System.Drawing.SystemColors.Control
            Me.ProgressBar1.Value = 0
            Me.Label1.Text = "Fine ricezione!"
            Me.Timer2.Enabled = True
        Else
            ' Asks before clearing only when the box holds text; Messaggi shows MSG with style
            ' STY, and OPN is read afterwards, where No cancels the receive before anything
            ' changes.
            If RichTextBox1.TextLength > 0 Then
                MSG = "I dati presenti nella finestra saranno sovrascritti e quindi persi!" & vbCrLf & "Vuoi continuare?"
                STY = 3
                Messaggi()
                If OPN = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            Button1.BackColor = System.Drawing.Color.Lime
            Me.Timer2.Enabled = False
            Me.Label1.ForeColor = System.Drawing.Color.Red
            Me.Label1.Text = "RICEZIONE IN CORSO........."
            ' Cleared before the port opens so the appends made by each receive event start from
            ' an empty box.
            RichTextBox1.Text = ""
            ' Only the port opening is guarded; with RThreshold set to 1 by SetCOM, every received
            ' character then raises OnComm.
            On Error GoTo ErrorCom
            MSComm1.PortOpen = True
        End If
        Exit Sub
ErrorCom:
        MSG = "Errore da seriale!!" & vbCrLf & "Ricezione interrotta."
        STY = 0
        Messaggi()
    End Sub


    ''' <summary>
    ''' Toggles transmission. The box is only checked for being empty: the bytes sent are read from
    ''' the file NomeFile on disk by the Tx routines, so edits in the box that were not saved are
    ''' not transmitted.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        RichTextBox1.ReadOnly = True
        RichTextBox1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Button1.BackColor = System.Drawing.SystemColors.Control
        Button3.BackColor = System.Drawing.SystemColors.Control
        SetCOM()
        If Button2.BackColor.Name = "Lime" Then
            Button2.BackColor = System.Drawing.SystemColors.Control
            Me.ProgressBar1.Value = 0
            Me.Label1.Text = "Fine trasmissione!"
            Me.Timer2.Enabled = True
        Else
            ' With nothing loaded, the open dialog is offered instead of sending, and a second
            ' click is needed to start.
            If RichTextBox1.TextLength = 0 Then
                Me.Label1.ForeColor = System.Drawing.Color.Red
                Me.Label1.Text = "Nessun dato da inviare!"
                Call Aprifile()
                Exit Sub
            End If
            On Error GoTo ErrCom
            MSComm1.PortOpen = True
            ' If the CNC does not hold DSR, the send is abandoned before any preamble or data
            ' leaves, and the port is closed again.
            If MSComm1.DSRHolding = False Then
                MSG = "CNC non pronto a ricevere!" & vbCrLf & "Trasmissione interrotta."
                STY = 0
                Messaggi()
                MSComm1.PortOpen = False
                Exit Sub
            End If
            Button2.BackColor = System.Drawing.Color.Lime
            Me.Timer2.Enabled = False
            Me.Label1.ForeColor = System.Drawing.Color.Red
            Me.Label1.Text = "TRASMISSIONE IN CORSO........."
            ' Timer3 now drives the transfer; Mem1 is 0 after SetCOM, so its first tick opens the
            ' file and sends any preamble.
            Me.Timer3.Enabled = True
        End If
        Exit Sub
ErrCom:
        MSG = "Errore da seriale!!" & vbCrLf & "Trasmissione interrotta."
        STY = 0
        Messaggi()
    End Sub

    ''' <summary>
    ''' Toggles edit mode, marked by a Red Button3; the box is writable only while Button3 is Red,
    ''' and ProgressBar1 is cleared on every click.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Button1.BackColor = System.Drawing.SystemColors.Control
        Button2.BackColor = System.Drawing.SystemColors.Control
        SetCOM()
        Me.ProgressBar1.Value = 0
        If Button3.BackColor.Name = "Red" Then
            Button3.BackColor = System.Drawing.SystemColors.Control
            RichTextBox1.ReadOnly = True
            RichTextBox1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
            Me.Label1.Text = "Fine modifica!"
            Me.Timer2.Enabled = True
        Else
            RichTextBox1.ReadOnly = False
            RichTextBox1.BackColor = System.Drawing.SystemColors.Window
            Button3.BackColor = System.Drawing.Color.Red
            Me.Label1.ForeColor = System.Drawing.Color.Red
            Me.Label1.Text = "ATTENZIONE! Modifica file abilitata."
            Me.Timer2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the box as plain text to a chosen path, which becomes NomeFile, so a later send
    ''' transmits exactly what was saved.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        RichTextBox1.ReadOnly = True
        RichTextBox1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Button1.BackColor = System.Drawing.SystemColors.Control
        Button2.BackColor = System.Drawing.SystemColors.Control
        Button3.BackColor = System.Drawing.SystemColors.Control
        SetCOM()

        SaveFileDialog1.FileName = ""
        SaveFileDialog1.DefaultExt = ".txt"
        SaveFileDialog1.ShowDialog()
        ' A cancelled dialog returns an empty name and leaves NomeFile as it was.
        If SaveFileDialog1.FileName = "" Then
            Exit Sub
        End If
        NomeFile = SaveFileDialog1.FileName

        On Error GoTo err10

        ' Any existing file is deleted first; an error from either the delete or the save jumps to
        ' err10, and NomeFile already holds the new name even then.
        If Dir$(NomeFile) <> "" Then Kill(NomeFile)
        RichTextBox1.SaveFile(NomeFile, RichTextBoxStreamType.PlainText)
        MsgBox("Dati salvati in " & NomeFile & ".", MsgBoxStyle.Information)
        Exit Sub
err10:
        MsgBox("Impossibile scrivere il file " & NomeFile & ".", MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Loads a file into the box, asking first when the box holds text, in the same way as the
    ''' start of a receive.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        RichTextBox1.ReadOnly = True
        RichTextBox1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Button1.BackColor = System.Drawing.SystemColors.Control
        Button2.BackColor = System.Drawing.SystemColors.Control
        Button3.BackColor = System.Drawing.SystemColors.Control
        SetCOM()
        If RichTextBox1.TextLength > 0 Then
            MSG = "I dati presenti nella finestra saranno sovrascritti e quindi persi!" & vbCrLf & "Vuoi continuare?"
            STY = 3
            Messaggi()
            If OPN = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Call Aprifile()
    End Sub

    ''' <summary>
    ''' NomeFile is replaced only when a file is chosen, so a cancelled dialog keeps the file to send.
    ''' </summary>
    Private Sub Aprifile()
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName = "" Then
            Exit Sub
        End If
        NomeFile = OpenFileDialog1.FileName

        On Error GoTo err10

        RichTextBox1.Text = ""
        ' The file is read as plain text; a read error leaves NomeFile set to the chosen name and
        ' the box empty.
        RichTextBox1.LoadFile(NomeFile, RichTextBoxStreamType.PlainText)
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Text = "File letto da " + NomeFile
        Exit Sub
err10:
        MsgBox("Impossibile leggere il file " & NomeFile & ".", MsgBoxStyle.Critical)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        RichTextBox1.ReadOnly = True
        RichTextBox1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Button1.BackColor = System.Drawing.SystemColors.Control
        Button2.BackColor = System.Drawing.SystemColors.Control
        Button3.BackColor = System.Drawing.SystemColors.Control
        SetCOM()

        ' SetCOM runs before the modal dialog so the port stays closed meanwhile; the port values
        ' are read from the shared variables at each SetCOM, so changes take effect from the next
        ' button action.
        Dim QuadroSett As New FormSetting
        Call QuadroSett.ShowDialog()

    End Sub

    ''' <summary>
    ''' Resets all transfer state and reconfigures the closed port. Closing file number 1 and
    ''' setting Mem1 to 0 make the next Tx call reopen the file from its start, and disabling Timer3
    ''' stops any further lines from being sent.
    ''' </summary>
    Private Sub SetCOM()
        Dim ParamCom As String

        Mem1 = 0
        FileClose(1)
        Timer3.Enabled = False
        On Error GoTo ErrorCom
        If MSComm1.PortOpen Then MSComm1.PortOpen = False
        ' Serial is read like COM3: Mid from position 4 gives "3" and Val gives port 3, while a
        ' non-numeric tail gives 0.
        MSComm1.CommPort = Val(Mid(Serial, 4))
        ' Builds the MSComm settings string; for example Speed 9600, Parity E, Bit 7 and BStop 1
        ' give "9600,E,7,1".
        ParamCom = Speed & "," & Parity & "," & Bit & "," & BStop
        MSComm1.Settings = ParamCom
        ' A threshold of 1 makes OnComm fire for every received character, and SThreshold 1 raises
        ' send events as the output buffer drains.
        MSComm1.RThreshold = 1
        MSComm1.RTSEnable = True
        MSComm1.SThreshold = 1
        ' Any Ctrl value other than the three tested leaves the previous handshaking in place.
        If Ctrl = "Nessuno" Then
            MSComm1.Handshaking = HandshakeConstants.comNone
        ElseIf Ctrl = "Hardware" Then
            MSComm1.Handshaking = HandshakeConstants.comRTS
        ElseIf Ctrl = "Xon/Xoff" Then
            MSComm1.Handshaking = HandshakeConstants.comXOnXoff
        End If
        ' InputLen 0 makes each read of Input return the whole receive buffer.
        MSComm1.InputLen = 0
        Exit Sub
' An error from any of the settings above lands here, with the port left closed.
ErrorCom:
        MSG = "Impossibile impostare correttamente la porta seriale!! Controllare le impostazioni!"
        STY = 0
        Messaggi()
    End Sub

    ''' <summary>
    ''' Dispatches MSComm events. Each error event shows its message and calls SetCOM, which closes
    ''' the port and stops Timer3, ending any receive or send; Button1 and Button2 keep their colour
    ''' until they are clicked again.
    ''' </summary>
    Private Sub MSComm1_OnComm() Handles MSComm1.OnComm
        'Evento del controllo MSComm. Per una spiegazione completa
        'utilizzare la Guida in linea MSCOMM 
        Dim InBuff As String
        Select Case MSComm1.CommEvent
            Case comEventBreak     'Ricezione interruzione
                MSG = "Errore da seriale!!" & vbCrLf & "Ricezione di un segnale di interruzione."
                STY = 0
                Messaggi()
                SetCOM()
            Case comEventCDTO      'CD (RLSD) timeout
                MSG = "Errore da seriale!!" & vbCrLf & "CD (RLSD) Timeout."
                STY = 0
                Messaggi()
                SetCOM()
            Case comEventCTSTO     'CTS timeout
                MSG = "Errore da seriale!!" & vbCrLf & "CTS Timeout."
                STY = 0
                Messaggi()
                SetCOM()
            Case comEventDSRTO     'DSR timeout
                MSG = "Errore da seriale!!" & vbCrLf & "DSR Timeout."
                STY = 0
                Messaggi()
                SetCOM()
            Case comEventFrame     'Errore di formato
                MSG = "Errore da seriale!!" & vbCrLf & "Errore di frame. L'hardware ha individuato un errore di frame."
                STY = 0
                Messaggi()
                SetCOM()
            Case comEventOverrun   'Errore Overrun 
                MSG = "Errore da seriale!!" & vbCrLf & "Overrun della porta. L'hardware non ha letto un carattere prima dell'arrivo del successivo e il carattere è andato perduto."
                STY = 0
                Messaggi()
                SetCOM()
            Case comEventRxOver    'Overflow del buffer di ricezione
                MSG = "Errore da seriale!!" & vbCrLf & "Overflow del buffer di ricezione. Spazio esaurito nel buffer di ricezione."
                STY = 0
                Messaggi()
                SetCOM()
            Case comEventRxParity  'Errore di parita'
                MSG = "Errore da seriale!!" & vbCrLf & "Errore di parità. È stato rilevato un errore di parità."
                STY = 0
                Messaggi()
                SetCOM()
            Case comEventTxFull    'Trasmissione buffer saturo
                MSG = "Errore da seriale!!" & vbCrLf & "Buffer di trasmissione pieno. Spazio esaurito nel buffer di trasmissione durante il tentativo di inserimento di un carattere."
                STY = 0
                Messaggi()
                SetCOM()
            Case comEventDCB       'Errore nel recupero del DCB
                MSG = "Errore da seriale!!" & vbCrLf & "Errore imprevisto durante il recupero del DCB (Device Control Block) della porta."
                STY = 0
                Messaggi()
                SetCOM()
            Case comEvCD
            Case comEvCTS
            Case comEvDSR
            Case comEvRing
            Case comEvReceive      'Un carattere nell'input buffer
                ' Input takes everything buffered so far, so one event may carry several
                ' characters, which are then handled according to the controller type.
                InBuff = MSComm1.Input
                ' Both ISO types share the same receive filter, the binary type ends the program
                ' with End, and any other TipoCNC value drops the data.
                Select Case TipoCNC
                    Case Is = "NUM750/760"
                        ISOToAscii(InBuff)                    'Traduce da carattere ISO a carattere Ascii standard
                    Case Is = "FANUC"
                        ISOToAscii(InBuff)                    'Traduce da carattere ISO a carattere Ascii standard
                    Case Is = "FILE BINARIO"
                        MSG = "Modello CNC attualmente non supportato!" & vbCrLf & "Programma terminato! Bye."
                        STY = 0
                        Messaggi()
                        End
                    Case Is = "ASCII"
                        RxAscii(InBuff)
                End Select
            Case comEvSend      'Evento di trasmissione
            Case comEvEOF
        End Select
        ' Runs after every event, including errors and ignored ones, as an activity indicator:
        ' from Maximum-1 it steps to Maximum and is set back to 1, so Value never passes Maximum.
        Me.ProgressBar1.Value = Me.ProgressBar1.Value + 1
        If Me.ProgressBar1.Value = Me.ProgressBar1.Maximum Then
            Me.ProgressBar1.Value = 1
        End If
    End Sub

    ''' <summary>
    ''' Each tick sends at most one line or chunk, and only while the CNC holds DSR and Errore is 0,
    ''' so a dropped DSR pauses the transfer instead of ending it.
    ''' </summary>
    Private Sub Timer3_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer3.Elapsed
        If MSComm1.DSRHolding Then
            If Errore = 0 Then
                Select Case TipoCNC
                    Case Is = "NUM750/760"         'Tx su CNC NUM
                        Call Tx_NUM750_AsciiToISO()
                    Case Is = "FANUC"
                        Call Tx_FANUC_AsciiToISO()
                    Case Is = "FILE BINARIO"
                        Call Tx_BinaryToBinary()   'Sequenziale senza controllo
                    Case Is = "ASCII"
                        Call TxAscii()   'Trasmissione Ascii classica
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns received ISO text into display text in two passes: bit 7 is cleared on every
    ''' character, then only LF and codes 32 to 126 are kept. A received 177 becomes 49, the digit
    ''' 1, while CR and other control codes are dropped; the result is appended to the box.
    ''' </summary>
    Private Sub ISOToAscii(ByVal InBuff As String)
        Dim Filtrato, Buffer, BufferScrivere, Carattere As String
        Dim I As Integer

        Buffer = InBuff
        If Len(Buffer) = 0 Then Exit Sub
        For I = 1 To Len(Buffer)       'Maschera a zero il bit piu' significativo
            Carattere = Mid(Buffer, I, 1)
            Carattere = Chr(Asc(Carattere) And &H7F)
            BufferScrivere = BufferScrivere & Carattere
        Next I
        Buffer = BufferScrivere
        Filtrato = "" 'String  o char
        For I = 1 To Len(Buffer)       'Costruzione della stringa da inviare
            If Len(Buffer) = 0 Then Exit Sub
            Select Case Asc(Mid(Buffer, I, 1))        ' Testa la stringa
                Case 10, 32 To 126                                                        'LF e caratteri dallo spazio alla tilde
                    Filtrato = Filtrato & Mid(Buffer, I, 1)
                Case Else

            End Select
        Next I
        Buffer = Filtrato
        RichTextBox1.Text = RichTextBox1.Text & Buffer
    End Sub

#Region "Subroutine Per La Trasmissione"
    ''' <summary>
    ''' Sends the file one line per Timer3 tick with even parity forced into bit 7. The first call
    ''' opens file 1, sets Mem1 and sends 150 NUL characters ahead of the data, and later calls
    ''' reuse the open file. A blank line sends nothing but still uses up the tick, and at end of
    ''' file a trailer is sent and the transfer is shut down.
    ''' </summary>
    Private Sub Tx_NUM750_AsciiToISO()
        Dim Peso, Parita As Object
        Dim StrScriv As String
        Dim StrLettura As String
        Dim I, J As Object

        'File Ascii
        On Error GoTo ErrF1
        If Mem1 = 0 Then
            FileOpen(1, NomeFile, OpenMode.Input, OpenAccess.Read)
            Mem1 = 1
            StrScriv = New String(Chr(0), 150)
            MSComm1.Output = StrScriv
        End If
        If EOF(1) Then GoTo Tras1
        StrLettura = LineInput(1)
        If StrLettura = "" Then Exit Sub
        StrScriv = ""
        For I = 1 To Len(StrLettura)
            Peso = 1
            Parita = 0
            ' Counts the set bits among the low 7 (weights 1 to 64); an odd count gets bit 7 set
            ' so the byte has an even total. "G" is 71, with four bits set, and goes out
            ' unchanged, while "1" is 49, with three bits, and goes out as 177.
            For J = 1 To 7                  ' calcolo parita pari
                If (Asc(Mid(StrLettura, I, 1)) And Peso) > 0 Then Parita = Parita + 1
                Peso = Peso + Peso
            Next J
            If Parita Mod 2 = 0 Then
                StrScriv = StrScriv & Mid(StrLettura, I, 1)
            Else
                StrScriv = StrScriv & Chr(Asc(Mid(StrLettura, I, 1)) Or &H80)
            End If
        Next I

        ' LineInput strips the line ending, so a terminator is appended to every line sent.
        StrScriv = StrScriv & Chr(&H8D) & vbLf
        MSComm1.Output = StrScriv
        Exit Sub
' Any error while opening, reading or writing stops the transfer: Errore is set to 1 and the file,
' timer, Mem1 and port are all reset before the screen returns to idle.
ErrF1:
        Errore = 1
        FileClose(1)
        Timer3.Enabled = False
        Mem1 = 0
        MSComm1.PortOpen = False
        MSG = "File mancante o corrotto! Impossibile trasmettere il file " & NomeFile & ". Programma terminato."
        STY = 0
        Messaggi()
        Button2.BackColor = System.Drawing.SystemColors.Control

        Me.ProgressBar1.Value = 0
        Me.Label1.Text = "Fine trasmissione!"
        Me.Timer2.Enabled = True
        Exit Sub
Tras1:
        FileClose(1)
        MSComm1.Output = Chr(&H0) & Chr(&H93)
        Timer3.Enabled = False
        MSG = "File inviato!"
        STY = 2
        Messaggi()
        Mem1 = 0
        MSComm1.PortOpen = False
        Button2.BackColor = System.Drawing.SystemColors.Control

        Me.ProgressBar1.Value = 0
        Me.Label1.Text = "Fine trasmissione!"
        Me.Timer2.Enabled = True

    End Sub

    ''' <summary>
    ''' Uses the same line-by-line even-parity scheme as Tx_NUM750_AsciiToISO and differs only in
    ''' the preamble sent when the file is opened, the bytes appended after each line and the
    ''' trailer sent at end of file.
    ''' </summary>
    Private Sub Tx_FANUC_AsciiToISO()

        Dim Peso, Parita As Object
        Dim StrScriv As String
        Dim StrLettura As String
        Dim I, J As Object

        'File Ascii
        On Error GoTo ErrF1
        If Mem1 = 0 Then
            FileOpen(1, NomeFile, OpenMode.Input, OpenAccess.Read)
            Mem1 = 1
            StrScriv = Chr(&H1B) & Chr(&HA6) & "H" & Chr(&HC5) & ":" & Chr(&H12) & Chr(&HA5) & Chr(&HA0) & vbLf & Chr(&H8D) & Chr(&H8D)
            MSComm1.Output = StrScriv
        End If
        If EOF(1) Then GoTo Tras1
        StrLettura = LineInput(1)
        If StrLettura = "" Then Exit Sub
        StrScriv = ""
        For I = 1 To Len(StrLettura)
            Peso = 1
            Parita = 0
            For J = 1 To 7                  ' calcolo parita pari
                If (Asc(Mid(StrLettura, I, 1)) And Peso) > 0 Then Parita = Parita + 1
                Peso = Peso + Peso
            Next J
            If Parita Mod 2 = 0 Then
                StrScriv = StrScriv & Mid(StrLettura, I, 1)
            Else
                StrScriv = StrScriv & Chr(Asc(Mid(StrLettura, I, 1)) Or &H80)
            End If
        Next I
        StrScriv = StrScriv & vbLf & Chr(&H8D) & Chr(&H8D)

        MSComm1.Output = StrScriv
        Exit Sub
ErrF1:
        Errore = 1
        FileClose(1)
        Timer3.Enabled = False
        Mem1 = 0
        MSComm1.PortOpen = False
        MSG = "File mancante o corrotto! Impossibile trasmettere il file " & NomeFile & ". Programma terminato."
        STY = 0
        Messaggi()
        Button2.BackColor = System.Drawing.SystemColors.Control

        Me.ProgressBar1.Value = 0
        Me.Label1.Text = "Fine trasmissione!"
        Me.Timer2.Enabled = True

        Exit Sub
Tras1:
        FileClose(1)
        MSComm1.Output = Chr(&HA5) & Chr(&H14)
        Timer3.Enabled = False
        MSG = "File inviato!"
        STY = 2
        Messaggi()
        Mem1 = 0
        MSComm1.PortOpen = False
        Button2.BackColor = System.Drawing.SystemColors.Control

        Me.ProgressBar1.Value = 0
        Me.Label1.Text = "Fine trasmissione!"
        Me.Timer2.Enabled = True

    End Sub

    ''' <summary>
    ''' Sends the file raw in 32-character chunks, with no preamble, parity or trailer, and closes
    ''' down the transfer at end of file like the other routines.
    ''' </summary>
    Private Sub Tx_BinaryToBinary()
        Dim StrLettura As String

        On Error GoTo ErrF2
        'Copia File Binario
        If Mem1 = 0 Then
            FileOpen(1, NomeFile, OpenMode.Binary, OpenAccess.Read)
            Mem1 = 1
        End If
        If EOF(1) Then GoTo Tras2

        ' FileGet fills a fixed-length string, so this 32-space length sets how much is read and
        ' sent per tick.
        StrLettura = New String(" ", 32)

        FileGet(1, StrLettura)
        MSComm1.Output = StrLettura
        Exit Sub
ErrF2:
        Errore = 1
        FileClose(1)
        Timer3.Enabled = False
        Mem1 = 0
        If MSComm1.PortOpen Then MSComm1.PortOpen = False
        MSG = "File mancante o corrotto! Impossibile trasmettere il file " & NomeFile & ". Programma terminato."
        STY = 0
        Messaggi()
        Button2.BackColor = System.Drawing.SystemColors.Control
        Me.ProgressBar1.Value = 0
        Me.Label1.Text = "Fine trasmissione!"
        Me.Timer2.Enabled = True

        Exit Sub
Tras2:
        FileClose(1)
        Timer3.Enabled = False
        MSG = "File inviato!"
        STY = 2
        Messaggi()
        Mem1 = 0
        MSComm1.PortOpen = False
        Button2.BackColor = System.Drawing.SystemColors.Control
        Me.ProgressBar1.Value = 0
        Me.Label1.Text = "Fine trasmissione!"

        Me.Timer2.Enabled = True

    End Sub

    ''' <summary>
    ''' Sends each line unchanged with a CR appended; blank lines are skipped as in the other
    ''' line-based routines.
    ''' </summary>
    Private Sub TxAscii()
        Dim StrLettura As String
        Dim StrScriv As String

        'Copia File Ascii
        On Error GoTo ErrF3
        If Mem1 = 0 Then
            FileOpen(1, NomeFile, OpenMode.Input, OpenAccess.Read)
            Mem1 = 1
        End If

        If EOF(1) Then GoTo Tras3

        StrLettura = LineInput(1)
        If StrLettura = "" Then Exit Sub
        StrScriv = StrLettura
        ' Aggin per il 2075
        StrScriv = StrScriv & vbCr
        MSComm1.Output = StrScriv
        Exit Sub
        
ErrF3:
        Errore = 1
        FileClose(1)
        Timer3.Enabled = False
        Mem1 = 0
        MSComm1.PortOpen = False
        MSG = "File mancante o corrotto! Impossibile trasmettere il file " & NomeFile & ". Programma terminato."
        STY = 0
        Messaggi()
        Button2.BackColor = System.Drawing.SystemColors.Control
        Me.ProgressBar1.Value = 0
        Me.Label1.Text = "Fine trasmissione!"
        Me.Timer2.Enabled = True

        Exit Sub
Tras3:
        FileClose(1)
        Timer3.Enabled = False
        MSG = "File inviato!"
        STY = 2
        Messaggi()
        Mem1 = 0
        MSComm1.PortOpen = False
        Button2.BackColor = System.Drawing.SystemColors.Control
        Me.ProgressBar1.Value = 0
        Me.Label1.Text = "Fine trasmissione!"
        Me.Timer2.Enabled = True


    End Sub

#End Region

    ''' <summary>
    ''' Appends received text unfiltered, for the ASCII type.
    ''' </summary>
    Private Sub RxAscii(ByVal InBuff As String)
        RichTextBox1.Text = RichTextBox1.Text & InBuff
    End Sub

    ''' <summary>
    ''' Licence check run at load. It derives a key from the C: volume serial and compares it with
    ''' the first value in WinCNC.sn under PathFileWinDNC; a mismatch ends the program, while a
    ''' failure to read the file leads to registration, where a typed key is checked and, if it
    ''' matches, written to that file.
    ''' </summary>
    Private Sub ProtezioneProgramma()

        Dim DiskClass As DiskSerialNumber = New DiskSerialNumber
        Dim SerialNo As String
        Dim Temp As String
        Dim xx, AValue, RValue As Integer
        Dim VALInChrX, VALInChrY, VALInChrZ As Integer
        Dim Temp1, Temp2 As String
        Dim VALInHexX, VALInHexY, VALInHexZ As String
        Dim VALInHexTot As String
        Dim VALGiaCodifCopy, VALGiaCodifCopyChk As String
        Dim Titolo, Messaggio As Object

        Temp = DiskClass.GetSerialNumber("C:\")    'Carica volumserial number
        AValue = 0

        ' carica l'hardware ID trasformandolo in codice per presentazione all'utente
        For xx = 1 To Len(Temp)

            ' Each character of the serial is replaced by its decimal character code, and AValue
            ' counts characters so a dash goes before the 4th, 7th and later groups: "ABCD" gives
            ' "656667-68".
            RValue = Asc(Mid(Temp, xx, 1))

            If AValue = 3 Then
                SerialNo = SerialNo & "-"
                AValue = 0
            End If
            AValue = AValue + 1
            Temp1 = Str(RValue)
            Temp2 = LTrim(Temp1)
            SerialNo = SerialNo + Temp2
        Next xx

        ' TRASFORMA IN ESADECIMALE PER SPECCHIO DEL VALORE
        ' CON IL FILE .SN
        VALInChrX = Val(Mid(SerialNo, 1, 6))
        ' Mid takes a start and a length here, and Val reads a number from each start position (1,
        ' 8 and 15), stopping at the first character that cannot continue it.
        VALInChrY = Val(Mid(SerialNo, 8, 13))
        VALInChrZ = Val(Mid(SerialNo, 15, 22))
        ' Each value is scaled by 40/1970 and truncated with Fix, then written in hex; the three
        ' hex strings are joined without separators into the expected key.
        VALInChrX = Fix(VALInChrX * 10 * 4 / 1970)
        VALInChrY = Fix(VALInChrY * 10 * 4 / 1970)
        VALInChrZ = Fix(VALInChrZ * 10 * 4 / 1970)

        VALInHexX = Hex(VALInChrX)
        VALInHexY = Hex(VALInChrY)
        VALInHexZ = Hex(VALInChrZ)

        VALInHexTot = VALInHexX + VALInHexY + VALInHexZ

        'Trova la chiave di attivazione già codificata con il file SN ed
        'effettua un controllo fra la chiave e la stringa codificata
        'SeriaLNOPerChiave.
        'Se sono diverse, lancia la finestra per effettuare la codifica
        'e salvare la chiave nel file dati.
        'Se le sono uguali ... OK

        On Error GoTo ErrChiave
        ' A missing or unreadable WinCNC.sn raises an error that jumps to ErrChiave, so only a
        ' readable file holding a different value ends the program here.
        FileOpen(1, PathFileWinDNC + "WinCNC.sn", OpenMode.Input)
        Input(1, VALGiaCodifCopy)
        FileClose(1)
        ' Leading spaces are trimmed before comparing, since the computed key has none; Hex output
        ' is uppercase.
        VALGiaCodifCopy = LTrim(VALGiaCodifCopy)    'Per togliere spazi
        If VALGiaCodifCopy <> VALInHexTot Then
            MSG = "! ATTENZIONE !" & vbLf & "Chiave non valida, programma terminato." & vbLf & "Il programma non dispone di un'autorizzazione valida per l'esecuzione." & vbLf & _
                                     "Programma terminato."

            STY = 0
            Messaggi()
            End
        End If
        Exit Sub


ErrChiave:
3:

        ' The ID shown for activation is SerialNo, the dashed code string, not the hex key itself.
        MSG = "ATTIVAZIONE PROGRAMMA" + vbLf + vbLf + "Il software installato non e' ancora stato registrato. Per la registrazione bisogna comunicare il codice ID programma segnato sotto al servizio assistenza Tecnoservizi Srl che fornira' la chiave di attivazione. " + vbLf + "Premere OK per introdurre la chiave di attivazione." + vbLf + vbLf + _
                                    "Riferimenti:" + vbLf + _
                                    "Tecnoservizi Srl Tel. (+39) 0000.000000 " + vbLf + _
                                    "Sig. Mario Rossi (email: assistenza@tecnoservizi.example)" + vbLf + vbLf + _
                                    "Codice ID programma : " + SerialNo + vbLf

        STY = 1
        Messaggi()
        Titolo = "ATTIVAZIONE PROGRAMMA"
        Messaggio = "ID Code : " & SerialNo & vbLf & vbLf & vbLf & vbLf & "Introdurre la chiave di attivazione "
        VALGiaCodifCopy = InputBox(Messaggio, Titolo, "")
        ' The input is uppercased to match Hex output, so a key typed in lowercase is still
        ' accepted; any other difference ends the program.
        VALGiaCodifCopyChk = UCase(VALGiaCodifCopy)    'Trasforma tutto maiuscolo
        If VALGiaCodifCopyChk <> VALInHexTot Then
            MSG = "CHIAVE NON VALIDA" + vbLf + vbLf + _
                  "La chiave introdotta non e' valida." + vbLf + _
                  "Impossibile proseguire senza chiave, programma terminato."
            STY = 0
            Messaggi()
            End

        End If
        ' The accepted key is stored so that later starts pass the file check; Output mode
        ' replaces any previous content of the file.
        FileOpen(1, PathFileWinDNC + "WinCNC.sn", OpenMode.Output)
        PrintLine(1, VALGiaCodifCopyChk)
        FileClose(1)

    End Sub


End Class
