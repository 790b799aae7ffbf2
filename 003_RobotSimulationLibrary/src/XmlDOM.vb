Option Strict On

Imports System.IO
Imports System.Xml

''' <summary>
'''   Class to manage a xml file
'''   If Autosave is enabled the file will update its content
'''   when using a <see cref="Write(String, String)" />()
'''   Or <see cref="WriteAttribute(String, String, String, XmlNode)" />()
'''   Method.
''' </summary>
Public Class XmlDOM

#Region "Fields"
    ''' <summary>
    ''' The default root name is used only when a new document is created; loading an existing file
    ''' replaces it with that file's root name.
    ''' </summary>
    Private oXmlRootNodeName As String = "Config"
    Private oXml As New XmlDocument
    Private oXmlPath As String
    Private bXmlAutoSave As Boolean = True
#End Region

#Region "Properties"
    ''' <summary>
    '''   Gets or sets a value indicating whether [automatic save xml].
    ''' </summary>
    ''' <value> <c>true</c> if [automatic save xml]; otherwise, <c>false</c> . </value>
    Public Property AutoSaveXml() As Boolean
        Get
            Return bXmlAutoSave
        End Get
        Set(ByVal value As Boolean)
            ' Turning autosave back on saves at once, so changes made while it was off are written
            ' to disk.
            bXmlAutoSave = value
            If bXmlAutoSave = True Then
                SaveMe()
            End If
        End Set
    End Property
#End Region

#Region "Constructors"
    ''' <summary>
    '''   Creates an instance of the class <see cref="XmlDOM" />
    ''' </summary>
    ''' <param name="XmlFile">The path of the xml file</param>
    Public Sub New(ByVal XmlFile As String)
        oXmlPath = XmlFile
        If File.Exists(oXmlPath) Then
            oXml.Load(oXmlPath)
            ' The root is taken from the document element because the XML declaration and any
            ' comments may come before or after the root element.
            oXmlRootNodeName = oXml.DocumentElement.LocalName
        Else
            'add root node to xml
            oXml.LoadXml("<?xml version='1.0' encoding='utf-8' ?><" & oXmlRootNodeName & "></" & oXmlRootNodeName & ">")
        End If
    End Sub

    ''' <summary>
    '''   Creates an instance of the class <see cref="XmlDOM" />
    ''' </summary>
    ''' <param name="XmlFile">The path of the xml file.</param>
    ''' <param name="XmlRootNodeName">Name of the root node.</param>
    Public Sub New(ByVal XmlFile As String, ByVal XmlRootNodeName As String)
        oXmlPath = XmlFile
        Try
            If File.Exists(oXmlPath) Then
                oXml.Load(oXmlPath)
                oXmlRootNodeName = oXml.DocumentElement.LocalName
            Else
                oXmlRootNodeName = XmlRootNodeName
                oXml.LoadXml("<?xml version='1.0' encoding='utf-8' ?><" & oXmlRootNodeName & "></" & oXmlRootNodeName & ">")
            End If
        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Critical)
            Throw (e)
        End Try
    End Sub
