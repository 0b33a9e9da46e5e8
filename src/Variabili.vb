' Holds the program-wide settings as strings, which Module3 saves and reloads in the order
' declared here. NomeFile, Mem1 and Errore are not stored in that file.
Option Strict Off
Option Explicit On 

Module Variabili
	Public TipoCNC As String
	Public Serial As String
	Public Speed As String
	Public Parity As String
	Public Bit As String
	Public BStop As String
	Public Ctrl As String

	Public ChkBox1 As String
	Public ChkBox2 As String
	Public ChkBox3 As String
	Public ChkBox4 As String
	Public ChkBox5 As String
	Public ChkBox6 As String
	Public ChkBox7 As String
	Public ChkBox8 As String

	Public NomeFile As String
	Public Mem1 As Integer
	Public Errore As Integer
End Module
