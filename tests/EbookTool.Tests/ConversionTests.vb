''' <summary>
''' xUnit facts that run EbookTool's main form through its own controls inside Desk.Run: they set
''' options, click buttons with PerformClick and then check the files in d.Docs and d.Etool, the
''' enabled state of controls and the messages shown. ToOdt is the shared first step, so tmp.odt
''' exists before Button6, Button5 or Button10 is clicked. Tests that start the Java converter set
''' JAVA_TOOL_OPTIONS on this process so that the converter inherits it, and they clear it in
''' Finally so that later tests do not. The cancel test also starts its own java and shell
''' processes, to show that Cancel stops only the converter.
''' </summary>
Public Class ConversionTests
    Private Shared Sub ToOdt(d As Desk, ParamArray paragraphs() As String)
        d.Open(d.Document("kniha", paragraphs))
        d.Main.RadioButton20.Checked = True
        d.Main.Button4.PerformClick()
    End Sub

    <Fact>
    Public Sub OfficeSuiteConvertsTheDocumentToOdt()
        Desk.Run(Sub(d)
                     ToOdt(d, "První odstavec", "Druhý odstavec")
                     Dim content As String = Desk.Read(Path.Combine(d.Docs, "tmp.odt"), "content.xml")
                     Assert.Contains("První odstavec", content)
                     Assert.Contains("Druhý odstavec", content)
                     ' After a successful ToOdt, Button5 and Panel1 must be enabled; the
                     ' broken-document test below checks that Button6 stays disabled after a
                     ' failure.
                     Assert.True(d.Main.Button5.Enabled)
                     Assert.True(d.Main.Panel1.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Button6MakesTheEpubBesideTheDocument()
        Desk.Run(Sub(d)
                     ToOdt(d, "První odstavec", "Druhý odstavec")
                     ' Java processes already running are noted by id, so that the watchdog kills
                     ' only the ones that start after this point.
                     Dim before As Integer() = Process.GetProcessesByName("java").Select(Function(java) java.Id).ToArray()
                     ' Java logs each class it loads to standard error, more than a pipe holds; a hung converter is stopped after a minute.
                     Environment.SetEnvironmentVariable("JAVA_TOOL_OPTIONS", "-Xlog:class+load:stderr")
                     ' The timer fires once after 60000 ms, since its period is Infinite.
                     ' Disposing it at End Using keeps it from firing later if the click returned
                     ' first.
                     Using watchdog As New Threading.Timer(Sub(state) Array.ForEach(Process.GetProcessesByName("java").Where(Function(java) Not before.Contains(java.Id)).ToArray(), Sub(java) java.Kill()), Nothing, 60000, Threading.Timeout.Infinite)
                         Try
                             d.Main.Button6.PerformClick()
                         Finally
                             ' The variable is cleared in Finally even when the click throws, so
                             ' that java processes started later in the run do not log every class
                             ' load.
                             Environment.SetEnvironmentVariable("JAVA_TOOL_OPTIONS", Nothing)
                         End Try
                     End Using
                     Dim epub As String = Path.Combine(d.Docs, "kniha.epub")
                     Assert.Contains("Druhý odstavec", Desk.Pages(epub))
                     ' The book must end up named after the source document, kniha.epub, and no
                     ' tmp.epub may be left. Label1 holds that path, and Form5 later reads it.
                     ' Backslashes are turned into slashes so that the comparison holds whichever
                     ' separator the form wrote.
                     Assert.False(File.Exists(Path.Combine(d.Docs, "tmp.epub")))
                     Assert.Equal(epub, EbookTool.My.MyProject.Forms.Form1.Label1.Text.Replace("\"c, "/"c))
                     Assert.True(d.Main.Button11.Enabled And d.Main.Button13.Enabled And d.Main.GroupBox10.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub OptionsAreSavedAndComeBackAtTheNextStart()
        Desk.Run(Sub(d)
                     d.Open()
                     d.Main.CheckBox2.Checked = True
                     ' Worked number: 55 in NumericUpDown1 is expected in config.xml as
                     ' image_split 550, ten times the shown value.
                     d.Main.NumericUpDown1.Value = 55
                     d.Main.RadioButton4.Checked = True
                     d.Main.RadioButton14.Checked = True
                     ' Index 10 is expected to be stored as it is, as split_level 10.
                     d.Main.ComboBox1.SelectedIndex = 10
                     d.Invoke("zmeny")
                     ' config.xml is read straight after the call, so the test expects it to be
                     ' written by then.
                     Dim config As String = File.ReadAllText(Path.Combine(d.Etool, "config.xml"))
                     Assert.Contains("<option name=""image_split"" value=""550"" />", config)
                     Assert.Contains("<option name=""formatting"" value=""ignore_styles"" />", config)
                     Assert.Contains("<option name=""split_level"" value=""10"" />", config)
                     ' After the restart, the same controls must show the stored values.
                     ' RadioButton14 is set above but is not checked back.
                     d.Restart()
                     Assert.True(d.Main.CheckBox2.Checked)
                     Assert.Equal(55D, d.Main.NumericUpDown1.Value)
                     Assert.True(d.Main.RadioButton4.Checked)
                     Assert.Equal(10, d.Main.ComboBox1.SelectedIndex)
                 End Sub)
    End Sub

    <Fact>
    Public Sub PresetOneHandsStyleC1ToWriter2latex()
        Desk.Run(Sub(d)
                     ToOdt(d, "Text")
                     ' Choosing preset 1 must tick CheckBox9 by itself, and the converter must
                     ' then put text-indent: 1.5em into the EPUB's styles.css.
                     d.Main.ComboBox3.SelectedIndex = 1
                     Assert.True(d.Main.CheckBox9.Checked)
                     d.Main.Button6.PerformClick()
                     Assert.Contains("text-indent: 1.5em", Desk.Read(Path.Combine(d.Docs, "kniha.epub"), "OEBPS/styles/styles.css"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Button16RunsTheWholeChain()
        Desk.Run(Sub(d)
                     ' There is no ToOdt here: Button16 is clicked straight after the document is
                     ' opened, and the EPUB must still contain the text.
                     d.Open(d.Document("kniha", "Celý řetěz"))
                     d.Main.RadioButton20.Checked = True
                     d.Main.Button16.PerformClick()
                     Assert.Contains("Celý řetěz", Desk.Pages(Path.Combine(d.Docs, "kniha.epub")))
                     Assert.True(d.Main.GroupBox10.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Button5OpensTheOdtInTheOfficeSuiteAndWaits()
        Desk.Run(Sub(d)
                     ToOdt(d, "Text")
                     Dim office As String = d.Recorder("soffice")
                     GC.Collect()
                     GC.WaitForPendingFinalizers()
                     ' ofiice.ini in d.Etool is given the path that d.Recorder returned. After
                     ' Button5, the file at that path plus .log must hold exactly two lines:
                     ' d.Docs, then the full path of tmp.odt.
                     File.WriteAllText(Path.Combine(d.Etool, "ofiice.ini"), office)
                     d.Main.Button5.PerformClick()
                     Assert.Equal({d.Docs, Path.Combine(d.Docs, "tmp.odt")}, File.ReadAllLines(office & ".log"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub ClosingRemovesTheTemporaryFiles()
        Desk.Run(Sub(d)
                     ToOdt(d, "Text")
                     Assert.True(File.Exists(Path.Combine(d.Docs, "tmp.odt")))
                     d.Main.Button10.PerformClick()
                     ' Button10 must remove tmp.odt and any tmp.docx, but it must leave the source
                     ' kniha.docx in place.
                     Assert.False(File.Exists(Path.Combine(d.Docs, "tmp.odt")) Or File.Exists(Path.Combine(d.Docs, "tmp.docx")))
                     Assert.True(File.Exists(Path.Combine(d.Docs, "kniha.docx")))
                 End Sub)
    End Sub

    <Fact>
    Public Sub ADocumentTheOfficeSuiteCannotReadEndsInAnError()
        Desk.Run(Sub(d)
                     Dim broken As String = Path.Combine(d.Docs, "rozbity.docx")
                     ' The file only begins like a zip archive. The expected outcome is a single
                     ' error message, with Button6 left disabled.
                     File.WriteAllText(broken, "PK" & Chr(3) & Chr(4) & "nic")
                     d.Open(broken)
                     d.Main.RadioButton20.Checked = True
                     d.Main.Button4.PerformClick()
                     Assert.Equal({"Chyba při převodu; zkontrolujte dokument"}, d.Messages)
                     Assert.False(d.Main.Button6.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub CancelStopsTheConverterWhileOtherProgramsComeAndGo()
        Desk.Run(Sub(d)
                     ' 3000 paragraphs make the conversion run long enough for Cancel to be
                     ' pressed while it is still working.
                     ToOdt(d, Enumerable.Repeat("Dlouhý odstavec, který převod zdrží.", 3000).ToArray())
                     ' This java is started before the ids are noted, so it is in before and never
                     ' counts as a converter. Cancel must leave it running.
                     Dim other As Process = Process.Start(New ProcessStartInfo("java", "-XX:+UnlockDiagnosticVMOptions -XX:+PauseAtStartup -version") With {.UseShellExecute = False, .WorkingDirectory = d.Root})
                     Dim otherRan As Boolean
                     Dim before As Integer() = Process.GetProcessesByName("java").Select(Function(java) java.Id).ToArray()
                     Dim converters As Process() = {}
                     Dim failure As Exception = Nothing
                     ' Two shell loops keep starting /bin/true, so short-lived processes appear
                     ' and end all through the conversion.
                     Dim churn As Process() = Enumerable.Range(0, 2).Select(Function(number) Process.Start(New ProcessStartInfo("sh", "-c ""while :; do /bin/true; done""") With {.UseShellExecute = False})).ToArray()
                     ' -Xint makes the JVM interpret only, which slows the converter further.
                     Environment.SetEnvironmentVariable("JAVA_TOOL_OPTIONS", "-Xint")
                     ' Cancel is pressed once the converter has begun to write the book.
                     Using watch As New System.Windows.Forms.Timer With {.Interval = 50}
                         AddHandler watch.Tick, Sub()
                                                    ' The list is rebuilt on every tick, so once the
                                                    ' timer stops it holds the java processes that were
                                                    ' new when Cancel was pressed.
                                                    converters = Process.GetProcessesByName("java").Where(Function(java) Not before.Contains(java.Id)).ToArray()
                                                    Dim dialog As EbookTool.Dialog1 = Application.OpenForms.OfType(Of EbookTool.Dialog1).FirstOrDefault()
                                                    ' Cancel waits for three things at once: Dialog1 is
                                                    ' open, a new java process is running, and tmp.epub
                                                    ' has appeared.
                                                    If dialog Is Nothing Or converters.Length = 0 OrElse Not File.Exists(Path.Combine(d.Docs, "tmp.epub")) Then Return
                                                    watch.Stop()
                                                    Try
                                                        dialog.Cancel_Button.PerformClick()
                                                    Catch ex As Exception
                                                        ' An exception thrown in the tick handler is kept
                                                        ' here so that Assert.Null reports it on the test's
                                                        ' side.
                                                        failure = ex
                                                    End Try
                                                End Sub
                         watch.Start()
                         Try
                             d.Main.Button6.PerformClick()
                         Finally
                             Environment.SetEnvironmentVariable("JAVA_TOOL_OPTIONS", Nothing)
                             Array.ForEach(churn, Sub(running) running.Kill())
                             ' The check is taken before Kill. Killing the process first would
                             ' make HasExited true and hide whether Cancel had stopped it.
                             otherRan = Not other.HasExited
                             If otherRan Then other.Kill()
                         End Try
                     End Using
                     Assert.Null(failure)
                     Assert.True(otherRan, "Cancel stopped another java program too.")
                     Assert.NotEmpty(converters)
                     ' Every converter seen at cancel time must have exited, no kniha.epub may be
                     ' written, and exactly one error message may be shown.
                     Assert.All(converters, Sub(java) Assert.True(java.HasExited))
                     Assert.False(File.Exists(Path.Combine(d.Docs, "kniha.epub")))
                     Assert.Equal({"Chyba při převodu"}, d.Messages)
                 End Sub)
    End Sub
End Class
