Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test's desk: new default forms on the one thread that runs all the windows, as in the
''' program, a LocalApplicationData of its own (XDG_DATA_HOME) whose etool folder names the real java
''' and soffice, a folder for the documents, and a timer that answers the program's file dialogs
''' from Answers and notes its messages.
''' </summary>
Friend Class Desk
    ''' <summary>
    ''' Each desk gets its own folder under the temp directory; the "N" format gives 32 hex digits
    ''' without hyphens.
    ''' </summary>
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "et" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Etool As String = Path.Combine(Root, "etool")
    Public ReadOnly Docs As String = Path.Combine(Root, "knihy")
    Public ReadOnly Answers As New Queue(Of String)
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' PATH as the test found it; Run puts it back because some tests replace it for the whole
    ''' process.
    ''' </summary>
    Private ReadOnly searchPath As String = Environment.GetEnvironmentVariable("PATH")
    ''' <summary>
    ''' This timer ticks through the windows thread's message loop, which keeps running inside modal
    ''' dialogs, so Answer can close a dialog that a button press is still waiting on.
    ''' </summary>
    Private WithEvents Clock As New System.Windows.Forms.Timer With {.Interval = 200}
    ''' <summary>
    ''' Shared fields initialise in order, so this queue exists before Windows starts the one thread
    ''' that consumes it, once per process.
    ''' </summary>
    Private Shared ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    Private Shared ReadOnly Windows As Thread = StartWindows()

    Private Shared Function StartWindows() As Thread
        Dim thread As New Thread(Sub()
                                     ' GetConsumingEnumerable blocks while the queue is empty, so
                                     ' the thread waits for the next test instead of ending.
                                     For Each job As Action In Work.GetConsumingEnumerable()
                                         job()
                                     Next
                                 End Sub) With {.IsBackground = True}
        ' Windows Forms wants its UI thread in a single-threaded apartment; as a background thread
        ' it does not keep the process alive.
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        Return thread
    End Function

    ''' <summary>
    ''' Blocks the calling test until its action has run on the windows thread; tests share this
    ''' thread, PATH and XDG_DATA_HOME, which is why parallel runs are switched off for the
    ''' assembly.
    ''' </summary>
    Public Shared Sub Run(test As Action(Of Desk), Optional helpers As Boolean = True)
        Dim failure As System.Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Dim finished As New ManualResetEventSlim
        Work.Add(Sub()
                     Dim desk As New Desk(helpers)
                     Try
                         test(desk)
                     Catch ex As Exception
                         ' Capturing keeps the original stack trace for the rethrow on the test
                         ' thread.
                         failure = System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                     Finally
                         ' Cleanup runs even after a failure; setting a default form to Nothing
                         ' disposes it, so the next desk starts with new forms.
                         desk.Clock.Dispose()
                         EbookTool.My.MyProject.Forms.Form2 = Nothing
                         EbookTool.My.MyProject.Forms.Form1 = Nothing
                         EbookTool.My.MyProject.Forms.Dialog1 = Nothing
                         EbookTool.My.MyProject.Forms.Form5 = Nothing
                         Environment.SetEnvironmentVariable("PATH", desk.searchPath)
                         finished.Set()
                     End Try
                 End Sub)
        ' A test whose window never hands back control fails after three minutes instead of
        ' hanging the run.
        If Not finished.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("The window did not come back.")
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Private Sub New(helpers As Boolean)
        Directory.CreateDirectory(Docs)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Root)
        ' Without helpers no etool folder is made, so the program meets it as on a first start.
        If helpers Then
            Directory.CreateDirectory(Etool)
            File.WriteAllText(Path.Combine(Etool, "java.ini"), "/usr/bin/java")
            File.WriteAllText(Path.Combine(Etool, "ofiice.ini"), "/usr/bin/soffice")
        End If
        Clock.Start()
    End Sub

    Public ReadOnly Property Main As EbookTool.Form2
        Get
            Return EbookTool.My.MyProject.Forms.Form2
        End Get
    End Property

    ''' <summary>Starts the window as the program does, with this document chosen in Form1.</summary>
    Public Sub Open(Optional document As String = "")
        ' The program takes the chosen document from Form1.Label1; the empty default means none
        ' was chosen.
        EbookTool.My.MyProject.Forms.Form1.Label1.Text = document
        Main.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Closes the window without its closing handler and opens it again, as a new start.</summary>
    Public Sub Restart(Optional document As String = "")
        ' Reading Main after Dispose yields a fresh default Form2, which Open then shows.
        Main.Dispose()
        Open(document)
    End Sub

    Public Sub Invoke(method As String)
        GetType(EbookTool.Form2).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, Type.EmptyTypes, Nothing).Invoke(Main, Nothing)
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs) Handles Clock.Tick
        ' Copied first, since closing a dialog removes it from Application.OpenForms during the
        ' loop.
        For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToList()
            If dialog.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog)))
                dialog.Close()
            ElseIf dialog.GetType().Name = "DialogForm" Then
                ' An empty Answers queue yields Nothing, which cancels the dialog.
                Dim reply As String = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
                If reply Is Nothing Then
                    CType(dialog.CancelButton, Button).PerformClick()
                Else
                    ' The exact-type check and the DropDown style single out the editable
                    ' file-name box among the dialog's combo boxes.
                    dialog.Controls.OfType(Of ComboBox).Single(Function(box) box.GetType() Is GetType(ComboBox) AndAlso box.DropDownStyle = ComboBoxStyle.DropDown).Text = reply
                    CType(dialog.AcceptButton, Button).PerformClick()
                End If
            End If
        Next
    End Sub

    ''' <summary>A Word document made by soffice from these paragraphs; "# " starts a heading.</summary>
    Public Function Document(name As String, ParamArray paragraphs() As String) As String
        ' Style 1 carries outline level 0, so "# " paragraphs become top-level headings in the
        ' converted document.
        Dim rtf As New Text.StringBuilder("{\rtf1\ansi{\stylesheet{\s0 Normal;}{\s1\outlinelevel0 heading 1;}}")
        For Each paragraph As String In paragraphs
            rtf.Append(If(paragraph.StartsWith("# "), "{\pard\s1\outlinelevel0 ", "{\pard\s0 "))
            For Each c As Char In If(paragraph.StartsWith("# "), paragraph.Substring(2), paragraph)
                rtf.Append(If(AscW(c) > 127, "\u" & AscW(c) & "?", c.ToString()))
            Next
            rtf.Append("\par}")
        Next
        Dim source As String = Path.Combine(Root, name & ".rtf")
        File.WriteAllText(source, rtf.Append("}").ToString())
        Run("soffice", "--headless --convert-to docx --outdir """ & Docs & """ """ & source & """")
        Return Path.Combine(Docs, name & ".docx")
    End Function

    ''' <summary>A small program standing for Sigil or ebook-edit: after a second it writes much to standard error, then notes its
    ''' folder and arguments in its .log; when that output isn't read within 20 s, it ends without the note.</summary>
    Public Function Recorder(name As String) As String
        Dim script As String = Path.Combine(Root, "bin", name)
        Directory.CreateDirectory(Path.GetDirectoryName(script))
        ' Numbers 1 to 100000 make 588,895 bytes, more than a pipe buffer usually holds, so unread
        ' they block seq until timeout stops it and "|| exit" skips the log; "$0.log" puts the log
        ' beside the script, working directory first, then one argument per line.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "sleep 1" & vbLf & "timeout 20 seq 100000 >&2 || exit" & vbLf & "{ pwd; printf '%s\n' ""$@""; } > ""$0.log""" & vbLf)
        Run("chmod", "+x """ & script & """")
        Return script
    End Function

    Private Shared Sub Run(program As String, arguments As String)
        ' Standard output is read to the end before WaitForExit so the child cannot stall on a
        ' full pipe.
        Using started As Process = Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            started.StandardOutput.ReadToEnd()
            started.WaitForExit()
        End Using
    End Sub

    Public Shared Function Read(zip As String, entry As String) As String
        Using archive As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zip), reader As New StreamReader(archive(entry).OpenReader())
            Return reader.ReadToEnd()
        End Using
    End Function

    ''' <summary>The text of all the book's pages.</summary>
    Public Shared Function Pages(epub As String) As String
        ' Joins every .xhtml entry, in archive order, with line feeds so one pattern can search
        ' all pages.
        Return String.Join(vbLf, Entries(epub).Where(Function(name) name.EndsWith(".xhtml")).Select(Function(name) Read(epub, name)))
    End Function

    Public Shared Function Entries(zip As String) As List(Of String)
        Using archive As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zip)
            Return archive.EntryFileNames.ToList()
        End Using
    End Function
End Class
