' Writes and reads objects of type T as XML files through one XmlSerializer built per instance;
' the VAT exporter uses it to write its Sections object.
Imports MELREMEX.Coms.funcs
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization


Public Class FTXmlSerializer(Of T)

    Public serializer As XmlSerializer

    Public Sub New()
        Me.serializer = New XmlSerializer(GetType(T))
    End Sub

    ''' <summary>
    ''' Any existing file is truncated. Output is indented UTF-8 with a Sections DOCTYPE pointing to
    ''' a relative DTD path, and the empty namespace mapping keeps the default xsi and xsd
    ''' declarations off the root.
    ''' </summary>
    Public Sub SaveObjectToFile(ByVal path As String, ByVal obj As T)
        If Not IO.File.Exists(path) Then IO.File.Create(path).Close()
        Using FileStream As IO.FileStream = New IO.FileStream(path, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None, &H2000)
            Using xmlwriter As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter(FileStream, Encoding.UTF8)
                xmlwriter.Formatting = System.Xml.Formatting.Indented
                xmlwriter.WriteDocType("Sections", Nothing, "..\..\InterfaceTemplates\Schema.dtd", Nothing)
                Dim ns As XmlSerializerNamespaces = New XmlSerializerNamespaces()
                ns.Add("", "")
                serializer.Serialize(xmlwriter, obj, ns)
            End Using
        End Using

    End Sub

    Public Function GetObjectFromFile(ByVal path As String) As T
        Using FileStream As IO.FileStream = New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, &H2000)
            Return CType(serializer.Deserialize(FileStream), T)
        End Using
    End Function

    Public Const ENC_STYLE As String = "utf-8"

End Class
