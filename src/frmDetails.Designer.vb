<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetails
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
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.txtFind = New System.Windows.Forms.RichTextBox
        Me.ListViewDetails = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 466)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(451, 22)
        Me.StatusBar1.TabIndex = 2
        Me.StatusBar1.Text = "Double-Click an item in the list to view execution details"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtFind)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListViewDetails)
        Me.SplitContainer1.Size = New System.Drawing.Size(451, 466)
        Me.SplitContainer1.SplitterDistance = 87
        Me.SplitContainer1.TabIndex = 3
        '
        'txtFind
        '
        Me.txtFind.BackColor = System.Drawing.SystemColors.Control
        Me.txtFind.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFind.Location = New System.Drawing.Point(0, 0)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(451, 87)
        Me.txtFind.TabIndex = 1
        Me.txtFind.Text = "Find:"
        '
        'ListViewDetails
        '
        Me.ListViewDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3, Me.ColumnHeader2})
        Me.ListViewDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewDetails.FullRowSelect = True
        Me.ListViewDetails.HideSelection = False
        Me.ListViewDetails.Location = New System.Drawing.Point(0, 0)
        Me.ListViewDetails.MultiSelect = False
        Me.ListViewDetails.Name = "ListViewDetails"
        Me.ListViewDetails.Size = New System.Drawing.Size(451, 375)
        Me.ListViewDetails.TabIndex = 2
        Me.ListViewDetails.UseCompatibleStateImageBehavior = False
        Me.ListViewDetails.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Line #"
        Me.ColumnHeader1.Width = 107
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Duration"
        Me.ColumnHeader3.Width = 114
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Fetches"
        Me.ColumnHeader2.Width = 129
        '
        'frmDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(451, 488)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Find in Execution Path"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtFind As System.Windows.Forms.RichTextBox
    Friend WithEvents ListViewDetails As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
End Class
