Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices

Public Class frmTaranga
    Dim dt As New DataTable ' Create a DataTable to store the wav file durations
    Dim WavFilePaths As New ArrayList
    Dim systemFolderPath As String
    Dim tracker As Integer
    Dim ExcelFilePath As String
    Dim totalMS As Long = 0
    Dim totalBytes As Long = 0
    Dim fsKB, fsMB, fsGB As Double

    Dim Exporting As Boolean = False

    Dim FileNameOption As Int16

    Private Sub SetLabelText_ThreadSafe(ByVal [Label] As Label, ByVal [text] As [String])
        Try
            If Label.InvokeRequired Then
                Dim d As New SetLabelText_Delegate(AddressOf SetLabelText_ThreadSafe)
                Me.Invoke(d, New Object() {Label, text})
            Else
                Label.Text = text
            End If
        Catch
        End Try
    End Sub

    Public Delegate Sub SetLabelText_Delegate(ByVal [Label] As Label, ByVal [text] As String)

    Private Sub SetTxtText_ThreadSafe(ByVal txt As TextBox, ByVal [text] As [String])
        Try
            If txt.InvokeRequired Then
                Dim d As New SetTxtText_Delegate(AddressOf SetTxtText_ThreadSafe)
                Me.Invoke(d, New Object() {txt, text})
            Else
                txt.Text = text
            End If
        Catch
        End Try
    End Sub

    Public Delegate Sub SetTxtText_Delegate(ByVal txt As TextBox, ByVal [text] As String)

    Private Sub frmTaranga_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboFNOption.SelectedIndex = 0
        ' Define DataTable columns to match clsWavFileInfo fields
        dt.Columns.Add("FileName", GetType(String))
        ' Columns are positional. The dt.Rows.Add calls in bgw_DoWork pass values in exactly this
        ' order.
        dt.Columns.Add("FormatSize", GetType(Integer))
        dt.Columns.Add("AudioFormat", GetType(Int16))
        dt.Columns.Add("Channels", GetType(Int16))
        dt.Columns.Add("SampleRate", GetType(Integer))
        dt.Columns.Add("ByteRate", GetType(Integer))
        dt.Columns.Add("BlockAlign", GetType(Int16))
        dt.Columns.Add("BitsPerSample", GetType(Int16))
        dt.Columns.Add("hh:mm:ss.ms", GetType(String))
        dt.Columns.Add("Miliseconds", GetType(Int64))
        dt.Columns.Add("FileSizeKB", GetType(Double))
        dt.Columns.Add("FileSizeMB", GetType(Double))
        dt.Columns.Add("FileSizeGB", GetType(Double))
        dt.Columns.Add("FileSizeBytes", GetType(Long))
    End Sub

    Private Sub bgw_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgw.DoWork
        Try
            ' Entries ending in .wav are taken as files. Everything else is searched as a folder.
            For j As Integer = 0 To lstSelected.Items.Count - 1
                If lstSelected.Items(j).ToString.EndsWith(".wav", StringComparison.OrdinalIgnoreCase) Then
                    WavFilePaths.Add(lstSelected.Items(j).ToString)
                Else ' process folder
                    ' Subfolders are searched too. WavFilePaths keeps duplicates, so a file reached twice gets
                    ' two rows and is counted twice in the totals.
                    Dim wavFiles As String() = Directory.GetFiles(lstSelected.Items(j), "*.wav", SearchOption.AllDirectories)
                    For Each wavFile As String In wavFiles
                        WavFilePaths.Add(wavFile)
                    Next
                End If

            Next

            If WavFilePaths.Count = 0 Then
                MsgBox("There is no wav file in the selected list", MsgBoxStyle.Information)
                ' Finally releases the wait loop in cmdGenerateReport_Click even though no rows were added.
                Exit Sub
            End If
            For i As Integer = 0 To WavFilePaths.Count - 1
                Dim wavFilePath As String = WavFilePaths(i)

                Dim wavFileInfo As clsWavFileInfo = GetWavFileInfo(wavFilePath)


                totalMS += wavFileInfo.durationMS


                ' Calculate file size in bytes
                Dim fileInfo As New IO.FileInfo(wavFilePath)
                Dim fileSizeBytes As Long = fileInfo.Length
                totalBytes += fileSizeBytes

                ' Convert file size to KB, MB, and GB
                fsKB = Math.Round(fileSizeBytes / 1024, 2)
                ' MB and GB come from the already-rounded value. For example, 1,500,000 bytes gives
                ' 1464.84 KB, then 1.43 MB, then 0 GB.
                fsMB = Math.Round(fsKB / 1024, 2)
                fsGB = Math.Round(fsMB / 1024, 2)
                ' Display the file name or the full path, as chosen
                If FileNameOption = 0 Then
                    ' The substring keeps the leading separator and Trim removes it, so "C:\rec\a.wav"
                    ' becomes "\a.wav" and then "a.wav" (with "/" where that is the separator).
                    dt.Rows.Add(wavFilePath.Substring(wavFilePath.LastIndexOf(Path.DirectorySeparatorChar)).Trim(Path.DirectorySeparatorChar), wavFileInfo.fmtSize, wavFileInfo.audioFormat, wavFileInfo.numChannels, wavFileInfo.sampleRate, wavFileInfo.byteRate, wavFileInfo.blockAlign, wavFileInfo.bitsPerSample, wavFileInfo.durationHhMmSsMs, wavFileInfo.durationMS, fsKB, fsMB, fsGB, fileSizeBytes)
                ElseIf FileNameOption = 1 Then
                    dt.Rows.Add(wavFilePath, wavFileInfo.fmtSize, wavFileInfo.audioFormat, wavFileInfo.numChannels, wavFileInfo.sampleRate, wavFileInfo.byteRate, wavFileInfo.blockAlign, wavFileInfo.bitsPerSample, wavFileInfo.durationHhMmSsMs, wavFileInfo.durationMS, fsKB, fsMB, fsGB, fileSizeBytes)
                End If

                tracker += 1
            Next

            Dim hhmmss As String = FormatDuration(totalMS)
            fsKB = Math.Round(totalBytes / 1024, 2)
            fsMB = Math.Round(fsKB / 1024, 2)
            fsGB = Math.Round(fsMB / 1024, 2)


            dt.Rows.Add()

            ' The column indexes follow the order in frmTaranga_Load: 0 name, 8 duration text, 9
            ' milliseconds, 10 to 12 KB/MB/GB, 13 bytes. Reordering the columns there means changing
            ' these.
            dt.Rows(dt.Rows.Count - 1)(0) = "Total:"
            dt.Rows(dt.Rows.Count - 1)(8) = hhmmss
            dt.Rows(dt.Rows.Count - 1)(9) = totalMS
            dt.Rows(dt.Rows.Count - 1)(10) = fsKB
            dt.Rows(dt.Rows.Count - 1)(11) = fsMB
            dt.Rows(dt.Rows.Count - 1)(12) = fsGB
            dt.Rows(dt.Rows.Count - 1)(13) = totalBytes

        Catch ex As Exception
            ' A folder or file that cannot be read ends the report: its rows so far are dropped, so
            ' no partial totals are shown.
            dt.Rows.Clear()
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            tracker = -1
        End Try

    End Sub

    Public Sub ExportDataTableToExcel(ByVal filePath As String)
        ' Create a new Excel application
        Dim excelApp As New Microsoft.Office.Interop.Excel.Application

        ' Create a new workbook
        Dim workbook As Microsoft.Office.Interop.Excel.Workbook
        workbook = excelApp.Workbooks.Add

        ' Select the first worksheet
        Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet
        worksheet = workbook.Sheets(1)

        ' Write the column headers
        For j As Integer = 0 To dt.Columns.Count - 1
            worksheet.Cells(1, j + 1) = dt.Columns(j).ColumnName
        Next

        ' Write the data rows
        For i As Integer = 0 To dt.Rows.Count - 1
            For j As Integer = 0 To dt.Columns.Count - 1
                ' Excel cells are 1-based, and row 1 holds the headers. Values are written as
                ' text.
                worksheet.Cells(i + 2, j + 1) = dt.Rows(i)(j).ToString()
            Next
        Next

        ' Save the workbook to the specified file path
        workbook.SaveAs(filePath)

        ' Close the workbook and quit the Excel application
        workbook.Close()
        excelApp.Quit()

        ' Release the reference to the Excel objects
        ReleaseObject(worksheet)
        ReleaseObject(workbook)
        ReleaseObject(excelApp)

    End Sub

    Sub ReleaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Runs on every call, even when the release throws.
            System.GC.Collect()
        End Try
    End Sub

    Private Sub cmdDelist_Click(sender As Object, e As EventArgs) Handles cmdDelist.Click
        ' Removes only one selected entry, although the list allows several selections. With none
        ' selected, nothing is removed.
        lstSelected.Items.Remove(lstSelected.SelectedItem)
    End Sub

    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click
        If dt.Rows.Count > 0 Then
            Dim saveFileDialog As New SaveFileDialog()
            saveFileDialog.Filter = "xlsx files (*.xlsx)|*.xlsx"
            saveFileDialog.FilterIndex = 1
            saveFileDialog.RestoreDirectory = True
            saveFileDialog.Title = "Save an Excel File"
            saveFileDialog.FileName = "Taranga.xlsx"
            If saveFileDialog.ShowDialog() = DialogResult.OK Then
                ' Kept in a field because bgwExport_DoWork reads the path from here.
                ExcelFilePath = saveFileDialog.FileName

                cmdExport.Text = "Exporting..."
                cmdExport.Enabled = False
                Exporting = True
                bgwExport.RunWorkerAsync()

                ' Waits until bgwExport_DoWork clears Exporting, which it does once
                ' ExportDataTableToExcel returns or fails.
                Do While Exporting = True

                Loop
                cmdExport.Enabled = True
                cmdExport.Text = "Export"

            End If
        Else
            MsgBox("No data table to export", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub cmdGenerateReport_Click(sender As Object, e As EventArgs) Handles cmdGenerateReport.Click
        ' The totals accumulate in fields across files, so they and the table are reset before
        ' every run.
        dt.Rows.Clear()
        dgv.DataSource = Nothing
        WavFilePaths.Clear()
        cmdEnlist.Enabled = False
        cmdGenerateReport.Enabled = False
        cmdDelist.Enabled = False
        cmdExport.Enabled = False
        ' Must be set to zero before the worker starts, because the wait loop below runs only
        ' while tracker is above -1.
        tracker = 0

        ' Read here before the worker starts, because bgw_DoWork uses FileNameOption rather than the
        ' combo box.
        FileNameOption = cboFNOption.SelectedIndex
        totalMS = 0
        totalBytes = 0

        bgw.RunWorkerAsync()

        ' Waits until bgw_DoWork sets tracker to -1. Every exit path of that worker must set it,
        ' or this loop never ends.
        Do While tracker > -1

        Loop

        If dt.Rows.Count > 0 Then
            If cboFNOption.SelectedIndex = 0 Then
                dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
            Else
                ' Header-based widths keep long full paths from stretching the name column.
                dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.ColumnHeader
            End If
            dgv.DataSource = dt
            ' Minus one leaves out the totals row. An empty table means no files were found and no
            ' totals row was added.
            txtWavFiles.Text = dt.Rows.Count - 1
            txthhmmss.Text = FormatDuration(totalMS)
            ' Divides the raw byte total and rounds once, so it can differ slightly from the
            ' rounded chain in the totals row.
            txtGB.Text = Math.Round(totalBytes / 1024 / 1024 / 1024, 2)

        Else
            txtWavFiles.Clear()
            txthhmmss.Clear()
            txtGB.Clear()

        End If
        cmdEnlist.Enabled = True
        cmdGenerateReport.Enabled = True
        cmdDelist.Enabled = True
        cmdExport.Enabled = True


    End Sub

    Private Sub cmdEnlist_Click(sender As Object, e As EventArgs) Handles cmdEnlist.Click

        If rbDirectory.Checked = True Then
            Dim folderBrowserDialog As New FolderBrowserDialog()
            folderBrowserDialog.ShowNewFolderButton = False
            folderBrowserDialog.SelectedPath = systemFolderPath

            If folderBrowserDialog.ShowDialog() = DialogResult.OK Then
                ' User selected a folder

                lstSelected.Items.Add(folderBrowserDialog.SelectedPath)
            Else
                Exit Sub
            End If
        Else
            Dim openFileDialog As New OpenFileDialog()
            openFileDialog.Filter = "wav files (*.wav)|*.wav"
            openFileDialog.FilterIndex = 1
            openFileDialog.RestoreDirectory = True
            openFileDialog.Multiselect = True

            If openFileDialog.ShowDialog() = DialogResult.OK Then
                ' User selected one or more files
                ' Store the file paths in a variable or ListBox

                Dim filePaths As String() = openFileDialog.FileNames
                ' txtFilter is hidden, so unless code sets its text it stays empty and every
                ' chosen file passes.
                Dim substring As String = txtFilter.Text
                Dim filteredPaths As String() = FilterFilePaths(filePaths, substring)
                ' Display the selected file paths
                For Each filePath As String In filteredPaths
                    lstSelected.Items.Add(filePath)
                Next
            Else
                ' User canceled file selection
                Exit Sub
            End If
        End If

    End Sub


    ''' <summary>
    ''' Matches case-insensitively against the file name only, not the folder path. An empty
    ''' substring matches every name.
    ''' </summary>
    Function FilterFilePaths(ByVal filePaths As String(), ByVal substring As String) As String()
        Dim filteredPaths As New List(Of String)()

        For Each filePath As String In filePaths
            ' Get the file name from the path
            Dim fileName As String = System.IO.Path.GetFileName(filePath)

            ' Check if the file name contains the substring
            If fileName.IndexOf(substring, StringComparison.OrdinalIgnoreCase) >= 0 Then
                ' If the substring is present in the file name, add the file path to the filtered list
                filteredPaths.Add(filePath)
            End If
        Next

        ' Convert the filtered paths back to an array
        Return filteredPaths.ToArray()
    End Function


    ''' <summary>
    ''' Every text change re-enables the four buttons, including the Clear and the assignment in
    ''' cmdGenerateReport_Click.
    ''' </summary>
    Private Sub txthhmmss_TextChanged(sender As Object, e As EventArgs) Handles txthhmmss.TextChanged
        If txthhmmss.Text.EndsWith("Completed") Then

            dgv.DataSource = dt


        End If
        cmdEnlist.Enabled = True
        cmdGenerateReport.Enabled = True
        cmdDelist.Enabled = True
        cmdExport.Enabled = True

    End Sub

    Private Sub bgwExport_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwExport.DoWork
        Try
            ExportDataTableToExcel(ExcelFilePath)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Exporting = False

    End Sub
End Class
