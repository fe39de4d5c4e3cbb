<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form7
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
        Me.components = New System.ComponentModel.Container
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label2 to Label5, TextBox1 to TextBox4: engine file, project, start time, end time
        '
        Me.Label2.Location = New System.Drawing.Point(12, 15)
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.Text = "Engine"
        Me.Label3.Location = New System.Drawing.Point(12, 45)
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.Text = "Project"
        Me.Label4.Location = New System.Drawing.Point(12, 75)
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.Text = "Started"
        Me.Label5.Location = New System.Drawing.Point(12, 105)
        Me.Label5.Size = New System.Drawing.Size(100, 20)
        Me.Label5.Text = "Ended"
        Me.TextBox1.Location = New System.Drawing.Point(115, 12)
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(420, 22)
        Me.TextBox2.Location = New System.Drawing.Point(115, 42)
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(420, 22)
        Me.TextBox3.Location = New System.Drawing.Point(115, 72)
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(420, 22)
        Me.TextBox4.Location = New System.Drawing.Point(115, 102)
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(420, 22)
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 140)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(523, 24)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 172)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(523, 40)
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'Form7
        '
        Me.ClientSize = New System.Drawing.Size(550, 220)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form7"
        Me.Text = "Running Status"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
