''' <summary>
''' The jobs as a user runs them: the form shown, its buttons clicked, its dialogs answered.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own instance, so every test works in a fresh random folder under the temp
    ''' path.
    ''' </summary>
    Private ReadOnly dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' Creates rec\sub in one call and keeps the path of rec, the Parent of the folder created.
    ''' </summary>
    Private ReadOnly rec As String = IO.Directory.CreateDirectory(IO.Path.Combine(dir, "rec", "sub")).Parent.FullName
    ''' <summary>
    ''' Set only by ShowForm, so it stays Nothing in a test that never shows the form, hence the
    ''' null check in Dispose.
    ''' </summary>
    Private frm As frmTaranga

    Public Sub New()
        ' Two files sit under rec, one nested in sub, and c.wav beside rec, so listing rec and
        ' c.wav reaches all three.
        WriteWav(IO.Path.Combine(rec, "a.wav"), 8000, 1, 16, 1500)
        WriteWav(IO.Path.Combine(rec, "sub", "b.wav"), 44100, 2, 16, 250)
        WriteWav(IO.Path.Combine(dir, "c.wav"), 22050, 1, 8, 500)
    End Sub

    ''' <summary>Shows the form on the test's own thread: xunit may build the class on another.</summary>
    Private Sub ShowForm()
        frm = New frmTaranga
        frm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm?.Dispose()
        ' Recursive, so the wav files and any workbook a test wrote go with the folder.
        IO.Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Depth first: a control is tested before its children, and the first match in Controls order
    ''' wins; Nothing when no control matches.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal match As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso match(c) Then Return c
            Dim inner As T = Find(c, match)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>Clicks Enlist and hands the dialog it opens to answer.</summary>
    Private Sub Enlist(ByVal answer As Action(Of Form))
        ClickAndAnswer(frm.cmdEnlist, answer)
    End Sub

    ''' <summary>
    ''' Clicks the button and answers each window it opens, in turn, from another thread: a message
    ''' box from a worker leaves the form's own thread waiting in the click. Gives how many were answered.
    ''' </summary>
    Private Function ClickAndAnswer(ByVal button As Button, ByVal ParamArray answers As Action(Of Form)()) As Integer
        Dim answered As New List(Of Form)
        ' Started before the click, since a modal dialog keeps PerformClick from returning until
        ' the dialog is closed.
        Dim answerer As New Threading.Thread(Sub()
                                                 For Each answer In answers
                                                     Dim window As Form = Nothing
                                                     Do While window Is Nothing
                                                         Threading.Thread.Sleep(100)
                                                         Try
                                                             ' Polls every 100 ms for an open form that is
                                                             ' neither the main form nor one answered already;
                                                             ' enumerating OpenForms while a window opens or
                                                             ' closes can throw, so that attempt is dropped and
                                                             ' retried.
                                                             window = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f IsNot frm AndAlso Not answered.Contains(f))
                                                         Catch ex As InvalidOperationException
                                                         End Try
                                                     Loop
                                                     ' Invoke runs the answer on the thread that owns the
                                                     ' window, where its controls may be touched.
                                                     window.Invoke(answer, window)
                                                     answered.Add(window)
                                                 Next
                                             End Sub) With {.IsBackground = True}
        answerer.Start()
        button.PerformClick()
        ' Waits at most 10 seconds, so a window that never appears shows up as a lower count
        ' rather than a hang.
        answerer.Join(10000)
        Return answered.Count
    End Function

    Private Shared Sub ClickButton(ByVal dialog As Form, ByVal text As String)
        ' The text must match exactly, such as OK, Cancel, Open or Save; with no match Find gives
        ' Nothing and the click throws.
        Find(Of Button)(dialog, Function(b) b.Text = text).PerformClick()
    End Sub

    Private Function ListedItems() As String()
        Return frm.lstSelected.Items.Cast(Of String).ToArray()
    End Function

    <Fact>
    Public Sub EnlistFolderAddsTheChosenFolderAndCancelAddsNothing()
        ShowForm()
        Enlist(Sub(dialog) ClickButton(dialog, "Cancel"))
        Assert.Empty(ListedItems())

        Enlist(Sub(dialog)
                   Dim tree = Find(Of TreeView)(dialog, Function(t) True)
                   ' Picks the node titled Personal among the children of the tree's first root;
                   ' the list must then hold that special folder's path.
                   tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Personal")
                   ClickButton(dialog, "OK")
               End Sub)
        Assert.Equal({Environment.GetFolderPath(Environment.SpecialFolder.Personal)}, ListedItems())
    End Sub

    <Fact>
    Public Sub EnlistWavFilesAddsEveryChosenFile()
        ShowForm()
        Dim chosen = {IO.Path.Combine(rec, "a.wav"), IO.Path.Combine(dir, "c.wav")}
        ' With this option checked Enlist opens a file dialog, answered through its file name box.
        frm.rbWavFile.Checked = True
        Enlist(Sub(dialog)
                   ' Several files go in as quoted full paths separated by spaces, and the list
                   ' must keep them in the order given.
                   Find(Of ComboBox)(dialog, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = """" & String.Join(""" """, chosen) & """"
                   ClickButton(dialog, "Open")
               End Sub)
        Assert.Equal(chosen, ListedItems())
    End Sub

    <Fact>
    Public Sub DelistRemovesTheSelectedEntryOnly()
        ShowForm()
        frm.lstSelected.Items.AddRange({"one", "two", "three"})
        frm.cmdDelist.PerformClick()
        Assert.Equal({"one", "two", "three"}, ListedItems())

        frm.lstSelected.SetSelected(1, True)
        frm.cmdDelist.PerformClick()
        Assert.Equal({"one", "three"}, ListedItems())
    End Sub

    Private Function GenerateReport(ByVal nameOption As Integer) As String()()
        ShowForm()
        ' The folder is searched into its sub folder, as b.wav's row shows; option 0 names files
        ' bare and 1 by full path.
        frm.lstSelected.Items.AddRange({rec, IO.Path.Combine(dir, "c.wav")})
        frm.cboFNOption.SelectedIndex = nameOption
        frm.cmdGenerateReport.PerformClick()
        ' Each grid row becomes an array of its cell values as strings, the totals row included.
        Return frm.dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)).ToArray()).ToArray()
    End Function

    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    Public Sub GenerateReportGivesARowForEveryWavAndTheTotals(ByVal nameOption As Integer)
        Dim rows = GenerateReport(nameOption)
        Dim names = {IO.Path.Combine(rec, "a.wav"), IO.Path.Combine(rec, "sub", "b.wav"), IO.Path.Combine(dir, "c.wav")}
        If nameOption = 0 Then names = names.Select(AddressOf IO.Path.GetFileName).ToArray()

        ' For a.wav, 8000 Hz mono 16-bit gives block align 2 and byte rate 16000, so 1500 ms is
        ' 24000 data bytes plus the 44-byte header, 24044 bytes or 23.48 KB; the totals add 24044
        ' + 44144 + 11069 = 79257 bytes and 1500 + 250 + 500 = 2250 ms.
        Assert.Equal({
            New String() {names(0), "16", "1", "1", "8000", "16000", "2", "16", "00:00:01.500", "1500", "23.48", "0.02", "0", "24044"},
            New String() {names(1), "16", "1", "2", "44100", "176400", "4", "16", "00:00:00.250", "250", "43.11", "0.04", "0", "44144"},
            New String() {names(2), "16", "1", "1", "22050", "22050", "1", "8", "00:00:00.500", "500", "10.81", "0.01", "0", "11069"},
            New String() {"Total:", "", "", "", "", "", "", "", "00:00:02.250", "2250", "77.4", "0.08", "0", "79257"}}, rows)
        ' The summary boxes give the file count, the size in GB and the total duration.
        Assert.Equal({"3", "0", "00:00:02.250"}, {frm.txtWavFiles.Text, frm.txtGB.Text, frm.txthhmmss.Text})
    End Sub

    <Fact>
    Public Sub ExportWritesTheReportToAWorkbook()
        Dim rows = GenerateReport(0)
        Dim path = IO.Path.Combine(dir, "Taranga.xlsx")
        frm.ExportDataTableToExcel(path)

        Using book As New ClosedXML.Excel.XLWorkbook(path)
            Dim sheet = book.Worksheet(1)
            Dim cells = Function(r As Integer) Enumerable.Range(1, 14).Select(Function(c) sheet.Cell(r, c).GetString()).ToArray()
            Assert.Equal({"FileName", "FormatSize", "AudioFormat", "Channels", "SampleRate", "ByteRate", "BlockAlign", "BitsPerSample", "hh:mm:ss.ms", "Miliseconds", "FileSizeKB", "FileSizeMB", "FileSizeGB", "FileSizeBytes"}, cells(1))
            ' Headers fill sheet row 1, so grid row i lands on sheet row i + 2 and the totals row,
            ' rows(3), on row 5.
            Assert.Equal(rows(0), cells(2))
            Assert.Equal(rows(3), cells(5))
        End Using
    End Sub

    <Fact>
    Public Sub GenerateReportWithAListedFileGoneShowsTheErrorAndNoReport()
        ShowForm()
        frm.lstSelected.Items.AddRange({rec, IO.Path.Combine(dir, "gone.wav")})
        ' Exactly one message box must appear, and afterwards the grid and summary boxes stay
        ' empty, so no partial report is kept.
        Assert.Equal(1, ClickAndAnswer(frm.cmdGenerateReport, Sub(box) ClickButton(box, "OK")))
        Assert.Equal(0, frm.dgv.Rows.Count)
        Assert.Equal({"", "", ""}, {frm.txtWavFiles.Text, frm.txtGB.Text, frm.txthhmmss.Text})
    End Sub

    <Fact>
    Public Sub ExportThatCannotWriteShowsTheErrorAndGivesExportBack()
        GenerateReport(0)
        ' The folder named is a file, so the workbook cannot be written.
        Dim path = IO.Path.Combine(dir, "c.wav", "Taranga.xlsx")
        ' Two windows are answered in turn: the save dialog, given the path, then the error box.
        Assert.Equal(2, ClickAndAnswer(frm.cmdExport, Sub(dialog)
                                                          Find(Of ComboBox)(dialog, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                                          ClickButton(dialog, "Save")
                                                      End Sub, Sub(box) ClickButton(box, "OK")))
        ' After the failure the button must be usable again and read Export.
        Assert.True(frm.cmdExport.Enabled)
        Assert.Equal("Export", frm.cmdExport.Text)
    End Sub
End Class
