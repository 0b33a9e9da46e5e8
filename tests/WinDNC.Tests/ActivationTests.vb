''' <summary>
''' The activation check runs in WinDNC.exe itself, in a child process with the volume stand-in, since
''' every refusal ends the program. xdotool answers its dialogs.
''' </summary>
Public Class ActivationTests
    Private ReadOnly Folder As String = NewFolder()
    Private ReadOnly KeyFile As String = Path.Combine(Folder, "c:\WinCNC.sn")

    Private Function StartProgram() As Process
        Dim Start As New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WinDNC.exe")) With {
            .WorkingDirectory = Folder, .UseShellExecute = False}
        Dim Stub = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(Stub, "stubs/kernel32/bin/kernel32.so"))
            Stub = Path.GetDirectoryName(Stub.TrimEnd("/"c))
        Loop
        Start.EnvironmentVariables("LD_PRELOAD") = Path.Combine(Stub, "stubs/kernel32/bin/kernel32.so")
        Return Process.Start(Start)
    End Function

    ''' <summary>
    ''' Waits for the visible window of that title, then types or presses a key. The search is asked
    ''' again when it fails, as xdotool ends with 1 when a window closes while it looks at it.
    ''' </summary>
    Private Shared Sub AtWindow(Title As String, Action As String)
        For Each Line In {"for Try in $(seq 100); do xdotool search --onlyvisible --name ""^" & Title & "$"" && exit; sleep 0.2; done; exit 1", "xdotool sleep 0.5 " & Action}
            Dim Tool = Process.Start(New ProcessStartInfo("bash", "-c '" & Line & "'") With {.UseShellExecute = False})
            Tool.WaitForExit()
            Assert.Equal(0, Tool.ExitCode)
        Next
    End Sub

    Private Shared Sub AssertEnds(Program As Process)
        Dim Ended = Program.WaitForExit(10000)
        If Not Ended Then Program.Kill()
        Assert.True(Ended)
    End Sub

    <Fact>
    Sub StoredWrongKeyEndsTheProgram()
        File.WriteAllText(KeyFile, "0" & vbCrLf)
        Using Program = StartProgram()
            AtWindow("WinDNC", "key Return")
            AssertEnds(Program)
        End Using
        Assert.Equal("0" & vbCrLf, File.ReadAllText(KeyFile))
    End Sub

    <Fact>
    Sub TypedWrongKeyIsRefusedAndNothingIsWritten()
        Using Program = StartProgram()
            AtWindow("WinDNC", "key Return")
            AtWindow("ATTIVAZIONE PROGRAMMA", "type 0")
            AtWindow("ATTIVAZIONE PROGRAMMA", "key Return")
            AtWindow("WinDNC", "key Return")
            AssertEnds(Program)
        End Using
        Assert.False(File.Exists(KeyFile))
    End Sub
End Class
