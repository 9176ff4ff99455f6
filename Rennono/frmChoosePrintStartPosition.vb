''' <summary>
''' Dialog that lets the user pick one of four print start positions on the paper and holds the
''' choice as an index from 0 to 3, readable through Position. Each position button stores its own
''' index and then calls changeButtonColor so that only the chosen button looks selected. Loading
''' the form starts at the first button to match the default index 0. OK marks its result as OK and
''' closes; Back just closes.
''' </summary>
Public Class frmChoosePrintStartPosition
    '----------------------------------------------------------------------
    '　文 件 名　：frmChoosePrintStartPosition.vb
    '　機能　　　：用紙の印刷開始位置を選択する
    '----------------------------------------------------------------------
    '　変更履歴　：2016/10/24　　修正
    '----------------------------------------------------------------------

#Region " 変数 "

    ''' <summary>
    ''' Zero-based index of the chosen start position: button one gives 0 and button four gives 3.
    ''' </summary>
    Private intPosition As Integer = 0

#End Region
#Region " プロパティ "

    ''' <summary>
    ''' Assigning a value here changes only the stored index, not the button colors.
    ''' </summary>
    Public Property Position() As Integer
        Get
            Position = intPosition
        End Get

        Set(ByVal value As Integer)
            intPosition = value
        End Set
    End Property

#End Region

#Region " イベント "

    '----------------------------------------------------------------------
    '　機能　　　：ロード処理
    '　返り値　　：なし
    '----------------------------------------------------------------------
    Private Sub frmChoosePrintStartPosition_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reuses the main menu form's icon.
        Me.Icon = frmMenu.Icon
        btnPosition1.Select()
        ' Highlights the first button so that what the user sees matches the default index 0.
        changeButtonColor(True, False, False, False)
    End Sub

    Private Sub btnPosition1_Click(sender As Object, e As EventArgs) Handles btnPosition1.Click
        intPosition = 0
        changeButtonColor(True, False, False, False)
    End Sub

    Private Sub btnPosition2_Click(sender As Object, e As EventArgs) Handles btnPosition2.Click
        ' Each position button stores its index, one less than its number (the second button
        ' stores 1), then highlights only itself.
        intPosition = 1
        changeButtonColor(False, True, False, False)
    End Sub

    Private Sub btnPosition3_Click(sender As Object, e As EventArgs) Handles btnPosition3.Click
        intPosition = 2
        changeButtonColor(False, False, True, False)
    End Sub

    Private Sub btnPosition4_Click(sender As Object, e As EventArgs) Handles btnPosition4.Click
        intPosition = 3
        changeButtonColor(False, False, False, True)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        ' Closes the same way as OK but without marking a result; the last chosen index can still
        ' be read through Position.
        Me.Close()
    End Sub

#End Region

#Region " プライベート関数 "

    '----------------------------------------------------------------------
    '　機能　　　：ボタンの色を変更する
    '　返り値　　：なし
    '----------------------------------------------------------------------
    Private Sub changeButtonColor(ByVal blnbtn1 As Boolean, ByVal blnbtn2 As Boolean, ByVal blnbtn3 As Boolean, ByVal blnbtn4 As Boolean)
        ' Each flag sets one button's color: True gives DarkGray as the selected look and False
        ' gives LightSlateGray, so passing exactly one True leaves one button highlighted.
        If blnbtn1 = False Then
            btnPosition1.BackColor = Color.LightSlateGray
        Else
            btnPosition1.BackColor = Color.DarkGray
        End If

        If blnbtn2 = False Then
            btnPosition2.BackColor = Color.LightSlateGray
        Else
            btnPosition2.BackColor = Color.DarkGray
        End If

        If blnbtn3 = False Then
            btnPosition3.BackColor = Color.LightSlateGray
        Else
            btnPosition3.BackColor = Color.DarkGray
        End If

        If blnbtn4 = False Then
            btnPosition4.BackColor = Color.LightSlateGray
        Else
            btnPosition4.BackColor = Color.DarkGray
        End If

    End Sub
#End Region
End Class