#End Region

    ''' <summary>
    '''   Gets the xml document.
    ''' </summary>
    Public ReadOnly Property Xml() As XmlDocument
        Get
            Return oXml
        End Get
    End Property

#Region "Methods - Write"

#Region "Save"
    ''' <summary>
    '''   Saves the xml file, if <b>AutoSaveXml</b> is enabled
    '''   the file is saved automatically at each writting operation
    ''' </summary>
    Private Sub SaveMe()
        ' Writing methods call this after each change, so nothing reaches disk while autosave is
        ' off until Save is called directly.
        If bXmlAutoSave = True Then
            Save()
        End If
    End Sub
    ''' <summary>
    ''' Always writes to disk whatever AutoSaveXml is, creating the target folder and an empty file
    ''' first when they are missing.
    ''' </summary>
    Public Function Save() As Boolean
        Try
            If Not String.IsNullOrEmpty(Path.GetDirectoryName(oXmlPath)) AndAlso Not Directory.Exists(Path.GetDirectoryName(oXmlPath)) Then
                Directory.CreateDirectory(Path.GetDirectoryName(oXmlPath))
            End If
            If Not File.Exists(oXmlPath) Then
                Dim oStreamWriter As New StreamWriter(oXmlPath)
                oStreamWriter.Close()
            End If
            oXml.Save(oXmlPath)
            Return True
        Catch e As Exception
            Throw e
        End Try
    End Function
#End Region

#Region "Read"
    ''' <summary>
    '''   Reads the specified xml branch "value", the branch nodes
    '''   must be separated by a "/" or "\".
    ''' </summary>
    ''' <param name="Value">The path of the xml branch</param>
    ''' <returns>
    '''   The value of the branch specified, if the branch doesn't exist
    '''   returns empty string.
    ''' </returns>
    Public Function Read(ByVal Value As String) As String
        ' Spaces are stripped from the path, so "Robot Base/X" and "RobotBase/X" address the same
        ' node.
        Value = Value.Replace(" ", "")
        Try
            ' A missing branch makes SelectSingleNode return Nothing, and the failed InnerText
            ' access lands in the Catch, so callers get "" for both missing and empty nodes.
            Return oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Value).InnerText
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    '''   Reads the attribute value of the specified xml branch "value"
    '''   and the attribute "Attribute".
    '''   If the attribute "Attribute" is empty string "" the function
    '''   point the function <see cref="Read(String)" />()
    ''' </summary>
    ''' <param name="Value">The path of the xml branch</param>
    ''' <param name="Attribute">The name of the attribute.</param>
    ''' <returns>The value of the attribute.</returns>
    ''' <remarks>
    '''   If the attribute "Attribute" is empty string "" the function
    '''   point the function <see cref="Read(String)" />()
    ''' </remarks>
    Public Function ReadAttribute(ByVal Value As String, ByVal Attribute As String) As String
        If Attribute.Trim = String.Empty Then
            Return Read(Value)
        End If

        Value = Value.Replace(" ", "")
        Try
            ' A missing branch or a missing attribute both end in the Catch and return "".
            Return oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Value).Attributes(Attribute).InnerText
        Catch e As Exception
            Return ""
        End Try
    End Function

    Public Function GetChildNodes(ByVal Key As String) As List(Of XmlNode)
        Key = Key.Replace(" ", "")
        Dim NodeKey As XmlNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        Dim oList As New List(Of XmlNode)
        ' A missing key gives an empty list, not Nothing.
        If NodeKey Is Nothing Then Return oList

        For Each ChildNode As XmlNode In NodeKey.ChildNodes
            ' Comment nodes are skipped; their Name is "#comment", and it is upper-cased with the
            ' invariant culture so the test is not affected by the current locale.
            If ChildNode.Name.ToUpper(GlobalVariables._InvariantCulture) <> "#COMMENT" Then oList.Add(ChildNode)
        Next
        Return oList
    End Function
#End Region

#Region "Delete"
    ''' <summary>
    '''   Deletes the Xml branch node.
    ''' </summary>
    ''' <param name="Key">The Xml path node.</param>
    Public Sub Delete(ByVal Key As String)
        Key = Key.Replace(" ", "")
        Dim oParentNode As XmlNode
        Dim oNode As XmlNode
        ' A missing key leaves the file as it is.
        Dim oKeyNode As XmlNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        If oKeyNode Is Nothing Then Exit Sub
        oParentNode = oKeyNode.ParentNode
        oNode = oParentNode.SelectSingleNode(oKeyNode.Name)
        If Not (oNode Is Nothing) Then
            oParentNode.RemoveChild(oNode)
            SaveMe()
        End If
    End Sub

    ''' <summary>
    '''   Deletes all child nodes of the xml branch.
    ''' </summary>
    ''' <param name="Key">The parent xml branch path.</param>
    ''' <returns>The xml branch specified without child nodes.</returns>
    Public Function DeleteAllChildNodes(ByVal Key As String) As XmlNode
        Key = Key.Replace(" ", "")
        Dim oNode As XmlNode
        oNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        ' Children are removed one by one, so the node keeps its attributes.
        While oNode.HasChildNodes
            oNode.RemoveChild(oNode.FirstChild)
        End While
        ' Saves even when nothing was removed; the key must exist, or the HasChildNodes check
        ' above throws.
        SaveMe()
        Return oNode
    End Function

    ''' <summary>
    '''   Deletes the attribute of the specified xml branch
    ''' </summary>
    ''' <param name="Key">The xml branch path</param>
    ''' <param name="Attribute">The attribute name.</param>
    Public Sub DeleteAttribute(ByVal Key As String, ByVal Attribute As String)
        Key = Key.Replace(" ", "")
        Dim oNode As XmlNode
        Dim oXmlAttribute As XmlAttribute
        oNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        If Not oNode Is Nothing Then
            oXmlAttribute = oNode.Attributes(Attribute)
            If Not oXmlAttribute Is Nothing Then
                oNode.Attributes.Remove(oXmlAttribute)
                SaveMe()
            End If
        End If
    End Sub
#End Region

