Public Class ShownForm
    Inherits WinDNC.Form1
    Protected Overrides Sub OnLoad(e As EventArgs)
    End Sub
End Class
Public Class ZProbe
    <Fact>
    Sub Interactive()
        If Environment.GetEnvironmentVariable("PROBE") = "" Then Exit Sub
        NewForm()
        If Environment.GetEnvironmentVariable("CNC") <> "" Then WinDNC.TipoCNC = Environment.GetEnvironmentVariable("CNC")
        Dim Form As New ShownForm
        Application.Run(Form)
    End Sub
End Class
