' Adds behaviour to the assigned TextBox. On entry it sets the focus colour and puts the caret at
' the end. On leave it checks the mandatory colour, upper-cases the text unless the Tag contains
' "*", and trims it. Typed lower-case letters are upper-cased under the same rule, and Enter moves
' focus to the next control.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class clsTextBoxJapanese
	
	Public WithEvents TextBox As System.Windows.Forms.TextBox
	
	Private Sub TextBox_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox.Enter
		TextBox.BackColor = System.Drawing.ColorTranslator.FromOle(TEXT_BOX_FOCUS_COLOR)
		TextBox.SelectionStart = VB.Len(TextBox.Text)
	End Sub
	
	Private Sub TextBox_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox.Leave
		Select Case VB.Mid(TextBox.Tag, 2, 1)
			Case "M"
				If VB.Len(Trim(TextBox.Text)) = 0 Then
					TextBox.BackColor = System.Drawing.ColorTranslator.FromOle(TEXT_BOX_MANDATORY_COLOR)
				Else
					TextBox.BackColor = System.Drawing.ColorTranslator.FromOle(TEXT_BOX_BACK_COLOR)
				End If
			Case Else
				TextBox.BackColor = System.Drawing.ColorTranslator.FromOle(TEXT_BOX_BACK_COLOR)
		End Select
		
		If InStr(1, CStr(TextBox.Tag), "*", CompareMethod.Text) <= 0 Then
			'英文字を大文字に変換するコードが”*”でない
			TextBox.Text = UCase(TextBox.Text)
		End If
		
		' Trimming comes after upper-casing. The mandatory check above trims only for its own
		' test, so a box holding only spaces is coloured as mandatory.
		TextBox.Text = Trim(TextBox.Text)
	End Sub
	
	Private Sub TextBox_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox.KeyPress
		Dim KeyAscii As Short = VB.Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			Case 3, 22, 32 To 35, 37 To 59, 64
			Case 8, 9, 10, 27
			Case 65 To 90
			Case 97 To 122
				If InStr(1, CStr(TextBox.Tag), "*", CompareMethod.Text) <= 0 Then
					'英文字を大文字に変換するコードが”*”でない
					KeyAscii = Asc(UCase(Chr((KeyAscii))))
				End If
				eventArgs.KeyChar = VB.Chr(KeyAscii)
			Case 13
				KeyAscii = 0
				System.Windows.Forms.SendKeys.Send("{Tab}")
			' Unlisted keys are kept, not discarded, so characters outside these ranges, such as
			' non-ASCII ones, reach the box unchanged.
			Case Else
		End Select
		
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
End Class
