Imports System.IO

''' <summary>
''' Item takes the column first, then the row.
''' </summary>
Public Class FileTests

    <Fact>
    Public Sub LoadFillsRowsInOrderAndLeavesNamelessLinesBlank()
        Dim path = IO.Path.GetTempFileName()
        ' Tab-separated name, number and tone; the second line lacks a tone, the third a name.
        File.WriteAllLines(path, {"Ann Lee" & vbTab & "101" & vbTab & "3", "Bob" & vbTab & "102", vbTab & "103", "Cy" & vbTab & "104" & vbTab & "5"})
        Using form = OpenWindow()
            Choose(form, "File")
            ClickAnsweringDialog(form, "LoadPDir", path)
            ' The nameless line still takes the third row but stays blank, so Cy lands in the
            ' fourth; the fifth row stays empty.
            Assert.Equal({"Ann Lee|101|3", "Bob|102|", "||", "Cy|104|5", "||"}, Rows(form).Take(5))
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub SaveWritesOnlyRowsWithANumber()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        Using form = OpenWindow()
            Dim grid = Window.Grid(form)
            grid.Item(0, 0).Value = "Ann Lee" : grid.Item(1, 0).Value = "101" : grid.Item(2, 0).Value = "3"
            ' Row 1 has a name but no number, so it must be left out of the file.
            grid.Item(0, 1).Value = "No Number"
            grid.Item(0, 4).Value = "Bob" : grid.Item(1, 4).Value = "102"
            Choose(form, "File")
            ClickAnsweringDialog(form, "SavePDir", path)
        End Using
        ' Only two lines come back; Bob's empty tone still leaves a trailing tab.
        Assert.Equal({"Ann Lee" & vbTab & "101" & vbTab & "3", "Bob" & vbTab & "102" & vbTab}, File.ReadAllLines(path))
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub LoadOffersTheFileNameThatSaveOffers()
        Using form = OpenWindow()
            Choose(form, "File")
            Assert.Equal(ClickAnsweringDialog(form, "SavePDir"), ClickAnsweringDialog(form, "LoadPDir"))
        End Using
    End Sub

End Class
