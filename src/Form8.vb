''' <summary>
''' A dialog for choosing which estimator columns of Form5's grid to plot, either from one list
''' (RadioButton1) or as two lists paired against each other (RadioButton2). Load picks the first
''' column to offer, then form8Design lays out and fills the visible list boxes. A mode switch
''' refills them, while a resize only moves them. Button1 checks the selection and closes with OK,
''' and Button2 closes with Cancel.
''' </summary>
Public Class Form8
    ''' <summary>
    ''' First grid column offered, so list position i stands for column StartIndex + i.
    ''' </summary>
    Dim StartIndex As Integer

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' And binds tighter than OrElse, so each mode is tested on its own terms. Paired mode also
        ' rejects a lone item in ListBox3 that matches ListBox2's first selection, for example
        ' both lists picking only item 0.
        If RadioButton1.Checked And ListBox1.SelectedIndices.Count = 0 OrElse _
           RadioButton2.Checked And (ListBox2.SelectedIndices.Count = 0 OrElse ListBox3.SelectedIndices.Count = 0 OrElse (ListBox3.SelectedIndices.Count = 1 AndAlso ListBox2.SelectedIndex = ListBox3.SelectedIndex)) Then MsgBox("No valid selection has been made about estimators to plot!", MsgBoxStyle.Exclamation, "Error Information") : Exit Sub

        If RadioButton1.Checked AndAlso Form5.Text = "Relatedness Point Estimates" Then
            For Each i As Int32 In ListBox1.SelectedIndices
                ' RMethod is indexed by list position, not by column, and positions at or past its
                ' length are let through unchecked.
                If i < RMethod.Length Then If RMethod(i) = 0 Then _
                    MsgBox("Estimates unavailable from estimator " & CStr(1 + i) & ", " & ListBox1.Items(i).ToString & "!", MsgBoxStyle.Exclamation, "Error Information") : Exit Sub
            Next
        End If
        If RadioButton2.Checked AndAlso Form5.Text = "Relatedness Point Estimates" Then
            For Each i As Int32 In ListBox2.SelectedIndices
                If i < RMethod.Length Then If RMethod(i) = 0 Then _
                    MsgBox("Estimates unavailable from estimator " & CStr(1 + i) & ", " & ListBox2.Items(i).ToString & "!", MsgBoxStyle.Exclamation, "Error Information") : Exit Sub
            Next
            For Each i As Int32 In ListBox3.SelectedIndices
                If i < RMethod.Length Then If RMethod(i) = 0 Then _
                    MsgBox("Estimates unavailable from estimator " & CStr(1 + i) & ", " & ListBox3.Items(i).ToString & "!", MsgBoxStyle.Exclamation, "Error Information") : Exit Sub
            Next
        End If
        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        form8Design()
    End Sub

    Private Sub Form8_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Below 27 the first four grid columns are left out of the lists, otherwise only the
        ' first.
        If Form5ListviewIndex < 27 Then
            StartIndex = 4
        Else
            StartIndex = 1
        End If
        RadioButton2.Checked = True
        ' Called directly so the lists are filled even if no CheckedChanged event fires.
        form8Design()
    End Sub

    Private Sub Form8_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.SizeChanged
        ' A resize only moves the controls, so the selections made are kept.
        form8Design(False)
    End Sub

    Private Sub form8Design(Optional ByVal Refill As Boolean = True)
        Dim Location(1) As Integer
        ' Centres a 325 by 400 block of controls; for example, a width of 525 gives x = 100.
        Location(0) = (Me.Size.Width - 325) \ 2
        Location(1) = (Me.Size.Height - 400) \ 2

        RadioButton1.Location = New Size(Location(0), Location(1))
        RadioButton2.Location = New Size(Location(0) + 160, Location(1))
        If RadioButton1.Checked Then
            ListBox2.Visible = False
            ListBox3.Visible = False
            ListBox1.Location = New Size(Location(0) + 84, Location(1) + 127)
            ' Refilling on a mode change drops any current selection.
            If Refill Then
                ListBox1.Items.Clear()
                ' If the grid has no more than StartIndex columns, the list stays empty, which
                ' Button1 then rejects.
                For h = StartIndex To Form5.DataGridView1.Columns.Count - 1
                    ListBox1.Items.Add(Form5.DataGridView1.Columns(h).Name)
                Next
            End If
            ListBox1.Visible = True
        Else
            ListBox1.Visible = False
            ListBox2.Location = New Size(Location(0) + 84, Location(1) + 127)
            ' ListBox3 sits 8 pixels below the bottom of ListBox2.
            ListBox3.Location = New Size(Location(0) + 84, ListBox2.Size.Height + Location(1) + 135)
            If Refill Then
                ListBox2.Items.Clear() : ListBox3.Items.Clear()
                For h = StartIndex To Form5.DataGridView1.Columns.Count - 1
                    ListBox2.Items.Add(Form5.DataGridView1.Columns(h).Name)
                    ListBox3.Items.Add(Form5.DataGridView1.Columns(h).Name)
                Next
            End If
            ListBox2.Visible = True
            ListBox3.Visible = True
        End If
        ' Both buttons sit at the bottom edge of the centred block, 200 pixels apart.
        Button1.Location = New Size(Location(0), Location(1) + 400)
        Button2.Location = New Size(Location(0) + 200, Location(1) + 400)
    End Sub

End Class
