''' <summary>
''' Checks that a new form shows the shipped settings in the status bar, and a long path as \.. plus
''' its last fifteen characters.
''' </summary>
Public Class StartTests
    <Fact>
    Sub StatusBarShowsTheSettingsFile()
        Dim Form = NewForm()
        WinDNC.NomeFile = "/home/operatore/programmi/P1234.nc"
        WaitFor(Function() Form.StatusBarCN.Text <> "", 3)

        Assert.Equal("NUM750/760", Form.StatusBarCN.Text)
        Assert.Equal("COM1:9600-E-7-2", Form.StatusBarRS232.Text)
        Assert.Equal("\..grammi/P1234.nc", Form.StatusBarFile.Text)
    End Sub
End Class
