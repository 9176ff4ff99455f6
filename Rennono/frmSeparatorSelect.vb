''' <summary>
''' Records which of four choice buttons the user pressed as a code string from "1" to "4" and
''' closes, so the caller reads Separator after the form has closed.
''' </summary>
Public Class frmSeparatorSelect

    ''' <summary>
    ''' 選択されたセパレータを格納する
    ''' </summary>
    Private mstrSeparator As String = ""
    ''' <summary>
    ''' Stays empty unless it is set beforehand or a choice button is pressed.
    ''' </summary>
    Public Property Separator() As String
        Get
            Separator = mstrSeparator
        End Get
        Set(ByVal value As String)
            mstrSeparator = value
        End Set
    End Property

    Private Sub btnNone_Click(sender As Object, e As EventArgs) Handles btnNone.Click
        mstrSeparator = "1"
        Me.Close()
    End Sub

    Private Sub btnSpace_Click(sender As Object, e As EventArgs) Handles btnSpace.Click
        mstrSeparator = "2"
        Me.Close()
    End Sub

    Private Sub btnSlash_Click(sender As Object, e As EventArgs) Handles btnSlash.Click
        mstrSeparator = "3"
        Me.Close()
    End Sub

    Private Sub btnComma_Click(sender As Object, e As EventArgs) Handles btnComma.Click
        mstrSeparator = "4"
        Me.Close()
    End Sub

    Private Sub btnBack_Click(sender As Object, e As EventArgs) Handles btnBack.Click
        ' Closes without touching the stored code, so Separator keeps its earlier value.
        Me.Close()
    End Sub

    Private Sub frmSeparatorSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reuses the icon of frmMenu.
        Me.Icon = frmMenu.Icon
    End Sub
End Class
