<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form4
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.Text = "Project name"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(140, 12)
        Me.TextBox1.Size = New System.Drawing.Size(380, 22)
        Me.TextBox1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.Text = "Parent folder"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(140, 42)
        Me.TextBox2.Size = New System.Drawing.Size(380, 22)
        Me.TextBox2.TabIndex = 1
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(526, 41)
        Me.Button3.Size = New System.Drawing.Size(36, 24)
        Me.Button3.Text = "..."
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(140, 75)
        Me.RadioButton1.Size = New System.Drawing.Size(150, 22)
        Me.RadioButton1.Text = "Real data"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(300, 75)
        Me.RadioButton2.Size = New System.Drawing.Size(150, 22)
        Me.RadioButton2.Text = "Simulated data"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 111)
        Me.Label3.Size = New System.Drawing.Size(125, 20)
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(140, 108)
        Me.TextBox3.Size = New System.Drawing.Size(380, 22)
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(526, 107)
        Me.Button4.Size = New System.Drawing.Size(36, 24)
        Me.Button4.Text = "..."
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 141)
        Me.Label4.Size = New System.Drawing.Size(125, 20)
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(140, 138)
        Me.TextBox4.Size = New System.Drawing.Size(380, 22)
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(526, 137)
        Me.Button5.Size = New System.Drawing.Size(36, 24)
        Me.Button5.Text = "..."
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 171)
        Me.Label5.Size = New System.Drawing.Size(125, 20)
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(140, 168)
        Me.TextBox5.Size = New System.Drawing.Size(380, 22)
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(526, 167)
        Me.Button6.Size = New System.Drawing.Size(36, 24)
        Me.Button6.Text = "..."
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 201)
        Me.Label6.Size = New System.Drawing.Size(125, 20)
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(140, 198)
        Me.TextBox6.Size = New System.Drawing.Size(380, 22)
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(526, 197)
        Me.Button7.Size = New System.Drawing.Size(36, 24)
        Me.Button7.Text = "..."
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 233)
        Me.Label7.Size = New System.Drawing.Size(120, 20)
        Me.Label7.Text = "Estimators"
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.Location = New System.Drawing.Point(140, 230)
        Me.CheckedListBox1.Size = New System.Drawing.Size(180, 130)
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.Items.AddRange(New Object() {"TrioML", "Wang", "LynchLi", "LynchRd", "Ritland", "QuellerGt", "DyadML"})
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(340, 230)
        Me.CheckBox1.Size = New System.Drawing.Size(220, 22)
        Me.CheckBox1.Text = "Account for inbreeding"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(340, 263)
        Me.Label8.Size = New System.Drawing.Size(130, 20)
        Me.Label8.Text = "Bootstrap samples"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(475, 260)
        Me.TextBox7.Size = New System.Drawing.Size(85, 22)
        Me.TextBox7.Text = "0"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(340, 330)
        Me.Button1.Size = New System.Drawing.Size(100, 30)
        Me.Button1.Text = "OK"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(460, 330)
        Me.Button2.Size = New System.Drawing.Size(100, 30)
        Me.Button2.Text = "Cancel"
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'Form4
        '
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(580, 375)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form4"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Project"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
