Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fatxplorer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fatxplorer))
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.listView1 = New System.Windows.Forms.ListView()
        Me.columnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CloseDriveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.B_Scan = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.ProfileID = New System.Windows.Forms.ComboBox()
        Me.B_Load = New System.Windows.Forms.Button()
        Me.Save_name = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox8.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.listView1)
        Me.GroupBox8.Controls.Add(Me.B_Scan)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.ForeColor = System.Drawing.Color.Black
        Me.GroupBox8.Location = New System.Drawing.Point(-7, 12)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(337, 117)
        Me.GroupBox8.TabIndex = 183
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Select Drive"
        '
        'listView1
        '
        Me.listView1.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.listView1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.columnHeader2, Me.columnHeader3})
        Me.listView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.listView1.FullRowSelect = True
        Me.listView1.GridLines = True
        Me.listView1.HotTracking = True
        Me.listView1.HoverSelection = True
        Me.listView1.Location = New System.Drawing.Point(11, 19)
        Me.listView1.MultiSelect = False
        Me.listView1.Name = "listView1"
        Me.listView1.ShowItemToolTips = True
        Me.listView1.Size = New System.Drawing.Size(226, 92)
        Me.listView1.TabIndex = 175
        Me.listView1.Tag = ""
        Me.listView1.UseCompatibleStateImageBehavior = False
        Me.listView1.View = System.Windows.Forms.View.Tile
        '
        'columnHeader1
        '
        Me.columnHeader1.Text = "Type"
        Me.columnHeader1.Width = 202
        '
        'columnHeader2
        '
        Me.columnHeader2.Text = "Name"
        '
        'columnHeader3
        '
        Me.columnHeader3.Text = "Location"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseDriveToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(134, 26)
        '
        'CloseDriveToolStripMenuItem
        '
        Me.CloseDriveToolStripMenuItem.Image = CType(resources.GetObject("CloseDriveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CloseDriveToolStripMenuItem.Name = "CloseDriveToolStripMenuItem"
        Me.CloseDriveToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.CloseDriveToolStripMenuItem.Text = "Close Drive"
        '
        'B_Scan
        '
        Me.B_Scan.BackColor = System.Drawing.Color.White
        Me.B_Scan.ForeColor = System.Drawing.Color.Black
        Me.B_Scan.Location = New System.Drawing.Point(243, 39)
        Me.B_Scan.Name = "B_Scan"
        Me.B_Scan.Size = New System.Drawing.Size(76, 47)
        Me.B_Scan.TabIndex = 185
        Me.B_Scan.Text = "Scan"
        Me.B_Scan.UseVisualStyleBackColor = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.ProfileID)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.Color.Black
        Me.GroupBox9.Location = New System.Drawing.Point(12, 158)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(161, 49)
        Me.GroupBox9.TabIndex = 186
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Profile && Saves"
        '
        'ProfileID
        '
        Me.ProfileID.Location = New System.Drawing.Point(5, 19)
        Me.ProfileID.Name = "ProfileID"
        Me.ProfileID.Size = New System.Drawing.Size(150, 23)
        Me.ProfileID.TabIndex = 204
        '
        'B_Load
        '
        Me.B_Load.BackColor = System.Drawing.Color.White
        Me.B_Load.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_Load.ForeColor = System.Drawing.Color.Black
        Me.B_Load.Location = New System.Drawing.Point(162, 214)
        Me.B_Load.Name = "B_Load"
        Me.B_Load.Size = New System.Drawing.Size(103, 40)
        Me.B_Load.TabIndex = 185
        Me.B_Load.Text = "Apply"
        Me.B_Load.UseVisualStyleBackColor = False
        '
        'Save_name
        '
        Me.Save_name.Location = New System.Drawing.Point(6, 19)
        Me.Save_name.Name = "Save_name"
        Me.Save_name.Size = New System.Drawing.Size(113, 23)
        Me.Save_name.TabIndex = 205
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Save_name)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(179, 158)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(125, 49)
        Me.GroupBox1.TabIndex = 205
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Drive Browser"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(53, 214)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(103, 40)
        Me.Button1.TabIndex = 206
        Me.Button1.Text = "Apply"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 257)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(318, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.Stretch = False
        Me.StatusStrip1.TabIndex = 207
        Me.StatusStrip1.Text = ""
        '
        'status
        '
        Me.status.BackColor = System.Drawing.Color.Transparent
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(26, 17)
        Me.status.Text = ""
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(12, 135)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(201, 19)
        Me.CheckBox1.TabIndex = 208
        Me.CheckBox1.Text = "Refresh drives {Advnaced}"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Fatxplorer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(318, 279)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.B_Load)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Fatxplorer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fatxplorer"
        Me.GroupBox8.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Private WithEvents columnHeader1 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader2 As System.Windows.Forms.ColumnHeader
    Private WithEvents columnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents ProfileID As System.Windows.Forms.ComboBox
    Friend WithEvents B_Load As System.Windows.Forms.Button
    Friend WithEvents Save_name As System.Windows.Forms.ComboBox
    Friend WithEvents B_Scan As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents listView1 As System.Windows.Forms.ListView
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CloseDriveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

End Class
