' Adds numeric behaviour to the assigned TextBox. The first character of its Tag gives the number
' of decimal places, 0 to 9, and the second character "M" marks the box as mandatory. On entry all
' the text is selected. On leave the text is rewritten through DBCONN.gCheckNullDouble with that
' many decimals, then trimmed and coloured. Keystrokes are limited to digits, Backspace and a
' single period where decimals are allowed.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports YSHIPDB_Common
Friend Class clsTextBoxNumeric
	
	Public WithEvents TextBox As System.Windows.Forms.TextBox
	
	Private Sub TextBox_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox.Enter
		TextBox.BackColor = System.Drawing.ColorTranslator.FromOle(TEXT_BOX_FOCUS_COLOR)
		TextBox.SelectionStart = 0
		TextBox.SelectionLength = TextBox.TextLength
	End Sub
	
	Private Sub TextBox_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox.Leave
		' A blank mandatory box gives the selector "", which matches no Case, so the box stays
		' empty and is then coloured as mandatory. Otherwise the first Tag character picks the
		' format: for example, Tag "2M" with text "3.5" selects "2" and the text becomes "3.50". A
		' first character outside 0 to 9 leaves the text unformatted.
		Select Case If(Trim(TextBox.Text) = "" AndAlso VB.Mid(TextBox.Tag, 2, 1) = "M", "", VB.Left(TextBox.Tag, 1))
			Case "0"
				TextBox.Text = DBCONN.gCheckNullDouble(TextBox.Text).ToString("0")
			Case "1"
				TextBox.Text = DBCONN.gCheckNullDouble(TextBox.Text).ToString("0.0")
			Case "2"
				TextBox.Text = DBCONN.gCheckNullDouble(TextBox.Text).ToString("0.00")
			Case "3"
				TextBox.Text = DBCONN.gCheckNullDouble(TextBox.Text).ToString("0.000")
			Case "4"
				TextBox.Text = DBCONN.gCheckNullDouble(TextBox.Text).ToString("0.0000")
			Case "5"
				TextBox.Text = DBCONN.gCheckNullDouble(TextBox.Text).ToString("0.00000")
			Case "6"
				TextBox.Text = DBCONN.gCheckNullDouble(TextBox.Text).ToString("0.000000")
			Case "7"
				TextBox.Text = DBCONN.gCheckNullDouble(TextBox.Text).ToString("0.0000000")
			Case "8"
				TextBox.Text = DBCONN.gCheckNullDouble(TextBox.Text).ToString("0.00000000")
			Case "9"
				TextBox.Text = DBCONN.gCheckNullDouble(TextBox.Text).ToString("0.000000000")
		End Select
		TextBox.Text = Trim(TextBox.Text)
		
		Select Case VB.Mid(TextBox.Tag, 2, 1)
			Case "M"
				If VB.Len(TextBox.Text) = 0 Then
					TextBox.BackColor = System.Drawing.ColorTranslator.FromOle(TEXT_BOX_MANDATORY_COLOR)
				Else
					TextBox.BackColor = System.Drawing.ColorTranslator.FromOle(TEXT_BOX_BACK_COLOR)
				End If
			Case Else
				TextBox.BackColor = System.Drawing.ColorTranslator.FromOle(TEXT_BOX_BACK_COLOR)
		End Select
	End Sub
	
	Private Sub TextBox_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox.KeyPress
		Dim KeyAscii As Short = VB.Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case 8    'BS
			Case 46
				' A period is allowed only when the Tag's first character sorts after "0", that
				' is, a field with decimals, and only once: with "12.3" already typed, a second
				' period is rejected.
				If VB.Left(TextBox.Tag, 1) > "0" Then
					If InStr(TextBox.Text, ".") = 0 Then
					Else
						KeyAscii = 0
					End If
				Else
					KeyAscii = 0
				End If
			Case 48 To 57
				If InStr(TextBox.Text, ".") = 0 Then
				End If
			Case 13
				KeyAscii = 0
				System.Windows.Forms.SendKeys.Send("{Tab}")
			' Minus signs and every other unlisted key are dropped, so negative values cannot be
			' typed.
			Case Else
				KeyAscii = 0
		End Select
		eventArgs.KeyChar = VB.Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
End Class
