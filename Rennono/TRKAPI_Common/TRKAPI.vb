Imports System.Net
Imports System.Text
Imports System.Xml

Namespace Global.TRKAPI_Common

    ''' <summary>
    ''' Reads the tracking history of one package from the tracking service. The reply is
    ''' &lt;tracking trackingid="..."&gt; with one &lt;event&gt; per step, oldest first, each holding
    ''' service, status, statusname, date (yyyyMMdd), time (HHmm) and office. An error comes as an
    ''' event whose status starts with ERR and whose statusname tells why.
    ''' </summary>
    Public Class TRKAPI

        Private mstrURL As String
        Private mxmlResponse As XmlDocument = Nothing

        Public Sub New(ByVal strURL As String)
            mstrURL = strURL
        End Sub

        ''' <summary>
        ''' Gets the reply and keeps it. On any failure nothing is kept, and getTrackingHistory
        ''' then returns Nothing.
        ''' </summary>
        Public Sub getAPIResponse()
            mxmlResponse = Nothing
            Try
                Using wClient As New WebClient()
                    wClient.Encoding = Encoding.UTF8
                    Dim xmlDoc As New XmlDocument
                    xmlDoc.XmlResolver = Nothing
                    xmlDoc.LoadXml(wClient.DownloadString(mstrURL))
                    mxmlResponse = xmlDoc
                End Using
            Catch ex As Exception
                mxmlResponse = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Returns the events as (column, row): 0 service code, 1 status name, 2 status code,
        ''' 3 date, 4 time, 5 unused, 6 office. The bounds are upper bounds, so there is one row
        ''' more than there are events and the last one stays empty. Nothing when no reply was
        ''' kept or it holds no event.
        ''' </summary>
        Public Function getTrackingHistory() As String(,)
            If mxmlResponse Is Nothing Then Return Nothing
            Dim xmlEvents As XmlNodeList = mxmlResponse.SelectNodes("/tracking/event")
            If xmlEvents.Count = 0 Then Return Nothing

            Dim saryRet(6, xmlEvents.Count) As String
            For i As Integer = 0 To xmlEvents.Count - 1
                saryRet(0, i) = NodeText(xmlEvents(i), "service")
                saryRet(1, i) = NodeText(xmlEvents(i), "statusname")
                saryRet(2, i) = NodeText(xmlEvents(i), "status")
                saryRet(3, i) = NodeText(xmlEvents(i), "date")
                saryRet(4, i) = NodeText(xmlEvents(i), "time")
                saryRet(5, i) = ""
                saryRet(6, i) = NodeText(xmlEvents(i), "office")
            Next
            Return saryRet
        End Function

        Private Function NodeText(ByVal xmlEvent As XmlNode, ByVal strName As String) As String
            Dim xmlNode As XmlNode = xmlEvent.SelectSingleNode(strName)
            If xmlNode Is Nothing Then Return ""
            Return xmlNode.InnerText
        End Function

    End Class

End Namespace
