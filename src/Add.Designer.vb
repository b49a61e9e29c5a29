<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Add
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Add))
        Me.addfileb = New System.Windows.Forms.Button()
        Me.addfolderb = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'addfileb
        '
        Me.addfileb.Location = New System.Drawing.Point(19, 10)
        Me.addfileb.Name = "addfileb"
        Me.addfileb.Size = New System.Drawing.Size(82, 20)
        Me.addfileb.TabIndex = 0
        Me.addfileb.Text = "File"
        Me.addfileb.UseVisualStyleBackColor = True
        '
        'addfolderb
        '
        Me.addfolderb.Location = New System.Drawing.Point(19, 36)
        Me.addfolderb.Name = "addfolderb"
        Me.addfolderb.Size = New System.Drawing.Size(82, 20)
        Me.addfolderb.TabIndex = 1
        Me.addfolderb.Text = "Folder"
        Me.addfolderb.UseVisualStyleBackColor = True
        '
        'Add
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(120, 67)
        Me.Controls.Add(Me.addfolderb)
        Me.Controls.Add(Me.addfileb)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Add"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents addfileb As System.Windows.Forms.Button
    Friend WithEvents addfolderb As System.Windows.Forms.Button
End Class
