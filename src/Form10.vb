''' <summary>
''' Loads the file named by Form10TextBoxFileName into the text box and shows it inside Form1,
''' titled with that path. A failed read only reports the error.
''' </summary>
Public Class Form10

    ''' <summary>Shows Form10TextBoxFileName's text as a child of Form1.</summary>
    Public Sub ShowFile()
        Try
            TextBox1.Text = IO.File.ReadAllText(Form10TextBoxFileName)
        Catch ex As Exception
            MyErrorMsgBox(ex.Message)
            Exit Sub
        End Try
        TextBox1.Select(0, 0)
        Me.Text = Form10TextBoxFileName
        Me.MdiParent = Form1
        Me.Show()
        Me.Activate()
    End Sub

End Class
