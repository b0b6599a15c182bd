<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._Command1_1 = New System.Windows.Forms.Button()
        Me._Command1_0 = New System.Windows.Forms.Button()
        Me.Fme1 = New System.Windows.Forms.GroupBox()
        Me._Cmd_defOpen_0 = New System.Windows.Forms.Button()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.Fme2 = New System.Windows.Forms.GroupBox()
        Me._Cmd_defOpen_1 = New System.Windows.Forms.Button()
        Me.Text2 = New System.Windows.Forms.TextBox()
        Me.Cmd_defOpen = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.Command1 = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.Fme1.SuspendLayout()
        Me.Fme2.SuspendLayout()
        CType(Me.Cmd_defOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Command1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_Command1_1
        '
        Me._Command1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Command1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.SetIndex(Me._Command1_1, CType(1, Short))
        Me._Command1_1.Location = New System.Drawing.Point(465, 92)
        Me._Command1_1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me._Command1_1.Name = "_Command1_1"
        Me._Command1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command1_1.Size = New System.Drawing.Size(46, 28)
        Me._Command1_1.TabIndex = 6
        Me._Command1_1.Text = "&Cancel"
        Me._Command1_1.UseVisualStyleBackColor = False
        '
        '_Command1_0
        '
        Me._Command1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Command1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.SetIndex(Me._Command1_0, CType(0, Short))
        Me._Command1_0.Location = New System.Drawing.Point(465, 16)
        Me._Command1_0.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me._Command1_0.Name = "_Command1_0"
        Me._Command1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command1_0.Size = New System.Drawing.Size(46, 28)
        Me._Command1_0.TabIndex = 5
        Me._Command1_0.Text = "&OK"
        Me._Command1_0.UseVisualStyleBackColor = False
        '
        'Fme1
        '
        Me.Fme1.BackColor = System.Drawing.SystemColors.Control
        Me.Fme1.Controls.Add(Me._Cmd_defOpen_0)
        Me.Fme1.Controls.Add(Me.Text1)
        Me.Fme1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fme1.Location = New System.Drawing.Point(0, 11)
        Me.Fme1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Fme1.Name = "Fme1"
        Me.Fme1.Padding = New System.Windows.Forms.Padding(0)
        Me.Fme1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fme1.Size = New System.Drawing.Size(446, 50)
        Me.Fme1.TabIndex = 4
        Me.Fme1.TabStop = False
        Me.Fme1.Text = "&From"
        '
        '_Cmd_defOpen_0
        '
        Me._Cmd_defOpen_0.BackColor = System.Drawing.SystemColors.Control
        Me._Cmd_defOpen_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Cmd_defOpen_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Cmd_defOpen_0.Image = CType(resources.GetObject("_Cmd_defOpen_0.Image"), System.Drawing.Image)
        Me.Cmd_defOpen.SetIndex(Me._Cmd_defOpen_0, CType(0, Short))
        Me._Cmd_defOpen_0.Location = New System.Drawing.Point(412, 19)
        Me._Cmd_defOpen_0.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me._Cmd_defOpen_0.Name = "_Cmd_defOpen_0"
        Me._Cmd_defOpen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Cmd_defOpen_0.Size = New System.Drawing.Size(21, 23)
        Me._Cmd_defOpen_0.TabIndex = 2
        Me._Cmd_defOpen_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._Cmd_defOpen_0.UseVisualStyleBackColor = False
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(9, 19)
        Me.Text1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Text1.MaxLength = 0
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(398, 20)
        Me.Text1.TabIndex = 0
        Me.Text1.Text = "Text1"
        '
        'Fme2
        '
        Me.Fme2.BackColor = System.Drawing.SystemColors.Control
        Me.Fme2.Controls.Add(Me._Cmd_defOpen_1)
        Me.Fme2.Controls.Add(Me.Text2)
        Me.Fme2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fme2.Location = New System.Drawing.Point(0, 77)
        Me.Fme2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Fme2.Name = "Fme2"
        Me.Fme2.Padding = New System.Windows.Forms.Padding(0)
        Me.Fme2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fme2.Size = New System.Drawing.Size(446, 50)
        Me.Fme2.TabIndex = 3
        Me.Fme2.TabStop = False
        Me.Fme2.Text = "&To"
        '
        '_Cmd_defOpen_1
        '
        Me._Cmd_defOpen_1.BackColor = System.Drawing.SystemColors.Control
        Me._Cmd_defOpen_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Cmd_defOpen_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Cmd_defOpen_1.Image = CType(resources.GetObject("_Cmd_defOpen_1.Image"), System.Drawing.Image)
        Me.Cmd_defOpen.SetIndex(Me._Cmd_defOpen_1, CType(1, Short))
        Me._Cmd_defOpen_1.Location = New System.Drawing.Point(412, 19)
        Me._Cmd_defOpen_1.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me._Cmd_defOpen_1.Name = "_Cmd_defOpen_1"
        Me._Cmd_defOpen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Cmd_defOpen_1.Size = New System.Drawing.Size(22, 23)
        Me._Cmd_defOpen_1.TabIndex = 7
        Me._Cmd_defOpen_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._Cmd_defOpen_1.UseVisualStyleBackColor = False
        '
        'Text2
        '
        Me.Text2.AcceptsReturn = True
        Me.Text2.BackColor = System.Drawing.SystemColors.Window
        Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text2.Location = New System.Drawing.Point(10, 19)
        Me.Text2.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Text2.MaxLength = 0
        Me.Text2.Name = "Text2"
        Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text2.Size = New System.Drawing.Size(398, 20)
        Me.Text2.TabIndex = 1
        Me.Text2.Text = "Text2"
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(520, 138)
        Me.Controls.Add(Me._Command1_1)
        Me.Controls.Add(Me._Command1_0)
        Me.Controls.Add(Me.Fme1)
        Me.Controls.Add(Me.Fme2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 28)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form3"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form3"
        Me.Fme1.ResumeLayout(False)
        Me.Fme1.PerformLayout()
        Me.Fme2.ResumeLayout(False)
        Me.Fme2.PerformLayout()
        CType(Me.Cmd_defOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Command1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents _Command1_1 As System.Windows.Forms.Button
    Public WithEvents _Command1_0 As System.Windows.Forms.Button
    Public WithEvents _Cmd_defOpen_0 As System.Windows.Forms.Button
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents Fme1 As System.Windows.Forms.GroupBox
    Public WithEvents _Cmd_defOpen_1 As System.Windows.Forms.Button
    Public WithEvents Text2 As System.Windows.Forms.TextBox
    Public WithEvents Fme2 As System.Windows.Forms.GroupBox
    Public WithEvents Cmd_defOpen As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents Command1 As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
End Class
