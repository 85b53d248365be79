' Stand-in for the commercial FirmaSAT library (it needs a Windows DLL): only the members that
' Edicom calls. MakePipeStringFromXml is a plain stand-in for SAT's original-string transform,
' which no served package does: it joins every element's attribute values in document order.

Namespace FirmaSAT
    Public Class Sat
        ''' <summary>
        ''' The value of the attribute on the first element whose name as written, prefix included,
        ''' is elementName; "" when the file, the element or the attribute is missing.
        ''' </summary>
        Public Shared Function GetXmlAttribute(ByVal xmlFile As String, ByVal attributeName As String, ByVal elementName As String) As String
            Try
                For Each elemento As System.Xml.XmlElement In Cargar(xmlFile).GetElementsByTagName(elementName)
                    Return elemento.GetAttribute(attributeName)
                Next
            Catch ex As Exception
            End Try
            Return ""
        End Function

        ''' <summary>
        ''' "||", the attribute values of every element in document order joined by "|", then "||".
        ''' Namespace declarations are not counted.
        ''' </summary>
        Public Shared Function MakePipeStringFromXml(ByVal xmlFile As String) As String
            Dim valores As New System.Collections.Generic.List(Of String)
            For Each elemento As System.Xml.XmlElement In Cargar(xmlFile).GetElementsByTagName("*")
                For Each atributo As System.Xml.XmlAttribute In elemento.Attributes
                    If atributo.NamespaceURI <> "http://www.w3.org/2000/xmlns/" Then valores.Add(atributo.Value)
                Next
            Next
            Return "||" & String.Join("|", valores) & "||"
        End Function

        Private Shared Function Cargar(ByVal xmlFile As String) As System.Xml.XmlDocument
            Dim documento As New System.Xml.XmlDocument
            Using archivo = System.IO.File.OpenRead(xmlFile)
                documento.Load(archivo)
            End Using
            Return documento
        End Function
    End Class
End Namespace
