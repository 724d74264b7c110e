' Builds XML-safe node names and edits message records in the outbox XML file.
' AdjustGroupNodeToXML keeps letters and digits and collapses each run of other characters into a
' single underscore. Editxmloutbox loads the file at strXMLMessageOutboxPath, overwrites the
' attributes of each Message element whose ID matches, and writes the file back.
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports System.Xml.XPath
Imports System.Text
Imports System.IO.Ports
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Partial Public Class ClassEvents

    'Adjust Group Node Name add underline instead of space for XPath
    Public Function AdjustGroupNodeToXML(ByVal strNode As String) As String
        Dim StrToXML As StringBuilder = New StringBuilder
        For i As Integer = 0 To strNode.Length - 1
            If Char.IsLetterOrDigit(strNode(i)) Then
                StrToXML.Append(strNode(i))
            Else
                ' The underscore is added only if the builder is empty or doesn't already end in
                ' one, so runs collapse: "Sales - Team 2" gives "Sales_Team_2", and " A" gives
                ' "_A".
                If StrToXML.Length = 0 OrElse StrToXML.ToString.Substring(StrToXML.Length - 1, 1) <> "_" Then
                    StrToXML.Append("_")
                End If
            End If
        Next
        ' Empty input returns an empty string.
        Return StrToXML.ToString
    End Function

    Public Sub Editxmloutbox(ByVal id As String, ByVal Time As String, ByVal Mobile As String, ByVal Units As String, ByVal notify As String, ByVal senderid As String, ByVal smstype As String, ByVal message As String, ByVal scheduledate As String, ByVal unicode As String, ByVal pesonalize As String, ByVal messageid As String, ByVal campaignId As String, ByVal strmobcount As String)
        Dim xDoc As XDocument = XDocument.Load(strXMLMessageOutboxPath)
        For Each element As XElement In xDoc.Document.Descendants("Message")
            ' Every matching Message element is updated, not just the first, and elements with
            ' other IDs are left untouched.
            If element.Attribute("ID") = id Then
                element.SetAttributeValue("ID", id)
                element.SetAttributeValue("MessageID", messageid)
                element.SetAttributeValue("Time", Time)
                element.SetAttributeValue("Mobile", Mobile)
                element.SetAttributeValue("Units", Units)
                element.SetAttributeValue("Notify", notify)
                element.SetAttributeValue("SenderID", senderid)
                element.SetAttributeValue("SmsType", smstype)
                element.SetAttributeValue("Message", message)
                element.SetAttributeValue("ScheduleDate", scheduledate)
                element.SetAttributeValue("UniCodee", unicode)
                element.SetAttributeValue("Personalize", pesonalize)
                element.SetAttributeValue("CampaignID", campaignId)
                element.SetAttributeValue("MobileCount", strmobcount)
                ' MobileDelivery is reset to "-" on every edit, whatever the caller passes.
                element.SetAttributeValue("MobileDelivery", "-")
                ' The whole document is saved once per matching element, inside the loop.
                xDoc.Save(strXMLMessageOutboxPath)
            End If
        Next
    End Sub

End Class
