Imports System.Collections.Specialized
Imports System.IO
Imports System.Net

Namespace Global.TRKAPI_Common

    ''' <summary>
    ''' A WebClient whose DownloadFile posts PostParam (form-urlencoded) to the address and saves
    ''' the reply to the file.
    ''' </summary>
    Public Class clsExtWebCliet
        Inherits WebClient

        Public Property PostParam As NameValueCollection

        Public Shadows Sub DownloadFile(ByVal address As String, ByVal fileName As String)
            Dim bytResponse() As Byte = Me.UploadValues(address, "POST", PostParam)
            File.WriteAllBytes(fileName, bytResponse)
        End Sub

    End Class

End Namespace
