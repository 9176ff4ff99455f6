Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Text.RegularExpressions

''' <summary>
''' Handler set for ASCII text boxes. A "*" in the Tag keeps letter case, and a second character "M"
''' marks the field mandatory.
''' </summary>
Friend Class clsTextBoxStandard
	
	Public WithEvents TextBox As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Allows the same characters as the KeyPress filter. It is checked on validation to catch pasted
    ''' text, since Ctrl+V (22) is let through.
    ''' </summary>
    Private regex As New Regex("^[0-9A-Za-z!@#%&*()+:""\-;',.\/_ ]+$")

    ''' <summary>
    ''' Set by Leave and cleared by the Validating that follows it. Closing a form validates every
    ''' text box, so only the box the focus is leaving is checked.
    ''' </summary>
    Private blnLeaving As Boolean = False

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
		TextBox.Text = Trim(TextBox.Text)
        blnLeaving = True

    End Sub

    Private Sub TextBox_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles TextBox.Validating
        If Not blnLeaving Then Return
        blnLeaving = False
        ' Empty text skips the check, because the pattern needs at least one character.
        If TextBox.Text.Length > 0 Then
            If Not regex.IsMatch(TextBox.Text) Then
                MsgBox("This value includes prohibited characters.")

                ' Focus stays in the box so the value can be corrected. The upper-cased, trimmed
                ' text is kept.
                eventArgs.Cancel = True
                Return
            End If
        End If

    End Sub
	
	Private Sub TextBox_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox.KeyPress
		Dim KeyAscii As Short = VB.Asc(eventArgs.KeyChar)
		
		Select Case KeyAscii
			' Allowed: space, ! " #, % through ;, @ and _. The characters $, < = > ?, [ \ ] ^ and
			' ` are rejected.
			Case 3, 22, 32 To 35, 37 To 59, 64, 95
			Case 8, 9, 10, 27
			Case 65 To 90
			Case 97 To 122
				If InStr(1, CStr(TextBox.Tag), "*", CompareMethod.Text) <= 0 Then
					'英文字を大文字に変換するコードが”*”でない
					KeyAscii = Asc(UCase(Chr((KeyAscii))))
				End If
			Case 13
				KeyAscii = 0
				System.Windows.Forms.SendKeys.Send("{Tab}")
			Case Else
				KeyAscii = 0
		End Select
		eventArgs.KeyChar = VB.Chr((KeyAscii))
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
End Class
