' Turns the document whose path is held in Label3 into an EPUB and fills the metadata boxes from
' it. odt first produces tmp.odt next to the source, either with an external converter whose path
' comes from ofiice.ini or through Word automation, and stores that path in Label4. prevod then
' copies tmp.epub to <source name>.epub, records it in Form1.Label1 and deletes tmp.epub. sigil or
' calibre open that EPUB in an external editor, and mdzs pulls its OPF package file out so
' nactiopf can parse it. Button12 and Button13 run these steps in that order, so each step relies
' on paths left in the labels by the step before it.
Imports System.IO
Imports Ionic.Zip
Imports Microsoft.Office.Interop

Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Produces tmp.odt in the source folder and, on success, sets Label4 to it and enables
    ''' Button5, Button6 and Panel1. RadioButton20 selects the external converter and RadioButton19
    ''' selects Word. If both are unchecked, no conversion happens, but the form still ends with the
    ''' success image.
    ''' </summary>
    Private Sub odt()
        PictureBox5.Image = My.Resources.stop_256
        PictureBox5.Refresh()
        RichTextBox1.Text = ""
        Me.Refresh()

        Dim cesta, text, soub, data As String
        Dim proces As New Process
        Dim pokus As Integer
        cesta = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ' Only the first line of the ini file is used, as the converter's executable path. A
        ' missing file throws here, before any conversion starts.
        soub = File.ReadLines(cesta & "\etool\ofiice.ini").FirstOrDefault

        If RadioButton20.Checked = True Then
            Dim procin As New ProcessStartInfo
            procin.UseShellExecute = False
            procin.RedirectStandardOutput = True
            procin.RedirectStandardError = True
            procin.CreateNoWindow = True
            procin.FileName = soub
            procin.WorkingDirectory = Path.GetDirectoryName(Label3.Text)
            ' The source is first copied to tmp plus its own extension, so the converter's output
            ' is always named tmp.odt, the name checked below, whatever the source was called. An
            ' existing tmp copy is overwritten.
            File.Copy(Label3.Text, Path.GetDirectoryName(Label3.Text) & "\tmp" & Path.GetExtension(Label3.Text), True)
            text = Path.GetDirectoryName(Label3.Text) & "\tmp" & Path.GetExtension(Label3.Text)

            procin.Arguments = "  --headless " & " --convert-to odt " & Chr(34) & text.Replace("\", Path.DirectorySeparatorChar) & Chr(34)

            proces.StartInfo = procin
            RichTextBox1.Text = "Převod ODT"
            proces.Start()
            ' Standard output is read to the end before WaitForExit, and standard error drained in
            ' the background. Waiting first can block once an output pipe fills.
            proces.BeginErrorReadLine()
            data = proces.StandardOutput.ReadToEnd
            RichTextBox1.Text = data & Environment.NewLine & RichTextBox1.Text
            RichTextBox1.Refresh()
            proces.WaitForExit()
            ' Success is judged only by whether tmp.odt exists; the converter's exit code is not
            ' read.
            If File.Exists(Path.GetDirectoryName(Label3.Text) & "\tmp.odt") Then
                Label4.Text = Path.GetDirectoryName(Label3.Text) & "\tmp.odt"
                Button5.Enabled = True
                Button6.Enabled = True
                Panel1.Enabled = True
            Else
                MsgBox("Chyba při převodu; zkontrolujte dokument")

            End If

        End If

        If RadioButton19.Checked = True Then

            Dim aplikace As Word.Application
            Dim dokument As Word.Document
            aplikace = New Word.Application
            dokument = New Word.Document
            aplikace.WindowState = Microsoft.Office.Interop.Word.WdWindowState.wdWindowStateMaximize

            Try
                ' pokus records whether the document opened: 0 lets the edits and the save run, 1
                ' skips them.
                dokument = aplikace.Documents.Open(Label3.Text, NoEncodingDialog:=False)
                dokument.Activate()
                pokus = 0
            Catch ex As Exception
                MsgBox("Problém se spuštěním wordu; zkontrolujte dokument")
                ' Every process named WINWORD is killed, not just the instance created above, so
                ' any other open Word windows close too.
                For Each proc As Process In Process.GetProcessesByName("WINWORD")
                    proc.Kill()
                Next
                pokus = 1
            End Try

            If pokus = 0 Then

                If CheckBox8.Checked = True Then
                    Try
                        Dim vnoreny As Object = dokument.Range

                        ' Collapsing the whole-document range to its end makes the table of
                        ' contents go after the last paragraph. It covers heading levels 1 to 3
                        ' and uses dotted tab leaders. Any failure is ignored and the conversion
                        ' carries on without it.
                        vnoreny.Collapse(Word.WdCollapseDirection.wdCollapseEnd)
                        RichTextBox1.Text = "Vytvoření obsahu" & Environment.NewLine & RichTextBox1.Text
                        dokument.TablesOfContents.Add(Range:=vnoreny, UseHeadingStyles:=True, UpperHeadingLevel:=1, LowerHeadingLevel:=3, RightAlignPageNumbers:=True, IncludePageNumbers:=True, AddedStyles:="", UseHyperlinks:=True, HidePageNumbersInWeb:=True, UseOutlineLevels:=True)
                        dokument.TablesOfContents(1).TabLeader = Word.WdTabLeader.wdTabLeaderDots
                        dokument.TablesOfContents.Format = Microsoft.Office.Interop.Word.WdTocFormat.wdTOCClassic
                    Catch ex As Exception
                    End Try
                End If

                Dim nahrad As String
                ' In each pattern below, group 1 is a character outside A–Ž/a–ž (for upper case)
                ' or a space (for lower case), group 2 is a one-letter word and group 3 the space
                ' after it. The replacement keeps groups 1 and 2 and swaps the space for Chr(160),
                ' a non-breaking space. For example, " k domu" becomes " k" + Chr(160) + "domu",
                ' so the letter cannot end a line.
                nahrad = "\1\2" & Chr(160)
                NahradZZ("([!A-Ža-ž])(K)( )", nahrad, aplikace)
                NahradZZ("( )(k)( )", nahrad, aplikace)
                NahradZZ("([!A-Ža-ž])(O)( )", nahrad, aplikace)
                NahradZZ("( )(o)( )", nahrad, aplikace)
                NahradZZ("([!A-Ža-ž])(S)( )", nahrad, aplikace)
                NahradZZ("( )(s)( )", nahrad, aplikace)
                NahradZZ("([!A-Ža-ž])(U)( )", nahrad, aplikace)
                NahradZZ("( )(u)( )", nahrad, aplikace)
                NahradZZ("([!A-Ža-ž])(V)( )", nahrad, aplikace)
                NahradZZ("( )(v)( )", nahrad, aplikace)
                NahradZZ("([!A-Ža-ž])(Z)( )", nahrad, aplikace)
                NahradZZ("( )(z)( )", nahrad, aplikace)
                NahradZZ("([!A-Ža-ž])(A)( )", nahrad, aplikace)
                NahradZZ("( )(a)( )", nahrad, aplikace)
                NahradZZ("([!A-Ža-ž])(I)( )", nahrad, aplikace)
                NahradZZ("( )(i)( )", nahrad, aplikace)

                text = ""
                Try
                    ' Clears the Last author property before saving. The text built on the next
                    ' line is not used later in this method, and a missing property drops into the
                    ' empty catch.
                    aplikace.ActiveDocument.BuiltInDocumentProperties("Last author").value = ""
                    text = text & aplikace.ActiveDocument.BuiltInDocumentProperties("Author").value.ToString & "   " & text & aplikace.ActiveDocument.BuiltInDocumentProperties("Title").value.ToString & text & aplikace.ActiveDocument.BuiltInDocumentProperties("Last author").value.ToString
                Catch ex As Exception
                End Try

                dokument.Activate()
                soub = Path.GetDirectoryName(Label3.Text) & "\tmp.odt"
                ' Saves over any existing tmp.odt in the source folder, in OpenDocument Text
                ' format.
                dokument.SaveAs2(soub, Microsoft.Office.Interop.Word.WdSaveFormat.wdFormatOpenDocumentText, SaveFormsData:=False)
                If File.Exists(Path.GetDirectoryName(Label3.Text) & "\tmp.odt") Then
                    Label4.Text = Path.GetDirectoryName(Label3.Text) & "\tmp.odt"
                    Button5.Enabled = True
                    Button6.Enabled = True
                    Panel1.Enabled = True
                Else
                    MsgBox("Chyba při převodu")
                    PictureBox5.Image = My.Resources.agt_softwareD_256
                End If

            End If
            ' Close and Quit run even when opening failed. In that case dokument is the object
            ' created earlier, so errors are swallowed.
            Try
                dokument.Close()
                aplikace.Quit()
            Catch ex As Exception

            End Try
        End If

        ' Hiding and then showing the form puts it back in front of other windows, such as Word's.
        Me.Hide()
        Me.Visible = True
        Me.BringToFront()
        PictureBox5.Image = My.Resources.apply_256

    End Sub

    ''' <summary>
    ''' Runs zmeny and Dialog1 in that order, then expects tmp.epub in the source folder. It copies
    ''' that file to the source name with an .epub extension, overwriting any old one, and points
    ''' Form1.Label1 at the result. If tmp.epub is missing, the copy throws, the error image is
    ''' shown and the method returns before tmp.epub cleanup.
    ''' </summary>
    Private Sub prevod()
        PictureBox5.Image = My.Resources.stop_256

        zmeny()
        Dialog1.ShowDialog()
        Try
            File.Copy(Path.GetDirectoryName(Label3.Text) & "\tmp.epub", Path.GetDirectoryName(Label3.Text) & "\" & Path.GetFileNameWithoutExtension(Label3.Text) & ".epub", True)
            Form1.Label1.Text = Path.GetDirectoryName(Label3.Text) & "\" & Path.GetFileNameWithoutExtension(Label3.Text) & ".epub"
            ' Button9 and Button12 are enabled only when Button8 is hidden, the same rule
            ' otevridoc uses for Button12.
            If Button8.Visible = False Then
                Button9.Enabled = True
                Button12.Enabled = True
            End If
            Button11.Enabled = True
            Button13.Enabled = True
            ' With CheckBox10 checked, Form5 is shown modally, and mdzs then reloads the metadata
            ' boxes from the new EPUB.
            If CheckBox10.Checked = True Then
                Form5.ShowDialog()
                mdzs()

            End If
        Catch ex As Exception
            MsgBox("Chyba při převodu")
            PictureBox5.Image = My.Resources.agt_softwareD_256
            Return
        End Try
        PictureBox5.Image = My.Resources.apply_256

        Try
            ' Removing tmp.epub is separate from the copy, so a failed delete only changes the
            ' status image.
            File.Delete(Path.GetDirectoryName(Label3.Text) & "\tmp.epub")
            PictureBox5.Image = My.Resources.apply_256
        Catch ex As Exception
            PictureBox5.Image = My.Resources.agt_softwareD_256
        End Try

    End Sub

    ''' <summary>
    ''' Opens the EPUB named in Form1.Label1 in the editor whose executable path is the first line
    ''' of sigil.ini. It runs in the EPUB's folder and gets the quoted file name as its only
    ''' argument.
    ''' </summary>
    Private Sub sigil()
        PictureBox5.Image = My.Resources.stop_256

        PictureBox5.Refresh()
        Me.Refresh()
        Dim soub As String
        Dim cesta = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        soub = File.ReadLines(cesta & "\etool\sigil.ini").FirstOrDefault

        Dim cesta2 As String
        Dim proces As New Process
        Dim procin As New ProcessStartInfo
        procin.UseShellExecute = False
        procin.RedirectStandardOutput = True
        procin.RedirectStandardError = True
        procin.CreateNoWindow = True
        procin.FileName = soub

        cesta2 = Path.GetDirectoryName(Form1.Label1.Text)
        procin.WorkingDirectory = cesta2

        cesta2 = Chr(34) & Path.GetFileName(Form1.Label1.Text) & Chr(34)
        procin.Arguments = cesta2
        proces.StartInfo = procin
        Try
            proces.Start()
            ' The output streams are read asynchronously with no handlers attached, which only
            ' drains them. WaitForExit then blocks the form until the editor is closed.
            proces.BeginOutputReadLine()
            proces.BeginErrorReadLine()
            proces.WaitForExit()
        Catch ex As Exception
            MsgBox("Program Sigil nenalezen")
            PictureBox5.Image = My.Resources.agt_softwareD_256
        End Try

        PictureBox5.Image = My.Resources.apply_256

    End Sub

    ''' <summary>
    ''' Same flow as sigil, but launches ebook-edit by bare name. With UseShellExecute off, Windows
    ''' finds it through the current directory and the PATH search.
    ''' </summary>
    Private Sub calibre()

        PictureBox5.Image = My.Resources.stop_256
        PictureBox5.Refresh()
        Me.Refresh()

        Dim soub As String = "ebook-edit"
        Dim cesta2 As String
        Dim proces As New Process
        Dim procin As New ProcessStartInfo
        procin.UseShellExecute = False
        procin.RedirectStandardOutput = True
        procin.RedirectStandardError = True
        procin.CreateNoWindow = True
        procin.FileName = soub

        cesta2 = Path.GetDirectoryName(Form1.Label1.Text)
        procin.WorkingDirectory = cesta2

        cesta2 = Chr(34) & Path.GetFileName(Form1.Label1.Text) & Chr(34)
        procin.Arguments = cesta2
        proces.StartInfo = procin
        Try
            proces.Start()
            proces.BeginOutputReadLine()
            proces.BeginErrorReadLine()
            proces.WaitForExit()
        Catch ex As Exception
            MsgBox("Editor Calibre nenalezen")
            PictureBox5.Image = My.Resources.agt_softwareD_256
        End Try

        PictureBox5.Image = My.Resources.apply_256
    End Sub

    ''' <summary>
    ''' odt runs first. The rest runs only if the path in Label4 exists: EPUB creation, metadata
    ''' reload, unlocking GroupBox10, and finally the external editor, which blocks until it closes.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        odt()
        If File.Exists(Label4.Text) = True Then
            prevod()
            mdzs()
            GroupBox10.Enabled = True
            PictureBox7.Image = My.Resources.apply_256
            sigil()
        End If

    End Sub

    ''' <summary>
    ''' Unlike Button12, runs the three steps without checking whether odt produced a file. A failed
    ''' conversion shows up as prevod's copy error.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        odt()
        prevod()
        calibre()
    End Sub

    Private Sub otevridoc()
        ' An existing non-EPUB file already set in Form1.Label1 is taken without showing the
        ' dialog. Otherwise the user picks a file. `And` evaluates both sides.
        If Path.GetExtension(Form1.Label1.Text) <> ".epub" And File.Exists(Form1.Label1.Text) = True Then
            OpenFileDialog3.FileName = Form1.Label1.Text
        Else
            OpenFileDialog3.ShowDialog()
        End If
        If File.Exists(OpenFileDialog3.FileName) Then
            ' Picking a new source resets the workflow: conversion can start (Button4, Button16),
            ' while the buttons that need an earlier step's output (Button5, 6, 9, 11) are
            ' disabled. Button12 and Button13 have the same extra conditions as elsewhere.
            Label3.Text = OpenFileDialog3.FileName
            Button4.Enabled = True
            Button16.Enabled = True
            Button5.Enabled = False
            Button6.Enabled = False
            Button9.Enabled = False
            If Not Button8.Visible Then
                Button12.Enabled = True
            End If
            If Label15.Text = "Calibre OK" Then
                Button13.Enabled = True
            End If
            Button11.Enabled = False

        Else
            Label3.Text = "Soubor nevybrán"
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged

        ' Presets: indexes 1 and 2 both set RadioButton7, RadioButton11, CheckBox6 and CheckBox9.
        ' Index 2 also sets RadioButton3 and all three numeric values to 100. Index 3 applies its
        ' own set of options, including 55 and 90. Any index other than 1 or 2 clears CheckBox9
        ' before the index 3 preset runs.
        If ComboBox3.SelectedIndex = 1 Or ComboBox3.SelectedIndex = 2 Then
            RadioButton7.Checked = True
            RadioButton11.Checked = True
            CheckBox6.Checked = True
            CheckBox9.Checked = True

        Else
            CheckBox9.Checked = False
        End If

        If ComboBox3.SelectedIndex = 2 Then
            RadioButton3.Checked = True
            NumericUpDown1.Value = 100
            NumericUpDown2.Value = 100
            NumericUpDown3.Value = 100
        End If

        If ComboBox3.SelectedIndex = 3 Then
            CheckBox1.Checked = True
            CheckBox2.Checked = True
            CheckBox3.Checked = True
            CheckBox7.Checked = True
            CheckBox5.Checked = False
            NumericUpDown1.Value = 55
            NumericUpDown3.Value = 90
            RadioButton1.Checked = True
            RadioButton6.Checked = True
            RadioButton8.Checked = True
            RadioButton14.Checked = True
            RadioButton17.Checked = True
            ComboBox1.SelectedIndex = 0
            ComboBox2.SelectedIndex = 10

        End If

    End Sub

    ''' <summary>
    ''' Parses an OPF package file one line at a time with plain string replacement, not an XML
    ''' parser, so each element must sit on one line. Title, ISBN and description keep the last
    ''' match. Creators and subjects are joined with ", ".
    ''' </summary>
    Private Sub nactiopf(odf As String)

        Dim OpsFile As New IO.StreamReader(odf)

        Dim jmeno As String
        Dim pozice As Integer
        ' All metadata labels and text boxes are cleared first, so fields missing from the file
        ' end up empty, not stale.
        Label14.Text = ""
        Label15.Text = ""
        Label16.Text = ""
        Label17.Text = ""
        RichTextBox2.Text = ""
        RichTextBox3.Text = ""
        RichTextBox4.Text = ""
        RichTextBox5.Text = ""
        RichTextBox6.Text = ""
        RichTextBox7.Text = ""
        RichTextBox8.Text = ""
        RichTextBox9.Text = ""

        While (OpsFile.Peek() >= 0)
            jmeno = OpsFile.ReadLine
            If jmeno.Contains("<dc:title>") Then
                jmeno = jmeno.Replace("<dc:title>", vbNullString)
                jmeno = jmeno.Replace("</dc:title>", vbNullString)

                RichTextBox2.Text = jmeno.Trim
            End If

            ' For a creator with a file-as attribute, the text after the first '>' is taken. For
            ' `<dc:creator opf:file-as="X" opf:role="aut">Jan</dc:creator>`, the closing tag is
            ' removed, and Mid starts one past the '>' index (1-based), giving "Jan". Since the
            ' result no longer contains "<dc:creator", the next block does not add it a second
            ' time.
            If jmeno.Contains("file-as") And jmeno.Contains("<dc:creator") Then
                jmeno = jmeno.Replace("</dc:creator>", vbNullString)
                pozice = jmeno.IndexOf(">")
                jmeno = Mid(jmeno, pozice + 2)
                If RichTextBox3.Text <> "" Then RichTextBox3.Text = RichTextBox3.Text & ", "
                RichTextBox3.Text = RichTextBox3.Text & jmeno.Trim
            End If

            If jmeno.Contains("<dc:creator") Then
                jmeno = jmeno.Replace("<dc:creator", vbNullString)
                jmeno = jmeno.Replace("</dc:creator>", vbNullString)
                ' Without file-as, the name starts five characters after "aut". In `
                ' opf:role="aut">Jan`, Mid(…, index + 6) (1-based) skips `aut">` and leaves "Jan".
                pozice = jmeno.IndexOf("aut")
                jmeno = Mid(jmeno, pozice + 6)
                If RichTextBox3.Text <> "" Then RichTextBox3.Text = RichTextBox3.Text & ", "
                RichTextBox3.Text = RichTextBox3.Text & jmeno.Trim
            End If

            If jmeno.Contains("<dc:subject>") Then
                jmeno = jmeno.Replace("<dc:subject>", vbNullString)
                jmeno = jmeno.Replace("</dc:subject>", vbNullString)
                If RichTextBox4.Text <> "" Then RichTextBox4.Text = RichTextBox4.Text & ", "
                RichTextBox4.Text = RichTextBox4.Text & jmeno.Trim
            End If

            ' Only identifiers written exactly as `<dc:identifier opf:scheme="ISBN">` fill the
            ' ISBN box.
            If jmeno.Contains("<dc:identifier opf:scheme=""ISBN"">") Then
                jmeno = jmeno.Replace("<dc:identifier opf:scheme=""ISBN"">", vbNullString)
                jmeno = jmeno.Replace("</dc:identifier>", vbNullString)
                RichTextBox5.Text = jmeno.Trim
            End If
            If jmeno.Contains("<dc:description>") Then
                jmeno = jmeno.Replace("<dc:description>", vbNullString)
                jmeno = jmeno.Replace("</dc:description>", vbNullString)
                RichTextBox9.Text = jmeno.Trim
            End If
        End While
        OpsFile.Close()

    End Sub

    ''' <summary>
    ''' Reopens the EPUB that prevod wrote, next to the source document. Only OEBPS/content.opf and
    ''' OEBPS/book.opf are extracted, into a fixed folder under the temp path, and book.opf is read
    ''' first when both exist. Every error is swallowed, so a missing or damaged EPUB leaves the
    ''' boxes unchanged.
    ''' </summary>
    Private Sub mdzs()
        Dim smazat As String
        Dim cesta As String = ""
        Dim soubor = Path.GetDirectoryName(Label3.Text) & "\" & Path.GetFileNameWithoutExtension(Label3.Text) & ".epub"
        Try
            If (File.Exists(soubor)) Then
                Using zip As ZipFile = ZipFile.Read(soubor)
                    Dim slozka As String = Path.GetTempPath & "\tmp0110301"
                    For Each entry As ZipEntry In zip
                        If entry.FileName = "OEBPS/content.opf" Or entry.FileName = "OEBPS/book.opf" Then
                            entry.Extract(slozka, ExtractExistingFileAction.OverwriteSilently)
                        End If
                    Next
                    cesta = slozka & "\OEBPS\book.opf"
                    smazat = Path.GetDirectoryName(cesta) & "\tmp0110301"
                    Try
                        System.IO.Directory.Delete(smazat, True)
                    Catch ex As Exception

                    End Try

                    If File.Exists(cesta) Then
                        OpenFileDialog5.FileName = cesta
                        nactiopf()
                        Try
                            System.IO.Directory.Delete(smazat, True)
                        Catch ex As Exception
                        End Try
                    Else
                        cesta = slozka & "\OEBPS\content.opf"
                        If File.Exists(cesta) Then
                            OpenFileDialog5.FileName = cesta
                            nactiopf()
                        End If
                    End If

                End Using

            End If
        Catch ex As Exception
        End Try

        Try
            ' The temp extraction folder is removed again even when reading failed, so later runs
            ' start with no extracted OPF files left over.
            smazat = Path.GetTempPath & "\tmp0110301"
            System.IO.Directory.Delete(smazat, True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any edit to a metadata box enables Button14 and shows the stop image until the change is
    ''' handled.
    ''' </summary>
    Private Sub zmenameta(sender As Object, e As EventArgs) Handles RichTextBox7.TextChanged, RichTextBox6.TextChanged, RichTextBox5.TextChanged, RichTextBox4.TextChanged, RichTextBox3.TextChanged, RichTextBox2.TextChanged, RichTextBox9.TextChanged, RichTextBox8.TextChanged
        Button14.Enabled = True
        PictureBox7.Image = My.Resources.stop_256
    End Sub

    ''' <summary>
    ''' Lets the user pick an OPF file directly. Its path goes to Label2, CheckBox5 is enabled and
    ''' checked, and any error, including a cancelled dialog, is ignored.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Try

            OpenFileDialog5.ShowDialog()
            If File.Exists(OpenFileDialog5.FileName) Then
                Label2.Text = OpenFileDialog5.FileName
                CheckBox5.Enabled = True
                CheckBox5.Checked = True
                nactiopf()

            End If
        Catch ex As Exception
        End Try

    End Sub
End Class
