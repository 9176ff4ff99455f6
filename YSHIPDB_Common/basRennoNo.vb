' Reads settings from an XML config file and issues tracking numbers with a mod-7 check digit,
' advancing counters held by the caller across two ranges.
Imports System.Xml
Imports System.IO

Public Module basRennoNo
    Public Const RENNONO_CONFIG As String = "Galdenex-ship.config"

    ''' <summary>
    ''' Finds strSectionName under the root element, then takes strItemName from the last matching
    ''' strKeyName node; a missing file or section gives an empty string.
    ''' </summary>
    Public Function GetConfigValue(ByVal strSectionName As String, _
                                  ByVal strKeyName As String, _
                                  ByVal strItemName As String) As String

        Dim vxmlDoc As New XmlDocument
        vxmlDoc.XmlResolver = Nothing
        Dim vmxlNode As XmlNode
        Dim vxmlNodeList As XmlNodeList
        Dim vnodeDetail As XmlNode
        Dim strNewValue As String
        strNewValue = ""

        If Not File.Exists(RENNONO_CONFIG) Then
            MsgBox("File doesn't exit.")
            Return strNewValue
        End If
        vxmlDoc.Load(RENNONO_CONFIG)
        vmxlNode = vxmlDoc.DocumentElement.SelectSingleNode(strSectionName)
        If vmxlNode Is Nothing Then Return strNewValue
        vxmlNodeList = vmxlNode.SelectNodes(strKeyName)
        For Each vnodeDetail In vxmlNodeList
            strNewValue = vnodeDetail.Attributes.GetNamedItem(strItemName).Value
        Next
        GetConfigValue = strNewValue
    End Function


    ''' <summary>
    ''' Uses the first range until curStart1 passes curEnd1, then continues from curStart2 with no
    ''' upper bound, incrementing the counter it used through ByRef. For example, curStart1 = 100
    ''' gives 100 mod 7 = 2, so the result is "1002" and curStart1 becomes 101.
    ''' </summary>
    Public Function gGetTrackNo(ByRef curStart1 As Decimal, _
                                ByRef curEnd1 As Decimal, _
                                ByRef curStart2 As Decimal) As String

        Dim curD As Int64
        If curStart1 <= curEnd1 Then
            curD = curStart1 - (Int(curStart1 / 7) * 7)
            gGetTrackNo = Trim(curStart1) & Trim(curD)
            curStart1 = curStart1 + 1
        Else
            curD = curStart2 - (Int(curStart2 / 7) * 7)
            gGetTrackNo = Trim(curStart2) & Trim(curD)
            curStart2 = curStart2 + 1
        End If


    End Function

End Module
