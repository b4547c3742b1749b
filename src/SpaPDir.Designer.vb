<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpaPDir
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
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SpaPDir))
        Me.LoadPDir = New System.Windows.Forms.Button
        Me.StatusText = New System.Windows.Forms.TextBox
        Me.pdirgrid = New System.Windows.Forms.DataGridView
        Me.SpaIPAddress = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pdirsource = New System.Windows.Forms.ComboBox
        Me.SavePDir = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Label3 = New System.Windows.Forms.Label
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.PDirName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Number = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RingTone = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.pdirgrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LoadPDir
        '
        Me.LoadPDir.Location = New System.Drawing.Point(6, 612)
        Me.LoadPDir.Margin = New System.Windows.Forms.Padding(2)
        Me.LoadPDir.Name = "LoadPDir"
        Me.LoadPDir.Size = New System.Drawing.Size(248, 24)
        Me.LoadPDir.TabIndex = 0
        Me.LoadPDir.Text = "Load Personal Directory"
        Me.LoadPDir.UseVisualStyleBackColor = True
        '
        'StatusText
        '
        Me.StatusText.Location = New System.Drawing.Point(258, 537)
        Me.StatusText.Margin = New System.Windows.Forms.Padding(2)
        Me.StatusText.Multiline = True
        Me.StatusText.Name = "StatusText"
        Me.StatusText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.StatusText.Size = New System.Drawing.Size(655, 127)
        Me.StatusText.TabIndex = 1
        '
        'pdirgrid
        '
        Me.pdirgrid.AllowUserToAddRows = False
        Me.pdirgrid.AllowUserToDeleteRows = False
        Me.pdirgrid.AllowUserToOrderColumns = True
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.pdirgrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.pdirgrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.pdirgrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PDirName, Me.Number, Me.RingTone})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.pdirgrid.DefaultCellStyle = DataGridViewCellStyle14
        Me.pdirgrid.Location = New System.Drawing.Point(9, 10)
        Me.pdirgrid.Margin = New System.Windows.Forms.Padding(2)
        Me.pdirgrid.Name = "pdirgrid"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.pdirgrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.pdirgrid.RowHeadersWidth = 55
        Me.pdirgrid.RowTemplate.Height = 24
        Me.pdirgrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.pdirgrid.Size = New System.Drawing.Size(904, 523)
        Me.pdirgrid.TabIndex = 2
        '
        'SpaIPAddress
        '
        Me.SpaIPAddress.Location = New System.Drawing.Point(153, 552)
        Me.SpaIPAddress.Margin = New System.Windows.Forms.Padding(2)
        Me.SpaIPAddress.Name = "SpaIPAddress"
        Me.SpaIPAddress.Size = New System.Drawing.Size(101, 20)
        Me.SpaIPAddress.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 552)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "IP Address of Linksys SPA"
        '
        'pdirsource
        '
        Me.pdirsource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pdirsource.FormattingEnabled = True
        Me.pdirsource.Items.AddRange(New Object() {"Handset", "File"})
        Me.pdirsource.Location = New System.Drawing.Point(153, 578)
        Me.pdirsource.Margin = New System.Windows.Forms.Padding(2)
        Me.pdirsource.MaxDropDownItems = 2
        Me.pdirsource.Name = "pdirsource"
        Me.pdirsource.Size = New System.Drawing.Size(101, 21)
        Me.pdirsource.TabIndex = 5
        '
        'SavePDir
        '
        Me.SavePDir.Location = New System.Drawing.Point(6, 640)
        Me.SavePDir.Margin = New System.Windows.Forms.Padding(2)
        Me.SavePDir.Name = "SavePDir"
        Me.SavePDir.Size = New System.Drawing.Size(248, 24)
        Me.SavePDir.TabIndex = 6
        Me.SavePDir.Text = "Save Personal Directory"
        Me.SavePDir.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 578)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Source/Destination"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = " "
        '
        'PDirName
        '
        Me.PDirName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PDirName.HeaderText = "Name"
        Me.PDirName.Name = "PDirName"
        '
        'Number
        '
        Me.Number.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Number.HeaderText = "Number"
        Me.Number.Name = "Number"
        '
        'RingTone
        '
        Me.RingTone.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.RingTone.HeaderText = "Tone"
        Me.RingTone.Name = "RingTone"
        Me.RingTone.Width = 57
        '
        'SpaPDir
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(924, 672)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SavePDir)
        Me.Controls.Add(Me.pdirsource)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SpaIPAddress)
        Me.Controls.Add(Me.pdirgrid)
        Me.Controls.Add(Me.StatusText)
        Me.Controls.Add(Me.LoadPDir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.Name = "SpaPDir"
        Me.Text = "Linksys SPA 942 - Personal Directory"
        CType(Me.pdirgrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LoadPDir As System.Windows.Forms.Button
    Friend WithEvents StatusText As System.Windows.Forms.TextBox
    Friend WithEvents pdirgrid As System.Windows.Forms.DataGridView
    Friend WithEvents SpaIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pdirsource As System.Windows.Forms.ComboBox
    Friend WithEvents SavePDir As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PDirName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Number As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RingTone As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
