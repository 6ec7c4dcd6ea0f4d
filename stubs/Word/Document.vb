' Stand-in for Microsoft Word (Microsoft.Office.Interop.Word), which can't be had here: a document
' is the ODT file that soffice made of it, its text and metadata edited as XML and saved as ODT.

''' <summary>An open document, or with New a blank one that holds no file.</summary>
Public Class Document
    Private Const TextNs As String = "urn:oasis:names:tc:opendocument:xmlns:text:1.0"
    Private ReadOnly word As Application
    Private ReadOnly odt As String
    Friend ReadOnly Content As New XmlDocument With {.PreserveWhitespace = True}
    Friend ReadOnly Meta As New XmlDocument With {.PreserveWhitespace = True}
    Friend ReadOnly Names As New XmlNamespaceManager(New NameTable)
    Public ReadOnly Property TablesOfContents As New TablesOfContents(Me)
    Public ReadOnly Property ActiveWindow As New Window
    Public ReadOnly Property BuiltInDocumentProperties As Object = New DocumentProperties(Me)

    Public Sub New()
    End Sub

    Friend Sub New(word As Application, odt As String)
        Me.word = word
        Me.odt = odt
        Names.AddNamespace("text", TextNs)
        Names.AddNamespace("office", "urn:oasis:names:tc:opendocument:xmlns:office:1.0")
        Names.AddNamespace("meta", "urn:oasis:names:tc:opendocument:xmlns:meta:1.0")
        Names.AddNamespace("dc", "http://purl.org/dc/elements/1.1/")
        Using zip As ZipFile = ZipFile.Read(odt)
            Content.Load(zip("content.xml").OpenReader())
            Meta.Load(zip("meta.xml").OpenReader())
        End Using
    End Sub

    Public Sub Activate()
        If word IsNot Nothing Then word.Active = Me
    End Sub

    ''' <summary>The whole body of the document.</summary>
    Public Function Range() As Range
        Dim body As XmlNode = Content.SelectSingleNode("//office:text", Names)
        Return New Range(body, body.FirstChild, Nothing)
    End Function

    Public Sub Close()
        If word Is Nothing OrElse Not word.Documents.Items.Remove(Me) Then Return
        If word.Active Is Me Then word.Active = If(word.Documents.Count > 0, word.Documents.Items(0), Nothing)
        Directory.Delete(Path.GetDirectoryName(odt), True)
    End Sub

    Public Sub SaveAs2(FileName As Object, Optional FileFormat As Object = Nothing, Optional SaveFormsData As Object = Nothing)
        ' Word's SaveAs2 saves in Word's default format when FileFormat is left out and accepts
        ' many other formats, while this stub throws NotSupportedException for anything but
        ' wdFormatOpenDocumentText and ignores SaveFormsData.
        If FileFormat Is Nothing OrElse CInt(FileFormat) <> WdSaveFormat.wdFormatOpenDocumentText Then Throw New NotSupportedException("Only ODT is written.")
        Dim target As String = CStr(FileName)
        File.Copy(odt, target, True)
        Using zip As ZipFile = ZipFile.Read(target)
            zip.UpdateEntry("content.xml", Content.OuterXml, New Text.UTF8Encoding(False))
            zip.UpdateEntry("meta.xml", Meta.OuterXml, New Text.UTF8Encoding(False))
            zip.Save()
        End Using
    End Sub

    ''' <summary>
    ''' The text is read as Word has it, each paragraph ending in a paragraph mark (Chr(13)). Only the
    ''' part of a match that its replacement changes is written, so the spans around it stay.
    ''' </summary>
    Friend Function Replace(pattern As Regex, replaceText As String, how As WdReplace) As Boolean
        Dim nodes As New List(Of XmlNode), starts As New List(Of Integer), text As New Text.StringBuilder
        For Each paragraph As XmlNode In Content.SelectNodes("//text:p | //text:h", Names)
            Collect(paragraph, nodes, starts, text)
            text.Append(vbCr)
        Next
        Dim found As MatchCollection = pattern.Matches(text.ToString())
        Dim last As Integer = If(how = WdReplace.wdReplaceAll, found.Count, Math.Min(found.Count, 1)) - 1
        If how = WdReplace.wdReplaceNone Then last = -1
        For i As Integer = last To 0 Step -1
            Dim match As Match = found(i), result As String = match.Result(replaceText)
            Dim head As Integer = 0, tail As Integer = 0
            Do While head < match.Length AndAlso head < result.Length AndAlso match.Value(head) = result(head)
                head += 1
            Loop
            Do While tail < match.Length - head AndAlso tail < result.Length - head AndAlso match.Value(match.Length - 1 - tail) = result(result.Length - 1 - tail)
                tail += 1
            Loop
            Write(nodes, starts, match.Index + head, match.Length - head - tail, result.Substring(head, result.Length - head - tail))
        Next
        Return found.Count > 0
    End Function

    Private Shared Sub Collect(parent As XmlNode, nodes As List(Of XmlNode), starts As List(Of Integer), text As Text.StringBuilder)
        For Each child As XmlNode In parent.ChildNodes
            If child.NodeType = XmlNodeType.Text OrElse child.NodeType = XmlNodeType.Whitespace OrElse child.NodeType = XmlNodeType.SignificantWhitespace Then
                nodes.Add(child)
                starts.Add(text.Length)
                text.Append(child.Value)
            ElseIf child.NodeType = XmlNodeType.Element AndAlso Not (child.NamespaceURI = TextNs AndAlso (child.LocalName = "p" OrElse child.LocalName = "h")) Then
                Collect(child, nodes, starts, text)
            End If
        Next
    End Sub

    ''' <summary>Puts value in place of length characters from start; paragraph marks are never removed.</summary>
    Private Shared Sub Write(nodes As List(Of XmlNode), starts As List(Of Integer), start As Integer, length As Integer, value As String)
        For k As Integer = 0 To nodes.Count - 1
            Dim node As XmlNode = nodes(k), offset As Integer = start - starts(k)
            If offset < 0 OrElse offset > node.Value.Length OrElse (offset = node.Value.Length AndAlso length > 0) Then Continue For
            Dim cut As Integer = Math.Min(length, node.Value.Length - offset)
            node.Value = node.Value.Substring(0, offset) & value & node.Value.Substring(offset + cut)
            value = ""
            length -= cut
            start += cut
            If length = 0 Then Exit For
        Next
    End Sub
End Class

''' <summary>A place in the body, between two of its top-level parts; Nothing stands for the end.</summary>
Public Class Range
    Friend ReadOnly Body As XmlNode
    Friend Start As XmlNode
    Friend [End] As XmlNode

    Friend Sub New(body As XmlNode, start As XmlNode, [end] As XmlNode)
        Me.Body = body
        Me.Start = start
        Me.End = [end]
    End Sub

    Public Sub Collapse(Optional Direction As Object = Nothing)
        If Direction IsNot Nothing AndAlso CInt(Direction) = WdCollapseDirection.wdCollapseEnd Then Start = [End] Else [End] = Start
    End Sub
