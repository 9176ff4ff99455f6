' Adds behaviour to the TextBox assigned to the public field. On focus it sets the focus colour
' and selects all the text. On leave it trims the text and colours the box as mandatory when the
' Tag's second character is "M" and the box is empty. Keystrokes are limited to digits and
' Backspace, and Enter or a full box moves focus to the next control.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class clsTextBoxFormatNumber
	
	Public WithEvents TextBox As System.Windows.Forms.TextBox
	
	Private Sub TextBox_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox.TextChanged
		
		' -- If no. of characters in the textbox is equal to the maxlength property, put focus on next control
		If VB.Len(TextBox.Text) = TextBox.MaxLength Then
			' For example, with MaxLength 6 the sixth accepted digit sends Tab, so focus moves on
			' without a further key.
			System.Windows.Forms.SendKeys.Send("{Tab}")
		End If
		
	End Sub
	
	Private Sub TextBox_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox.Enter
		
		TextBox.BackColor = System.Drawing.ColorTranslator.FromOle(TEXT_BOX_FOCUS_COLOR)
		TextBox.SelectionStart = 0
		TextBox.SelectionLength = VB.Len(TextBox.Text)
	End Sub
	
	Private Sub TextBox_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBox.Leave
		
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
			Case 8 'BS
			Case 48 To 57
				If InStr(TextBox.Text, ".") = 0 Then
				End If
			Case 13
				KeyAscii = 0
				System.Windows.Forms.SendKeys.Send("{Tab}")
			' A period, a minus sign or any other key lands here and is dropped, so only whole
			' digits can be typed.
			Case Else
				KeyAscii = 0
		End Select
		eventArgs.KeyChar = VB.Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
End Class
