' Sets up the options window: it makes sure the per-user etool folder under LocalApplicationData
' holds its settings and helper-path files, reports which external tools are present, and loads
' config.xml back into the option controls. Option state goes round in a loop: zmeny writes one
' line per chosen option, and Form2_Load reads the file back line by line with substring tests, so
' the two methods must agree on option names and value words. The load also closes extra Word
' processes with the user's consent, reads Word's version through COM interop, and probes for the
' ebook-edit command. Button handlers pass work to otevridoc, odt, uprav, prevod, mdzs, sigil and
' calibre, and switch GroupBox10 on or off between steps. Paths are shared with Form1 through
' Form1.Label1, Form1.Label2 and Label3.
Imports System.IO

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does all its work synchronously before the window is shown: creating files, starting Word,
    ''' starting ebook-edit and reading config. If the user refuses to end Word, the method returns
    ''' early and none of the later steps run, otevridoc included.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim slinka As String
        Dim config As String
        Dim local As String
        Dim verze As String
        ' Gives ComboBox3 a selection before anything else runs, so it has one even if a later
        ' step fails or the method exits early.
        ComboBox3.SelectedIndex = 0
        Try

            ' The dialog starts in the folder of the path shown in Form1.Label1. If getting that
            ' folder throws, Form1.Label2 is tried, and if that also throws the dialog keeps its
            ' designer default.
            OpenFileDialog3.InitialDirectory = System.IO.Path.GetDirectoryName(Form1.Label1.Text)
        Catch ex As Exception
            Try
                OpenFileDialog3.InitialDirectory = System.IO.Path.GetDirectoryName(Form1.Label2.Text)
            Catch ex2 As Exception

            End Try

        End Try
        ' The per-user data folder is the root for every settings file this form reads and writes;
        ' zmeny and Button8_Click build the same path again.
        local = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)


        ' Each default file is copied from the program folder only when the user's copy is
        ' missing, so saved helper paths and options are never overwritten. The etool folder is
        ' created on the first start.
        System.IO.Directory.CreateDirectory(local & "\etool")
        If System.IO.File.Exists(local & "\etool\config.xml") = False Then
            System.IO.File.Copy(My.Application.Info.DirectoryPath & "\config.xml", local & "\etool\config.xml", True)
        End If
        If System.IO.File.Exists(local & "\etool\ofiice.ini") = False Then
            System.IO.File.Copy(My.Application.Info.DirectoryPath & "\ofiice.ini", local & "\etool\ofiice.ini", True)
        End If
        If System.IO.File.Exists(local & "\etool\java.ini") = False Then
            System.IO.File.Copy(My.Application.Info.DirectoryPath & "\java.ini", local & "\etool\java.ini", True)
        End If
        If System.IO.File.Exists(local & "\etool\style_c1.css") = False Then
            System.IO.File.Copy(My.Application.Info.DirectoryPath & "\style_c1.css", local & "\etool\style_c1.css", True)
        End If
        If System.IO.File.Exists(local & "\etool\style_c2.css") = False Then
            System.IO.File.Copy(My.Application.Info.DirectoryPath & "\style_c2.css", local & "\etool\style_c2.css", True)
        End If
        If System.IO.File.Exists(local & "\etool\sigil.ini") = False Then
            System.IO.File.Copy(My.Application.Info.DirectoryPath & "\sigil.ini", local & "\etool\sigil.ini", True)
        End If
        If System.IO.File.Exists(local & "\etool\xtrance.ini") = False Then
            System.IO.File.Copy(My.Application.Info.DirectoryPath & "\xtrance.ini", local & "\etool\xtrance.ini", True)
        End If
        ' Each ini file holds a helper path on its first line. These reads depend on the copies
        ' above. If a default is absent from the program folder, File.Copy throws outside any Try
        ' and the load stops there. ReadLine returns Nothing on an empty file, and
        ' File.Exists(Nothing) is False, so the helper simply counts as not found.
        Dim reader As IO.StreamReader = New IO.StreamReader(local & "\etool\ofiice.ini")
        slinka = reader.ReadLine()
        ' A valid path hides the browse button and enables and selects RadioButton20. Otherwise
        ' the designer state stays, so the user can browse for the file.
        If System.IO.File.Exists(slinka) Then
            Label2.Text = "Office OK"
            Button2.Visible = False
            RadioButton20.Enabled = True
            RadioButton20.Checked = True
        End If
        reader.Close()
        reader.Dispose()
        Dim reader2 As IO.StreamReader = New IO.StreamReader(local & "\etool\java.ini")
        slinka = reader2.ReadLine()
        ' Same check for the path in java.ini; only the label and browse button change.
        If System.IO.File.Exists(slinka) Then
            Label1.Text = "Java OK"
            Button1.Visible = False
        End If
        reader2.Close()
        reader2.Dispose()
        Dim reader4 As IO.StreamReader = New IO.StreamReader(local & "\etool\sigil.ini")
        slinka = reader4.ReadLine()
        ' Button8 stays visible only when sigil.ini does not point to an existing file.
        ' Button11_Click later reads Button8.Visible as its sign that this path is known.
        If System.IO.File.Exists(slinka) Then
            Label11.Text = "Sigil OK"
            Button8.Visible = False
        End If
        reader4.Close()
        reader4.Dispose()
        ' This runs only when two or more WINWORD processes are found, and it asks once for each
        ' running process until the user refuses, which closes the window.
        If Process.GetProcessesByName("WINWORD").Length > 1 Then
            For Each clsProcess As Process In Process.GetProcessesByName("WINWORD")
                If MsgBox("Je nutné ukončit běžící procesy wordu; ukončit je? Rozpracované dokumenty NEBUDOU ULOŽENY!!!", MsgBoxStyle.OkCancel) = vbOK Then

                    Try
                        ' A failed Kill, for example when the process has already exited, is
                        ' ignored and the loop goes on to the next process.
                        clsProcess.Kill()
                    Catch ex As Exception

                    End Try
                Else
                    MsgBox("Uložte všechny dokumenty a spusťte převodník znovu")
                    Me.Close()
                    Exit Sub
                End If
            Next
        End If


        ' Starts Word through COM only to read its version string, then closes the empty document
        ' and quits before the version is parsed.
        Dim vord As Microsoft.Office.Interop.Word.Application = New Microsoft.Office.Interop.Word.Application
        Dim vdoc As Microsoft.Office.Interop.Word.Document = New Microsoft.Office.Interop.Word.Document
        verze = vord.Version

        vdoc.Close()
        vord.Quit()
        ' Keeps the major version. For example "16.0" gives "16", Val gives 16, which is at least
        ' 14, so the Word controls are enabled. A two-character prefix that is not numeric leaves
        ' the label unchanged.
        verze = Microsoft.VisualBasic.Left(verze, 2)


        If IsNumeric(verze) Then
            If Val(verze) >= 14 Then
                Label14.Text = "Word OK"
                RadioButton19.Enabled = True
                RadioButton19.Checked = True
                Button4.Visible = True
                CheckBox8.Enabled = True
                CheckBox10.Enabled = True
            Else
                Label14.Text = "Word nenalezen"

            End If
        End If


        ' Each line is tested against every check below on its own, so a line can set more than
        ' one control. Load only ever checks or selects controls and never clears them, so an
        ' option that zmeny left out keeps its designer state.
        If System.IO.File.Exists(local & "\etool\config.xml") Then
            Dim reader3 As IO.StreamReader = New IO.StreamReader(local & "\etool\config.xml")
            While reader3.Peek >= 0
                slinka = reader3.ReadLine()
                ' zmeny writes cover_image only when CheckBox1 is checked, so finding "true" here
                ' restores that state.
                If slinka.Contains("cover_image") And slinka.Contains("true") Then
                    CheckBox1.Checked = True
                End If
                ' The image_split line is written only while CheckBox2 is checked, so its presence
                ' alone means checked.
                If slinka.Contains("image_split") Then
                    CheckBox2.Checked = True

                End If
                If slinka.Contains("image_split") Then
                    ' Removes the fixed prefix and suffix to leave the number. For example `
                    ' <option name="image_split" value="50" />` becomes "50", and CInt("50") / 10
                    ' sets 5. Trim removes the leading space that zmeny writes.
                    config = slinka.Replace("<option name=""image_split"" value=""", "")
                    config = config.Replace(""" />", "")
                    config = config.Trim


                    ' A value that does not convert, or that falls outside the control's Minimum
                    ' and Maximum, throws. The error is swallowed and the control keeps its
                    ' previous value.
                    Try
                        NumericUpDown1.Value = CInt(config) / 10
                    Catch
                    End Try

                End If
                If slinka.Contains("relative_font_size") And slinka.Contains("true") Then
                    CheckBox3.Checked = True
                End If
                ' font_scaling is written only together with relative_font_size, and it is parsed
                ' the same way, with the trailing zero divided back out.
                If slinka.Contains("font_scaling") Then
                    config = slinka.Replace("<option name=""font_scaling"" value=""", "")
                    config = config.Replace(""" />", "")
                    config = config.Trim


                    Try
                        NumericUpDown2.Value = CInt(config) / 10
                    Catch
                    End Try

                End If

                If slinka.Contains("use_default_font") And slinka.Contains("true") Then
                    CheckBox4.Checked = True
                End If
                ' Puts the stored font name in Label6, which is the text zmeny writes back as
                ' default_font_name.
                If slinka.Contains("default_font_name") Then
                    config = slinka.Replace("<option name=""default_font_name"" value=""", "")
                    config = config.Replace(""" />", "")
                    config = config.Trim
                    Label6.Text = config

                End If

                ' The three image_size values select RadioButton1 to RadioButton3. zmeny writes at
                ' most one image_size line per checked button, so normally only one matches.
                If slinka.Contains("image_size") And slinka.Contains("relative") Then
                    RadioButton1.Checked = True
                End If
                If slinka.Contains("image_size") And slinka.Contains("absolute") Then
                    RadioButton2.Checked = True
                End If
                If slinka.Contains("image_size") And slinka.Contains("none") Then
                    RadioButton3.Checked = True
                End If


                ' Only "true" sets the box. The "false" line that zmeny writes otherwise leaves
                ' CheckBox5 in its designer state.
                If slinka.Contains("convert_to_px") And slinka.Contains("true") Then
                    CheckBox5.Checked = True

                End If


                ' The radio buttons share a group, so if several lines match, the one read last
                ' stays checked. The quoted name keeps the table_formatting line out.
                If slinka.Contains("""formatting""") And slinka.Contains("convert_all") Then
                    RadioButton6.Checked = True
                End If
                If slinka.Contains("""formatting""") And slinka.Contains("ignore_hard") Then
                    RadioButton5.Checked = True
                End If
                If slinka.Contains("""formatting""") And slinka.Contains("ignore_styles") Then
                    RadioButton4.Checked = True
                End If
                If slinka.Contains("""formatting""") And slinka.Contains("ignore_all") Then
                    RadioButton7.Checked = True
                End If

                ' Any style-map line checks CheckBox6, since zmeny writes the whole block only
                ' when CheckBox6 is checked.
                If slinka.Contains("xhtml-style-map name") Then
                    CheckBox6.Checked = True
                End If

                ' The checks run in ascending order and the last match wins. For value "10", the
                ' "0" test sets index 0, the "1" test sets 1, and the "10" test finally sets 10. A
                ' single digit such as "3" matches only its own test.
                If slinka.Contains("split_level") And slinka.Contains("0") Then
                    ComboBox1.SelectedIndex = 0
                End If
                If slinka.Contains("split_level") And slinka.Contains("1") Then
                    ComboBox1.SelectedIndex = 1
                End If
                If slinka.Contains("split_level") And slinka.Contains("2") Then
                    ComboBox1.SelectedIndex = 2
                End If
                If slinka.Contains("split_level") And slinka.Contains("3") Then
                    ComboBox1.SelectedIndex = 3
                End If
                If slinka.Contains("split_level") And slinka.Contains("4") Then
                    ComboBox1.SelectedIndex = 4
                End If
                If slinka.Contains("split_level") And slinka.Contains("5") Then
                    ComboBox1.SelectedIndex = 5
                End If
                If slinka.Contains("split_level") And slinka.Contains("6") Then
                    ComboBox1.SelectedIndex = 6
                End If
                If slinka.Contains("split_level") And slinka.Contains("7") Then
                    ComboBox1.SelectedIndex = 7
                End If
                If slinka.Contains("split_level") And slinka.Contains("8") Then
                    ComboBox1.SelectedIndex = 8
                End If
                If slinka.Contains("split_level") And slinka.Contains("9") Then
                    ComboBox1.SelectedIndex = 9
                End If
                If slinka.Contains("split_level") And slinka.Contains("10") Then
                    ComboBox1.SelectedIndex = 10
                End If

                ' Same digit matching as split_level. zmeny writes ComboBox2.SelectedIndex as the
                ' value, so the index comes back to the same position.
                If slinka.Contains("external_toc_depth") And slinka.Contains("0") Then
                    ComboBox2.SelectedIndex = 0
                End If
                If slinka.Contains("external_toc_depth") And slinka.Contains("1") Then
                    ComboBox2.SelectedIndex = 1
                End If
                If slinka.Contains("external_toc_depth") And slinka.Contains("2") Then
                    ComboBox2.SelectedIndex = 2
                End If
                If slinka.Contains("external_toc_depth") And slinka.Contains("3") Then
                    ComboBox2.SelectedIndex = 3
                End If
                If slinka.Contains("external_toc_depth") And slinka.Contains("4") Then
                    ComboBox2.SelectedIndex = 4
                End If
                If slinka.Contains("external_toc_depth") And slinka.Contains("5") Then
                    ComboBox2.SelectedIndex = 5
                End If
                If slinka.Contains("external_toc_depth") And slinka.Contains("6") Then
                    ComboBox2.SelectedIndex = 6
                End If
                If slinka.Contains("external_toc_depth") And slinka.Contains("7") Then
                    ComboBox2.SelectedIndex = 7
                End If
                If slinka.Contains("external_toc_depth") And slinka.Contains("8") Then
                    ComboBox2.SelectedIndex = 8
                End If
                If slinka.Contains("external_toc_depth") And slinka.Contains("9") Then
                    ComboBox2.SelectedIndex = 9
                End If
                If slinka.Contains("external_toc_depth") And slinka.Contains("10") Then
                    ComboBox2.SelectedIndex = 10
                End If

                ' The value words pick one of RadioButton15 to RadioButton18. The "none " value
                ' that zmeny writes with a trailing space still matches through Contains.
                If slinka.Contains("page_break_split") And slinka.Contains("none") Then
                    RadioButton15.Checked = True
                End If
                If slinka.Contains("page_break_split") And slinka.Contains("styles") Then
                    RadioButton16.Checked = True
                End If
                If slinka.Contains("page_break_split") And slinka.Contains("explicit") Then
                    RadioButton17.Checked = True
                End If
                If slinka.Contains("page_break_split") And slinka.Contains("all") Then
                    RadioButton18.Checked = True
                End If


                ' These three flags are stored by zmeny as XML comments such as "<!-- v_o = true
                ' -->", so this substring search is the only place they are read.
                If slinka.Contains("v_o") And slinka.Contains("true") Then
                    CheckBox8.Checked = True
                End If
                If slinka.Contains("c_ss") And slinka.Contains("true") Then
                    CheckBox9.Checked = True
                End If
                If slinka.Contains("v_p") And slinka.Contains("true") Then
                    CheckBox10.Checked = True
                End If

                ' "scaling" also occurs inside "font_scaling", so that line is excluded here. The
                ' value is parsed like image_split: "30" gives 3.
                If slinka.Contains("scaling") And slinka.Contains("font_scaling") = False Then
                    CheckBox7.Checked = True
                    config = slinka.Replace("<option name=""scaling"" value=""", "")
                    config = config.Replace(""" />", "")
                    config = config.Trim


                    Try
                        NumericUpDown3.Value = CInt(config) / 10
                    Catch
                    End Try


                End If
            End While
            reader3.Close()

        End If


        ' Checks for ebook-edit by running it with --version, with no window and with output
        ' redirected. A failure to start, for example when the command cannot be found, lands in
        ' the Catch and sets the error label.
        Dim proces As New Diagnostics.Process
        Dim startinfo As New Diagnostics.ProcessStartInfo
        startinfo.UseShellExecute = False
        startinfo.RedirectStandardOutput = True
        startinfo.RedirectStandardError = True
        startinfo.CreateNoWindow = True
        startinfo.FileName = "ebook-edit"
        startinfo.Arguments = " --version"
        Try
            proces.StartInfo = startinfo
            proces.Start()
            ' The redirected streams are read asynchronously so the child cannot block on a full
            ' pipe before WaitForExit returns. No DataReceived handler is attached to this local
            ' process, so the lines are dropped.
            proces.BeginOutputReadLine()
            proces.BeginErrorReadLine()
            proces.WaitForExit()

            Label15.Text = "Calibre OK"

        Catch ex As Exception
            Label4.Text = "Calibre Error"

        End Try


        ' Any exception from closing Word again is swallowed so that the load still reaches
        ' otevridoc.
        Try


            vdoc.Close()
            vord.Quit()
        Catch ex As Exception

        End Try
        ' Runs last, after the helper checks and the option controls have been set.
        otevridoc()
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        otevridoc()
        ' GroupBox10 is disabled after otevridoc; Button6_Click enables it again after its steps.
        GroupBox10.Enabled = False
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        odt()
        ' uprav runs after odt only when CheckBox11 is checked; Button5 runs uprav on its own.
        If CheckBox11.Checked = True Then
            uprav()
        End If

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        uprav()
    End Sub

    Public Function IsProcessRunning(ByVal name As String) As Boolean
        For Each clsProcess As Process In Process.GetProcesses
            ' Matches by prefix, so asking for "java" is also true for a process named "javaw".
            ' The first match returns at once.
            If clsProcess.ProcessName.StartsWith(name) Then
                Return True
            End If
        Next
        Return False
    End Function
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' prevod runs before mdzs. GroupBox10 and the finished image are set only after both
        ' return without throwing.
        prevod()
        mdzs()
        GroupBox10.Enabled = True

        PictureBox7.Image = My.Resources.apply_256
    End Sub

    ''' <summary>
    ''' This rewrites config.xml in full, but only when the file already exists; Form2_Load copies
    ''' the default one in on the first start. Load reads back every line written here by
    ''' substring, so option names and the "0" suffix must stay in step with Form2_Load.
    ''' </summary>
    Private Sub zmeny()
        Dim local As String
        Dim sw As StreamWriter
        local = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        If System.IO.File.Exists(local & "\etool\config.xml") Then
            sw = New StreamWriter(local & "\etool\config.xml")
            sw.WriteLine("<?xml version=""1.0"" standalone=""yes""?>")
            sw.WriteLine("<config>")
            sw.WriteLine(" <option name=""metadata"" value=""true"" />")


            ' The three flags go into XML comments, which Form2_Load still finds by substring.
            If CheckBox8.Checked = True Then
                sw.WriteLine("<!-- v_o = true -->")
            End If
            If CheckBox9.Checked = True Then
                sw.WriteLine("<!-- c_ss = true -->")
            End If
            If CheckBox10.Checked = True Then
                sw.WriteLine("<!-- v_p = true -->")
            End If

            If CheckBox1.Checked = True Then
                sw.WriteLine(" <option name=""cover_image"" value=""true"" />")
            End If
            If CheckBox2.Checked = True Then
                ' Appends a literal zero to the control's value. For example a value of 5 writes
                ' "50", which Form2_Load divides by 10 to restore 5.
                sw.WriteLine(" <option name=""image_split"" value=""" & NumericUpDown1.Value.ToString & "0"" />")
            End If
            If CheckBox3.Checked = True Then
                sw.WriteLine(" <option name=""relative_font_size"" value=""true"" />")
                sw.WriteLine(" <option name=""font_scaling"" value=""" & NumericUpDown2.Value.ToString & "0"" />")
            End If
            If CheckBox4.Checked = True Then
                sw.WriteLine(" <option name=""use_default_font"" value=""true"" />")
                sw.WriteLine(" <option name=""default_font_name"" value=""" & Label6.Text & """ />")

            End If
            ' split_level and external_toc_depth are always written, whatever the other options
            ' are, with the combo box index as their value.
            sw.WriteLine(" <option name=""split_level"" value=""" & ComboBox1.SelectedIndex.ToString & """ />")

            If RadioButton1.Checked = True Then
                sw.WriteLine(" <option name=""image_size"" value=""relative"" />")
            End If
            If RadioButton2.Checked = True Then
                sw.WriteLine(" <option name=""image_size"" value=""absolute"" />")
            End If
            If RadioButton3.Checked = True Then
                sw.WriteLine(" <option name=""image_size"" value=""none"" />")
            End If

            If CheckBox5.Checked = True Then
                sw.WriteLine(" <option name=""convert_to_px"" value=""true"" />")

            Else : sw.WriteLine(" <option name=""convert_to_px"" value=""false"" />")
            End If


            ' The four formatting buttons write the quoted name "formatting", which is what
            ' Form2_Load searches for. The table_formatting lines below do not contain it.
            If RadioButton6.Checked = True Then
                sw.WriteLine(" <option name=""formatting"" value=""convert_all"" />")
            End If
            If RadioButton5.Checked = True Then
                sw.WriteLine(" <option name=""formatting"" value=""ignore_hard"" />")
            End If
            If RadioButton4.Checked = True Then
                sw.WriteLine(" <option name=""formatting"" value=""ignore_styles"" />")
            End If
            If RadioButton7.Checked = True Then
                sw.WriteLine(" <option name=""formatting"" value=""ignore_all"" />")
            End If


            ' Form2_Load has no check for table_size or table_formatting, so these radio buttons
            ' start from their designer state each time the window opens.
            If RadioButton8.Checked = True Then
                sw.WriteLine(" <option name=""table_size"" value=""relative"" />")

            End If
            If RadioButton9.Checked = True Then
                sw.WriteLine(" <option name=""table_size"" value=""auto"" />")
            End If
            If RadioButton10.Checked = True Then
                sw.WriteLine(" <option name=""table_size"" value=""none"" />")
            End If


            If RadioButton14.Checked = True Then
                sw.WriteLine(" <option name=""table_formatting"" value=""convert_all"" />")
            End If
            If RadioButton13.Checked = True Then
                sw.WriteLine(" <option name=""table_formatting"" value=""ignore_hard"" />")
            End If
            If RadioButton12.Checked = True Then
                sw.WriteLine(" <option name=""table_formatting"" value=""ignore_styles"" />")
            End If
            If RadioButton11.Checked = True Then
                sw.WriteLine(" <option name=""table_formatting"" value=""ignore_all"" />")
            End If


            If CheckBox7.Checked = True Then
                sw.WriteLine(" <option name=""scaling"" value=""" & NumericUpDown3.Value.ToString & "0"" />")

            End If

            sw.WriteLine(" <option name=""external_toc_depth"" value=""" & ComboBox2.SelectedIndex.ToString & """ />")


            If RadioButton15.Checked = True Then
                ' Form2_Load finds this value with Contains("none"), so the trailing space inside
                ' the quotes does not stop the match.
                sw.WriteLine(" <option name=""page_break_split"" value=""none "" />")
            End If
            If RadioButton16.Checked = True Then
                sw.WriteLine(" <option name=""page_break_split"" value=""styles"" />")
            End If
            If RadioButton17.Checked = True Then
                sw.WriteLine(" <option name=""page_break_split"" value=""explicit"" />")
            End If
            If RadioButton18.Checked = True Then
                sw.WriteLine(" <option name=""page_break_split"" value=""all"" />")
            End If

            ' pretty_print is written on every save, whatever the controls are set to.
            sw.WriteLine(" <option name=""pretty_print"" value=""true "" />")
            If CheckBox6.Checked = True Then
                ' The style-map block is written as one fixed set of lines, with no settings taken
                ' from the form. Load only checks whether any of its lines is present.
                sw.WriteLine("<xhtml-style-map name=""Text body-"" family=""paragraph"" element=""p"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name= ""Sender"" family=""paragraph"" element=""address"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Preformatted Text"" family=""paragraph"" element=""pre"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Quotations"" family=""paragraph"" block-element=""blockquote"" block-css=""(none)"" element=""p"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""List Heading"" family=""paragraph"" block-element=""dl"" block-css=""(none)"" element=""dt"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""List Contents"" family=""paragraph"" block-element=""dl"" block-css=""(none)"" element=""dd"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Horizontal Line"" family=""paragraph"" element=""hr"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Citation"" family=""text"" element=""cite"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Definition"" family=""text"" element=""dfn"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Emphasis"" family=""text"" element=""em"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Example"" family=""text"" element=""samp"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Source Text"" family=""text"" element=""code"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Strong Emphasis"" family=""text"" element=""strong"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Teletype"" family=""text"" element=""tt"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""User entry"" family=""text"" element=""kbd"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Variable"" family=""text"" element=""var"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Footnote anchor"" family=""text"" element=""sup"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""Endnote anchor"" family=""text"" element=""sup"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""bold"" family=""attribute"" element=""b"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""italics"" family=""attribute"" element=""i"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""fixed"" family=""attribute"" element=""tt"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""superscript"" family=""attribute"" element=""sup"" css=""(none)"" />")
                sw.WriteLine("<xhtml-style-map name=""subscript"" family=""attribute"" element=""Sub"" css=""(none)"" />")
            End If
            ' The closing tag and Close must run for the file to be complete; they are skipped
            ' only if a write throws first.
            sw.WriteLine("</config>")
            sw.Close()
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Label6 receives the dialog's current font name whatever button the user pressed; zmeny
        ' later saves that text as default_font_name.
        FontDialog1.ShowDialog()
        Label6.Text = FontDialog1.Font.Name

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim local As String
        local = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ' The saved path is accepted only if it names an existing file, so an empty FileName
        ' leaves sigil.ini unchanged.
        OpenFileDialog4.ShowDialog()
        If System.IO.File.Exists(OpenFileDialog4.FileName) Then
            Label11.Text = "Sigil OK"
            Button8.Visible = False
            Dim sw4 As StreamWriter
            ' Creating the StreamWriter replaces the file's contents. Write adds no line break,
            ' and Form2_Load reads the path back with ReadLine as the first line.
            sw4 = New StreamWriter(local & "\etool\sigil.ini")
            sw4.Write(OpenFileDialog4.FileName)
            sw4.Close()
        End If
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Closes the window, then disposes the form object.
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        sigil()
    End Sub

    ''' <summary>
    ''' Copies tmp.epub from the folder of the path in Label3 to a file named after that path with
    ''' .epub, replacing any existing copy. For example Label3 = "books\novel.docx" copies
    ''' "books\tmp.epub" to "books\novel.epub", and Form1.Label1 then shows that new path.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        PictureBox5.Image = My.Resources.stop_256

        ' ShowDialog blocks here, so the copy below starts only after Dialog1 has been closed.
        Dialog1.ShowDialog()

        Try

            File.Copy(System.IO.Path.GetDirectoryName(Label3.Text) & "\tmp.epub", System.IO.Path.GetDirectoryName(Label3.Text) & "\" & System.IO.Path.GetFileNameWithoutExtension(Label3.Text) & ".epub", True)
            Form1.Label1.Text = System.IO.Path.GetDirectoryName(Label3.Text) & "\" & System.IO.Path.GetFileNameWithoutExtension(Label3.Text) & ".epub"
            ' A hidden Button8 means a valid path was saved in sigil.ini, so the buttons that
            ' depend on it are enabled.
            If Button8.Visible = False Then
                Button9.Enabled = True
                Button12.Enabled = True
            End If

        Catch ex As Exception
            MsgBox("Chyba při převodu")
            PictureBox5.Image = My.Resources.agt_softwareD_256

        End Try
        PictureBox5.Image = My.Resources.apply_256
        ' The temporary file is deleted separately, so a failed copy still leads to an attempt to
        ' remove tmp.epub.
        Try
            File.Delete(System.IO.Path.GetDirectoryName(Label3.Text) & "\tmp.epub")
            PictureBox5.Image = My.Resources.apply_256
        Catch ex As Exception
            PictureBox5.Image = My.Resources.agt_softwareD_256
        End Try

    End Sub

    Private Sub Button11_Click_1(sender As Object, e As EventArgs) Handles Button11.Click
        ' This is the handler actually wired to Button11.Click; it passes the work to calibre.
        calibre()
    End Sub
End Class
