' Stand-in for Microsoft Word (Microsoft.Office.Interop.Word), which can't be had here. It has no
' window of its own: the documents are opened, changed and saved through LibreOffice and their ODT
' files, and only the members that EbookTool calls are here.

''' <summary>Word itself: reports Word 2016's version and keeps the open documents.</summary>
Public Class Application
    Public ReadOnly Property Version As String = "16.0"
    Public ReadOnly Property Documents As Documents
    Public ReadOnly Property Selection As Selection
    Public Property WindowState As WdWindowState
    Public Property Visible As Boolean
    Friend Active As Document

    Public Sub New()
        Documents = New Documents(Me)
        Selection = New Selection(Me)
    End Sub

    Public ReadOnly Property ActiveDocument As Document
        Get
            If Active Is Nothing Then Throw New InvalidOperationException("No document is open.")
            Return Active
        End Get
    End Property

    Public Sub Quit()
        Do While Documents.Count > 0
            Documents.Items(0).Close()
        Loop
    End Sub
End Class

''' <summary>The open documents. Open converts the file with soffice into a folder of its own.</summary>
Public Class Documents
    Private ReadOnly word As Application
    Friend ReadOnly Items As New List(Of Document)

    Friend Sub New(word As Application)
        Me.word = word
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    Public Function Open(FileName As Object, Optional ConfirmConversions As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                         Optional AddToRecentFiles As Object = Nothing, Optional PasswordDocument As Object = Nothing,
                         Optional PasswordTemplate As Object = Nothing, Optional Revert As Object = Nothing,
                         Optional WritePasswordDocument As Object = Nothing, Optional WritePasswordTemplate As Object = Nothing,
                         Optional Format As Object = Nothing, Optional Encoding As Object = Nothing, Optional Visible As Object = Nothing,
                         Optional OpenAndRepair As Object = Nothing, Optional DocumentDirection As Object = Nothing,
                         Optional NoEncodingDialog As Object = Nothing) As Document
        Dim source As String = CStr(FileName).Replace("\"c, Path.DirectorySeparatorChar)
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim info As New ProcessStartInfo("soffice", "--headless --convert-to odt --outdir """ & folder & """ """ & source & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using office As Process = Process.Start(info)
            office.StandardOutput.ReadToEnd()
            office.WaitForExit()
        End Using
        Dim odt As String = Path.Combine(folder, Path.GetFileNameWithoutExtension(source) & ".odt")
        If Not File.Exists(odt) Then
            Directory.Delete(folder, True)
            Throw New IOException("Word could not open " & source)
        End If
        Dim doc As New Document(word, odt)
        Items.Add(doc)
        word.Active = doc
        Return doc
    End Function
End Class

Public Class Selection
    Public ReadOnly Property Find As Find

    Friend Sub New(word As Application)
        Find = New Find(word)
    End Sub
End Class

''' <summary>Find and replace in the active document's text, paragraphs ending in a paragraph mark as in Word.</summary>
Public Class Find
    Private ReadOnly word As Application
    Public ReadOnly Property Replacement As New Replacement

    Friend Sub New(word As Application)
        Me.word = word
    End Sub

    Public Sub ClearFormatting()
    End Sub

    ''' <summary>
    ''' With MatchWildcards the text is read in Word's wildcard syntax as far as EbookTool uses it:
    ''' groups ( ), [!...] for none of these, and \1 \2 in ReplaceWith for the groups.
    ''' </summary>
    Public Function Execute(Optional FindText As Object = Nothing, Optional MatchWildcards As Object = Nothing,
                            Optional ReplaceWith As Object = Nothing, Optional Replace As Object = Nothing) As Boolean
        Dim wildcards As Boolean = MatchWildcards IsNot Nothing AndAlso CBool(MatchWildcards)
        Dim pattern As String = If(wildcards, CStr(FindText).Replace("[!", "[^"), Regex.Escape(CStr(FindText)))
        Dim replaceText As String = If(ReplaceWith Is Nothing, "", CStr(ReplaceWith).Replace("$", "$$"))
        If wildcards Then replaceText = Regex.Replace(replaceText, "\\([1-9])", "$${$1}")
        Dim how As WdReplace = If(Replace Is Nothing, WdReplace.wdReplaceNone, CType(Replace, WdReplace))
        Return word.ActiveDocument.Replace(New Regex(pattern), replaceText, how)
    End Function
End Class

Public Class Replacement
    Public Sub ClearFormatting()
    End Sub
End Class
