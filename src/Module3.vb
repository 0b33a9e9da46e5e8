' Saves and loads the program's settings as a plain text file that holds the shared string fields
' of Variabili. WriteVariabili writes two title lines and then a bracketed label line before each
' value. ReadVariabili walks the same sequence, so both methods must list the fields in the same
' order. Either failure shows a message through Messaggi and then ends the program.
Option Strict Off
Option Explicit On 

Module Module3
	Public PathFileWinDNC As Object = "c:\"
	''' <summary>
	''' Built once when the module initializes, so a later change to PathFileWinDNC does not change
	''' this file name.
	''' </summary>
	Public NomeFileWinDNC_ini As Object = PathFileWinDNC & "WinDNC.ini"
	
	Sub ReadVariabili()
		
		On Error GoTo 10
		
		FileOpen(1, NomeFileWinDNC_ini, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
		' Each field is read twice: the first read takes the label line and the second overwrites
		' it with the value. These first two reads only consume the title lines.
		Input(1, Serial)
		Input(1, Serial)
		Input(1, TipoCNC)
		Input(1, TipoCNC)
		Input(1, Serial)
		Input(1, Serial)
		Input(1, Speed)
		Input(1, Speed)
		Input(1, Parity)
		Input(1, Parity)
		Input(1, Bit)
		Input(1, Bit)
		Input(1, BStop)
		Input(1, BStop)
		Input(1, Ctrl)
		Input(1, Ctrl)
		Input(1, ChkBox1)
		Input(1, ChkBox1)
		Input(1, ChkBox2)
		Input(1, ChkBox2)
		Input(1, ChkBox3)
		Input(1, ChkBox3)
		Input(1, ChkBox4)
		Input(1, ChkBox4)
		Input(1, ChkBox5)
		Input(1, ChkBox5)
		Input(1, ChkBox6)
		Input(1, ChkBox6)
		Input(1, ChkBox7)
		Input(1, ChkBox7)
		Input(1, ChkBox8)
		Input(1, ChkBox8)
		FileClose(1)
		
		Exit Sub
10: 
		MSG = "File mancante o corrotto! Impossibile leggere il file d'impostazioni " & NomeFileWinDNC_ini & ". Programma terminato."
		STY = vbOKOnly
		Messaggi()
		End
	End Sub
	
	Sub WriteVariabili()
		
		On Error GoTo 10
		
		FileOpen(1, NomeFileWinDNC_ini, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
		PrintLine(1, "CONFIG-WinDNC")
		PrintLine(1, "=============")
		PrintLine(1, "[Tipo di CNC]")
		PrintLine(1, TipoCNC)
		PrintLine(1, "[Serial]")
		PrintLine(1, Serial)
		PrintLine(1, "[Speed]")
		PrintLine(1, Speed)
		PrintLine(1, "[Parity]")
		PrintLine(1, Parity)
		PrintLine(1, "[Bit]")
		PrintLine(1, Bit)
		PrintLine(1, "[BStop]")
		PrintLine(1, BStop)
		PrintLine(1, "[Ctrl]")
		PrintLine(1, Ctrl)
		PrintLine(1, "[ChkBox1]")
		PrintLine(1, ChkBox1)
		PrintLine(1, "[ChkBox2]")
		PrintLine(1, ChkBox2)
		PrintLine(1, "[ChkBox3]")
		PrintLine(1, ChkBox3)
		PrintLine(1, "[ChkBox4]")
		PrintLine(1, ChkBox4)
		PrintLine(1, "[ChkBox5]")
		PrintLine(1, ChkBox5)
		PrintLine(1, "[ChkBox6]")
		PrintLine(1, ChkBox6)
		PrintLine(1, "[ChkBox7]")
		PrintLine(1, ChkBox7)
		PrintLine(1, "[ChkBox8]")
		PrintLine(1, ChkBox8)
		FileClose(1)
		
		Exit Sub
10: 
		MSG = "Impossibile scrivere il file d'impostazioni " & NomeFileWinDNC_ini & ". Programma terminato."
		STY = vbOKOnly
		Messaggi()
		End
	End Sub
End Module