#Region "WriteAttribute"
    ''' <summary>
    '''   Creates or updates an attribute in the specified xml branch.
    ''' </summary>
    ''' <param name="Key">The xml branch path</param>
    ''' <param name="Attribute">The attribute name.</param>
    ''' <param name="Value">The attribute value.</param>
    ''' <param name="oNode">The xml branch node.</param>
    ''' <returns>The attribute</returns>
    Public Function WriteAttribute(ByVal Key As String, ByVal Attribute As String, ByVal Value As String, Optional ByRef oNode As XmlNode = Nothing) As XmlAttribute
        Key = Key.Replace(" ", "")
        oNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        If oNode Is Nothing Then
            oNode = CreateXmlPath(Key)
        End If
        If Not oNode Is Nothing Then
            Dim oXmlAttribute As XmlAttribute = oXml.CreateAttribute(Attribute)
            oXmlAttribute.Value = Value
            ' Appending an attribute with a name that already exists replaces the old one, so this
            ' both creates and updates.
            oNode.Attributes.Append(oXmlAttribute)
            SaveMe()
            Return oXmlAttribute
        End If
        Return Nothing
    End Function
    Public Function WriteAttribute(ByVal Key As String, ByVal Attribute As String, ByVal Value As Double, Optional ByRef oNode As XmlNode = Nothing) As XmlAttribute
        ' Uses the current culture, then forces a dot, so 1.5 written under a comma-decimal locale
        ' is stored as "1.5".
        Return WriteAttribute(Key, Attribute, Value.ToString.Replace(",", "."), oNode)
    End Function
#End Region

#Region "Write CDATA"
    ''' <summary>
    '''   Writes the value "value" in the xml branch "key" at CDATA format.
    ''' </summary>
    ''' <param name="Key">The xml branch path.</param>
    ''' <param name="Value">The value to write.</param>
    ''' <returns>The xml branch node.</returns>
    Public Function WriteCDATA(ByVal Key As String, ByVal Value As String) As XmlNode
        Key = Key.Replace(" ", "")
        Dim XmlNode As XmlNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        If XmlNode Is Nothing Then
            XmlNode = CreateXmlPath(Key)
        End If
        If Value IsNot Nothing Then
            Dim NewCdate As XmlCDataSection = oXml.CreateCDataSection(Value)
            ' A new CDATA section is appended on every call, so repeated writes add sections;
            ' WriteNodeCDATA instead reuses the first existing one.
            XmlNode.AppendChild(NewCdate)
        End If
        ' A Nothing value still creates the branch and saves.
        SaveMe()
        Return XmlNode
    End Function
    ''' <summary>
    '''    Writes the value "value" in the xml branch "key" at CDATA format
    ''' </summary>
    ''' <param name="oNode">The xml branch where the value will be writed.</param>
    ''' <param name="Value">The value to write.</param>
    ''' <returns>The CDATA Xml section.</returns>
    Public Function WriteNodeCDATA(ByVal oNode As XmlNode, ByVal Value As String) As XmlCDataSection
        Dim oCData As XmlCDataSection = Nothing
        Dim oXnode As XmlNode
        If oNode.HasChildNodes Then
            ' Only the first CDATA child is updated; any later ones are left as they are.
            For Each oXnode In oNode.ChildNodes
                If oXnode.NodeType = XmlNodeType.CDATA Then
                    oCData = CType(oXnode, XmlCDataSection)
                    Exit For
                End If
            Next
        End If
        If oCData Is Nothing Then
            oCData = oXml.CreateCDataSection(Value)
            oNode.AppendChild(oCData)
        Else
            oCData.InnerText = Value
        End If
        SaveMe()
        Return oCData
    End Function
#End Region

#Region "Write"
    ''' <summary>
    '''   Writes the value "value" in the xml branch "key".
    ''' </summary>
    ''' <param name="Key">The xml branch path.</param>
    ''' <param name="Value">The text to write</param>
    ''' <returns>The xml branch node.</returns>
    Public Function Write(ByVal Key As String, ByVal Value As String) As XmlNode
        Key = Key.Replace(" ", "")
        Dim XmlNode As XmlNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Key)
        ' Missing branches are created, so Write never returns Nothing for a valid path.
        If XmlNode Is Nothing Then XmlNode = CreateXmlPath(Key)
        If Value IsNot Nothing Then
            XmlNode.InnerText = Value

        End If

        SaveMe()
        Return XmlNode
    End Function
    ''' <summary>
    '''   Writes the value "value" in the xml branch "key".
    ''' </summary>
    ''' <param name="Key">The xml branch path.</param>
    ''' <param name="Value">The date value</param>
    ''' <returns>The xml branch node.</returns>
    Public Function Write(ByVal Key As String, ByVal Value As DateTime) As XmlNode
        ' Only the date part is stored, for example "2020-03-07"; the time of day is dropped.
        Return Write(Key, XmlConvert.ToString(Value, "yyyy-MM-dd"))
    End Function
    Public Function Write(ByVal Key As String, ByVal Value As Double) As XmlNode
        ' A fixed culture keeps a dot as the decimal separator whatever the machine locale is, so
        ' the file reads back the same everywhere.
        Return Write(Key, Value.ToString(New Globalization.CultureInfo("en-us")))
    End Function
    Public Function Write(ByVal Key As String, ByVal Value As Integer) As XmlNode
        Return Write(Key, Value.ToString(New Globalization.CultureInfo("en-us")))
    End Function
