''' <summary>
''' Reads the XML of a host event: the root element's name is the event, its child elements are
''' the fields, its subscription_id attribute the subscription.
''' </summary>
Friend Class PowerMILLEventUtils

    Public Shared Sub HandleEvent(ByVal xml_event As String,
                                  ByRef event_name As String,
                                  ByRef event_arguments As Dictionary(Of String, String),
                                  ByRef subscription_id As Integer)
        event_name = ""
        event_arguments.Clear()
        subscription_id = -1

        Dim oSettings As New System.Xml.XmlReaderSettings
        oSettings.ConformanceLevel = Xml.ConformanceLevel.Fragment
        Dim oDoc As New Xml.XmlDocument
        oDoc.Load(Xml.XmlReader.Create(New System.IO.StringReader(xml_event), oSettings))
        Dim oRootNode As Xml.XmlNode = oDoc.DocumentElement
        If oRootNode Is Nothing Then Return
        event_name = oRootNode.Name

        Dim oAtt As Xml.XmlAttribute = oRootNode.Attributes("subscription_id")
        If oAtt IsNot Nothing Then subscription_id = Xml.XmlConvert.ToInt32(oAtt.Value)
        If subscription_id < 0 Then Return

        For Each oChild As Xml.XmlNode In oRootNode.ChildNodes
            event_arguments.Add(oChild.Name, oChild.InnerText)
        Next
    End Sub

End Class
