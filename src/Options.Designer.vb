<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Options))
        Me.topbox = New System.Windows.Forms.CheckBox()
        Me.startbox = New System.Windows.Forms.CheckBox()
        Me.applyb = New System.Windows.Forms.Button()
        Me.opacitybar = New System.Windows.Forms.HScrollBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.vertbox = New System.Windows.Forms.CheckBox()
        Me.horibox = New System.Windows.Forms.CheckBox()
        Me.opacitylevel = New System.Windows.Forms.Label()
        Me.colorbox = New System.Windows.Forms.ComboBox()
        Me.colorlabel = New System.Windows.Forms.Label()
        Me.updatebtn = New System.Windows.Forms.Button()
        Me.autoupd = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.langbox = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'topbox
        '
        Me.topbox.AutoSize = True
        Me.topbox.Location = New System.Drawing.Point(13, 58)
        Me.topbox.Name = "topbox"
        Me.topbox.Size = New System.Drawing.Size(92, 17)
        Me.topbox.TabIndex = 1
        Me.topbox.Text = "Always on top"
        Me.topbox.UseVisualStyleBackColor = True
        '
        'startbox
        '
        Me.startbox.AutoSize = True
        Me.startbox.Location = New System.Drawing.Point(13, 35)
        Me.startbox.Name = "startbox"
        Me.startbox.Size = New System.Drawing.Size(73, 17)
        Me.startbox.TabIndex = 0
        Me.startbox.Text = "Auto-Start"
        Me.startbox.UseVisualStyleBackColor = True
        '
        'applyb
        '
        Me.applyb.Location = New System.Drawing.Point(139, 336)
        Me.applyb.Name = "applyb"
        Me.applyb.Size = New System.Drawing.Size(75, 23)
        Me.applyb.TabIndex = 7
        Me.applyb.Text = "Apply"
        Me.applyb.UseVisualStyleBackColor = True
        '
        'opacitybar
        '
        Me.opacitybar.Location = New System.Drawing.Point(43, 249)
        Me.opacitybar.Name = "opacitybar"
        Me.opacitybar.Size = New System.Drawing.Size(140, 14)
        Me.opacitybar.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 226)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Opacity:"
        '
        'vertbox
        '
        Me.vertbox.AutoSize = True
        Me.vertbox.Location = New System.Drawing.Point(14, 196)
        Me.vertbox.Name = "vertbox"
        Me.vertbox.Size = New System.Drawing.Size(61, 17)
        Me.vertbox.TabIndex = 2
        Me.vertbox.Text = "Vertical"
        Me.vertbox.UseVisualStyleBackColor = True
        '
        'horibox
        '
        Me.horibox.AutoSize = True
        Me.horibox.Location = New System.Drawing.Point(124, 196)
        Me.horibox.Name = "horibox"
        Me.horibox.Size = New System.Drawing.Size(73, 17)
        Me.horibox.TabIndex = 3
        Me.horibox.Text = "Horizontal"
        Me.horibox.UseVisualStyleBackColor = True
        '
        'opacitylevel
        '
        Me.opacitylevel.AutoSize = True
        Me.opacitylevel.Location = New System.Drawing.Point(186, 250)
        Me.opacitylevel.Name = "opacitylevel"
        Me.opacitylevel.Size = New System.Drawing.Size(25, 13)
        Me.opacitylevel.TabIndex = 8
        Me.opacitylevel.Text = "000"
        '
        'colorbox
        '
        Me.colorbox.FormattingEnabled = True
        Me.colorbox.Location = New System.Drawing.Point(53, 299)
        Me.colorbox.Name = "colorbox"
        Me.colorbox.Size = New System.Drawing.Size(121, 21)
        Me.colorbox.TabIndex = 5
        Me.colorbox.Text = "COLOR"
        '
        'colorlabel
        '
        Me.colorlabel.AutoSize = True
        Me.colorlabel.Location = New System.Drawing.Point(11, 273)
        Me.colorlabel.Name = "colorlabel"
        Me.colorlabel.Size = New System.Drawing.Size(34, 13)
        Me.colorlabel.TabIndex = 10
        Me.colorlabel.Text = "Color:"
        '
        'updatebtn
        '
        Me.updatebtn.Location = New System.Drawing.Point(12, 336)
        Me.updatebtn.Name = "updatebtn"
        Me.updatebtn.Size = New System.Drawing.Size(110, 23)
        Me.updatebtn.TabIndex = 6
        Me.updatebtn.Text = "Check for updates"
        Me.updatebtn.UseVisualStyleBackColor = True
        '
        'autoupd
        '
        Me.autoupd.AutoSize = True
        Me.autoupd.Location = New System.Drawing.Point(13, 81)
        Me.autoupd.Name = "autoupd"
        Me.autoupd.Size = New System.Drawing.Size(200, 17)
        Me.autoupd.TabIndex = 11
        Me.autoupd.Text = "Automatically check for new updates"
        Me.autoupd.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(73, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "----- General -----"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(75, 171)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "----- Design -----"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(68, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "----- Language -----"
        '
        'langbox
        '
        Me.langbox.FormattingEnabled = True
        Me.langbox.Location = New System.Drawing.Point(53, 137)
        Me.langbox.Name = "langbox"
        Me.langbox.Size = New System.Drawing.Size(121, 21)
        Me.langbox.TabIndex = 15
        Me.langbox.Text = "LANGUAGE"
        '
        'Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(226, 365)
        Me.Controls.Add(Me.langbox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.autoupd)
        Me.Controls.Add(Me.updatebtn)
        Me.Controls.Add(Me.colorlabel)
        Me.Controls.Add(Me.colorbox)
        Me.Controls.Add(Me.opacitylevel)
        Me.Controls.Add(Me.horibox)
        Me.Controls.Add(Me.vertbox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.opacitybar)
        Me.Controls.Add(Me.applyb)
        Me.Controls.Add(Me.startbox)
        Me.Controls.Add(Me.topbox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Options"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents topbox As System.Windows.Forms.CheckBox
    Friend WithEvents startbox As System.Windows.Forms.CheckBox
    Friend WithEvents applyb As System.Windows.Forms.Button
    Friend WithEvents opacitybar As System.Windows.Forms.HScrollBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents vertbox As System.Windows.Forms.CheckBox
    Friend WithEvents horibox As System.Windows.Forms.CheckBox
    Friend WithEvents opacitylevel As System.Windows.Forms.Label
    Friend WithEvents colorbox As System.Windows.Forms.ComboBox
    Friend WithEvents colorlabel As System.Windows.Forms.Label
    Friend WithEvents updatebtn As System.Windows.Forms.Button
    Friend WithEvents autoupd As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents langbox As System.Windows.Forms.ComboBox
End Class
