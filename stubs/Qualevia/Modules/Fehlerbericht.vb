' Stand-ins for the maker's crash-report types: clsExceptionXElement (an exception as XML) and
' netbppopemail with its body and attachment lines (the mail handed to BPPopEMail.exe as XML).
Imports System.Xml.Serialization

Public Class clsExceptionXElement
    Private ReadOnly oXml As XElement

    Public Sub New(parException As Exception)
        oXml = New XElement("Exception", New XAttribute("Type", parException.GetType().FullName),
                            New XElement("Message", parException.Message),
                            New XElement("Source", If(parException.Source, "")),
                            New XElement("StackTrace", If(parException.StackTrace, "")))
    End Sub

    Public Overrides Function ToString() As String
        Return oXml.ToString()
    End Function
End Class

Public Class netbppopemail
    Public toaddress As String
    Public subject As String
    <XmlElement("bodytext")> Public bodytext() As netbppopemailBodytext
    <XmlElement("attachment")> Public attachment() As netbppopemailAttachment
End Class

Public Class netbppopemailBodytext
    <XmlText> Public Value As String
End Class

Public Class netbppopemailAttachment
    <XmlText> Public Value As String
End Class
