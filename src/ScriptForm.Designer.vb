<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScriptForm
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
        Me.rtbScriptBox = New System.Windows.Forms.RichTextBox
        Me.pb1 = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'rtbScriptBox
        '
        Me.rtbScriptBox.Location = New System.Drawing.Point(-2, 0)
        Me.rtbScriptBox.Name = "rtbScriptBox"
        Me.rtbScriptBox.Size = New System.Drawing.Size(800, 607)
        Me.rtbScriptBox.TabIndex = 1
        Me.rtbScriptBox.Text = ""
        '
        'pb1
        '
        Me.pb1.Location = New System.Drawing.Point(21, 114)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(739, 18)
        Me.pb1.TabIndex = 2
        '
        'ScriptForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(799, 610)
        Me.Controls.Add(Me.pb1)
        Me.Controls.Add(Me.rtbScriptBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ScriptForm"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Script box"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rtbScriptBox As System.Windows.Forms.RichTextBox
    Friend WithEvents pb1 As System.Windows.Forms.ProgressBar

End Class
