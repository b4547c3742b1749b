Imports System.Net

Public Class HandsetTests

    Private Shared Function FreePort() As Integer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    <Fact>
    Public Sub SaveThenLoadBringsTheSameEntriesBack()
        Dim port = FreePort()
        Dim address = "127.0.0.1:" & port
        Using phone As New Stubs.PhoneStandIn(port)
            Using form = OpenWindow()
                Dim grid = Window.Grid(form)
                grid.Item(0, 0).Value = "Ann Lee" : grid.Item(1, 0).Value = "101" : grid.Item(2, 0).Value = "3"
                ' A number without a name; the reload expects this row blank.
                grid.Item(1, 1).Value = "555"
                grid.Item(0, 2).Value = "Bob" : grid.Item(1, 2).Value = "102"
                grid.Item(0, 3).Value = "Tom & Jerry=1+1" : grid.Item(1, 3).Value = "+442071234567"
                ' The hundredth row shows the save reaches the last directory entry.
                grid.Item(0, 99).Value = "Zed" : grid.Item(1, 99).Value = "199"
                Choose(form, "Handset", address)
                Click(form, "SavePDir")
                Assert.Contains("Submitting Personal Directory" & vbCrLf & "OK" & vbCrLf, form.Controls("StatusText").Text)
            End Using
            ' A fresh window starts with an empty grid, so these rows can only come from the
            ' phone.
            Using form = OpenWindow()
                Choose(form, "Handset", address)
                Click(form, "LoadPDir")
                Assert.Equal("Attempting to communicate with SPA 942" & vbCrLf & "Collected personal directory and cells" & vbCrLf, form.Controls("StatusText").Text)
                Assert.Equal({"Ann Lee|101|3", "||", "Bob|102|", "Tom & Jerry=1+1|+442071234567|"}, Rows(form).Take(4))
                Assert.Equal("Zed|199|", Rows(form)(99))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LoadWhereNothingListensShowsTheErrorAndLeavesTheGridEmpty()
        Using form = OpenWindow()
            Window.Grid(form).Item(0, 0).Value = "Old"
            ' FreePort released this port, so nothing listens there.
            Choose(form, "Handset", "127.0.0.1:" & FreePort())
            Click(form, "LoadPDir")
            Dim status = form.Controls("StatusText").Text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal(2, status.Length)
            Assert.Equal("Attempting to communicate with SPA 942", status(0))
            ' Even the row set to Old is cleared, although the load failed.
            Assert.All(Rows(form), Sub(row) Assert.Equal("||", row))
        End Using
    End Sub

End Class
