' Runs the writer2latex converter on the document chosen in Form2 as a hidden java process, on a
' background worker so the dialog stays responsive. Dialog1_Load copies the path and style choice
' from Form2 before starting the worker, since DoWork reads them from this dialog's controls.
' DoWork stores the started process in myProcess, which Cancel_Button_Click uses to stop that one
' process. Timer1 closes the dialog once the worker is no longer busy.
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.IO

Public Class Dialog1

    ''' <summary>
    ''' Set in DoWork when the converter starts; Cancel compares running java processes against its
    ''' Id.
    ''' </summary>
    Private myProcess As Process

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Dim proc As Process

        ' Only the converter started here is stopped; other java programs keep running.
        For Each proc In Process.GetProcessesByName("java")

            If (proc.Id = myProcess.Id) Then
                proc.Kill()
                proc.WaitForExit()
            End If

        Next
        ' writer2latex opens tmp.epub beside tmp.odt early on, so a stopped conversion leaves an
        ' unfinished book there; it is removed.
        File.Delete(Path.ChangeExtension(Label2.Text, ".epub"))
        BackgroundWorker1.CancelAsync()
        BackgroundWorker1.Dispose()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
        MyBase.Dispose()
    End Sub
    Private Sub Dialog1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Style option index 1 makes DoWork pass style_c1.css and index 2 passes style_c2.css; any
        ' other index, or an unchecked box, adds no stylesheet.
        If Form2.CheckBox9.Checked And Form2.ComboBox3.SelectedIndex = 1 Then CheckBox1.Checked = True
        If Form2.CheckBox9.Checked And Form2.ComboBox3.SelectedIndex = 2 Then CheckBox2.Checked = True

        Label1.Text = Form2.Label3.Text
        Label2.Text = Form2.Label4.Text
        Timer1.Start()
        BackgroundWorker1.RunWorkerAsync()

    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim proDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        Dim ZdrojovaCesta As String = My.Application.Info.DirectoryPath
        ' The first line of java.ini is taken as the java executable to start.
        Dim JavaPath As String = File.ReadLines(proDirectory & "\etool\java.ini").FirstOrDefault
        Dim info As New ProcessStartInfo
        myProcess = New Process
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        info.CreateNoWindow = True
        info.FileName = JavaPath
        Dim sConfigPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\etool\config.xml"
        Dim sStyleSheet As String = ""

        If CheckBox1.Checked Then
            sStyleSheet = " -stylesheet """ & sStyleSheet & Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\etool\style_c1.css"""
        End If
        If CheckBox2.Checked Then
            sStyleSheet = " -stylesheet """ & sStyleSheet & Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\etool\style_c2.css"""
        End If

        ' Label2 holds the document path copied from Form2 and goes last, quoted. Java gets the
        ' paths with the system's own separator.
        info.Arguments = ("-jar """ & ZdrojovaCesta & "\writer2latex.jar"" -epub " & sStyleSheet & " -config """ & sConfigPath & """ """ & Label2.Text & """").Replace("\", Path.DirectorySeparatorChar)
        myProcess.StartInfo = info
        myProcess.Start()
        ' Standard error is drained in the background, so a converter that logs much can't block.
        myProcess.BeginErrorReadLine()
        Dim myOutput As StreamReader = myProcess.StandardOutput
        ' Reading standard output to its end blocks until the converter closes it, so DoWork, and
        ' with it the worker's busy state, lasts as long as the conversion.
        myOutput.ReadToEnd()
        BackgroundWorker1.Dispose()
    End Sub

    ''' <summary>
    ''' Polls the worker; once DoWork returns, IsBusy turns False and the dialog closes itself.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If BackgroundWorker1.IsBusy = False Then
            Me.Close()
        End If
    End Sub

End Class
