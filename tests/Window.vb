<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the window the way a user would: by its controls' names, as InitializeComponent sets them.
Public Module Window

    Public Function OpenWindow() As SPA942.SpaPDir
        Dim form As New SPA942.SpaPDir()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Function Grid(form As Form) As DataGridView
        Return form.Controls("pdirgrid")
    End Function

    Public Sub Choose(form As Form, source As String, Optional address As String = "")
        CType(form.Controls("pdirsource"), ComboBox).SelectedItem = source
        form.Controls("SpaIPAddress").Text = address
    End Sub

    Public Sub Click(form As Form, button As String)
        CType(form.Controls(button), Button).PerformClick()
    End Sub

    ' Clicks a button whose handler opens a file dialog, then types the path in the dialog's file
    ' name box and presses its Open or Save button, or without a path presses Cancel. Returns the
    ' name that the box offered.
    Public Function ClickAnsweringDialog(form As Form, button As String, Optional path As String = Nothing) As String
        Dim offered As String = Nothing
        Using answer As New Timer With {.Interval = 200}
            AddHandler answer.Tick,
                Sub()
                    Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot form)
                    If dialog Is Nothing Then Return
                    answer.Stop()
                    Dim nameBox = dialog.Controls.OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                    offered = nameBox.Text
                    If path Is Nothing Then dialog.CancelButton.PerformClick() : Return
                    nameBox.Text = path
                    dialog.AcceptButton.PerformClick()
                End Sub
            answer.Start()
            Click(form, button)
        End Using
        Return offered
    End Function

    ' Each row of the grid as Name|Number|Tone.
    Public Function Rows(form As Form) As String()
        Return Grid(form).Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))).ToArray()
    End Function

End Module

Public Class WindowTests

    <Fact>
    Public Sub OpensWithHundredNumberedRowsOnHandset()
        Using form = OpenWindow()
            Assert.Equal("Linksys SPA 942 - Personal Directory", form.Text)
            Assert.Equal(Enumerable.Range(1, 100).Select(Function(n) n.ToString()), Grid(form).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.HeaderCell.Value)))
            Assert.Equal("Handset", CType(form.Controls("pdirsource"), ComboBox).SelectedItem)
        End Using
    End Sub

End Class
