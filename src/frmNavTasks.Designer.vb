<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNavTasks
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNavTasks))
        Me.lblTask = New System.Windows.Forms.Label()
        Me.lblPredecessors = New System.Windows.Forms.Label()
        Me.lvPredecessors = New System.Windows.Forms.ListView()
        Me.colPredID = New System.Windows.Forms.ColumnHeader()
        Me.colPredName = New System.Windows.Forms.ColumnHeader()
        Me.colPredType = New System.Windows.Forms.ColumnHeader()
        Me.colPredLag = New System.Windows.Forms.ColumnHeader()
        Me.lblSuccessors = New System.Windows.Forms.Label()
        Me.lvSuccessors = New System.Windows.Forms.ListView()
        Me.colSuccID = New System.Windows.Forms.ColumnHeader()
        Me.colSuccName = New System.Windows.Forms.ColumnHeader()
        Me.colSuccType = New System.Windows.Forms.ColumnHeader()
        Me.colSuccLag = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'lblTask
        '
        Me.lblTask.AutoEllipsis = True
        Me.lblTask.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTask.Location = New System.Drawing.Point(12, 9)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.Size = New System.Drawing.Size(376, 18)
        Me.lblTask.TabIndex = 0
        '
        'lblPredecessors
        '
        Me.lblPredecessors.AutoSize = True
        Me.lblPredecessors.Location = New System.Drawing.Point(12, 34)
        Me.lblPredecessors.Name = "lblPredecessors"
        Me.lblPredecessors.Size = New System.Drawing.Size(72, 13)
        Me.lblPredecessors.TabIndex = 1
        Me.lblPredecessors.Text = "Predecessors"
        '
        'lvPredecessors
        '
        Me.lvPredecessors.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colPredID, Me.colPredName, Me.colPredType, Me.colPredLag})
        Me.lvPredecessors.FullRowSelect = True
        Me.lvPredecessors.HideSelection = False
        Me.lvPredecessors.Location = New System.Drawing.Point(12, 50)
        Me.lvPredecessors.MultiSelect = False
        Me.lvPredecessors.Name = "lvPredecessors"
        Me.lvPredecessors.Size = New System.Drawing.Size(376, 110)
        Me.lvPredecessors.TabIndex = 2
        Me.lvPredecessors.UseCompatibleStateImageBehavior = False
        Me.lvPredecessors.View = System.Windows.Forms.View.Details
        '
        'colPredID
        '
        Me.colPredID.Text = "ID"
        Me.colPredID.Width = 45
        '
        'colPredName
        '
        Me.colPredName.Text = "Name"
        Me.colPredName.Width = 195
        '
        'colPredType
        '
        Me.colPredType.Text = "Type"
        Me.colPredType.Width = 45
        '
        'colPredLag
        '
        Me.colPredLag.Text = "Lag"
        Me.colPredLag.Width = 70
        '
        'lblSuccessors
        '
        Me.lblSuccessors.AutoSize = True
        Me.lblSuccessors.Location = New System.Drawing.Point(12, 168)
        Me.lblSuccessors.Name = "lblSuccessors"
        Me.lblSuccessors.Size = New System.Drawing.Size(62, 13)
        Me.lblSuccessors.TabIndex = 3
        Me.lblSuccessors.Text = "Successors"
        '
        'lvSuccessors
        '
        Me.lvSuccessors.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colSuccID, Me.colSuccName, Me.colSuccType, Me.colSuccLag})
        Me.lvSuccessors.FullRowSelect = True
        Me.lvSuccessors.HideSelection = False
        Me.lvSuccessors.Location = New System.Drawing.Point(12, 184)
        Me.lvSuccessors.MultiSelect = False
        Me.lvSuccessors.Name = "lvSuccessors"
        Me.lvSuccessors.Size = New System.Drawing.Size(376, 110)
        Me.lvSuccessors.TabIndex = 4
        Me.lvSuccessors.UseCompatibleStateImageBehavior = False
        Me.lvSuccessors.View = System.Windows.Forms.View.Details
        '
        'colSuccID
        '
        Me.colSuccID.Text = "ID"
        Me.colSuccID.Width = 45
        '
        'colSuccName
        '
        Me.colSuccName.Text = "Name"
        Me.colSuccName.Width = 195
        '
        'colSuccType
        '
        Me.colSuccType.Text = "Type"
        Me.colSuccType.Width = 45
        '
        'colSuccLag
        '
        Me.colSuccLag.Text = "Lag"
        Me.colSuccLag.Width = 70
        '
        'frmNavTasks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 306)
        Me.Controls.Add(Me.lvSuccessors)
        Me.Controls.Add(Me.lblSuccessors)
        Me.Controls.Add(Me.lvPredecessors)
        Me.Controls.Add(Me.lblPredecessors)
        Me.Controls.Add(Me.lblTask)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNavTasks"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Navigate Tasks"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTask As System.Windows.Forms.Label
    Friend WithEvents lblPredecessors As System.Windows.Forms.Label
    Friend WithEvents lvPredecessors As System.Windows.Forms.ListView
    Friend WithEvents colPredID As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPredName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPredType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPredLag As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblSuccessors As System.Windows.Forms.Label
    Friend WithEvents lvSuccessors As System.Windows.Forms.ListView
    Friend WithEvents colSuccID As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSuccName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSuccType As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSuccLag As System.Windows.Forms.ColumnHeader
End Class
