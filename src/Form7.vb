''' <summary>
''' Mirrors the run status kept in the Form7 globals. ShowStatus copies them into the progress bar,
''' label and four text boxes, clamping the maximum to at least 1 and the value into range. It runs
''' on load and on every timer tick.
''' </summary>
Public Class Form7

    ''' <summary>Shows the run's state that Form1 keeps in the Form7 globals.</summary>
    Public Sub ShowStatus()
        ProgressBar1.Maximum = Math.Max(1, Form7ProgressBar1Max)
        ProgressBar1.Value = Math.Max(0, Math.Min(ProgressBar1.Maximum, Form7ProgressBar1Value))
        Label1.Text = Form7Label1Text
        TextBox1.Text = Form7TextBoxText(0)
        TextBox2.Text = Form7TextBoxText(1)
        TextBox3.Text = Form7TextBoxText(2)
        TextBox4.Text = Form7TextBoxText(3)
    End Sub

    Private Sub Form7_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowStatus()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ShowStatus()
    End Sub

End Class
