<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaranga
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTaranga))
        Me.cmdEnlist = New System.Windows.Forms.Button()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.rbDirectory = New System.Windows.Forms.RadioButton()
        Me.rbWavFile = New System.Windows.Forms.RadioButton()
        Me.lstSelected = New System.Windows.Forms.ListBox()
        Me.cmdGenerateReport = New System.Windows.Forms.Button()
        Me.cmdDelist = New System.Windows.Forms.Button()
        Me.bgw = New System.ComponentModel.BackgroundWorker()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.ttp = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboFNOption = New System.Windows.Forms.ComboBox()
        Me.txtWavFiles = New System.Windows.Forms.TextBox()
        Me.txtGB = New System.Windows.Forms.TextBox()
        Me.txthhmmss = New System.Windows.Forms.TextBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bgwExport = New System.ComponentModel.BackgroundWorker()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdEnlist
        '
        Me.cmdEnlist.Location = New System.Drawing.Point(133, 13)
        Me.cmdEnlist.Name = "cmdEnlist"
        Me.cmdEnlist.Size = New System.Drawing.Size(133, 43)
        Me.cmdEnlist.TabIndex = 0
        Me.cmdEnlist.Text = "Enlsit Files and Folders"
        Me.ttp.SetToolTip(Me.cmdEnlist, "Adds browsed files and folders to the list")
        Me.cmdEnlist.UseVisualStyleBackColor = True
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        Me.dgv.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv.BackgroundColor = System.Drawing.Color.SkyBlue
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgv.Location = New System.Drawing.Point(0, 0)
        Me.dgv.Name = "dgv"
        Me.dgv.ReadOnly = True
        Me.dgv.Size = New System.Drawing.Size(784, 268)
        Me.dgv.TabIndex = 1
        Me.ttp.SetToolTip(Me.dgv, "Details for wav files")
        '
        'rbDirectory
        '
        Me.rbDirectory.AutoSize = True
        Me.rbDirectory.Checked = True
        Me.rbDirectory.Location = New System.Drawing.Point(12, 25)
        Me.rbDirectory.Name = "rbDirectory"
        Me.rbDirectory.Size = New System.Drawing.Size(105, 17)
        Me.rbDirectory.TabIndex = 14
        Me.rbDirectory.TabStop = True
        Me.rbDirectory.Text = "Brwose Directory"
        Me.ttp.SetToolTip(Me.rbDirectory, "Select folder containing wav Files")
        Me.rbDirectory.UseVisualStyleBackColor = True
        '
        'rbWavFile
        '
        Me.rbWavFile.AutoSize = True
        Me.rbWavFile.Location = New System.Drawing.Point(12, 48)
        Me.rbWavFile.Name = "rbWavFile"
        Me.rbWavFile.Size = New System.Drawing.Size(110, 17)
        Me.rbWavFile.TabIndex = 13
        Me.rbWavFile.Text = "Browse wav file(s)"
        Me.ttp.SetToolTip(Me.rbWavFile, "Select wav File or Files")
        Me.rbWavFile.UseVisualStyleBackColor = True
        '
        'lstSelected
        '
        Me.lstSelected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSelected.FormattingEnabled = True
        Me.lstSelected.Location = New System.Drawing.Point(413, 16)
        Me.lstSelected.Name = "lstSelected"
        Me.lstSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstSelected.Size = New System.Drawing.Size(368, 82)
        Me.lstSelected.TabIndex = 15
        Me.ttp.SetToolTip(Me.lstSelected, "Selected Folders and Files")
        '
        'cmdGenerateReport
        '
        Me.cmdGenerateReport.Location = New System.Drawing.Point(274, 13)
        Me.cmdGenerateReport.Name = "cmdGenerateReport"
        Me.cmdGenerateReport.Size = New System.Drawing.Size(133, 43)
        Me.cmdGenerateReport.TabIndex = 16
        Me.cmdGenerateReport.Text = "Generate Report"
        Me.ttp.SetToolTip(Me.cmdGenerateReport, "Generates Report of Selected files")
        Me.cmdGenerateReport.UseVisualStyleBackColor = True
        '
        'cmdDelist
        '
        Me.cmdDelist.Location = New System.Drawing.Point(133, 55)
        Me.cmdDelist.Name = "cmdDelist"
        Me.cmdDelist.Size = New System.Drawing.Size(133, 43)
        Me.cmdDelist.TabIndex = 18
        Me.cmdDelist.Text = "Delist Files and Folders"
        Me.ttp.SetToolTip(Me.cmdDelist, "Removes the Files and Folders from the list")
        Me.cmdDelist.UseVisualStyleBackColor = True
        '
        'bgw
        '
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(274, 55)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(133, 43)
        Me.cmdExport.TabIndex = 19
        Me.cmdExport.Text = "Export"
        Me.ttp.SetToolTip(Me.cmdExport, "Export the data grid to excel")
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cboFNOption
        '
        Me.cboFNOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFNOption.FormattingEnabled = True
        Me.cboFNOption.Items.AddRange(New Object() {"Filename only", "Fullpath of the File"})
        Me.cboFNOption.Location = New System.Drawing.Point(12, 71)
        Me.cboFNOption.Name = "cboFNOption"
        Me.cboFNOption.Size = New System.Drawing.Size(110, 21)
        Me.cboFNOption.TabIndex = 23
        Me.ttp.SetToolTip(Me.cboFNOption, "Filename Format in report")
        '
        'txtWavFiles
        '
        Me.txtWavFiles.Location = New System.Drawing.Point(133, 6)
        Me.txtWavFiles.Name = "txtWavFiles"
        Me.txtWavFiles.ReadOnly = True
        Me.txtWavFiles.Size = New System.Drawing.Size(49, 20)
        Me.txtWavFiles.TabIndex = 20
        Me.txtWavFiles.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttp.SetToolTip(Me.txtWavFiles, "Total number of wav files")
        '
        'txtGB
        '
        Me.txtGB.Location = New System.Drawing.Point(274, 6)
        Me.txtGB.Name = "txtGB"
        Me.txtGB.ReadOnly = True
        Me.txtGB.Size = New System.Drawing.Size(65, 20)
        Me.txtGB.TabIndex = 21
        Me.txtGB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttp.SetToolTip(Me.txtGB, "Total Size")
        '
        'txthhmmss
        '
        Me.txthhmmss.Location = New System.Drawing.Point(495, 6)
        Me.txthhmmss.Name = "txthhmmss"
        Me.txthhmmss.ReadOnly = True
        Me.txthhmmss.Size = New System.Drawing.Size(107, 20)
        Me.txthhmmss.TabIndex = 24
        Me.txthhmmss.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttp.SetToolTip(Me.txthhmmss, "Total Duration ")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgv)
        Me.SplitContainer1.Size = New System.Drawing.Size(784, 411)
        Me.SplitContainer1.SplitterDistance = 139
        Me.SplitContainer1.TabIndex = 22
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.txtFilter)
        Me.SplitContainer2.Panel1.Controls.Add(Me.cboFNOption)
        Me.SplitContainer2.Panel1.Controls.Add(Me.cmdExport)
        Me.SplitContainer2.Panel1.Controls.Add(Me.rbWavFile)
        Me.SplitContainer2.Panel1.Controls.Add(Me.cmdDelist)
        Me.SplitContainer2.Panel1.Controls.Add(Me.cmdGenerateReport)
        Me.SplitContainer2.Panel1.Controls.Add(Me.rbDirectory)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lstSelected)
        Me.SplitContainer2.Panel1.Controls.Add(Me.cmdEnlist)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.SkyBlue
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txthhmmss)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtGB)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtWavFiles)
        Me.SplitContainer2.Size = New System.Drawing.Size(784, 139)
        Me.SplitContainer2.SplitterDistance = 103
        Me.SplitContainer2.TabIndex = 0
        '
        'txtFilter
        '
        Me.txtFilter.Location = New System.Drawing.Point(12, 3)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(110, 20)
        Me.txtFilter.TabIndex = 25
        Me.txtFilter.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(346, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(143, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Total Duration (hh:mm:ss.ms)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(188, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Total Size(GB):"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Total WavFiles:"
        '
        'frmTaranga
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(784, 411)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTaranga"
        Me.Text = "Taraṅga: WAV Metadata Extractor"
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdEnlist As System.Windows.Forms.Button
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents rbDirectory As System.Windows.Forms.RadioButton
    Friend WithEvents rbWavFile As System.Windows.Forms.RadioButton
    Friend WithEvents lstSelected As System.Windows.Forms.ListBox
    Friend WithEvents cmdGenerateReport As System.Windows.Forms.Button
    Friend WithEvents cmdDelist As System.Windows.Forms.Button
    Friend WithEvents bgw As System.ComponentModel.BackgroundWorker
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents ttp As System.Windows.Forms.ToolTip
    Friend WithEvents txtWavFiles As System.Windows.Forms.TextBox
    Friend WithEvents txtGB As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents cboFNOption As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txthhmmss As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents bgwExport As System.ComponentModel.BackgroundWorker

End Class
