<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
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
        Me.PrgBarUpdate = New System.Windows.Forms.ProgressBar()
        Me.LblProgress = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'PrgBarUpdate
        '
        Me.PrgBarUpdate.Location = New System.Drawing.Point(12, 40)
        Me.PrgBarUpdate.Name = "PrgBarUpdate"
        Me.PrgBarUpdate.Size = New System.Drawing.Size(360, 23)
        Me.PrgBarUpdate.TabIndex = 1
        '
        'LblProgress
        '
        Me.LblProgress.Location = New System.Drawing.Point(12, 12)
        Me.LblProgress.Name = "LblProgress"
        Me.LblProgress.Size = New System.Drawing.Size(360, 20)
        Me.LblProgress.TabIndex = 0
        Me.LblProgress.Text = "Progress"
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 81)
        Me.Controls.Add(Me.LblProgress)
        Me.Controls.Add(Me.PrgBarUpdate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmMain"
        Me.Text = "DWR-S02DN Updater for User"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PrgBarUpdate As System.Windows.Forms.ProgressBar
    Friend WithEvents LblProgress As System.Windows.Forms.Label

End Class
