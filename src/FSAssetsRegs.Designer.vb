<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSAssetsRegs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSAssetsRegs))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.tcredit = New System.Windows.Forms.TextBox
        Me.tdebit = New System.Windows.Forms.TextBox
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportToExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.cmdShow = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdPrnt = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdExt = New System.Windows.Forms.ToolStripButton
        Me.PanelAcct = New System.Windows.Forms.Panel
        Me.BranDefault = New System.Windows.Forms.Button
        Me.BranAll = New System.Windows.Forms.Button
        Me.BranchList = New System.Windows.Forms.CheckedListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dateto = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.datefm = New System.Windows.Forms.DateTimePicker
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Label4 = New System.Windows.Forms.Label
        Me.diffamnt = New System.Windows.Forms.TextBox
        Me.Panel1.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.PanelAcct.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.diffamnt)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.tcredit)
        Me.Panel1.Controls.Add(Me.tdebit)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 533)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(778, 42)
        Me.Panel1.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(296, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 13)
        Me.Label6.TabIndex = 299
        Me.Label6.Text = "Total of Credits :"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(78, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 298
        Me.Label3.Text = "Total of Debits :"
        '
        'tcredit
        '
        Me.tcredit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.tcredit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tcredit.BackColor = System.Drawing.Color.Lavender
        Me.tcredit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcredit.Location = New System.Drawing.Point(401, 8)
        Me.tcredit.MaxLength = 0
        Me.tcredit.Name = "tcredit"
        Me.tcredit.ReadOnly = True
        Me.tcredit.Size = New System.Drawing.Size(111, 22)
        Me.tcredit.TabIndex = 297
        Me.tcredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tdebit
        '
        Me.tdebit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.tdebit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tdebit.BackColor = System.Drawing.Color.Lavender
        Me.tdebit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tdebit.Location = New System.Drawing.Point(180, 8)
        Me.tdebit.MaxLength = 0
        Me.tdebit.Name = "tdebit"
        Me.tdebit.ReadOnly = True
        Me.tdebit.Size = New System.Drawing.Size(111, 22)
        Me.tdebit.TabIndex = 296
        Me.tdebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.Color.Lavender
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(778, 24)
        Me.MenuStrip.TabIndex = 317
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportToExcelToolStripMenuItem, Me.ToolStripSeparator8, Me.ExitToolStripMenuItem2})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ExportToExcelToolStripMenuItem
        '
        Me.ExportToExcelToolStripMenuItem.Name = "ExportToExcelToolStripMenuItem"
        Me.ExportToExcelToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ExportToExcelToolStripMenuItem.Text = "Export to Excel"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(147, 6)
        '
        'ExitToolStripMenuItem2
        '
        Me.ExitToolStripMenuItem2.Name = "ExitToolStripMenuItem2"
        Me.ExitToolStripMenuItem2.Size = New System.Drawing.Size(150, 22)
        Me.ExitToolStripMenuItem2.Text = "E&xit"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ToolStrip
        '
        Me.ToolStrip.BackColor = System.Drawing.Color.Lavender
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdShow, Me.ToolStripSeparator10, Me.cmdPrnt, Me.ToolStripSeparator1, Me.cmdExt})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(778, 38)
        Me.ToolStrip.TabIndex = 318
        Me.ToolStrip.TabStop = True
        Me.ToolStrip.Text = "ToolStrip"
        '
        'cmdShow
        '
        Me.cmdShow.Image = CType(resources.GetObject("cmdShow.Image"), System.Drawing.Image)
        Me.cmdShow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdShow.Name = "cmdShow"
        Me.cmdShow.Size = New System.Drawing.Size(40, 35)
        Me.cmdShow.Text = "&Show"
        Me.cmdShow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 38)
        '
        'cmdPrnt
        '
        Me.cmdPrnt.AutoSize = False
        Me.cmdPrnt.Image = CType(resources.GetObject("cmdPrnt.Image"), System.Drawing.Image)
        Me.cmdPrnt.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdPrnt.Name = "cmdPrnt"
        Me.cmdPrnt.Size = New System.Drawing.Size(40, 33)
        Me.cmdPrnt.Tag = "F01-08"
        Me.cmdPrnt.Text = "&Print"
        Me.cmdPrnt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'cmdExt
        '
        Me.cmdExt.AutoSize = False
        Me.cmdExt.Image = CType(resources.GetObject("cmdExt.Image"), System.Drawing.Image)
        Me.cmdExt.ImageTransparentColor = System.Drawing.Color.Black
        Me.cmdExt.Name = "cmdExt"
        Me.cmdExt.Size = New System.Drawing.Size(40, 33)
        Me.cmdExt.Tag = "F01-03"
        Me.cmdExt.Text = "&Close"
        Me.cmdExt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'PanelAcct
        '
        Me.PanelAcct.BackColor = System.Drawing.Color.White
        Me.PanelAcct.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelAcct.Controls.Add(Me.BranDefault)
        Me.PanelAcct.Controls.Add(Me.BranAll)
        Me.PanelAcct.Controls.Add(Me.BranchList)
        Me.PanelAcct.Controls.Add(Me.Label2)
        Me.PanelAcct.Controls.Add(Me.dateto)
        Me.PanelAcct.Controls.Add(Me.Label1)
        Me.PanelAcct.Controls.Add(Me.datefm)
        Me.PanelAcct.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelAcct.Location = New System.Drawing.Point(0, 62)
        Me.PanelAcct.Name = "PanelAcct"
        Me.PanelAcct.Size = New System.Drawing.Size(778, 102)
        Me.PanelAcct.TabIndex = 319
        '
        'BranDefault
        '
        Me.BranDefault.BackColor = System.Drawing.Color.White
        Me.BranDefault.Location = New System.Drawing.Point(673, 71)
        Me.BranDefault.Name = "BranDefault"
        Me.BranDefault.Size = New System.Drawing.Size(91, 23)
        Me.BranDefault.TabIndex = 464
        Me.BranDefault.TabStop = False
        Me.BranDefault.Text = "Select Default"
        Me.BranDefault.UseVisualStyleBackColor = False
        '
        'BranAll
        '
        Me.BranAll.BackColor = System.Drawing.Color.White
        Me.BranAll.Location = New System.Drawing.Point(594, 71)
        Me.BranAll.Name = "BranAll"
        Me.BranAll.Size = New System.Drawing.Size(78, 23)
        Me.BranAll.TabIndex = 463
        Me.BranAll.TabStop = False
        Me.BranAll.Text = "Select ALL"
        Me.BranAll.UseVisualStyleBackColor = False
        '
        'BranchList
        '
        Me.BranchList.Enabled = False
        Me.BranchList.FormattingEnabled = True
        Me.BranchList.Location = New System.Drawing.Point(594, 2)
        Me.BranchList.Name = "BranchList"
        Me.BranchList.ScrollAlwaysVisible = True
        Me.BranchList.Size = New System.Drawing.Size(170, 64)
        Me.BranchList.TabIndex = 404
        Me.BranchList.ThreeDCheckBoxes = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(80, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 197
        Me.Label2.Text = "To :"
        '
        'dateto
        '
        Me.dateto.CustomFormat = "dd/MMM/yyyy"
        Me.dateto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dateto.Location = New System.Drawing.Point(112, 35)
        Me.dateto.Name = "dateto"
        Me.dateto.Size = New System.Drawing.Size(111, 20)
        Me.dateto.TabIndex = 195
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 196
        Me.Label1.Text = "Date Range, From"
        '
        'datefm
        '
        Me.datefm.CustomFormat = "dd/MMM/yyyy"
        Me.datefm.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.datefm.Location = New System.Drawing.Point(112, 9)
        Me.datefm.Name = "datefm"
        Me.datefm.Size = New System.Drawing.Size(111, 20)
        Me.datefm.TabIndex = 194
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 164)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(778, 369)
        Me.DataGridView1.TabIndex = 320
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(573, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 301
        Me.Label4.Text = "Difference :"
        '
        'diffamnt
        '
        Me.diffamnt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.diffamnt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.diffamnt.BackColor = System.Drawing.Color.Lavender
        Me.diffamnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.diffamnt.Location = New System.Drawing.Point(653, 8)
        Me.diffamnt.MaxLength = 0
        Me.diffamnt.Name = "diffamnt"
        Me.diffamnt.ReadOnly = True
        Me.diffamnt.Size = New System.Drawing.Size(111, 22)
        Me.diffamnt.TabIndex = 300
        Me.diffamnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FSAssetsRegs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 575)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.PanelAcct)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.Panel1)
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Name = "FSExpsRegs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.PanelAcct.ResumeLayout(False)
        Me.PanelAcct.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tcredit As System.Windows.Forms.TextBox
    Friend WithEvents tdebit As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdShow As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdPrnt As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdExt As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelAcct As System.Windows.Forms.Panel
    Friend WithEvents BranchList As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dateto As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents datefm As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents BranDefault As System.Windows.Forms.Button
    Friend WithEvents BranAll As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents diffamnt As System.Windows.Forms.TextBox
End Class
