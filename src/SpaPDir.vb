' Edits a phone's personal directory in a 100-row grid, loading it from and saving it to either
' the handset's web pages or a tab-separated text file, as chosen in pdirsource. Loading from the
' handset goes through GetPageCells, which fills a 100-by-4 string array: column 0 holds a form
' field name, and columns 1 to 3 hold name, number and tone. PopulateCurrentDir then copies
' columns 1 to 3 into the grid. Saving to the handset fetches the same page again to get the field
' names, and SubmitPdir posts the grid's values under those names. The 100 grid rows made in
' SpaPDir_Load match the array's row indices 0 to 99. Progress and errors are written to
' StatusText through UpdateStatus.
Imports System.Text
Imports System.Net
Imports System.IO

Public Class SpaPDir

    ''' <summary>
    ''' Writes 1, 2, 3… into the row headers and skips the new-entry row, so with the 100 added rows
    ''' the headers run from 1 to 100.
    ''' </summary>
    Public Sub AutoNumberDataGridRows(ByVal dgv As DataGridView)
        Dim i As Integer = 1

        For Each row As DataGridViewRow In dgv.Rows

            If row.IsNewRow Then
                Continue For
            End If

            row.HeaderCell.Value = i.ToString()
            i += 1
        Next
    End Sub

    Private Sub LoadPDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadPDir.Click
        StatusText.Text = ""
        ' An item is always selected at start, because SpaPDir_Load sets the index to 0.
        Select Case pdirsource.SelectedItem.ToString
            Case "Handset"
                Dim CellArray(99, 3) As String
                CellArray = GetPageCells("http://" & SpaIPAddress.Text & "/pdir.htm")
                PopulateCurrentDir(CellArray)
            Case "File"
                Dim FilePath As String = ""
                Dim PDirLine As String
                Dim PDirDetails As Array
                ' Column 0 is left empty for files; only columns 1 to 3 reach the grid.
                Dim CellArray(99, 3) As String
                With OpenFileDialog1
                    .Filter = "TXT Files (*.txt) |*.TXT"
                    .FilterIndex = 2
                    .RestoreDirectory = True
                    .FileName = "SPA942PersonalDirectory.txt"
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        FilePath = .FileName
                        Dim i As Integer = 0
                        Dim PDirFile As StreamReader = IO.File.OpenText(FilePath)
                        Try
                            ' Lines past the 100th have no row to go to and are not read.
                            While (PDirFile.EndOfStream = False) And i <= UBound(CellArray)
                                PDirLine = PDirFile.ReadLine
                                ' Fields are name, number and tone, the same order
                                ' SaveGridDataToFile writes them.
                                PDirDetails = Split(PDirLine, vbTab)
                                If UBound(PDirDetails) >= 0 Then CellArray(i, 1) = PDirDetails(0)
                                If UBound(PDirDetails) >= 1 Then CellArray(i, 2) = PDirDetails(1)
                                ' Tone is taken only when there are exactly three fields, so
                                ' "Bob<tab>123<tab>2<tab>x" splits into four fields (UBound 3) and
                                ' its tone is left blank.
                                If UBound(PDirDetails) = 2 Then CellArray(i, 3) = PDirDetails(2)
                                i = i + 1
                            End While
                        Finally
                            PDirFile.Close()
                        End Try
                        PopulateCurrentDir(CellArray)
                    End If
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Clears all 100 rows first so entries absent from the new source don't remain. Relies on the
    ''' 100 rows added in SpaPDir_Load. Source rows with an empty name stay blank.
    ''' </summary>
    Public Sub PopulateCurrentDir(ByVal CellsCollection)
        For x = 0 To 99
            pdirgrid.Item(0, x).Value = ""
            pdirgrid.Item(1, x).Value = ""
            pdirgrid.Item(2, x).Value = ""
        Next
        ' Row i always goes to grid row i, so an entry with a blank name leaves a gap in the grid
        ' and later entries do not move up.
        For i = 0 To UBound(CellsCollection)
            If CellsCollection(i, 1) <> "" Then
                pdirgrid.Item(0, i).Value = CellsCollection(i, 1)
                pdirgrid.Item(1, i).Value = CellsCollection(i, 2)
                pdirgrid.Item(2, i).Value = CellsCollection(i, 3)
            End If
        Next
    End Sub

    ''' <summary>
    ''' InStr is 1-based, so its result is the 0-based index just after the first "=". For example,
    ''' "n=Ann" gives 2, and Substring(2, 3) returns "Ann". With no "=", InStr gives 0 and the whole
    ''' string comes back.
    ''' </summary>
    Public Function GetCellDetail(ByVal DetailContent As String)
        Dim ValueStart, ValueEnd As Integer
        ValueStart = InStr(DetailContent, "=")
        ValueEnd = DetailContent.Length
        Return DetailContent.Substring(ValueStart, ValueEnd - ValueStart)
    End Function

    Public Sub UpdateStatus(ByVal message As String)
        StatusText.AppendText(message & vbCrLf)
    End Sub

    ''' <summary>
    ''' Reads the page line by line and keeps only lines that contain both "name" and "value". Each
    ''' kept line is read as two input fields and fills two array rows.
    ''' </summary>
    Public Function GetPageCells(ByVal URL As String)
        UpdateStatus("Attempting to communicate with SPA 942") ' Set status
        Dim PDirData As New WebClient
        Dim Cells(99, 3) As String
        Dim PhoneNameArray, CellArray As Array
        Dim PhoneNameCells As Integer
        Dim data As Stream
        Try
            data = PDirData.OpenRead(URL) ' Attempt to open web page
        Catch ex As Exception ' If unable to open web page, show error and exit
            UpdateStatus(ex.Message)
            ' The array comes back all empty, and callers go on with it, so a load then clears the
            ' grid.
            Return Cells
        End Try
        ' Set up stream reader
        Dim read As New StreamReader(data)
        ' Initiate variables
        Dim line As String = ""
        Dim i As Integer = 0
        line = read.ReadLine() ' read first line of data
        While line IsNot Nothing ' do while a line was read
            ' A filtered-out line becomes "", which splits into one empty element and is skipped.
            ' In a kept line, the pieces between quotes at indices 5 and 7 are the first field's
            ' name and value.
            PhoneNameArray = Split(ReturnOnlyIfFound(ReturnOnlyIfFound(line, "name"), "value"), ControlChars.Quote)
            If PhoneNameArray(0) <> "" Then
                Cells(i, 0) = PhoneNameArray(5)
                ' The value parts are taken by position, not by their letter. For example,
                ' "n=Ann;p=100;r=2" gives "Ann", "100" and "2" in columns 1 to 3.
                CellArray = Split(PhoneNameArray(7), ";")
                PhoneNameCells = UBound(CellArray)
                Cells(i, 1) = GetCellDetail(CellArray(0))
                If PhoneNameCells > 0 Then Cells(i, 2) = GetCellDetail(CellArray(1))
                If PhoneNameCells > 1 Then Cells(i, 3) = GetCellDetail(CellArray(2))

                i = i + 1 ' increment cell array
                ' Indices 13 and 15 are the second field's name and value on the same line.
                Cells(i, 0) = PhoneNameArray(13)
                CellArray = Split(PhoneNameArray(15), ";")
                PhoneNameCells = UBound(CellArray)
                Cells(i, 1) = GetCellDetail(CellArray(0))
                If PhoneNameCells > 0 Then Cells(i, 2) = GetCellDetail(CellArray(1))
                If PhoneNameCells > 1 Then Cells(i, 3) = GetCellDetail(CellArray(2))
                i = i + 1 ' increment cell array
            End If
            line = read.ReadLine() ' read next line of data
        End While
        read.Close()
        PDirData.Dispose()
        UpdateStatus("Collected personal directory and cells") ' Set status
        Return Cells
    End Function

    ''' <summary>
    ''' Returns either the whole line or "", so nested calls act as an AND of several matches.
    ''' </summary>
    Public Function ReturnOnlyIfFound(ByVal HTMLLine As String, ByVal StringToMatch As String)
        Dim FoundIndex As Integer
        FoundIndex = InStr(HTMLLine, StringToMatch)
        If FoundIndex = 0 Then
            Return ""
        Else
            Return HTMLLine
        End If
    End Function

    ''' <summary>
    ''' Builds one form pair for each row of CellContents. The key is that row's column 0, and the
    ''' value comes from grid row i. For example, a row with Ann, 100 and no tone gives
    ''' "key=n%3DAnn;p%3D100". A row with a blank name sends "key=" with an empty value. Results are
    ''' reported only through the status box.
    ''' </summary>
    Public Function SubmitPdir(ByVal CellContents)
        UpdateStatus("Submitting Personal Directory") ' Set status
        Dim i As Integer
        Dim PostData As String = ""
        For i = 0 To UBound(CellContents)
            If Trim(pdirgrid.Item(0, i).Value) <> "" Then
                If PostData <> "" Then PostData &= "&"
                ' %3D is an encoded "=", so the phone receives n=Name;p=Number;r=Tone. Name, number
                ' and tone are URL-encoded, so spaces become "+" and "&", "=" or "+" arrive as typed.
                PostData = PostData & CellContents(i, 0) & "=" & "n%3D" & WebUtility.UrlEncode(pdirgrid.Item(0, i).Value) & ";" & "p%3D" & WebUtility.UrlEncode(pdirgrid.Item(1, i).Value)
                ' The tone part is added only when the tone cell holds a value.
                If pdirgrid.Item(2, i).Value <> Nothing Then PostData = PostData & ";" & "r%3D" & WebUtility.UrlEncode(pdirgrid.Item(2, i).Value)
            Else
                If PostData <> "" Then PostData &= "&"
                PostData = PostData & CellContents(i, 0) & "="
            End If
        Next
        Try
            Dim request As WebRequest = HttpWebRequest.Create("http://" & SpaIPAddress.Text & "/pdir.spa")
            request.Method = "POST"
            ' The length is the UTF-8 byte count of the body. It must be set before
            ' GetRequestStream is called.
            Dim byteArray As Byte() = UTF8Encoding.UTF8.GetBytes(PostData)
            request.ContentType = "application/x-www-form-urlencoded"
            request.ContentLength = byteArray.Length
            Dim dataStream As Stream = request.GetRequestStream()
            dataStream.Write(byteArray, 0, byteArray.Length)
            dataStream.Close()
            Dim response As WebResponse = request.GetResponse()
            ' The HTTP status text and then the full reply body are shown in the status box.
            UpdateStatus(CType(response, System.Net.HttpWebResponse).StatusDescription)
            dataStream = response.GetResponseStream()
            Dim reader As New StreamReader(dataStream)
            Dim responseFromServer As String = reader.ReadToEnd
            UpdateStatus(responseFromServer)

            reader.Close()
            dataStream.Close()
            response.Close()
        Catch ex As Exception
            UpdateStatus(ex.Message)
        End Try

    End Function

    Private Sub SpaPDir_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' These 100 rows are the indices 0 to 99 that every array and loop here relies on.
        pdirgrid.Rows.Add(100) ' Add 100 rows to grid for Personal Directory
        pdirsource.SelectedIndex = 0
        AutoNumberDataGridRows(pdirgrid)
    End Sub

    Private Sub SavePDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePDir.Click
        StatusText.Text = ""
        Select Case pdirsource.SelectedItem.ToString
            Case "Handset"
                Dim CellArray(99, 3) As String
                ' The page is fetched only for the field names in column 0. The grid supplies the
                ' values that are sent.
                CellArray = GetPageCells("http://" & SpaIPAddress.Text & "/pdir.htm")
                SubmitPdir(CellArray)
            Case "File"
                SaveGridDataToFile()
        End Select
    End Sub

    ''' <summary>
    ''' Writes one tab-separated line per grid row, in grid order, and skips rows left out by the
    ''' check below. A later load fills rows from the top, so gaps between entries are not kept.
    ''' </summary>
    Private Sub SaveGridDataToFile()
        Dim FilePath As String = ""
        With SaveFileDialog1
            .Filter = "TXT files (*.txt)|*.TXT"
            .FilterIndex = 2
            .RestoreDirectory = True
            .FileName = "SPA942PersonalDirectory.txt"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                FilePath = .FileName
                Dim PDirFile As StreamWriter = IO.File.CreateText(FilePath)
                Dim r As Integer
                Try
                    For r = 0 To pdirgrid.Rows.Count - 1
                        ' The row is kept only if its number column is set, so a row with a name
                        ' but no number is not saved.
                        If pdirgrid.Item(1, r).Value <> "" And pdirgrid.Item(1, r).Value <> Nothing Then
                            PDirFile.WriteLine(pdirgrid.Item(0, r).Value & vbTab & pdirgrid.Item(1, r).Value & vbTab & pdirgrid.Item(2, r).Value)
                        End If
                    Next
                Catch exc As Exception
                    ' The Finally block still closes the file, so whatever lines were already
                    ' written stay on disk.
                    MessageBox.Show("Error occured while writing to the file." & exc.ToString)
                Finally
                    PDirFile.Close()
                End Try
            End If
        End With
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
End Class
