''' <summary>Edit, save, open and the settings dialog, through Form1's and FormSetting's own handlers.</summary>
Public Class EditFileTests
    <Fact>
    Sub TextTypedInEditModeIsWhatSaveWrites()
        Dim Form = NewForm()
        Dim Target = Path.GetFullPath("salvato.nc")
        ' The old content is longer than the new text, so the check below also shows that the
        ' whole file is replaced.
        File.WriteAllText(Target, "VECCHIO CONTENUTO PIU' LUNGO DEL NUOVO" & vbLf)
        ' Button3 toggles edit mode: this click makes the box writable, and the click after the
        ' text is set makes it read-only again.
        Click(Form.Button3)
        Assert.False(Form.RichTextBox1.ReadOnly)
        Assert.Equal("ATTENZIONE! Modifica file abilitata.", Form.Label1.Text)
        Form.RichTextBox1.Text = "N10 G0 X5" & vbLf & "N20 M30"
        Click(Form.Button3)
        Assert.True(Form.RichTextBox1.ReadOnly)
        Assert.Equal("Fine modifica!", Form.Label1.Text)

        ' The path answers the save dialog and the two OKs answer the next two message boxes, the
        ' last being the save report.
        Answer(Target, DialogResult.OK, DialogResult.OK)
        Click(Form.Button4)
        Assert.Equal({"N10 G0 X5", "N20 M30"}, File.ReadAllLines(Target))
        Assert.Equal("Dati salvati in " & Target & ".", Messages.Last())
    End Sub

    <Fact>
    Sub OpenedFileAppearsInTheBoxAndStatusBar()
        Dim Form = NewForm()
        Dim Source = Path.GetFullPath("programma_lungo.nc")
        File.WriteAllLines(Source, {"%", "N10 G1 X10", "N20 M30"})
        Answer(Source)
        Click(Form.Button5)

        Assert.Equal({"%", "N10 G1 X10", "N20 M30"}, Form.RichTextBox1.Lines.Where(Function(l) l <> ""))
        Assert.Equal("File letto da " & Source, Form.Label1.Text)
        ' The click does not fill the status bar itself, so the test waits up to three seconds for
        ' it.
        WaitFor(Function() Form.StatusBarFile.Text <> "", 3)
        ' The path is shown as \.. followed by its last fifteen characters, here gramma_lungo.nc.
        Assert.Equal("\..gramma_lungo.nc", Form.StatusBarFile.Text)
    End Sub

    <Theory>
    <InlineData("Button1")>
    <InlineData("Button5")>
    Sub NoToTheOverwriteQuestionKeepsTheBox(Button As String)
        Dim Form = NewForm()
        ' A non-empty box makes Button1 and Button5 ask before overwriting; No must keep the text,
        ' with the question as the only message.
        Form.RichTextBox1.Text = "G1 X1"
        Answer(DialogResult.No)
        Click(CType(Form.Controls(Button), Button))

        Assert.Equal("G1 X1", Form.RichTextBox1.Text)
        Assert.Equal({"I dati presenti nella finestra saranno sovrascritti e quindi persi!" & vbCrLf & "Vuoi continuare?"}, Messages)
    End Sub

    <Theory>
    <InlineData("Button4")>
    <InlineData("Button5")>
    Sub CancelledFileDialogKeepsTheFileToSend(Button As String)
        Dim Form = NewForm()
        Dim Source = Path.GetFullPath("programma.nc")
        File.WriteAllText(Source, "G1 X1")
        Answer(Source)
        Click(Form.Button5)
        ' Clicks the file dialog's Cancel button instead of giving it a path.
        Dim Cancel As New Action(Of Form)(Sub(Dialog) Dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Cancel").PerformClick())
        ' Button5 asks the overwrite question first, as the box now holds the opened file, so Yes
        ' comes before the cancel.
        Answer(If(Button = "Button5", {DialogResult.Yes, Cancel}, {Cancel}))
        Click(CType(Form.Controls(Button), Button))

        Assert.Equal(Source, WinDNC.NomeFile)
        Assert.Equal("G1 X1", Form.RichTextBox1.Text)
    End Sub

    <Theory>
    <InlineData("Button4", "/proc/salvato.nc", "Impossibile scrivere il file /proc/salvato.nc.")>
    <InlineData("Button5", "/proc/self/mem", "Impossibile leggere il file /proc/self/mem.")>
    Sub FileThatCannotBeWrittenOrReadShowsTheError(Button As String, Target As String, Expected As String)
        Dim Form = NewForm()
        ' The path answers the file dialog and OK answers the error box; no file can be made under
        ' /proc, and /proc/self/mem cannot be read from its start.
        Answer(Target, DialogResult.OK)
        Click(CType(Form.Controls(Button), Button))

        Assert.Equal({Expected}, Messages)
    End Sub

    <Fact>
    Sub SettingsChangedInTheDialogAreSavedShownAndReadBack()
        Dim Form = NewForm()
        Answer(New Action(Of Form)(Sub(Dialog)
                                       Dim Settings = CType(Dialog, WinDNC.FormSetting)
                                       Assert.Equal("NUM750/760", Settings.ComboBox1.Text)
                                       Settings.ComboBox1.Text = "FANUC"
                                       Settings.ComboBox3.Text = "19200"
                                       Settings.CheckBox2.Checked = True
                                       Settings.Button1.PerformClick()
                                   End Sub))
        Click(Form.Button6)
        ' Line indexes 3, 7 and 19 of the settings file hold the CNC type, the speed and the
        ' second check box; a ticked box is stored as "1".
        Assert.Equal({"FANUC", "19200", "1"}, File.ReadAllLines("c:\WinDNC.ini").Where(Function(l, i) i = 3 OrElse i = 7 OrElse i = 19))
        WaitFor(Function() Form.StatusBarCN.Text = "FANUC", 3)
        ' Only the speed changed, so the other serial parts keep the shipped E, 7 and 2.
        Assert.Equal("COM1:19200-E-7-2", Form.StatusBarRS232.Text)

        WinDNC.TipoCNC = ""
        WinDNC.ReadVariabili()
        Assert.Equal("FANUC", WinDNC.TipoCNC)

        Dim Saved = File.ReadAllText("c:\WinDNC.ini")
        Answer(New Action(Of Form)(Sub(Dialog)
                                       CType(Dialog, WinDNC.FormSetting).ComboBox2.Text = "COM"
                                       ' Annulla (Button2) must leave the file exactly as it was.
                                       CType(Dialog, WinDNC.FormSetting).Button2.PerformClick()
                                   End Sub))
        Click(Form.Button6)
        Assert.Equal(Saved, File.ReadAllText("c:\WinDNC.ini"))
    End Sub

    <Fact>
    Sub SerialSettingThePortCannotTakeShowsTheError()
        Dim Form = NewForm()
        Answer(New Action(Of Form)(Sub(Dialog)
                                       CType(Dialog, WinDNC.FormSetting).ComboBox2.Text = "COM"
                                       ' OK stores "COM" as typed; the queued OK answers the
                                       ' serial error, which must be the only message.
                                       CType(Dialog, WinDNC.FormSetting).Button1.PerformClick()
                                   End Sub), DialogResult.OK)
        Click(Form.Button6)
        Click(Form.Button3)

        Assert.Equal({"Impossibile impostare correttamente la porta seriale!! Controllare le impostazioni!"}, Messages)
    End Sub
End Class
