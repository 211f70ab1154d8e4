' Stores string and integer preferences in an XML file of Section elements, each holding Key
' elements, with both looked up by their Name attribute. Every public call goes through Load,
' which parses the file or starts an empty Settings root. FindSection and FindKey then locate the
' element, and FindChild creates it only when a save asks for it. Each write saves the whole
' document at once, and nothing but the file name is kept between calls. Another instance with the
' same name, in the same current folder, therefore reads a change on its next call.
Namespace XMLSettings

    ''' <summary>
    ''' Settings kept in the XML file "name.xml" in the current folder, in sections of keys:
    ''' &lt;Settings&gt;&lt;Section Name="BuiltIn"&gt;&lt;Key Name="Word" Value="1"/&gt;&lt;/Section&gt;&lt;/Settings&gt;.
    ''' Each call reads the file afresh, and each change writes it at once.
    ''' </summary>
    Public Class Settings

        Private ReadOnly fileName As String

        Public Sub New(ByVal name As String)
            ' The name is relative, so each load and save resolves it against the current folder
            ' at that moment, and changing Environment.CurrentDirectory moves the file.
            fileName = name & ".xml"
        End Sub

        Public Function GetSettingStr(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
            Dim keyNode As Xml.XmlElement = FindKey(Load(), section, key, False)
            ' A missing section or key gives the default. A key without a Value attribute gives an
            ' empty string, because GetAttribute returns one.
            If keyNode Is Nothing Then Return defaultValue
            Return keyNode.GetAttribute("Value")
        End Function

        Public Sub SaveSettingStr(ByVal section As String, ByVal key As String, ByVal value As String)
            Dim doc As Xml.XmlDocument = Load()
            ' With create set, a missing section and key are both added. An existing key is
            ' overwritten in place, so a key is never stored twice.
            FindKey(doc, section, key, True).SetAttribute("Value", value)
            doc.Save(fileName)
        End Sub

        Public Function GetSettingInt(ByVal section As String, ByVal key As String, ByVal defaultValue As Integer) As Integer
            ' The default travels as a string and back. A stored value that is not an integer
            ' makes CInt throw, so "131137" reads as 131137 but "abc" fails.
            Return CInt(GetSettingStr(section, key, CStr(defaultValue)))
        End Function

        Public Sub SaveSettingInt(ByVal section As String, ByVal key As String, ByVal value As Integer)
            SaveSettingStr(section, key, CStr(value))
        End Sub

        ''' <summary>
        ''' The section's keys in file order: (i, 0) is a key and (i, 1) its value. Nothing when
        ''' the section is missing or empty.
        ''' </summary>
        Public Function GetSettingAll(ByVal section As String) As String(,)
            Dim sectionNode As Xml.XmlElement = FindSection(Load(), section, False)
            If sectionNode Is Nothing OrElse sectionNode.ChildNodes.Count = 0 Then Return Nothing
            Dim all(sectionNode.ChildNodes.Count - 1, 1) As String
            For i As Integer = 0 To sectionNode.ChildNodes.Count - 1
                ' Each child of a section is taken to be a Key element, as FindChild writes them.
                Dim keyNode As Xml.XmlElement = CType(sectionNode.ChildNodes(i), Xml.XmlElement)
                all(i, 0) = keyNode.GetAttribute("Name")
                all(i, 1) = keyNode.GetAttribute("Value")
            Next
            Return all
        End Function

        Public Sub DeleteKey(ByVal section As String, ByVal key As String)
            Dim doc As Xml.XmlDocument = Load()
            Dim keyNode As Xml.XmlElement = FindKey(doc, section, key, False)
            ' Deleting an absent key or section writes nothing. Removing a section's last key
            ' leaves the empty Section element in the file.
            If keyNode Is Nothing Then Return
            keyNode.ParentNode.RemoveChild(keyNode)
            doc.Save(fileName)
        End Sub

        Private Function Load() As Xml.XmlDocument
            Dim doc As New Xml.XmlDocument
            If IO.File.Exists(fileName) Then
                doc.Load(fileName)
            Else
                ' This empty root is written to disk only by the next save.
                doc.AppendChild(doc.CreateElement("Settings"))
            End If
            Return doc
        End Function

        Private Function FindSection(ByVal doc As Xml.XmlDocument, ByVal section As String, ByVal create As Boolean) As Xml.XmlElement
            Return FindChild(doc.DocumentElement, "Section", section, create)
        End Function

        Private Function FindKey(ByVal doc As Xml.XmlDocument, ByVal section As String, ByVal key As String, ByVal create As Boolean) As Xml.XmlElement
            Dim sectionNode As Xml.XmlElement = FindSection(doc, section, create)
            If sectionNode Is Nothing Then Return Nothing
            Return FindChild(sectionNode, "Key", key, create)
        End Function

        Private Function FindChild(ByVal parent As Xml.XmlElement, ByVal kind As String, ByVal name As String, ByVal create As Boolean) As Xml.XmlElement
            For Each child As Xml.XmlElement In parent.GetElementsByTagName(kind)
                ' GetElementsByTagName searches all descendants, so the parent check keeps only
                ' direct children. When names repeat, the first match in document order wins.
                If child.ParentNode Is parent AndAlso child.GetAttribute("Name") = name Then Return child
            Next
            If Not create Then Return Nothing
            Dim added As Xml.XmlElement = parent.OwnerDocument.CreateElement(kind)
            added.SetAttribute("Name", name)
            ' New keys go at the end, so GetSettingAll lists keys in the order they were first
            ' saved.
            parent.AppendChild(added)
            Return added
        End Function

    End Class

End Namespace
