' Produces HTML text by running an XSLT stylesheet, supplied as a string, over an XML document.
' Each CreateHtmlFromXML overload loads the XML and stylesheet into XmlDocuments with whitespace
' kept, compiles the stylesheet, and hands both to ApplyStylesheet. ApplyStylesheet renders the
' result through an in-memory UTF-8 buffer. The StreamReader overload reports its own failures and
' returns Nothing. The XmlReader overload lets loading and compile errors reach the caller.
Imports System.Text
Imports System.IO
Imports System.Xml
Imports System.Xml.Xsl
Imports System.Xml.XPath
Module basTransform
    Public Function CreateHtmlFromXML(ByVal XmlFile As StreamReader, ByVal XslString As String) As String
        Try
            Dim xslDocument As XmlDocument
            ' Load the XML Document
            Dim xmlFileReader As New XmlTextReader(XmlFile)
            ' With no resolver, external DTDs and entities referenced by the XML are not fetched.
            xmlFileReader.XmlResolver = Nothing

            Dim xmlDoc As XmlDocument = New XmlDocument()
            ' Whitespace-only text nodes are kept, so the stylesheet sees the source layout.
            xmlDoc.PreserveWhitespace = True
            xmlDoc.Load(xmlFileReader)


            ' Load the XSLT Stylesheet
            Dim xslReader As New XmlTextReader(New StringReader(XslString))
            xslReader.XmlResolver = Nothing

            ' load the style sheet
            xslDocument = New XmlDocument()
            xslDocument.PreserveWhitespace = True
            xslDocument.Load(xslReader)

            'init the XslCompiledTransform object with the stylesheet
            Dim xslCompiler = New XslCompiledTransform()
            ' Compilation happens here, so a malformed stylesheet throws before any transform
            ' runs.
            xslCompiler.Load(xslDocument)

            'apply transformation and write output
            CreateHtmlFromXML = ApplyStylesheet(xmlDoc, xslCompiler)
            Exit Function
        Catch ex As Exception
            'handle errors
            CreateHtmlFromXML = Nothing
            ' Errors from loading, compiling or transforming are reported through DisplayError
            ' rather than thrown.
            DisplayError(ex, "", "")
        End Try
    End Function
    ''' <summary>
    ''' The caller's reader settings decide how the source XML is resolved. Unlike the StreamReader
    ''' overload, exceptions here are not caught.
    ''' </summary>
    Public Function CreateHtmlFromXML(ByVal XmlFile As XmlReader, ByVal XslString As String) As String
        Dim xslDocument As XmlDocument
        ' Load the XML Document

        Dim xmlDoc As XmlDocument = New XmlDocument()
        xmlDoc.PreserveWhitespace = True
        xmlDoc.Load(XmlFile)


        ' Load the XSLT Stylesheet
        Dim xslReader As New XmlTextReader(New StringReader(XslString))
        xslReader.XmlResolver = Nothing

        ' load the style sheet
        xslDocument = New XmlDocument()
        xslDocument.PreserveWhitespace = True
        xslDocument.Load(xslReader)

        'init the XslCompiledTransform object with the stylesheet
        Dim xslCompiler = New XslCompiledTransform()
        xslCompiler.Load(xslDocument)

        'apply transformation and write output
        CreateHtmlFromXML = ApplyStylesheet(xmlDoc, xslCompiler)
        Exit Function
    End Function
    Public Function ApplyStylesheet(ByVal Document As XmlDocument, ByVal Stylesheet As XslCompiledTransform) As String
        Try
            Dim ms As New IO.MemoryStream()
            Dim writer As XmlTextWriter = New XmlTextWriter(ms, Encoding.UTF8)
            Stylesheet.Transform(Document, writer)
            ms.Position = 0
            ' The buffer is sized from the stream length, and the whole written output is copied
            ' back after rewinding.
            Dim data As Byte() = New Byte(ms.Length - 1) {}
            ms.Read(data, 0, Convert.ToInt32(ms.Length))
            ms.Close()
            ms.Dispose()

            ' Wherever the output contains the escaped text "&lt;br/&gt;", it becomes a real <br/>
            ' tag, giving a line break in the HTML.
            ApplyStylesheet = Encoding.UTF8.GetString(data).Replace("&lt;br/&gt;", "<br/>")

        Catch ex As Exception
            DisplayError(ex, "", "")
            ApplyStylesheet = Nothing
        End Try
    End Function

    Public Function FixEntityReference(ByVal Text As String) As String
        ' The ampersand must be replaced first. Otherwise the "&" in entities added later would be
        ' escaped again. For example, "<" would end up as "&amp;lt;". In order, "a<b & 'c'"
        ' becomes "a&lt;b &amp; &apos;c&apos;".
        Text = Text.Replace("&", "&amp;")
        Text = Text.Replace("'", "&apos;")
        Text = Text.Replace("""", "&quot;")
        Text = Text.Replace("<", "&lt;")
        Text = Text.Replace(">", "&gt;")
        Return Text
    End Function


End Module