End Class

Public Class Window
    Public Property WindowState As WdWindowState

    ''' <summary>
    ''' An empty body: Word's Window.SetFocus moves the keyboard focus to the document window, and
    ''' this stub does nothing.
    ''' </summary>
    Public Sub SetFocus()
    End Sub
End Class

''' <summary>Author, Title and Last author, kept in the ODT's meta.xml.</summary>
Public Class DocumentProperties
    Private ReadOnly doc As Document

    Friend Sub New(doc As Document)
        Me.doc = doc
    End Sub

    Default Public ReadOnly Property Item(Index As Object) As DocumentProperty
        Get
            Select Case CStr(Index)
                Case "Author" : Return New DocumentProperty(doc, "meta", "initial-creator")
                Case "Title" : Return New DocumentProperty(doc, "dc", "title")
                Case "Last author" : Return New DocumentProperty(doc, "dc", "creator")
            End Select
            ' Word's collection also has Subject, Keywords, Comments and its other built-in
            ' properties, but here any name other than these three throws ArgumentException.
            Throw New ArgumentException("No built-in property " & CStr(Index))
        End Get
    End Property
End Class

Public Class DocumentProperty
    Private ReadOnly doc As Document, prefix As String, name As String

    Friend Sub New(doc As Document, prefix As String, name As String)
        Me.doc = doc
        Me.prefix = prefix
        Me.name = name
    End Sub

    Public Property Value As Object
        Get
            Dim node As XmlNode = doc.Meta.SelectSingleNode("//office:meta/" & prefix & ":" & name, doc.Names)
            Return If(node Is Nothing, "", node.InnerText)
        End Get
        Set(value As Object)
            Dim node As XmlNode = doc.Meta.SelectSingleNode("//office:meta/" & prefix & ":" & name, doc.Names)
            If node Is Nothing Then node = doc.Meta.SelectSingleNode("//office:meta", doc.Names).AppendChild(doc.Meta.CreateElement(prefix, name, doc.Names.LookupNamespace(prefix)))
            node.InnerText = CStr(value)
        End Set
    End Property
End Class
