' Keeps settings in an XmlDocument whose elements are addressed by slash-separated keys under a
' single root element. Each key has its spaces removed and is evaluated as the XPath "/Root/Key".
' The constructors load the file when it exists, taking the root name from it, or otherwise build
' an empty document in memory. Write methods create missing elements through CreateXmlPath and,
' while AutoSaveXml is true, save the whole file after every change. Read methods return an empty
' string for missing nodes. Numbers are written with en-US formatting, so the decimal separator is
' always a dot.
Imports System.Xml
Imports System.IO
Imports System.Collections.Generic
Imports System.Text
Imports System.Globalization


Public Class clsXmlDOM


    ''' <summary>
    ''' Root element name used in every XPath this class builds. It is replaced by the actual root
    ''' of a loaded file, so lookups always match the file's contents.
    ''' </summary>
    Private oXmlRootNodeName As String = "Config"

    Private oXml As New XmlDocument

    Private oXmlPath As String

    ''' <summary>
    ''' Starts true, so each change is written to disk until this is switched off.
    ''' </summary>
    Private bXmlAutoSave As Boolean = True


    ''' <summary>
    ''' If true, every set method will save this XML in the XmlPath
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AutoSaveXml() As Boolean
        Get
            Return bXmlAutoSave
        End Get
        Set(ByVal Value As Boolean)
            ' Switching it back on saves at once, which writes out any changes made while it was
            ' off.
            bXmlAutoSave = Value
            If bXmlAutoSave = True Then SaveMe()
        End Set
    End Property

    ''' <summary>
    ''' Load Xml from existing xml file
    ''' </summary>
    ''' <param name="XmlFile"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal XmlFile As String)
        ' With no file on disk the document exists only in memory; the file is first written by
        ' Save.
        oXmlPath = XmlFile
        If File.Exists(oXmlPath) = True Then
            oXml.Load(oXmlPath)
            'Detect Root Node Name
            oXmlRootNodeName = oXml.DocumentElement.LocalName
        Else
            oXml.LoadXml("<?xml version='1.0' encoding='utf-8' ?><" & oXmlRootNodeName & "></" & oXmlRootNodeName & ">")
        End If
    End Sub
    ''' <summary>
    ''' Create Xml with the rootnodename
    ''' </summary>
    ''' <param name="XmlFile"></param>
    ''' <param name="XmlRootNodeName"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal XmlFile As String, ByVal XmlRootNodeName As String)
        ' XmlRootNodeName is used only when the file does not exist yet; an existing file keeps
        ' its own root name.
        oXmlPath = XmlFile
        If File.Exists(oXmlPath) = True Then
            oXml.Load(oXmlPath)
            'Detect Root Node Name
            oXmlRootNodeName = oXml.DocumentElement.LocalName
            Exit Sub
        Else
            oXmlRootNodeName = XmlRootNodeName
            oXml.LoadXml("<?xml version='1.0' encoding='utf-8' ?><" & oXmlRootNodeName & "></" & oXmlRootNodeName & ">")
        End If
    End Sub


    Public ReadOnly Property Xml() As XmlDocument
        Get
            Return oXml
        End Get
    End Property

    Private Sub SaveMe()
        If bXmlAutoSave = True Then
            Save()
        End If
    End Sub

    Public Sub Save()
        ' Creates the parent folder when the path names one. An empty directory name means a bare
        ' file name relative to the current folder.
        If Not String.IsNullOrEmpty(Path.GetDirectoryName(oXmlPath)) AndAlso Not Directory.Exists(Path.GetDirectoryName(oXmlPath)) Then
            Directory.CreateDirectory(Path.GetDirectoryName(oXmlPath))
        End If
        If Not File.Exists(oXmlPath) Then
            Dim fs As StreamWriter = New StreamWriter(oXmlPath)
            fs.Close()
        End If

            oXml.Save(oXmlPath)

    End Sub

    ''' <summary>
    ''' Example: key "Window/Left" reads "/Config/Window/Left", and "Window Size" is looked up as
    ''' "WindowSize". InnerText joins the text of all descendants. A missing node throws inside the
    ''' Try and gives "".
    ''' </summary>
    Public Function Read(ByVal Value As String) As String
        Value = Value.Replace(" ", "")
        Try
            Return oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Value).InnerText
        Catch
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Read element Attribute 
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <param name="Attribute">use " " for read element text</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadAttribute(ByVal Value As String, ByVal Attribute As String) As String
        ' Use " " for read element text
        If Attribute.Trim = String.Empty Then Return Read(Value)
        ' When the attribute name is blank or only spaces, the element text is returned through
        ' Read. A missing element or attribute gives "".
        Value = Value.Replace(" ", "")
        Try
            Return oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Value).Attributes(Attribute).InnerText
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Get Child Nodes Collection
    ''' </summary>
    ''' <param name="Key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetChildNodes(ByVal Key As String) As List(Of String)
        ' Returns the names of the direct children of the key, skipping comment nodes. Children
        ' that share a name appear once each, and a missing key gives an empty list.
        Key = Key.Replace(" ", "")
        Dim nChild As XmlNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        Dim ChildList As New List(Of String)

        If nChild Is Nothing Then
            Return ChildList
        Else
            For Each xChild As XmlNode In nChild.ChildNodes
                If xChild.Name.ToUpper <> "#COMMENT" Then ChildList.Add(xChild.Name)
            Next
            Return ChildList
        End If
    End Function

    ''' <summary>
    ''' Delete a Xml Element
    ''' </summary>
    ''' <param name="Key"></param>
    ''' <remarks></remarks>
    Public Sub Delete(ByVal Key As String)
        ' Removes only the first element that the key resolves to. Nothing is saved when the key
        ' is missing.
        Key = Key.Replace(" ", "")
        Dim nKey As XmlNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        If nKey Is Nothing Then Exit Sub
        Dim nParent As XmlNode = nKey.ParentNode
        ' Selecting the node's own name from its parent returns the first child with that name,
        ' which is the same node the key resolved to.
        Dim nDelete As XmlNode = nParent.SelectSingleNode(nKey.Name)
        If Not nDelete Is Nothing Then
            nParent.RemoveChild(nDelete)
            SaveMe()
        End If
    End Sub
    ''' <summary>
    ''' Delete a Element Attribute
    ''' </summary>
    ''' <param name="Key"></param>
    ''' <param name="Attribute"></param>
    ''' <remarks></remarks>
    Public Sub DeleteAttribute(ByVal Key As String, ByVal Attribute As String)
        ' Saves only when an attribute was actually removed; a missing element or attribute
        ' changes nothing.
        Key = Key.Replace(" ", "")
        Dim nKey As XmlNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        If Not nKey Is Nothing Then
            Dim nAttribute As XmlAttribute = nKey.Attributes(Attribute)
            If Not nAttribute Is Nothing Then
                nKey.Attributes.Remove(nAttribute)
                SaveMe()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Create an Element and Write Attribute
    ''' </summary>
    ''' <param name="Key"></param>
    ''' <param name="Attribute"></param>
    ''' <param name="Value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteAttribute(ByVal Key As String, ByVal Attribute As String, ByVal Value As String) As XmlAttribute
        ' Creates the element path when needed. Appending an attribute whose name is already
        ' present replaces the old attribute, so repeated writes update the value in place.
        ' Returns the new attribute.
        Key = Key.Replace(" ", "")
        Dim xmlNode As XmlNode
        xmlNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        If xmlNode Is Nothing Then
            'If Nothing, create xmlnode
            xmlNode = CreateXmlPath(Key)
        End If
        If Not xmlNode Is Nothing Then
            Dim xmlAttribute As XmlAttribute = oXml.CreateAttribute(Attribute)
            xmlAttribute.Value = Value
            xmlNode.Attributes.Append(xmlAttribute)
            SaveMe()
            Return xmlAttribute
        End If
        Return Nothing
    End Function

    Public Function WriteAttribute(ByVal Key As String, ByVal Attribute As String, ByVal Value As Double) As XmlAttribute
        ' With en-US formatting, 1.5 is stored as "1.5" rather than "1,5", whatever the thread
        ' culture.
        Return WriteAttribute(Key, Attribute, Value.ToString(New CultureInfo("en-us")))
    End Function

    ''' <summary>
    ''' Each call appends a new CDATA section, so repeated writes pile up sections. A Nothing value
    ''' only makes sure the element exists. The document is saved either way.
    ''' </summary>
    Public Function WriteCDATA(ByVal Key As String, ByVal Value As String) As XmlNode
        Key = Key.Replace(" ", "")
        Dim xmlNode As XmlNode
        xmlNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        If xmlNode Is Nothing Then
            'If Nothing, create xmlnode
            xmlNode = CreateXmlPath(Key)
        End If
        If Value Is Nothing = False Then
            Dim xmlCData As XmlCDataSection = oXml.CreateCDataSection(Value)
            xmlNode.AppendChild(xmlCData)
        End If
        SaveMe()
        Return (xmlNode)
    End Function

    ''' <summary>
    ''' Setting InnerText replaces all children of the element with one text node. A Nothing value
    ''' leaves the content unchanged but still creates the element and saves.
    ''' </summary>
    Public Function Write(ByVal Key As String, ByVal Value As String) As XmlNode
        Key = Key.Replace(" ", "")
        Dim xmlNode As XmlNode
        xmlNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        If xmlNode Is Nothing Then
            'If Nothing, create xmlnode
            xmlNode = CreateXmlPath(Key)
        End If
        If Value Is Nothing = False Then
            xmlNode.InnerText = Value
        End If
        SaveMe()
        Return (xmlNode)
    End Function
    Public Function Write(ByVal Key As String, ByVal Value As Date) As XmlNode
        ' Only the date part is stored, in "yyyy-MM-dd" form; the time of day is dropped.
        Return Write(Key, XmlConvert.ToString(Value, "yyyy-MM-dd"))
    End Function

    Public Function Write(ByVal Key As String, ByVal Value As Double) As XmlNode
        Return Write(Key, Value.ToString(New CultureInfo("en-us")))
    End Function
    Public Function Write(ByVal Key As String, ByVal Value As Integer) As XmlNode
        Return Write(Key, Value.ToString(New CultureInfo("en-us")))
    End Function

    ''' <summary>
    ''' Splits the key on "/" or "\" and walks it one segment at a time, creating each element that
    ''' is missing under the previous one. It returns the deepest node. For example, "A\B/C" checks
    ''' /Config/A, then /Config/A/B, then /Config/A/B/C. Where several elements share a name, only
    ''' the first is followed.
    ''' </summary>
    Private Function CreateXmlPath(ByVal sPath As String) As XmlNode
        sPath = sPath.Replace(" ", "")
        sPath = sPath.Replace("\", "/")
        Dim arrPath As String() = sPath.Split(Convert.ToChar("/")) 'Parse the XPath
        Dim xResult As String = ""
        Dim xParentResult As String = ""
        Dim nParent As XmlNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName)
        Dim xmlElement As XmlNode = Nothing
        'Rebuild the Path
        For i As Integer = 0 To arrPath.Length - 1
            xResult += "/" & arrPath(i)
            nParent = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & xResult)
            If nParent Is Nothing Then
                xmlElement = oXml.CreateElement(arrPath(i))
                ' On the first segment xParentResult is empty, so the new element is appended
                ' directly under the root.
                nParent = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & xParentResult).AppendChild(xmlElement)
            End If
            xParentResult = xResult
        Next
        Return nParent
    End Function

    ''' <summary>
    ''' Get a element attribute list
    ''' </summary>
    ''' <param name="Value">The XmlElement source of Attributes</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAttributeList(ByVal Value As String) As Dictionary(Of String, String)
        ' Reads every attribute of the element into a name-to-value map, fetching each value again
        ' through ReadAttribute. An element with no attributes gives an empty dictionary, while a
        ' missing element throws and returns Nothing.
        Dim AttributeList As New Dictionary(Of String, String)
        Try
            For i As Integer = 0 To oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Value).Attributes.Count - 1
                Dim AttributeName As String = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Value).Attributes.Item(i).Name
                AttributeList.Add(AttributeName, ReadAttribute(Value, AttributeName))
            Next
            Return AttributeList
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
