<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Browse_Icon
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Browse_Icon))
        Me.browsebtn = New System.Windows.Forms.Button()
        Me.fpath = New System.Windows.Forms.TextBox()
        Me.FileB = New System.Windows.Forms.OpenFileDialog()
        Me.okbtn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'browsebtn
        '
        Me.browsebtn.Location = New System.Drawing.Point(382, 9)
        Me.browsebtn.Name = "browsebtn"
        Me.browsebtn.Size = New System.Drawing.Size(75, 20)
        Me.browsebtn.TabIndex = 1
        Me.browsebtn.Text = "Browse"
        Me.browsebtn.UseVisualStyleBackColor = True
        '
        'fpath
        '
        Me.fpath.Location = New System.Drawing.Point(13, 9)
        Me.fpath.Name = "fpath"
        Me.fpath.Size = New System.Drawing.Size(363, 20)
        Me.fpath.TabIndex = 0
        '
        'FileB
        '
        Me.FileB.FileName = "OpenFileDialog1"
        '
        'okbtn
        '
        Me.okbtn.Location = New System.Drawing.Point(382, 35)
        Me.okbtn.Name = "okbtn"
        Me.okbtn.Size = New System.Drawing.Size(75, 20)
        Me.okbtn.TabIndex = 2
        Me.okbtn.Text = "OK"
        Me.okbtn.UseVisualStyleBackColor = True
        '
        'Browse_Icon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(471, 64)
        Me.Controls.Add(Me.okbtn)
        Me.Controls.Add(Me.fpath)
        Me.Controls.Add(Me.browsebtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Browse_Icon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Browse Icon"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents browsebtn As System.Windows.Forms.Button
    Friend WithEvents fpath As System.Windows.Forms.TextBox
    Friend WithEvents FileB As System.Windows.Forms.OpenFileDialog
    Friend WithEvents okbtn As System.Windows.Forms.Button
End Class