#End Region

#Region "CreateXmlPath"
    ''' <summary>
    '''   Creates an xml branch
    ''' </summary>
    ''' <param name="sPath">The value "\" or "/" will be search in this string to create the root, branches and subbranches.</param>
    ''' <returns>The xml branch node.</returns>
    Public Function CreateXmlPath(ByVal sPath As String) As XmlNode
        sPath = sPath.Replace(" ", "")
        ' Both separators are accepted; "\A\B/C" becomes "A/B/C" before it is split.
        sPath = sPath.Replace("\", "/")
        If sPath.StartsWith("/") Then
            sPath = sPath.Substring(1)
        End If
        Dim Tpath() As String = sPath.Split(Convert.ToChar("/"))
        Dim sCurPath As String = ""
        Dim sLastPath As String = ""
        Dim oCurNode As XmlNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName)
        Dim oNewCurNode As XmlNode = Nothing
        For i As Integer = 0 To Tpath.Length - 1
            sCurPath = sCurPath & "/" & Tpath(i)
            ' Each prefix is looked up in turn, for example /Config/A, then /Config/A/B, then
            ' /Config/A/B/C; only the missing levels are created.
            oCurNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & sCurPath)
            If oCurNode Is Nothing Then
                oNewCurNode = oXml.CreateElement(Tpath(i))
                ' On the first pass sLastPath is still "", so the new element is appended directly
                ' under the root.
                oCurNode = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & sLastPath).AppendChild(oNewCurNode)
            End If
            sLastPath = sCurPath
        Next
        ' Returns the deepest node of the path, whether it already existed or was just created.
        Return oCurNode
    End Function
#End Region

#End Region

#Region "Methods - Read"
    ''' <summary>
    '''   Gets the attributes of the specified xml branch
    ''' </summary>
    ''' <param name="Value">The xml branch path.</param>
    ''' <returns>The attributes of the specified xml branch (KeyValuePair(Of String, String).</returns>
    Public Function GetAttributeList(ByVal Value As String) As Dictionary(Of String, String)
        Dim attributeList As New Dictionary(Of String, String)
        Try
            ' A missing branch throws here and the Catch returns Nothing, not an empty dictionary.
            Dim myAttributeCount As Integer = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Value).Attributes.Count
            For i As Integer = 0 To myAttributeCount - 1
                Dim attribute As String = oXml.DocumentElement.SelectSingleNode("/" & oXmlRootNodeName & "/" & Value).Attributes.Item(i).Name
                attributeList.Add(attribute, ReadAttribute(Value, attribute))
            Next

            Return attributeList
        Catch e As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "WriteNodeAttribute"
    ''' <summary>
    '''   Creates an xml branch attribute.
    '''   At this overload of the function WriteAttribute you must create
    '''   manually the xml branch.
    ''' </summary>
    ''' <param name="oNode">The xml branch node.</param>
    ''' <param name="Attribute">The attribute name.</param>
    ''' <param name="Value">The attribute value.</param>
    ''' <returns>The attribute(XmlAttribute).</returns>
    Public Function WriteNodeAttribute(ByVal oNode As XmlNode, ByVal Attribute As String, ByVal Value As String) As XmlAttribute
        ' This overload never saves; the caller must call Save, or rely on a later autosaving
        ' write.
        Dim oXmlAttribute As XmlAttribute = oXml.CreateAttribute(Attribute)
        oXmlAttribute.Value = Value
        oNode.Attributes.Append(oXmlAttribute)
        Return oXmlAttribute
    End Function
    Public Function WriteNodeAttribute(ByVal oNode As XmlNode, ByVal Attribute As String, ByVal Value As Double) As XmlAttribute
        Return WriteNodeAttribute(oNode, Attribute, Value.ToString.Replace(",", "."))
    End Function

#End Region


End Class
