' Translates host keyboard state and a queued text buffer into the emulated machine's keyboard
' matrix, once per call of Clavier2. Each of the eight KeysArray entries is one matrix byte. A key
' press adds its bit value, and at the end every byte is complemented into
' Global.Hector.Hector.keyboard, so pressed keys read as 0. Host keys are polled through
' GetAsyncKeyState only while Had_Focus is set, using the PC codes held in the Key table.
' Characters from Saisie are injected one at a time at Pointeur_Saisie whenever Saisie_EC is set.
' The same pass also drives joystick directions, fire buttons and paddle values, and handles
' screen capture, reset and the switch to debugging.
Partial Public Class MainForm
	Inherits Form

#Region "Déclaration des variables"

#End Region

#Region "Clavier"


#Region "Vieux_Clavier"
	''' <summary>
	''' Reads and changes shared form state (Saisie, Pointeur_Saisie, m_Action, m_Pot0, m_Pot1) and
	''' must be called repeatedly, because buffered characters only advance through the call counter
	''' kept in compteur.
	''' </summary>
	Private Sub Clavier2()
		Dim T(256) As Byte
		' One byte per matrix row, indexes 0 to 7, with index 7 carrying joystick directions. It
		' starts at zero on every call, so any key not seen during this call counts as released.
		Dim KeysArray(8) As Integer
		' Set by buffered characters that need the shift bit (128 of row 0), such as upper-case
		' letters and the shifted symbols of the number row.
		Dim CommuteNumberShift As Boolean = False
		' Set by buffered characters that need the modifier held in bit 64 of row 0, such as the
		' accented letters and the square brackets.
		Dim CommutePointCommaShift As Boolean = False
		' Static, so it keeps counting across calls; it paces how long each buffered character
		' stays pressed and then released.
		Static compteur As Integer = 0
		Dim repkeyboardarray As Integer

		' Fire buttons are rebuilt from scratch each call: bit 1 belongs to joystick 0 and bit 2
		' to joystick 1.
		m_Action = 0
		' GetAsyncKeyState is nonzero when the key is down or has been pressed since the previous
		' query, so a short tap between two calls is still caught. Without focus, host keys are
		' ignored entirely.
		If Had_Focus And GetAsyncKeyState(Key(8, 6).Code_PC) <> 0 Then
			Save_Copie_Ecran("BMP")
		End If
		If Had_Focus And GetAsyncKeyState(Key(3, 5).Code_PC) <> 0 Then
			' Row 0 collects the control keys: '*' is 1, space 2, carriage return 4, tab 8, two
			' host-only keys 16 and 32, the modifier 64 and shift 128.
			KeysArray(0) += 2
		End If
		' A queued space sets the same bit as the host space key, so typed and injected input look
		' identical to the emulated machine.
		If Saisie_EC And Saisie(Pointeur_Saisie) = Asc(" ") Then
			KeysArray(0) += 2
		End If

		If Had_Focus And GetAsyncKeyState(Key(10, 1).Code_PC) <> 0 Then
			KeysArray(1) += 4
		End If
		' Each number-row key stands for up to three buffered characters: the digit alone, a
		' symbol plus the shift bit, and an accented letter or bracket plus the bit-64 modifier.
		' For example, a queued 'à' adds 2 to row 1 and, through CommutePointCommaShift, 64 to row
		' 0.
		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("0") Or Saisie(Pointeur_Saisie) = Asc("<") Or Saisie(Pointeur_Saisie) = Asc("µ")) Then
			KeysArray(1) += 4
			If Saisie(Pointeur_Saisie) = Asc("<") Then CommuteNumberShift = True
			If Saisie(Pointeur_Saisie) = Asc("µ") Then CommutePointCommaShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(1, 1).Code_PC) <> 0 Then
			KeysArray(1) += 2
		End If
		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("1") Or Saisie(Pointeur_Saisie) = Asc(">") Or Saisie(Pointeur_Saisie) = Asc("à")) Then
			KeysArray(1) += 2
			If Saisie(Pointeur_Saisie) = Asc(">") Then CommuteNumberShift = True
			If Saisie(Pointeur_Saisie) = Asc("à") Then CommutePointCommaShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(2, 1).Code_PC) <> 0 Then
			KeysArray(1) += 1
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("2") Or Saisie(Pointeur_Saisie) = Asc("""") Or Saisie(Pointeur_Saisie) = Asc("ç")) Then
			KeysArray(1) += 1
			If Saisie(Pointeur_Saisie) = Asc("""") Then CommuteNumberShift = True
			If Saisie(Pointeur_Saisie) = Asc("ç") Then CommutePointCommaShift = True
		End If

		' Row 2 holds digits 3 to 9, from bit 128 down to bit 2. The Key table position and the
		' matrix bit are unrelated, so each block must keep its own pairing.
		If Had_Focus And GetAsyncKeyState(Key(3, 1).Code_PC) <> 0 Then
			KeysArray(2) += 128
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("3") Or Saisie(Pointeur_Saisie) = Asc("'") Or Saisie(Pointeur_Saisie) = Asc("é")) Then
			KeysArray(2) += 128
			If Saisie(Pointeur_Saisie) = Asc("'") Then CommuteNumberShift = True
			If Saisie(Pointeur_Saisie) = Asc("é") Then CommutePointCommaShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(4, 1).Code_PC) <> 0 Then
			KeysArray(2) += 64
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("4") Or Saisie(Pointeur_Saisie) = Asc("$") Or Saisie(Pointeur_Saisie) = Asc("ê")) Then
			KeysArray(2) += 64
			If Saisie(Pointeur_Saisie) = Asc("$") Then CommuteNumberShift = True
			If Saisie(Pointeur_Saisie) = Asc("ê") Then CommutePointCommaShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(5, 1).Code_PC) <> 0 Then
			KeysArray(2) += 32
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("5") Or Saisie(Pointeur_Saisie) = Asc("%") Or Saisie(Pointeur_Saisie) = Asc("è")) Then
			KeysArray(2) += 32
			If Saisie(Pointeur_Saisie) = Asc("%") Then CommuteNumberShift = True
			If Saisie(Pointeur_Saisie) = Asc("è") Then CommutePointCommaShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(6, 1).Code_PC) <> 0 Then
			KeysArray(2) += 16
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("6") Or Saisie(Pointeur_Saisie) = Asc("!") Or Saisie(Pointeur_Saisie) = Asc("ù")) Then
			KeysArray(2) += 16
			If Saisie(Pointeur_Saisie) = Asc("!") Then CommuteNumberShift = True
			If Saisie(Pointeur_Saisie) = Asc("ù") Then CommutePointCommaShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(7, 1).Code_PC) <> 0 Then
			KeysArray(2) += 8
		End If

		' Digit 7 has no third character, so only the shifted ':' is handled besides the digit
		' itself.
		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("7") Or Saisie(Pointeur_Saisie) = Asc(":")) Then
			KeysArray(2) += 8
			If Saisie(Pointeur_Saisie) = Asc(":") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(8, 1).Code_PC) <> 0 Then
			KeysArray(2) += 4
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("8") Or Saisie(Pointeur_Saisie) = Asc("(") Or Saisie(Pointeur_Saisie) = Asc("[")) Then
			KeysArray(2) += 4
			If Saisie(Pointeur_Saisie) = Asc("(") Then CommuteNumberShift = True
			If Saisie(Pointeur_Saisie) = Asc("[") Then CommutePointCommaShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(9, 1).Code_PC) <> 0 Then
			KeysArray(2) += 2
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("9") Or Saisie(Pointeur_Saisie) = Asc(")") Or Saisie(Pointeur_Saisie) = Asc("]")) Then
			KeysArray(2) += 2
			If Saisie(Pointeur_Saisie) = Asc(")") Then CommuteNumberShift = True
			If Saisie(Pointeur_Saisie) = Asc("]") Then CommutePointCommaShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(12, 2).Code_PC) <> 0 Then
			KeysArray(0) += 4
		End If

		' A queued carriage return presses the same matrix bit as the host Enter mapping.
		If Saisie_EC And Saisie(Pointeur_Saisie) = Asc(vbCr) Then
			KeysArray(0) += 4
		End If

		' Reset bypasses the matrix: the processor is reset with the current T-state counters, and
		' then Reset_Hector runs.
		If Had_Focus And GetAsyncKeyState(Key(12, 6).Code_PC) <> 0 Then
			Proc.Z80Reset(local_tstates, TstatesPerInterrupt)
			Reset_Hector()
		End If

		' This key and the one at Key(1,5) further down only come from the host keyboard; no
		' buffered character maps to them.
		If Had_Focus And GetAsyncKeyState(Key(11, 5).Code_PC) <> 0 Then
			KeysArray(0) += 16
		End If

		If Had_Focus And GetAsyncKeyState(Key(11, 2).Code_PC) <> 0 Then
			KeysArray(3) += 32
		End If

		If Saisie_EC And Saisie(Pointeur_Saisie) = Asc("=") Then
			KeysArray(3) += 32
		End If

		If Had_Focus And GetAsyncKeyState(Key(1, 3).Code_PC) <> 0 Then
			KeysArray(3) += 2
		End If

		' Letters accept either case, and upper case also raises the shift bit, so 'A' is sent as
		' A plus shift while 'a' is sent as A alone.
		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("A") Or Saisie(Pointeur_Saisie) = Asc("a")) Then
			KeysArray(3) += 2
			If Saisie(Pointeur_Saisie) = Asc("A") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(6, 4).Code_PC) <> 0 Then
			KeysArray(3) += 1
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("B") Or Saisie(Pointeur_Saisie) = Asc("b")) Then
			KeysArray(3) += 1
			If Saisie(Pointeur_Saisie) = Asc("B") Then CommuteNumberShift = True
		End If

		' Row 4 holds C to J from bit 128 down to 1, row 5 holds K to R, and row 6 holds S to Z. A
		' and B sit in row 3 at bits 2 and 1.
		If Had_Focus And GetAsyncKeyState(Key(4, 4).Code_PC) <> 0 Then
			KeysArray(4) += 128
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("C") Or Saisie(Pointeur_Saisie) = Asc("c")) Then
			KeysArray(4) += 128
			If Saisie(Pointeur_Saisie) = Asc("C") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(3, 3).Code_PC) <> 0 Then
			KeysArray(4) += 64
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("D") Or Saisie(Pointeur_Saisie) = Asc("d")) Then
			KeysArray(4) += 64
			If Saisie(Pointeur_Saisie) = Asc("D") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(3, 2).Code_PC) <> 0 Then
			KeysArray(4) += 32
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("E") Or Saisie(Pointeur_Saisie) = Asc("e")) Then
			KeysArray(4) += 32
			If Saisie(Pointeur_Saisie) = Asc("E") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(4, 3).Code_PC) <> 0 Then
			KeysArray(4) += 16
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("F") Or Saisie(Pointeur_Saisie) = Asc("f")) Then
			KeysArray(4) += 16
			If Saisie(Pointeur_Saisie) = Asc("F") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(5, 3).Code_PC) <> 0 Then
			KeysArray(4) += 8
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("G") Or Saisie(Pointeur_Saisie) = Asc("g")) Then
			KeysArray(4) += 8
			If Saisie(Pointeur_Saisie) = Asc("G") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(6, 3).Code_PC) <> 0 Then
			KeysArray(4) += 4
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("H") Or Saisie(Pointeur_Saisie) = Asc("h")) Then
			KeysArray(4) += 4
			If Saisie(Pointeur_Saisie) = Asc("H") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(8, 2).Code_PC) <> 0 Then
			KeysArray(4) += 2
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("I") Or Saisie(Pointeur_Saisie) = Asc("i")) Then
			KeysArray(4) += 2
			If Saisie(Pointeur_Saisie) = Asc("I") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(7, 3).Code_PC) <> 0 Then
			KeysArray(4) += 1
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("J") Or Saisie(Pointeur_Saisie) = Asc("j")) Then
			KeysArray(4) += 1
			If Saisie(Pointeur_Saisie) = Asc("J") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(8, 3).Code_PC) <> 0 Then
			KeysArray(5) += 128
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("K") Or Saisie(Pointeur_Saisie) = Asc("k")) Then
			KeysArray(5) += 128
			If Saisie(Pointeur_Saisie) = Asc("K") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(9, 3).Code_PC) <> 0 Then
			KeysArray(5) += 64
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("L") Or Saisie(Pointeur_Saisie) = Asc("l")) Then
			KeysArray(5) += 64
			If Saisie(Pointeur_Saisie) = Asc("L") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(8, 4).Code_PC) <> 0 Then
			KeysArray(5) += 32
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("M") Or Saisie(Pointeur_Saisie) = Asc("m")) Then
			KeysArray(5) += 32
			If Saisie(Pointeur_Saisie) = Asc("M") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(7, 4).Code_PC) <> 0 Then
			KeysArray(5) += 16
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("N") Or Saisie(Pointeur_Saisie) = Asc("n")) Then
			KeysArray(5) += 16
			If Saisie(Pointeur_Saisie) = Asc("N") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(9, 2).Code_PC) <> 0 Then
			KeysArray(5) += 8
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("O") Or Saisie(Pointeur_Saisie) = Asc("o")) Then
			KeysArray(5) += 8
			If Saisie(Pointeur_Saisie) = Asc("O") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(10, 2).Code_PC) <> 0 Then
			KeysArray(5) += 4
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("P") Or Saisie(Pointeur_Saisie) = Asc("p")) Then
			KeysArray(5) += 4
			If Saisie(Pointeur_Saisie) = Asc("P") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(1, 2).Code_PC) <> 0 Then
			KeysArray(5) += 2
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("Q") Or Saisie(Pointeur_Saisie) = Asc("q")) Then
			KeysArray(5) += 2
			If Saisie(Pointeur_Saisie) = Asc("Q") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(4, 2).Code_PC) <> 0 Then
			KeysArray(5) += 1
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("R") Or Saisie(Pointeur_Saisie) = Asc("r")) Then
			KeysArray(5) += 1
			If Saisie(Pointeur_Saisie) = Asc("R") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(2, 3).Code_PC) <> 0 Then
			KeysArray(6) += 128
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("S") Or Saisie(Pointeur_Saisie) = Asc("s")) Then
			KeysArray(6) += 128
			If Saisie(Pointeur_Saisie) = Asc("S") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(5, 2).Code_PC) <> 0 Then
			KeysArray(6) += 64
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("T") Or Saisie(Pointeur_Saisie) = Asc("t")) Then
			KeysArray(6) += 64
			If Saisie(Pointeur_Saisie) = Asc("T") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(7, 2).Code_PC) <> 0 Then
			KeysArray(6) += 32
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("U") Or Saisie(Pointeur_Saisie) = Asc("u")) Then
			KeysArray(6) += 32
			If Saisie(Pointeur_Saisie) = Asc("U") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(5, 4).Code_PC) <> 0 Then
			KeysArray(6) += 16
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("V") Or Saisie(Pointeur_Saisie) = Asc("v")) Then
			KeysArray(6) += 16
			If Saisie(Pointeur_Saisie) = Asc("V") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(2, 2).Code_PC) <> 0 Then
			KeysArray(6) += 8
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("W") Or Saisie(Pointeur_Saisie) = Asc("w")) Then
			KeysArray(6) += 8
			If Saisie(Pointeur_Saisie) = Asc("W") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(3, 4).Code_PC) <> 0 Then
			KeysArray(6) += 4
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("X") Or Saisie(Pointeur_Saisie) = Asc("x")) Then
			KeysArray(6) += 4
			If Saisie(Pointeur_Saisie) = Asc("X") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(6, 2).Code_PC) <> 0 Then
			KeysArray(6) += 2
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("Y") Or Saisie(Pointeur_Saisie) = Asc("y")) Then
			KeysArray(6) += 2
			If Saisie(Pointeur_Saisie) = Asc("Y") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(2, 4).Code_PC) <> 0 Then
			KeysArray(6) += 1
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("Z") Or Saisie(Pointeur_Saisie) = Asc("z")) Then
			KeysArray(6) += 1
			If Saisie(Pointeur_Saisie) = Asc("Z") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(12, 3).Code_PC) <> 0 Then
			KeysArray(1) += 8
		End If

		' '/' and '@' share bit 8 of row 1, and '@' is the shifted form.
		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("/") Or Saisie(Pointeur_Saisie) = Asc("@")) Then
			KeysArray(1) += 8
			If Saisie(Pointeur_Saisie) = Asc("@") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(9, 4).Code_PC) <> 0 Then
			KeysArray(1) += 64
		End If

		' ',' and '#' share bit 64 of row 1, with '#' sent as the shifted form in the next block.
		If Saisie_EC And Saisie(Pointeur_Saisie) = Asc(",") Then
			KeysArray(1) += 64
		End If

		If Saisie_EC And Saisie(Pointeur_Saisie) = Asc("#") Then
			KeysArray(1) += 64
			CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(10, 3).Code_PC) <> 0 Then
			KeysArray(3) += 128
		End If

		If Saisie_EC And Saisie(Pointeur_Saisie) = Asc(";") Then
			KeysArray(3) += 128
		End If

		If Had_Focus And GetAsyncKeyState(Key(2, 5).Code_PC) <> 0 Then
			KeysArray(0) += 8
		End If

		If Saisie_EC And Saisie(Pointeur_Saisie) = Asc(vbTab) Then
			KeysArray(0) += 8
		End If

		If Had_Focus And GetAsyncKeyState(Key(10, 4).Code_PC) <> 0 Then
			KeysArray(1) += 16
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc(".") Or Saisie(Pointeur_Saisie) = Asc("&")) Then
			KeysArray(1) += 16
			If Saisie(Pointeur_Saisie) = Asc("&") Then CommuteNumberShift = True
		End If

		If Had_Focus And GetAsyncKeyState(Key(1, 5).Code_PC) <> 0 Then
			KeysArray(0) += 32
		End If

		If Had_Focus And GetAsyncKeyState(Key(11, 3).Code_PC) <> 0 Then
			KeysArray(0) += 1
		End If

		If Saisie_EC And Saisie(Pointeur_Saisie) = Asc("*") Then
			KeysArray(0) += 1
		End If

		If Had_Focus And GetAsyncKeyState(Key(11, 4).Code_PC) <> 0 Then
			KeysArray(3) += 8
		End If

		If Saisie_EC And Saisie(Pointeur_Saisie) = Asc("?") Then
			KeysArray(3) += 8
		End If

		If Had_Focus And GetAsyncKeyState(Key(12, 1).Code_PC) <> 0 Then
			KeysArray(1) += 128
		End If

		If Saisie_EC And Saisie(Pointeur_Saisie) = Asc("+") Then
			KeysArray(1) += 128
		End If

		If Had_Focus And GetAsyncKeyState(Key(11, 1).Code_PC) <> 0 Then
			KeysArray(1) += 32
		End If

		If Saisie_EC And (Saisie(Pointeur_Saisie) = Asc("-") Or Saisie(Pointeur_Saisie) = Asc("_")) Then
			KeysArray(1) += 32
			If Saisie(Pointeur_Saisie) = Asc("_") Then CommuteNumberShift = True
		End If

		' And binds tighter than Or, so shift is pressed either by a host shift key while focused,
		' or by a buffered character that needs it, whatever the focus.
		If Had_Focus And (GetAsyncKeyState(Key(1, 4).Code_PC) <> 0 Or GetAsyncKeyState(Key(12, 4).Code_PC) <> 0) Or Saisie_EC And (CommuteNumberShift) Then
			KeysArray(0) += 128
		End If

		If Had_Focus And GetAsyncKeyState(Key(1, 6).Code_PC) <> 0 Then
			' Joy_Select picks which joystick the host direction keys drive. Joystick 0 uses the
			' low nibble of row 7 (1, 2, 4, 8), and joystick 1 uses the high nibble (16 to 128).
			If Joy_Select = 0 Then
				KeysArray(7) += 1
			Else
				KeysArray(7) += 16
			End If
		End If

		If Had_Focus And GetAsyncKeyState(Key(3, 6).Code_PC) <> 0 Then
			If Joy_Select = 0 Then
				KeysArray(7) += 4
			Else
				KeysArray(7) += 64
			End If
		End If

		If Had_Focus And GetAsyncKeyState(Key(2, 6).Code_PC) <> 0 Then
			If Joy_Select = 0 Then
				KeysArray(7) += 2
			Else
				KeysArray(7) += 32
			End If
		End If

		If Had_Focus And GetAsyncKeyState(Key(4, 6).Code_PC) <> 0 Then
			If Joy_Select = 0 Then
				KeysArray(7) += 8
			Else
				KeysArray(7) += 128
			End If
		End If

		' The host fire key adds to m_Action rather than to the matrix: 1 for joystick 0, 2 for
		' joystick 1.
		If Had_Focus And GetAsyncKeyState(Key(5, 6).Code_PC) <> 0 Then
			If Joy_Select = 0 Then
				m_Action += 1
			Else
				m_Action += 2
			End If
		End If

		' The paddle value rises in steps of 3 while below 127. Because the test comes before the
		' step, it can finish as high as 129, e.g. 126 becomes 129.
		If Had_Focus And GetAsyncKeyState(Key(6, 6).Code_PC) <> 0 Then
			If Joy_Select = 0 Then
				If m_Pot0 < 127 Then
					m_Pot0 += 3
				End If
			Else
				If m_Pot1 < 127 Then
					m_Pot1 += 3
				End If
			End If
		End If

		' The value falls by 3 while above 3, so it bottoms out between 1 and 3, e.g. 4 becomes 1.
		If Had_Focus And GetAsyncKeyState(Key(7, 6).Code_PC) <> 0 Then
			If Joy_Select = 0 Then
				If m_Pot0 > 3 Then
					m_Pot0 -= 3
				End If
			Else
				If m_Pot1 > 3 Then
					m_Pot1 -= 3
				End If
			End If
		End If

		' Same precedence as the shift line: the bit-64 modifier is pressed by the host key while
		' focused, or by a buffered character that needs it.
		If Had_Focus And GetAsyncKeyState(Key(12, 5).Code_PC) <> 0 Or CommutePointCommaShift Then
			KeysArray(0) += 64
		End If

		' Switches to debugging with tracing off, enlarges the form to its large size and
		' refreshes the controls to match.
		If Had_Focus And GetAsyncKeyState(Key(9, 6).Code_PC) <> 0 Then
			Debuggage = True
			ModeTrace = False
			Me.Width = Grande_Fenetre_W
			Me.Height = Grande_Fenetre_H
			Mise_a_jour_controles()
		End If

		' Each character is held for Speed_Text calls, then released for as long again. With
		' Speed_Text = 5, the checks above see the character on six calls; on the sixth, compteur
		' reaches 6 and the slot is cleared. The next five calls see 0, and on the fifth of them
		' compteur reaches 11, so it resets and the pointer moves on.
		If Saisie_EC Then
			compteur += 1
			If compteur > Speed_Text Then
				' Clearing the slot gives a released gap before the next character. Without it,
				' two identical letters in a row would look like one long press.
				Saisie(Pointeur_Saisie) = 0
			End If
			If compteur > 2 * Speed_Text Then
				compteur = 0
				Pointeur_Saisie += 1
				' Once the whole buffer has been sent, injection stops and the pointer returns to
				' the start for the next text.
				If Pointeur_Saisie >= Taille_Saisie Then
					Saisie_EC = False
					Pointeur_Saisie = 0
				End If
			End If
		End If

		' Each byte is complemented on the way out, so the emulated keyboard sees 0 for pressed
		' keys and 1 for released ones. For example, a row with only bit 2 set is written as Not
		' 2.
		For repkeyboardarray = 0 To 7
			Global.Hector.Hector.keyboard(repkeyboardarray) = Not KeysArray(repkeyboardarray)
		Next
	End Sub
#End Region

#End Region

End Class
