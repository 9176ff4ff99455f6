' Dialog that collects a value for the caller, which sets CheckKatakana and MaxNumber before
' showing it and then reads InputedValue, SelectedTime or SelectedValue from the text box, date
' picker and combo box. The Add button validates the text box only. It optionally checks for
' full-width Katakana and optionally checks digit counts for a MaxNumber of 5 or 10. A failed
' check marks the box red, refocuses it and clears DialogResult so a modal dialog stays open. The
' Select button fills the text box from a row picked in frmOriginMasterSelect.
Imports CLS1
Public Class frmFixedValueInput
#Region "Property"
    ''' <summary>
    ''' Inputted Value
    ''' </summary>
    ''' <returns>Return string</returns>
    Public Property InputedValue As String
        Get
            Return txtValue.Text
        End Get
        Set(value As String)

        End Set
    End Property
    ''' <summary>
    ''' SELECTED TIME
    ''' </summary>
    ''' <returns>Return STRING</returns>
    Public Property SelectedTime As String
        Get
            Return dtpShippingDate.Text
        End Get
        Set(value As String)

        End Set
    End Property
    ''' <summary>
    ''' SELECTED VALUE
    ''' </summary>
    ''' <returns>Return String</returns>
    Public Property SelectedValue As String
        Get
            Return cmbSelect.Text
        End Get
        Set(value As String)

        End Set
    End Property
    ''' <summary>
    ''' Check Katakana
    ''' </summary>
    ''' <returns>Return string</returns>
    Public Property CheckKatakana As String
        Get
            ' The Boolean field is converted to the String "True" or "False" here.
            Return blnCheckKatakana
        End Get
        Set(value As String)
            ' The incoming String is converted to Boolean, so text other than a Boolean word or a
            ' number raises InvalidCastException.
            blnCheckKatakana = value
        End Set
    End Property
    ''' <summary>
    ''' A value of 0 or less skips the digit check. Only 5 and 10 have rules, so any other positive
    ''' value matches no Case and does nothing.
    ''' </summary>
    Dim intMaxNumber As Integer = 0
    ''' <summary>
    ''' Max Number
    ''' </summary>
    ''' <returns>Return Integer</returns>
    Public Property MaxNumber As Integer
        Get
            Return intMaxNumber
        End Get
        Set(value As Integer)
            intMaxNumber = value
        End Set
    End Property
    ''' <summary>
    ''' Check Katakana
    ''' </summary>
    Dim blnCheckKatakana As Boolean = False
#End Region
#Region "Control event"
    ''' <summary>
    ''' ADD FIXED VALUE
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' The String property is converted back to Boolean for this test.
        If CheckKatakana Then
            Dim objError As New clsErrorCheck
            ' Full-width spaces are turned into ASCII spaces before the check, and the text box
            ' itself is rewritten with the result.
            txtValue.Text = txtValue.Text.Replace("　", " ")
            If Not objError.IsZenkakuKatakanaCheck(txtValue.Text) Then
                Dim resultMesage As DialogResult = MessageBox.Show("Please enter by Zenkaku Katakana with one more space. ",
                                                               "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If resultMesage = DialogResult.OK Then
                    ' Clearing DialogResult keeps a modal dialog from returning on this click.
                    Me.DialogResult = DialogResult.None
                    Me.txtValue.BackColor = Color.Red
                    Me.txtValue.Focus()
                End If
            Else
                Me.Close()
            End If
        End If

        If MaxNumber > 0 Then
            ' Digits are counted as characters around the first dot. For example, "12345.6" gives
            ' dot index 5, a fraction of 1 and an integer part of 7-1-1=5, which passes Case 5.
            ' "123456" gives an integer part of 6 and fails. A sign or other character also counts
            ' toward the integer part.
            Dim dotPosion As Integer = txtValue.Text.IndexOf(".")
            Dim intFraction As Integer
            Dim intInteger As Integer
            If dotPosion <> -1 Then
                intFraction = txtValue.Text.Substring(dotPosion + 1).Length
                intInteger = txtValue.Text.Length - intFraction - 1
            Else
                intFraction = 0
                intInteger = txtValue.Text.Length
            End If
            'Check Max number
            Select Case intMaxNumber
                ' Allows at most 5 integer characters and 1 fraction character.
                Case 5
                    If intInteger > 5 OrElse intFraction > 1 Then
                        Dim resultUserControl As DialogResult = MessageBox.Show("Over maximum digits. Please input (Integer Part : 5  Fraction Part : 1)",
                                                                               "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        If resultUserControl = DialogResult.OK Then
                            Me.DialogResult = DialogResult.None
                            Me.txtValue.BackColor = Color.Red
                            Me.txtValue.Focus()
                        End If

                    Else
                        Me.Close()
                    End If
                ' Allows at most 10 integer characters and 2 fraction characters.
                Case 10
                    If intInteger > 10 OrElse intFraction > 2 Then
                        Dim resultUserControl As DialogResult = MessageBox.Show("Over maximum digits. Please input (Integer Part : 10  Fraction Part : 2)",
                                                                                "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        If resultUserControl = DialogResult.OK Then
                            Me.DialogResult = DialogResult.None
                            Me.txtValue.BackColor = Color.Red
                            Me.txtValue.Select()
                        End If
                    Else
                        Me.Close()
                    End If
            End Select
        End If

    End Sub
    ''' <summary>
    ''' SELECT VALUE
    ''' </summary>
    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Using objOriginMasterSelect As New frmOriginMasterSelect
            Dim Result As DialogResult = objOriginMasterSelect.ShowDialog(Me)
            ' On OK, the second cell (index 1) of the grid's current row becomes the input text.
            ' The Using block disposes the selection form afterwards.
            If objOriginMasterSelect.DialogResult = DialogResult.OK Then
                'Get values
                Me.txtValue.Text = objOriginMasterSelect.dgvResult.CurrentRow.Cells(1).Value
            End If
        End Using
    End Sub
    ''' <summary>
    ''' GO BACK/CLOSE
    ''' </summary>
    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        ' Closes without validation, and the text box keeps whatever was typed.
        Me.Close()
    End Sub
    ''' <summary>
    ''' LOAD FORM
    ''' </summary>
    Private Sub frmFixedValueInput_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Reuses the icon of the frmMenu default instance.
        Me.Icon = frmMenu.Icon
    End Sub
#End Region
End Class
