Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts Form1 behind the activation check, in a folder of its own with the shipped settings, clicks
''' its buttons through their Click events and answers the dialogs they open.
''' </summary>
Module Ui
    ''' <summary>The text of each message box answered since the last NewForm.</summary>
    Public Messages As New List(Of String)
    Private ReadOnly Answers As New Queue(Of Object)

    Function NewForm() As WinDNC.Form1
        Directory.SetCurrentDirectory(NewFolder())
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WinDNC.ini"), "c:\WinDNC.ini")
        WinDNC.NomeFile = ""
        WinDNC.ReadVariabili()
        Messages.Clear()
        Answers.Clear()
        Dim Form As New WinDNC.Form1
        ' Creates the window without showing it (Load would start the activation check), so that
        ' the form's timers and the port's events run on this thread.
        Dim Handle = Form.Handle
        Return Form
    End Function

    Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    Sub Click(Button As Button)
        GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Button, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Queues the answers to the next dialogs: a DialogResult for a message box, a path for a file
    ''' dialog, or an action for any other dialog.
    ''' </summary>
    Sub Answer(ParamArray Replies() As Object)
        For Each Reply In Replies
            Answers.Enqueue(Reply)
        Next
        Dim Ticker As New Timer With {.Interval = 50}
        AddHandler Ticker.Tick, Sub() AnswerOpenDialog(Ticker)
        Ticker.Start()
    End Sub

    Private Sub AnswerOpenDialog(Ticker As Timer)
        Dim Dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
        If Dialog Is Nothing Then Exit Sub
        Dim Reply = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
        If Answers.Count = 0 Then Ticker.Stop()
        Dim Text = Dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        If Text IsNot Nothing Then
            Messages.Add(CStr(Text.GetValue(Dialog)))
            Dialog.DialogResult = CType(Reply, DialogResult)
        ElseIf TypeOf Reply Is Action(Of Form) Then
            CType(Reply, Action(Of Form))(Dialog)
        Else
            Dim Controls = Dialog.Controls.Cast(Of Control)
            Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = CStr(Reply)
            Dim Accept = Controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save")
            ' Clicked after this tick, so that a question the dialog asks is answered by the next one.
            Dialog.BeginInvoke(New MethodInvoker(AddressOf Accept.PerformClick))
        End If
    End Sub

    ''' <summary>Lets the form's timers and the port's events run until Done or the time is up.</summary>
    Sub WaitFor(Done As Func(Of Boolean), Optional Seconds As Integer = 10)
        Dim Limit = Date.Now.AddSeconds(Seconds)
        Do Until Done() OrElse Date.Now > Limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub
End Module
