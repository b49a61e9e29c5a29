<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateForm))
        Me.checkbtn = New System.Windows.Forms.Button()
        Me.statusbar = New System.Windows.Forms.ProgressBar()
        Me.downbtn = New System.Windows.Forms.Button()
        Me.status = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'checkbtn
        '
        Me.checkbtn.Location = New System.Drawing.Point(12, 59)
        Me.checkbtn.Name = "checkbtn"
        Me.checkbtn.Size = New System.Drawing.Size(104, 23)
        Me.checkbtn.TabIndex = 0
        Me.checkbtn.Text = "Check for updates"
        Me.checkbtn.UseVisualStyleBackColor = True
        '
        'statusbar
        '
        Me.statusbar.Location = New System.Drawing.Point(12, 22)
        Me.statusbar.Name = "statusbar"
        Me.statusbar.Size = New System.Drawing.Size(303, 23)
        Me.statusbar.TabIndex = 1
        '
        'downbtn
        '
        Me.downbtn.Location = New System.Drawing.Point(211, 59)
        Me.downbtn.Name = "downbtn"
        Me.downbtn.Size = New System.Drawing.Size(104, 23)
        Me.downbtn.TabIndex = 1
        Me.downbtn.Text = "Download"
        Me.downbtn.UseVisualStyleBackColor = True
        '
        'status
        '
        Me.status.AutoSize = True
        Me.status.Location = New System.Drawing.Point(9, 6)
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(33, 13)
        Me.status.TabIndex = 3
        Me.status.Text = "None"
        '
        'UpdateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(327, 90)
        Me.Controls.Add(Me.status)
        Me.Controls.Add(Me.downbtn)
        Me.Controls.Add(Me.statusbar)
        Me.Controls.Add(Me.checkbtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "UpdateForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Update"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents checkbtn As System.Windows.Forms.Button
    Friend WithEvents statusbar As System.Windows.Forms.ProgressBar
    Friend WithEvents downbtn As System.Windows.Forms.Button
    Friend WithEvents status As System.Windows.Forms.Label
End Class
