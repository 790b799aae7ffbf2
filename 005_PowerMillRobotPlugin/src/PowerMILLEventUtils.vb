Friend Class PowerMILLEventUtils
  Public Shared Sub PrintPowerMillEventList(ByVal Path As String)
    ' False overwrites any existing file at Path instead of appending to it.
    Dim oSw As New System.IO.StreamWriter(Path, False)
    oSw.Write(PowerMILLPlugIn.Services.EventList)
    oSw.Close()
  End Sub

  Public Shared Sub HandleEvent(ByVal xml_event As String, _
                                ByRef event_name As String, _
                                ByRef event_arguments As Dictionary(Of String, String), _
                                ByRef event_arguments_PointParameters As Dictionary(Of String, String), _
                                ByRef subscription_id As Integer)

    'clear references
    event_name = ""
    ' Outputs are reset first so every early return leaves empty results and an id of -1; both
    ' dictionaries must already exist.
    event_arguments.Clear()
    event_arguments_PointParameters.Clear()
    subscription_id = -1

    'prepare XMLReader
    Dim oSettings As New System.Xml.XmlReaderSettings
    oSettings.ConformanceLevel = Xml.ConformanceLevel.Fragment
    Dim oDoc As New Xml.XmlDocument
    oDoc.Load(Xml.XmlReader.Create(New System.IO.StringReader(xml_event), oSettings))
    Dim oRootNode As Xml.XmlNode = Nothing

    'get root element
    Try
      oRootNode = oDoc.DocumentElement
    Catch ex As Exception
      Return
    End Try
    'fill event name
    event_name = oRootNode.Name

    'read the subscription id attribute
    Dim oAttColl As Xml.XmlAttributeCollection = oRootNode.Attributes
    ' The first subscription_id attribute wins, and XmlConvert throws on non-integer text. With a
    ' missing or negative id, only the name is filled.
    For Each oAtt As System.Xml.XmlAttribute In oAttColl
      If (oAtt.Name = "subscription_id") Then
        subscription_id = Xml.XmlConvert.ToInt32(oAtt.Value)
        Exit For
      End If
    Next

    'return if no subscription id is given
    If (subscription_id < 0) Then Return

    'parse child nodes
    For Each oChild As Xml.XmlNode In oRootNode.ChildNodes

      'check if child element is a point parameter collection
      If (oChild.Name = "PointParameters") Then
        'fill points parameter dictionary
        For Each oPointParam As Xml.XmlNode In oChild.ChildNodes
          ' Add throws on a repeated element name, as does the argument Add below.
          event_arguments_PointParameters.Add(oPointParam.Name, oPointParam.InnerText)
        Next
      Else
        'a normal child element was found -> add it to the event arguments dictionary
        event_arguments.Add(oChild.Name, oChild.InnerText)
      End If
    Next
  End Sub
End Class
