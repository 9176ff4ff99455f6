''' <summary>
''' Report preview window; its caption, size and position are the ones BaseReportViewer's
''' constructor asks for.
''' </summary>
Public Class frmErrorReportViewer
    Inherits BaseReportViewer

    Protected Overrides Function GetCapion() As String
        GetCapion = "ERROR REPORT"
    End Function

    Protected Overrides Function GetClientHeight() As Integer
        GetClientHeight = 700
    End Function

    Protected Overrides Function GetClientLeft() As Integer
        GetClientLeft = 0
    End Function

    Protected Overrides Function GetClientTop() As Integer
        GetClientTop = 0
    End Function

    Protected Overrides Function GetClientWidth() As Integer
        GetClientWidth = 900
    End Function

    Protected Overrides Function GetStartUpPosition() As FormStartPosition
        GetStartUpPosition = FormStartPosition.CenterScreen
    End Function
End Class
