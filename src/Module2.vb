''' <summary>
''' Shows MSG in a message box whose icon or buttons are chosen by STY, stores the button clicked in
''' OPN, then sets Errore to zero.
''' </summary>
Public Module Module2
    'Librerira varie
    Public OPN
    Public MSG
    Public STY
    Public Sub Messaggi()
        ' STY values 0 to 3 pick a critical, exclamation, information or Yes/No box; any other
        ' value gives a plain OK box.
        Select Case STY
            Case 0
                    OPN = MsgBox(MSG, MsgBoxStyle.Critical)
            Case 1
                    OPN = MsgBox(MSG, MsgBoxStyle.Exclamation)
            Case 2
                    OPN = MsgBox(MSG, MsgBoxStyle.Information)
            Case 3
                    OPN = MsgBox(MSG, MsgBoxStyle.YesNo)
            Case Else
                    OPN = MsgBox(MSG, MsgBoxStyle.OkOnly)
        End Select
        Errore = 0
    End Sub

End Module
