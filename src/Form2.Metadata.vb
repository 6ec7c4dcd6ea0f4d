' Edits the metadata of an EPUB stored beside the file named in Label3, and drives external
' converters. nactiopf fills RichTextBox2–9 from an OPF file, and zapisopf takes the OPF out of
' the EPUB. It passes that OPF to zapisopf1, which rebuilds the metadata block from the same text
' boxes, and then writes the result back into the archive. uprav opens a converted tmp file in an
' external program or in Word, and Fontuvozov copies an edited stylesheet back into the EPUB.
' Every EPUB edit uses the shared temp folder tmp0110301, which is deleted once the edit is done.
Imports System.IO
Imports System.Threading

Imports Ionic.Zip


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Public wa As Microsoft.Office.Interop.Word.Application

    ''' <summary>
    ''' Reads the OPF line by line, so a field is recognised only when its element starts and ends
    ''' on one line. Authors and subjects are joined with ", ", and XML entities are decoded.
    ''' </summary>
    Private Sub nactiopf()

        Dim reader As StreamReader
        ' The file comes from OpenFileDialog5, so that dialog must already have returned a file
        ' name before this runs.
        reader = New StreamReader(OpenFileDialog5.FileName)

        Try
            Dim s As String
            Dim sindex As Integer
            ' All eight boxes are cleared first, because authors and subjects are appended below
            ' and would otherwise pile up on top of the previous book.
            RichTextBox2.Text = ""
            RichTextBox3.Text = ""
            RichTextBox4.Text = ""
            RichTextBox5.Text = ""
            RichTextBox6.Text = ""
            RichTextBox7.Text = ""
            RichTextBox8.Text = ""
            RichTextBox9.Text = ""

            While reader.Peek >= 0

                ' Entities are decoded before any tag is matched, so the text boxes show plain
                ' characters, and the escaping in zapisopf1 is undone when the file is read back.
                s = Net.WebUtility.HtmlDecode(reader.ReadLine())

                ' Each block below removes only its own tags from s, and the blocks look for
                ' different tags, so one line normally fills just one box.
                If s.Contains("<dc:title>") Then
                    s = s.Replace("<dc:title>", Nothing)
                    s = s.Replace("</dc:title>", Nothing)
                    RichTextBox2.Text = s.Trim
                End If

                If s.Contains("file-as") And s.Contains("<dc:creator") Then
                    s = s.Replace("</dc:creator>", Nothing)
                    ' For `<dc:creator opf:file-as="Doe, Jan" opf:role="aut">Jan Doe`, IndexOf
                    ' finds the first ">" as a 0-based index. Mid is 1-based, so sindex + 2 is the
                    ' first character after it, and "Jan Doe" is kept.
                    sindex = s.IndexOf(">")
                    s = Mid(s, sindex + 2)
                    ' A ", " separator goes in only when the box already holds a name, so the list
                    ' never starts with a comma.
                    If RichTextBox3.Text <> "" Then RichTextBox3.Text = RichTextBox3.Text & ", "
                    RichTextBox3.Text = RichTextBox3.Text & s.Trim
                End If

                If s.Contains("<dc:creator") Then
                    s = s.Replace("<dc:creator>", Nothing)
                    s = s.Replace("</dc:creator>", Nothing)
                    sindex = s.IndexOf("aut" & Chr(34) & ">")
                    ' This skips `aut">`, so for `opf:role="aut">Jan` the text after it is kept; a
                    ' creator without that role, as zapisopf1 writes it, is kept whole.
                    If sindex > 0 Then s = Mid(s, sindex + 6)
                    If RichTextBox3.Text <> "" Then RichTextBox3.Text = RichTextBox3.Text & ", "
                    RichTextBox3.Text = RichTextBox3.Text & s.Trim
                End If

                If s.Contains("<dc:subject>") Then
                    s = s.Replace("<dc:subject>", Nothing)
                    s = s.Replace("</dc:subject>", Nothing)
                    If RichTextBox4.Text <> "" Then RichTextBox4.Text = RichTextBox4.Text & ", "
                    RichTextBox4.Text = RichTextBox4.Text & s.Trim
                End If

                If s.Contains("<dc:identifier opf:scheme=" & Chr(34) & "ISBN" & Chr(34) & ">") Then
                    s = s.Replace("<dc:identifier opf:scheme=" & Chr(34) & "ISBN" & Chr(34) & ">", Nothing)
                    s = s.Replace("</dc:identifier>", Nothing)
                    RichTextBox5.Text = s.Trim
                End If

                If s.Contains("<dc:publisher>") Then
                    s = s.Replace("<dc:publisher>", Nothing)
                    s = s.Replace("</dc:publisher>", Nothing)
                    RichTextBox8.Text = s.Trim
                End If

                If s.Contains("<dc:description>") Then
                    s = s.Replace("<dc:description>", Nothing)
                    s = s.Replace("</dc:description>", Nothing)
                    RichTextBox9.Text = s.Trim
                End If

                ' Matches `<meta content="3" name="calibre:series_index"/>`. The prefix, the
                ' suffix and then every remaining quote are removed, which leaves 3.
                If s.Contains("name=" & Chr(34) & "calibre:series_index" & Chr(34) & "/>") Then
                    s = s.Replace("<meta content=", Nothing)
                    s = s.Replace(" name=" & Chr(34) & "calibre:series_index" & Chr(34) & "/>", Nothing)
                    s = s.Replace(Chr(34), "")
                    RichTextBox7.Text = s.Trim
                End If

                ' The closing `"/>` right after calibre:series keeps this test from matching the
                ' series_index line above.
                If s.Contains("name=" & Chr(34) & "calibre:series" & Chr(34) & "/>") Then
                    s = s.Replace("<meta content=", Nothing)
                    s = s.Replace(" name=" & Chr(34) & "calibre:series" & Chr(34) & "/>", Nothing)
                    s = s.Replace(Chr(34), "")
                    RichTextBox6.Text = s.Trim
                End If

            End While
            ' The reader is closed only on this path, after the last line has been read.
            reader.Close()


            Refresh()

        Catch ex As Exception
            MsgBox("chyba")
        End Try

    End Sub
    Private Sub zapisopf() 'zápis opf

        Dim directory As String = ""
        ' The EPUB is assumed to share the folder and base name of the file in Label3. For
        ' C:\b\x.odt this gives C:\b\x.epub.
        Dim epub As String = System.IO.Path.GetDirectoryName(Label3.Text) & "\" & System.IO.Path.GetFileNameWithoutExtension(Label3.Text) & ".epub"
        Dim smazat As String
        Dim tx As String

        Try
            If System.IO.File.Exists(epub) Then

                'Take the .opf out of the epub
                Using zip1 As ZipFile = ZipFile.Read(epub)
                    Dim e As ZipEntry
                    Dim slozka As String = System.IO.Path.GetTempPath() & "\tmp0110301"
                    For Each e In zip1
                        ' Only the two OPF names that are handled below are extracted. The archive
                        ' keeps its folder paths, so they land in slozka\OEBPS.
                        If e.FileName = "OEBPS/content.opf" Or e.FileName = "OEBPS/book.opf" Then e.Extract(slozka, ExtractExistingFileAction.OverwriteSilently)
                    Next
                    ' book.opf is tried first, and content.opf is used only when no book.opf was
                    ' extracted.
                    directory = slozka & "\OEBPS\book.opf"

                    smazat = System.IO.Path.GetDirectoryName(directory) & "\tmp0110301"


                    Try
                        System.IO.Directory.Delete(smazat, True)
                    Catch ex As Exception
                    End Try

                    If System.IO.File.Exists(directory) Then
                        tx = zapisopf1(directory)
                        ' Nothing from zapisopf1 means the metadata could not be rebuilt. Exit Try
                        ' then skips the rewrite, so the EPUB is left unchanged, and the cleanup
                        ' after the outer Try still runs.
                        If tx Is Nothing Then Exit Try
                        zip1.RemoveEntry("\OEBPS\book.opf")
                        ' The entry is removed before the text is added again, because DotNetZip's
                        ' AddEntry does not accept a name that is already in the archive.
                        zip1.AddEntry("\OEBPS\book.opf", tx, System.Text.Encoding.UTF8)
                        ' Save writes the changed archive back to the EPUB file it was read from.
                        ' The apply icon in PictureBox7 is shown only after that succeeds.
                        zip1.Save()
                        PictureBox7.Image = My.Resources.apply_256
                        Try
                            System.IO.Directory.Delete(smazat, True)
                        Catch ex As Exception
                        End Try

                    Else

                        directory = slozka & "\OEBPS\content.opf"

                        If System.IO.File.Exists(directory) Then
                            tx = zapisopf1(directory)
                            If tx Is Nothing Then Exit Try
                            zip1.RemoveEntry("\OEBPS\content.opf")
                            zip1.AddEntry("\OEBPS\content.opf", tx, System.Text.Encoding.UTF8)
                            zip1.Save()
                            PictureBox7.Image = My.Resources.apply_256

                        End If
                    End If
                End Using

            End If
        Catch ex As Exception
        End Try
        Try
            ' The temp folder is deleted here whatever happened above, so a failed edit does not
            ' leave an extracted OPF behind for the next run.
            smazat = System.IO.Path.GetTempPath() & "\tmp0110301"
            System.IO.Directory.Delete(smazat, True)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds a new metadata block from the form fields, escaped for XML. The language is always
    ''' written as cs.
    ''' </summary>
    Private Function zapisopf1(soubor As String)

        Try

            ' The whole OPF is read as one string, so the metadata block can be found by position
            ' even when it spans many lines.
            Dim txs As String = ""
            txs = System.IO.File.ReadAllText(soubor)
            '*********************************************************************************************
            'remove matadata from txs to tx
            Dim tx As String
            Dim ib As Integer
            Dim ie As Integer
            Dim zbytek As String
            Dim polozka As String
            Dim radek As String = ""
            ' radek holds the new block from its opening tag through the last field, without a
            ' closing tag.
            radek = radek & "<metadata xmlns:dc=" & Chr(34) & "http://purl.org/dc/elements/1.1/" & Chr(34) & " xmlns:opf=" & Chr(34) & "http://www.idpf.org/2007/opf" & Chr(34) & ">" & Environment.NewLine
            radek = radek & "<dc:title>" & Security.SecurityElement.Escape(RichTextBox2.Text) & "</dc:title>" & Environment.NewLine
            ' Every comma in the author list becomes "&amp;" inside a single dc:creator element,
            ' so "A, B" is written as "A&amp; B".
            radek = radek & "<dc:creator>" & Security.SecurityElement.Escape(RichTextBox3.Text).Replace(",", "&amp;") & "</dc:creator>" & Environment.NewLine
            ' A subject list with no comma is written as one element, and a list with commas is
            ' split into one dc:subject element per item.
            If Not RichTextBox4.Text.Contains(",") Then
                radek = radek & "<dc:subject>" & Security.SecurityElement.Escape(RichTextBox4.Text) & "</dc:subject>" & Environment.NewLine
            Else
                zbytek = Security.SecurityElement.Escape(RichTextBox4.Text)
                Try
                    ' For "a, b, c" the loop writes "a", then " b", and finally " c" once no comma
                    ' is left. Items keep the space that followed each comma.
                    Do While Len(zbytek) > 0
                        Dim i As Integer = zbytek.IndexOf(",")
                        If i <> -1 Then
                            polozka = zbytek.Substring(0, i + 1)
                            zbytek = zbytek.Substring(i + 1)
                            polozka = polozka.Substring(0, polozka.Length - 1)
                        Else
                            polozka = zbytek
                        End If
                        radek = radek & "<dc:subject>" & polozka & "</dc:subject>" & Environment.NewLine
                        If Not zbytek.Contains(",") Then
                            radek = radek & "<dc:subject>" & zbytek & "</dc:subject>" & Environment.NewLine
                            Exit Do
                        End If
                    Loop
                Catch ex As Exception
                End Try
            End If
            ' Series metadata is written only when a series name is given. If the index box is
            ' empty, the index defaults to 1.
            If RichTextBox6.Text <> "" Then
                radek = radek & "<meta content=" & Chr(34) & Security.SecurityElement.Escape(RichTextBox6.Text) & Chr(34) & " name=" & Chr(34) & "calibre:series" & Chr(34) & "/>" & Environment.NewLine
                If RichTextBox7.Text <> "" Then
                    radek = radek & "<meta content=" & Chr(34) & Security.SecurityElement.Escape(RichTextBox7.Text) & Chr(34) & " name=" & Chr(34) & "calibre:series_index" & Chr(34) & "/>" & Environment.NewLine
                Else
                    radek = radek & "<meta content=" & Chr(34) & "1" & Chr(34) & " name=" & Chr(34) & "calibre:series_index" & Chr(34) & "/>" & Environment.NewLine
                End If
            End If
            ' There is a space between the tag and the ISBN, which nactiopf removes again with
            ' Trim.
            radek = radek & "<dc:identifier opf:scheme=" & Chr(34) & "ISBN" & Chr(34) & "> " & Security.SecurityElement.Escape(RichTextBox5.Text) & "</dc:identifier>" & Environment.NewLine
            radek = radek & "<dc:publisher>" & Security.SecurityElement.Escape(RichTextBox8.Text) & "</dc:publisher>" & Environment.NewLine
            radek = radek & "<dc:description>" & Security.SecurityElement.Escape(RichTextBox9.Text) & "</dc:description>" & Environment.NewLine
            radek = radek & "<dc:language>cs</dc:language>" & Environment.NewLine
            ' Everything from "<metadata" up to, but not including, "</metadata" is swapped for
            ' radek, so the file's own closing tag closes the new block. If either tag is missing,
            ' Substring throws and the empty Catch returns Nothing, and zapisopf leaves the EPUB.
            ib = txs.IndexOf("<metadata")
            ie = txs.IndexOf("</metadata")
            ' tx is the old block from "<metadata" up to just before "</metadata", including the
            ' attributes of the opening tag.
            tx = txs.Substring(ib, ie - ib)
            'nahrad matadata v txs
            '*********************************************************************************************
            txs = txs.Replace(tx, radek)

            Return txs

        Catch ex As Exception
        End Try

    End Function

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        zapisopf()
    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs)
        Form5.ShowDialog()
    End Sub

    Private Sub CheckBox11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox11.CheckedChanged

    End Sub

    Private Sub uprav()

        ' The stop icon is shown and painted straight away, because the rest of this method blocks
        ' the UI thread until the external editor finishes.
        PictureBox5.Image = My.Resources.stop_256
        PictureBox5.Refresh()
        Refresh()

        If RadioButton20.Checked Then

            Dim ODTwin As New Process


            Dim fname As String
            Dim cesta As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            ' The first line of ofiice.ini under the user's LocalApplicationData\etool folder is
            ' used as the path of the program to run.
            Dim sr As New StreamReader(cesta & "\etool\ofiice.ini")
            fname = sr.ReadLine
            sr.Close()

            Dim startinfo As New ProcessStartInfo
            ' Shell execute is turned off because output can only be redirected without it, and
            ' CreateNoWindow hides the console.
            startinfo.UseShellExecute = False
            startinfo.RedirectStandardOutput = True
            startinfo.RedirectStandardError = True
            startinfo.CreateNoWindow = True
            startinfo.FileName = fname
            startinfo.WorkingDirectory = System.IO.Path.GetDirectoryName(Label3.Text)

            ' The source file is copied to tmp plus its own extension in the same folder,
            ' overwriting any earlier copy. For C:\b\x.odt the copy is C:\b\tmp.odt.
            IO.File.Copy(Label3.Text, System.IO.Path.GetDirectoryName(Label3.Text) & "\tmp" & System.IO.Path.GetExtension(Label3.Text), True)
            ' The program gets the Label4 path as its only argument, quoted so that spaces in the
            ' path are kept.
            startinfo.Arguments = " " & Chr(34) & Label4.Text.Replace("\", System.IO.Path.DirectorySeparatorChar) & Chr(34)

            ODTwin.StartInfo = startinfo
            ODTwin.Start()
            ' Both redirected streams are read asynchronously, so the child never stalls on a full
            ' output pipe while WaitForExit waits.
            ODTwin.BeginOutputReadLine()
            ODTwin.BeginErrorReadLine()
            ' Blocks until the external program exits, its output drained meanwhile.
            ODTwin.WaitForExit()
        End If

        If RadioButton19.Checked Then

            ' This local Word instance hides the class field wa, so the field is not used here.
            Dim wa As Microsoft.Office.Interop.Word.Application
            wa = New Microsoft.Office.Interop.Word.Application
            Dim doc As Microsoft.Office.Interop.Word.Document
            doc = New Microsoft.Office.Interop.Word.Document

            wa.WindowState = Microsoft.Office.Interop.Word.WdWindowState.wdWindowStateMaximize

            Try

                ' Word opens the tmp.odt copy in the Label3 folder, so the Word branch expects
                ' that copy to exist already.
                doc = wa.Documents.Open(System.IO.Path.GetDirectoryName(Label3.Text) & "\" & "tmp.odt", , , , , , , , , , , , , , False)
                doc.Activate()
                wa.Visible = True
                doc.ActiveWindow.WindowState = Microsoft.Office.Interop.Word.WdWindowState.wdWindowStateMaximize
                doc.ActiveWindow.SetFocus()

                ' Word is polled every 10 seconds while IsProcessRunning reports WINWORD. Once the
                ' user has closed every document, the open document is closed and Word is quit,
                ' which ends the process and the loop.
                Do While IsProcessRunning("WINWORD")
                    Thread.Sleep(10000)
                    If wa.Documents.Count < 1 Then

                        doc.Close()
                        wa.Quit()
                    End If

                Loop


            Catch
                ' Any Word error shows the error icon and returns early, so the apply icon and
                ' BringToFront are skipped.
                PictureBox5.Image = My.Resources.agt_softwareD_256
                Return
            End Try

        End If

        ' Reached when neither option is selected or when the selected one has finished. The form
        ' is then brought back in front of the editor.
        PictureBox5.Image = My.Resources.apply_256
        BringToFront()

    End Sub

    ''' <summary>
    ''' wa is late-bound as Object, so these calls are resolved at run time against a Word
    ''' Application.
    ''' </summary>
    Public Sub NahradZZ(co As Object, zaco As Object, wa As Object)

        With wa
            ' Formatting left over from an earlier Find or Replacement is cleared, so only the
            ' text pattern decides the matches.
            .Selection.Find.ClearFormatting()
            .Selection.Find.Replacement.ClearFormatting()
            ' co is a Word wildcard pattern, and zaco may use its groups. Every match in the
            ' current selection is replaced at once.
            .Selection.Find.Execute(FindText:=co, MatchWildcards:=True, ReplaceWith:=zaco, Replace:=Microsoft.Office.Interop.Word.WdReplace.wdReplaceAll)
        End With

    End Sub

    ''' <summary>
    ''' Reads styles1.css from the temp folder, where Form5 has extracted it. Single quotes become
    ''' double quotes, the entry is replaced in the EPUB under the name the pages link to, and then
    ''' the temp folder is deleted and Form5 closed.
    ''' </summary>
    Public Sub Fontuvozov()

        Dim svjm As String
        Dim smazat As String
        Dim txs As String

        ' The EPUB path is built from Label3 in the same way as in zapisopf.
        Dim epub As String = System.IO.Path.GetDirectoryName(Label3.Text) & "\" & System.IO.Path.GetFileNameWithoutExtension(Label3.Text) & ".epub"
        smazat = System.IO.Path.GetTempPath() & "tmp0110301"
        svjm = smazat + "\OEBPS\styles\styles1.css"
        smazat = System.IO.Path.GetDirectoryName(svjm) & "tmp0110301"

        If System.IO.File.Exists(epub) Then
            Using zip1 As ZipFile = ZipFile.Read(epub)
                smazat = System.IO.Path.GetTempPath() & "tmp0110301"
                ' The stylesheet is read from disk, not from the archive, so the edited copy under
                ' the temp folder has to exist, or this throws.
                txs = System.IO.File.ReadAllText(svjm)
                txs = txs.Replace("'", Chr(34))
                ' As in zapisopf, the old entry is removed before AddEntry adds the new text, and
                ' Save then writes the EPUB in place.
                zip1.RemoveEntry("OEBPS/styles/styles1.css")
                zip1.AddEntry("OEBPS/styles/styles1.css", txs, System.Text.Encoding.UTF8)
                zip1.Save()
            End Using
        End If
        Try

            System.IO.Directory.Delete(smazat, True)
            ' Reached only when the delete succeeds, so Form5 stays open if the delete fails.
            Form5.Close()
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' odt runs first, and the steps below run only if the file named in Label4 exists afterwards.
    ''' </summary>
    Private Sub Button16_Click_1(sender As Object, e As EventArgs) Handles Button16.Click

        odt()

        If System.IO.File.Exists(Label4.Text) Then
            prevod()
            mdzs()
            ' The metadata group is enabled only after that conversion, so the editing controls
            ' stay off until a converted file is there.
            GroupBox10.Enabled = True
            PictureBox7.Image = My.Resources.apply_256
        End If

    End Sub

End Class
