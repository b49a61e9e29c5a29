<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemoveShortcut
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RemoveShortcut))
        Me.Box = New System.Windows.Forms.ListBox()
        Me.removeb = New System.Windows.Forms.Button()
        Me.downb = New System.Windows.Forms.Button()
        Me.upb = New System.Windows.Forms.Button()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.cico = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Box
        '
        Me.Box.FormattingEnabled = True
        Me.Box.Location = New System.Drawing.Point(11, 12)
        Me.Box.Name = "Box"
        Me.Box.Size = New System.Drawing.Size(462, 121)
        Me.Box.TabIndex = 0
        '
        'removeb
        '
        Me.removeb.Location = New System.Drawing.Point(397, 139)
        Me.removeb.Name = "removeb"
        Me.removeb.Size = New System.Drawing.Size(75, 23)
        Me.removeb.TabIndex = 4
        Me.removeb.Text = "Remove"
        Me.removeb.UseVisualStyleBackColor = True
        '
        'downb
        '
        Me.downb.Location = New System.Drawing.Point(93, 139)
        Me.downb.Name = "downb"
        Me.downb.Size = New System.Drawing.Size(75, 23)
        Me.downb.TabIndex = 2
        Me.downb.Text = "Move Down"
        Me.downb.UseVisualStyleBackColor = True
        '
        'upb
        '
        Me.upb.Location = New System.Drawing.Point(12, 139)
        Me.upb.Name = "upb"
        Me.upb.Size = New System.Drawing.Size(75, 23)
        Me.upb.TabIndex = 1
        Me.upb.Text = "Move Up"
        Me.upb.UseVisualStyleBackColor = True
        '
        'Timer
        '
        Me.Timer.Interval = 1000
        '
        'cico
        '
        Me.cico.Location = New System.Drawing.Point(316, 139)
        Me.cico.Name = "cico"
        Me.cico.Size = New System.Drawing.Size(75, 23)
        Me.cico.TabIndex = 3
        Me.cico.Text = "Change icon"
        Me.cico.UseVisualStyleBackColor = True
        '
        'RemoveShortcut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(484, 168)
        Me.Controls.Add(Me.cico)
        Me.Controls.Add(Me.upb)
        Me.Controls.Add(Me.downb)
        Me.Controls.Add(Me.removeb)
        Me.Controls.Add(Me.Box)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "RemoveShortcut"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit / Remove"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Box As System.Windows.Forms.ListBox
    Friend WithEvents removeb As System.Windows.Forms.Button
    Friend WithEvents downb As System.Windows.Forms.Button
    Friend WithEvents upb As System.Windows.Forms.Button
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents cico As System.Windows.Forms.Button
End Class
