<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUID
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUID))
        Me.txtUID = New System.Windows.Forms.TextBox()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtUID
        '
        Me.txtUID.Location = New System.Drawing.Point(12, 6)
        Me.txtUID.MaxLength = 7
        Me.txtUID.Name = "txtUID"
        Me.txtUID.Size = New System.Drawing.Size(95, 20)
        Me.txtUID.TabIndex = 0
        Me.txtUID.WordWrap = False
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(12, 32)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(95, 31)
        Me.btnRun.TabIndex = 1
        Me.btnRun.Text = "Find"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'frmUID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(118, 70)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.txtUID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUID"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Find UID"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtUID As System.Windows.Forms.TextBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
End Class
