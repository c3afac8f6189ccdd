<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ps3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ps3))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OkButton = New System.Windows.Forms.Button
        Me.CancelButton = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Magic1Button = New System.Windows.Forms.Button
        Me.Cap1Button = New System.Windows.Forms.Button
        Me.Cp1Button = New System.Windows.Forms.Button
        Me.Attack1Button = New System.Windows.Forms.Button
        Me.Hp1Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Magic2Button = New System.Windows.Forms.Button
        Me.Cap2Button = New System.Windows.Forms.Button
        Me.Cp2Button = New System.Windows.Forms.Button
        Me.Attack2Button = New System.Windows.Forms.Button
        Me.Hp2Button = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OkButton, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CancelButton, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(114, 224)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OkButton
        '
        Me.OkButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OkButton.ForeColor = System.Drawing.Color.Black
        Me.OkButton.Location = New System.Drawing.Point(76, 3)
        Me.OkButton.Name = "OK_Button"
        Me.OkButton.Size = New System.Drawing.Size(67, 23)
        Me.OkButton.TabIndex = 0
        Me.OkButton.Text = ""
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.ForeColor = System.Drawing.Color.Black
        Me.CancelButton.Location = New System.Drawing.Point(3, 3)
        Me.CancelButton.Name = "Cancel_Button"
        Me.CancelButton.Size = New System.Drawing.Size(67, 23)
        Me.CancelButton.TabIndex = 1
        Me.CancelButton.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Magic1Button)
        Me.GroupBox1.Controls.Add(Me.Cap1Button)
        Me.GroupBox1.Controls.Add(Me.Cp1Button)
        Me.GroupBox1.Controls.Add(Me.Attack1Button)
        Me.GroupBox1.Controls.Add(Me.Hp1Button)
        Me.GroupBox1.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(12, 85)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(170, 108)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = ""
        '
        'Magic1Button
        '
        Me.Magic1Button.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Magic1Button.ForeColor = System.Drawing.Color.White
        Me.Magic1Button.Location = New System.Drawing.Point(87, 48)
        Me.Magic1Button.Name = "Button4"
        Me.Magic1Button.Size = New System.Drawing.Size(75, 23)
        Me.Magic1Button.TabIndex = 4
        Me.Magic1Button.Text = ""
        Me.Magic1Button.UseVisualStyleBackColor = False
        '
        'Cap1Button
        '
        Me.Cap1Button.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Cap1Button.ForeColor = System.Drawing.Color.White
        Me.Cap1Button.Location = New System.Drawing.Point(87, 19)
        Me.Cap1Button.Name = "Button3"
        Me.Cap1Button.Size = New System.Drawing.Size(75, 23)
        Me.Cap1Button.TabIndex = 3
        Me.Cap1Button.Text = ""
        Me.Cap1Button.UseVisualStyleBackColor = False
        '
        'Cp1Button
        '
        Me.Cp1Button.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Cp1Button.ForeColor = System.Drawing.Color.White
        Me.Cp1Button.Location = New System.Drawing.Point(6, 77)
        Me.Cp1Button.Name = "Button2"
        Me.Cp1Button.Size = New System.Drawing.Size(156, 23)
        Me.Cp1Button.TabIndex = 2
        Me.Cp1Button.Text = ""
        Me.Cp1Button.UseVisualStyleBackColor = False
        '
        'Attack1Button
        '
        Me.Attack1Button.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Attack1Button.ForeColor = System.Drawing.Color.White
        Me.Attack1Button.Location = New System.Drawing.Point(6, 48)
        Me.Attack1Button.Name = "Button1"
        Me.Attack1Button.Size = New System.Drawing.Size(75, 23)
        Me.Attack1Button.TabIndex = 1
        Me.Attack1Button.Text = ""
        Me.Attack1Button.UseVisualStyleBackColor = False
        '
        'Hp1Button
        '
        Me.Hp1Button.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Hp1Button.ForeColor = System.Drawing.Color.White
        Me.Hp1Button.Location = New System.Drawing.Point(6, 19)
        Me.Hp1Button.Name = "hp"
        Me.Hp1Button.Size = New System.Drawing.Size(75, 23)
        Me.Hp1Button.TabIndex = 0
        Me.Hp1Button.Text = ""
        Me.Hp1Button.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(147, 196)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 23)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "HP Only"
        Me.Label1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Magic2Button)
        Me.GroupBox2.Controls.Add(Me.Cap2Button)
        Me.GroupBox2.Controls.Add(Me.Cp2Button)
        Me.GroupBox2.Controls.Add(Me.Attack2Button)
        Me.GroupBox2.Controls.Add(Me.Hp2Button)
        Me.GroupBox2.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Location = New System.Drawing.Point(188, 85)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(170, 108)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = ""
        '
        'Magic2Button
        '
        Me.Magic2Button.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Magic2Button.ForeColor = System.Drawing.Color.White
        Me.Magic2Button.Location = New System.Drawing.Point(87, 48)
        Me.Magic2Button.Name = "magic2"
        Me.Magic2Button.Size = New System.Drawing.Size(75, 23)
        Me.Magic2Button.TabIndex = 4
        Me.Magic2Button.Text = ""
        Me.Magic2Button.UseVisualStyleBackColor = False
        '
        'Cap2Button
        '
        Me.Cap2Button.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Cap2Button.ForeColor = System.Drawing.Color.White
        Me.Cap2Button.Location = New System.Drawing.Point(87, 19)
        Me.Cap2Button.Name = "cap2"
        Me.Cap2Button.Size = New System.Drawing.Size(75, 23)
        Me.Cap2Button.TabIndex = 3
        Me.Cap2Button.Text = ""
        Me.Cap2Button.UseVisualStyleBackColor = False
        '
        'Cp2Button
        '
        Me.Cp2Button.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Cp2Button.ForeColor = System.Drawing.Color.White
        Me.Cp2Button.Location = New System.Drawing.Point(6, 77)
        Me.Cp2Button.Name = "cp2"
        Me.Cp2Button.Size = New System.Drawing.Size(156, 23)
        Me.Cp2Button.TabIndex = 2
        Me.Cp2Button.Text = ""
        Me.Cp2Button.UseVisualStyleBackColor = False
        '
        'Attack2Button
        '
        Me.Attack2Button.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Attack2Button.ForeColor = System.Drawing.Color.White
        Me.Attack2Button.Location = New System.Drawing.Point(6, 48)
        Me.Attack2Button.Name = "attack2"
        Me.Attack2Button.Size = New System.Drawing.Size(75, 23)
        Me.Attack2Button.TabIndex = 1
        Me.Attack2Button.Text = ""
        Me.Attack2Button.UseVisualStyleBackColor = False
        '
        'Hp2Button
        '
        Me.Hp2Button.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Hp2Button.ForeColor = System.Drawing.Color.White
        Me.Hp2Button.Location = New System.Drawing.Point(6, 19)
        Me.Hp2Button.Name = "hp2"
        Me.Hp2Button.Size = New System.Drawing.Size(75, 23)
        Me.Hp2Button.TabIndex = 0
        Me.Hp2Button.Text = ""
        Me.Hp2Button.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, -24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(139, 108)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(141, -24)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(226, 118)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'Ps3
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        MyBase.CancelButton = Me.CancelButton
        Me.ClientSize = New System.Drawing.Size(370, 265)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PS3 Mode"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Magic1Button As System.Windows.Forms.Button
    Friend WithEvents Cap1Button As System.Windows.Forms.Button
    Friend WithEvents Cp1Button As System.Windows.Forms.Button
    Friend WithEvents Attack1Button As System.Windows.Forms.Button
    Friend WithEvents Hp1Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Magic2Button As System.Windows.Forms.Button
    Friend WithEvents Cap2Button As System.Windows.Forms.Button
    Friend WithEvents Cp2Button As System.Windows.Forms.Button
    Friend WithEvents Attack2Button As System.Windows.Forms.Button
    Friend WithEvents Hp2Button As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox

End Class
