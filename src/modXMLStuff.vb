Imports System.Xml

''' <summary>
''' Helpers that write the configuration and turbine XML files.
''' </summary>
Module modXMLStuff

    ''' <summary>
    ''' Adds the XML declaration (e.g. &lt;?xml version="1.0"?&gt;) at the top of the document.
    ''' </summary>
    Public Sub AddXmlDeclaration(xml_document As XmlDocument, version As String, encoding As String, standalone As String)
        xml_document.AppendChild(xml_document.CreateXmlDeclaration(version, encoding, standalone))
    End Sub

    ''' <summary>
    ''' Appends a new line and indent spaces to the parent node, so the saved file is indented.
    ''' </summary>
    Public Sub AddXmlNewLine(xml_document As XmlDocument, parent_node As XmlNode, indent As Integer)
        parent_node.AppendChild(xml_document.CreateWhitespace(vbCrLf & New String(" "c, indent)))
    End Sub

    ''' <summary>
    ''' Creates an element, appends it to the parent node and returns it.
    ''' </summary>
    Public Function AddXmlElement(xml_document As XmlDocument, parent_node As XmlNode, element_name As String) As XmlElement
        Dim new_element As XmlElement = xml_document.CreateElement(element_name)
        parent_node.AppendChild(new_element)
        Return new_element
    End Function

    ''' <summary>
    ''' Adds an attribute with its value to the element.
    ''' </summary>
    Public Sub AddXmlAttribute(xml_document As XmlDocument, element As XmlElement, attribute_name As String, attribute_value As String)
        Dim new_attribute As XmlAttribute = xml_document.CreateAttribute(attribute_name)
        new_attribute.Value = attribute_value
        element.Attributes.Append(new_attribute)
    End Sub

End Module
