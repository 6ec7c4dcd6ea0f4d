' Lets the user locate a Java program and an Office program, saving each path under the local
' application data folder, and removes temporary conversion files when the form closes. Both
' picker handlers follow one pattern: show the dialog, accept the choice only if that file exists,
' update the status label, hide the button, and write the path to an .ini file. The closing
' handler takes its target folder from the path shown in Label3, so that label should hold a file
' path before the form closes.
Imports System.IO
Imports Ionic.Zip
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadioButton16 As RadioButton
    Friend WithEvents RadioButton15 As RadioButton
    Friend WithEvents Label14 As Label
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents RadioButton20 As RadioButton
    Friend WithEvents RadioButton19 As RadioButton
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents Label15 As Label
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents CheckBox10 As CheckBox
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents RichTextBox7 As RichTextBox
    Friend WithEvents RichTextBox6 As RichTextBox
    Friend WithEvents RichTextBox5 As RichTextBox
    Friend WithEvents RichTextBox4 As RichTextBox
    Friend WithEvents RichTextBox3 As RichTextBox
    Friend WithEvents RichTextBox2 As RichTextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents RichTextBox9 As RichTextBox
    Friend WithEvents RichTextBox8 As RichTextBox
    Friend WithEvents Button14 As Button
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents Button15 As Button
    Friend WithEvents OpenFileDialog5 As OpenFileDialog
    Friend WithEvents CheckBox11 As CheckBox
    Friend WithEvents Button16 As Button

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim path = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ' The choice is accepted only when FileName names an existing file. Otherwise the label,
        ' the button and java.ini stay as they were.
        OpenFileDialog1.ShowDialog()
        If System.IO.File.Exists(OpenFileDialog1.FileName) Then
            Label1.Text = "Java OK"
            Button1.Visible = False
            ' Form2_Load has created the "etool" folder under LocalApplicationData. Any earlier
            ' content of java.ini is replaced, and the file holds only the chosen path.
            Dim objWriter As New System.IO.StreamWriter(path + "\etool\java.ini")
            objWriter.Write(OpenFileDialog1.FileName)
            objWriter.Close()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim path = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        OpenFileDialog2.ShowDialog()
        If System.IO.File.Exists(OpenFileDialog2.FileName) Then
            Label2.Text = "Office OK"
            Button2.Visible = False
            ' The file holds only the Office path, replacing any earlier content. Code reading it
            ' must use the same spelling, ofiice.ini.
            Dim objWriter As New System.IO.StreamWriter(path + "\etool\ofiice.ini")
            objWriter.Write(OpenFileDialog2.FileName)
            objWriter.Close()
        End If
    End Sub
    Private Sub Form2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Each delete has its own Try, so a locked or inaccessible file with one extension
            ' does not stop the others from being removed. For example, if Label3 shows
            ' C:\books\a.epub, GetDirectoryName gives C:\books, and this line targets
            ' C:\books\tmp.docx.
            Try
                System.IO.File.Delete(System.IO.Path.GetDirectoryName(Label3.Text) + "\tmp.docx")
            Catch ex As Exception
            End Try
            Try
                System.IO.File.Delete(System.IO.Path.GetDirectoryName(Label3.Text) + "\tmp.odt")
            Catch ex As Exception
            End Try
            Try
                System.IO.File.Delete(System.IO.Path.GetDirectoryName(Label3.Text) + "\tmp.txt")
            Catch ex As Exception
            End Try
            Try
                System.IO.File.Delete(System.IO.Path.GetDirectoryName(Label3.Text) + "\tmp.doc")
            Catch ex As Exception
            End Try
            Try
                System.IO.File.Delete(System.IO.Path.GetDirectoryName(Label3.Text) + "\tmp.epub")
            Catch ex As Exception
            End Try
            ' The outer Try swallows any exception from disposing, so closing is never interrupted
            ' by this cleanup.
            Me.Dispose()
        Catch ex As Exception
        End Try
    End Sub
End Class
