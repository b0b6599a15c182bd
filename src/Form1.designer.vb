<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lblpathLib = New System.Windows.Forms.Label
        Me.stpMnuLv2Remove = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lv3 = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.lv2 = New System.Windows.Forms.ListView
        Me.Frm2 = New System.Windows.Forms.Panel
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.ChkRemoveAll = New System.Windows.Forms.CheckBox
        Me.lv1 = New System.Windows.Forms.ListView
        Me.imgcbo1 = New System.Windows.Forms.ComboBox
        Me.LblProcessor = New System.Windows.Forms.Label
        Me.btnBrowseUserLib = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.BtnBrowse = New System.Windows.Forms.Button
        Me.BtnRemove = New System.Windows.Forms.Button
        Me.BtnAdd = New System.Windows.Forms.Button
        Me.LblAlias = New System.Windows.Forms.Label
        Me.lblremoved = New System.Windows.Forms.Label
        Me.lmlk = New System.Windows.Forms.Label
        Me.mnuhelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuremove = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbs1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.mnucopyFromTo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuremoveDat = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuexit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.Lblmlk = New System.Windows.Forms.Label
        Me.LblP18 = New System.Windows.Forms.Label
        Me.stpMnuLv2Remove.SuspendLayout()
        Me.Frm2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tbs1.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage2.Size = New System.Drawing.Size(213, 0)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblpathLib
        '
        Me.lblpathLib.BackColor = System.Drawing.SystemColors.Control
        Me.lblpathLib.ContextMenuStrip = Me.stpMnuLv2Remove
        Me.lblpathLib.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblpathLib.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblpathLib.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblpathLib.Location = New System.Drawing.Point(6, 22)
        Me.lblpathLib.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblpathLib.Name = "lblpathLib"
        Me.lblpathLib.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblpathLib.Size = New System.Drawing.Size(365, 15)
        Me.lblpathLib.TabIndex = 9
        Me.lblpathLib.Text = "lbl4"
        Me.lblpathLib.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblpathLib.UseCompatibleTextRendering = True
        '
        'stpMnuLv2Remove
        '
        Me.stpMnuLv2Remove.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveItem})
        Me.stpMnuLv2Remove.Name = "stpMnuLv2Remove"
        Me.stpMnuLv2Remove.Size = New System.Drawing.Size(121, 26)
        '
        'RemoveItem
        '
        Me.RemoveItem.AutoSize = False
        Me.RemoveItem.Name = "RemoveItem"
        Me.RemoveItem.Size = New System.Drawing.Size(100, 22)
        Me.RemoveItem.Text = "&Remove "
        '
        'lv3
        '
        Me.lv3.BackColor = System.Drawing.Color.White
        Me.lv3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lv3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4})
        Me.lv3.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lv3.HideSelection = False
        Me.lv3.HoverSelection = True
        Me.lv3.Location = New System.Drawing.Point(426, 20)
        Me.lv3.Margin = New System.Windows.Forms.Padding(2)
        Me.lv3.MultiSelect = False
        Me.lv3.Name = "lv3"
        Me.lv3.ShowItemToolTips = True
        Me.lv3.Size = New System.Drawing.Size(217, 137)
        Me.lv3.TabIndex = 26
        Me.lv3.UseCompatibleStateImageBehavior = False
        '
        'lv2
        '
        Me.lv2.BackColor = System.Drawing.Color.White
        Me.lv2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lv2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.lv2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lv2.HideSelection = False
        Me.lv2.Location = New System.Drawing.Point(426, 174)
        Me.lv2.Margin = New System.Windows.Forms.Padding(2)
        Me.lv2.Name = "lv2"
        Me.lv2.ShowItemToolTips = True
        Me.lv2.Size = New System.Drawing.Size(218, 128)
        Me.lv2.TabIndex = 25
        Me.lv2.UseCompatibleStateImageBehavior = False
        '
        'Frm2
        '
        Me.Frm2.BackColor = System.Drawing.SystemColors.Control
        Me.Frm2.Controls.Add(Me.chk2)
        Me.Frm2.Controls.Add(Me.ChkRemoveAll)
        Me.Frm2.Controls.Add(Me.lv3)
        Me.Frm2.Controls.Add(Me.lv2)
        Me.Frm2.Controls.Add(Me.lv1)
        Me.Frm2.Controls.Add(Me.imgcbo1)
        Me.Frm2.Controls.Add(Me.LblProcessor)
        Me.Frm2.Controls.Add(Me.btnBrowseUserLib)
        Me.Frm2.Controls.Add(Me.GroupBox1)
        Me.Frm2.Controls.Add(Me.BtnBrowse)
        Me.Frm2.Controls.Add(Me.BtnRemove)
        Me.Frm2.Controls.Add(Me.BtnAdd)
        Me.Frm2.Controls.Add(Me.LblAlias)
        Me.Frm2.Controls.Add(Me.lblremoved)
        Me.Frm2.Controls.Add(Me.lmlk)
        Me.Frm2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frm2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frm2.Location = New System.Drawing.Point(4, 54)
        Me.Frm2.Margin = New System.Windows.Forms.Padding(2)
        Me.Frm2.Name = "Frm2"
        Me.Frm2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frm2.Size = New System.Drawing.Size(646, 350)
        Me.Frm2.TabIndex = 24
        Me.Frm2.Text = "mlk - lib list"
        '
        'chk2
        '
        Me.chk2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chk2.Location = New System.Drawing.Point(540, 323)
        Me.chk2.Margin = New System.Windows.Forms.Padding(2)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(100, 17)
        Me.chk2.TabIndex = 28
        Me.chk2.Text = "CheckBox1"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'ChkRemoveAll
        '
        Me.ChkRemoveAll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkRemoveAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ChkRemoveAll.Location = New System.Drawing.Point(262, 245)
        Me.ChkRemoveAll.Margin = New System.Windows.Forms.Padding(2)
        Me.ChkRemoveAll.Name = "ChkRemoveAll"
        Me.ChkRemoveAll.Size = New System.Drawing.Size(133, 17)
        Me.ChkRemoveAll.TabIndex = 27
        Me.ChkRemoveAll.Text = "ss"
        Me.ChkRemoveAll.UseVisualStyleBackColor = True
        '
        'lv1
        '
        Me.lv1.BackColor = System.Drawing.Color.White
        Me.lv1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lv1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.lv1.Location = New System.Drawing.Point(10, 20)
        Me.lv1.Margin = New System.Windows.Forms.Padding(2)
        Me.lv1.Name = "lv1"
        Me.lv1.ShowItemToolTips = True
        Me.lv1.Size = New System.Drawing.Size(229, 268)
        Me.lv1.TabIndex = 24
        Me.lv1.UseCompatibleStateImageBehavior = False
        '
        'imgcbo1
        '
        Me.imgcbo1.BackColor = System.Drawing.SystemColors.Window
        Me.imgcbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.imgcbo1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.imgcbo1.FormattingEnabled = True
        Me.imgcbo1.Location = New System.Drawing.Point(261, 28)
        Me.imgcbo1.Margin = New System.Windows.Forms.Padding(2)
        Me.imgcbo1.MaxDropDownItems = 10
        Me.imgcbo1.Name = "imgcbo1"
        Me.imgcbo1.Size = New System.Drawing.Size(141, 21)
        Me.imgcbo1.TabIndex = 23
        '
        'LblProcessor
        '
        Me.LblProcessor.AutoSize = True
        Me.LblProcessor.BackColor = System.Drawing.SystemColors.Control
        Me.LblProcessor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblProcessor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblProcessor.Location = New System.Drawing.Point(259, 11)
        Me.LblProcessor.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblProcessor.Name = "LblProcessor"
        Me.LblProcessor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblProcessor.Size = New System.Drawing.Size(54, 13)
        Me.LblProcessor.TabIndex = 21
        Me.LblProcessor.Text = "Processor"
        '
        'btnBrowseUserLib
        '
        Me.btnBrowseUserLib.BackColor = System.Drawing.SystemColors.Control
        Me.btnBrowseUserLib.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBrowseUserLib.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBrowseUserLib.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowseUserLib.Location = New System.Drawing.Point(426, 310)
        Me.btnBrowseUserLib.Margin = New System.Windows.Forms.Padding(2)
        Me.btnBrowseUserLib.Name = "btnBrowseUserLib"
        Me.btnBrowseUserLib.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBrowseUserLib.Size = New System.Drawing.Size(85, 36)
        Me.btnBrowseUserLib.TabIndex = 14
        Me.btnBrowseUserLib.Text = "Command1"
        Me.btnBrowseUserLib.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.lblpathLib)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(10, 298)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(380, 50)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Path Setup Library"
        '
        'BtnBrowse
        '
        Me.BtnBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.BtnBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnBrowse.FlatAppearance.BorderSize = 0
        Me.BtnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnBrowse.Location = New System.Drawing.Point(261, 183)
        Me.BtnBrowse.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnBrowse.Name = "BtnBrowse"
        Me.BtnBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnBrowse.Size = New System.Drawing.Size(137, 23)
        Me.BtnBrowse.TabIndex = 7
        Me.BtnBrowse.Text = "&Browse"
        Me.BtnBrowse.UseVisualStyleBackColor = False
        '
        'BtnRemove
        '
        Me.BtnRemove.BackColor = System.Drawing.SystemColors.Control
        Me.BtnRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnRemove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnRemove.Location = New System.Drawing.Point(261, 134)
        Me.BtnRemove.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnRemove.Name = "BtnRemove"
        Me.BtnRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnRemove.Size = New System.Drawing.Size(137, 23)
        Me.BtnRemove.TabIndex = 5
        Me.BtnRemove.Text = "Remo&ve Lib"
        Me.BtnRemove.UseVisualStyleBackColor = False
        '
        'BtnAdd
        '
        Me.BtnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.BtnAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.BtnAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnAdd.Location = New System.Drawing.Point(262, 83)
        Me.BtnAdd.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnAdd.Size = New System.Drawing.Size(137, 23)
        Me.BtnAdd.TabIndex = 2
        Me.BtnAdd.Text = "A&dd Removed Lib"
        Me.BtnAdd.UseVisualStyleBackColor = False
        '
        'LblAlias
        '
        Me.LblAlias.AutoSize = True
        Me.LblAlias.BackColor = System.Drawing.SystemColors.Control
        Me.LblAlias.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblAlias.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAlias.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblAlias.Location = New System.Drawing.Point(424, 4)
        Me.LblAlias.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblAlias.Name = "LblAlias"
        Me.LblAlias.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblAlias.Size = New System.Drawing.Size(39, 13)
        Me.LblAlias.TabIndex = 18
        Me.LblAlias.Text = "Label3"
        '
        'lblremoved
        '
        Me.lblremoved.AutoSize = True
        Me.lblremoved.BackColor = System.Drawing.SystemColors.Control
        Me.lblremoved.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblremoved.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblremoved.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblremoved.Location = New System.Drawing.Point(424, 158)
        Me.lblremoved.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblremoved.Name = "lblremoved"
        Me.lblremoved.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblremoved.Size = New System.Drawing.Size(39, 13)
        Me.lblremoved.TabIndex = 17
        Me.lblremoved.Text = "Label3"
        '
        'lmlk
        '
        Me.lmlk.AutoSize = True
        Me.lmlk.BackColor = System.Drawing.SystemColors.Control
        Me.lmlk.Cursor = System.Windows.Forms.Cursors.Default
        Me.lmlk.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lmlk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lmlk.Location = New System.Drawing.Point(9, 4)
        Me.lmlk.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lmlk.Name = "lmlk"
        Me.lmlk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lmlk.Size = New System.Drawing.Size(23, 13)
        Me.lmlk.TabIndex = 11
        Me.lmlk.Text = "mlk"
        '
        'mnuhelp
        '
        Me.mnuhelp.Name = "mnuhelp"
        Me.mnuhelp.Size = New System.Drawing.Size(150, 22)
        Me.mnuhelp.Text = "Help &Contents"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(150, 22)
        Me.mnuAbout.Text = "&About"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(89, 6)
        '
        'mnuremove
        '
        Me.mnuremove.Name = "mnuremove"
        Me.mnuremove.Size = New System.Drawing.Size(173, 22)
        Me.mnuremove.Text = "&Remove File"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.mnuhelp})
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripMenuItem11.Text = "&Help"
        '
        'tbs1
        '
        Me.tbs1.Controls.Add(Me.TabPage1)
        Me.tbs1.Controls.Add(Me.TabPage2)
        Me.tbs1.Controls.Add(Me.TabPage3)
        Me.tbs1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbs1.Location = New System.Drawing.Point(5, 29)
        Me.tbs1.Margin = New System.Windows.Forms.Padding(2)
        Me.tbs1.Multiline = True
        Me.tbs1.Name = "tbs1"
        Me.tbs1.SelectedIndex = 0
        Me.tbs1.ShowToolTips = True
        Me.tbs1.Size = New System.Drawing.Size(221, 23)
        Me.tbs1.TabIndex = 27
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TabPage1.Size = New System.Drawing.Size(213, 0)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.ToolTipText = "Select a task"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Transparent
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(213, 0)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'mnucopyFromTo
        '
        Me.mnucopyFromTo.Name = "mnucopyFromTo"
        Me.mnucopyFromTo.Size = New System.Drawing.Size(173, 22)
        Me.mnucopyFromTo.Text = "&Copy File From/To"
        '
        'mnuremoveDat
        '
        Me.mnuremoveDat.Name = "mnuremoveDat"
        Me.mnuremoveDat.Size = New System.Drawing.Size(173, 22)
        Me.mnuremoveDat.Text = "Remove &Dat File"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripMenuItem7, Me.ToolStripMenuItem11})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(4, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(653, 24)
        Me.MainMenu1.TabIndex = 25
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.mnuexit})
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(37, 20)
        Me.ToolStripMenuItem5.Text = "&File"
        '
        'mnuexit
        '
        Me.mnuexit.Name = "mnuexit"
        Me.mnuexit.Size = New System.Drawing.Size(92, 22)
        Me.mnuexit.Text = "&Exit"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuremoveDat, Me.mnucopyFromTo, Me.mnuremove})
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(48, 20)
        Me.ToolStripMenuItem7.Text = "&Tools"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(283, 2)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Processor"
        '
        'Lblmlk
        '
        Me.Lblmlk.AutoSize = True
        Me.Lblmlk.BackColor = System.Drawing.SystemColors.Control
        Me.Lblmlk.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lblmlk.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lblmlk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lblmlk.Location = New System.Drawing.Point(8, -15)
        Me.Lblmlk.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Lblmlk.Name = "Lblmlk"
        Me.Lblmlk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lblmlk.Size = New System.Drawing.Size(0, 13)
        Me.Lblmlk.TabIndex = 31
        '
        'LblP18
        '
        Me.LblP18.AutoSize = True
        Me.LblP18.BackColor = System.Drawing.SystemColors.Control
        Me.LblP18.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblP18.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblP18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblP18.Location = New System.Drawing.Point(424, -15)
        Me.LblP18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblP18.Name = "LblP18"
        Me.LblP18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblP18.Size = New System.Drawing.Size(39, 13)
        Me.LblP18.TabIndex = 37
        Me.LblP18.Text = "Label3"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(653, 409)
        Me.Controls.Add(Me.Frm2)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Lblmlk)
        Me.Controls.Add(Me.LblP18)
        Me.Controls.Add(Me.tbs1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.stpMnuLv2Remove.ResumeLayout(False)
        Me.Frm2.ResumeLayout(False)
        Me.Frm2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.tbs1.ResumeLayout(False)
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents lblpathLib As System.Windows.Forms.Label
    Friend WithEvents lv3 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lv2 As System.Windows.Forms.ListView
    Public WithEvents Frm2 As System.Windows.Forms.Panel
    Friend WithEvents lv1 As System.Windows.Forms.ListView
    Friend WithEvents imgcbo1 As System.Windows.Forms.ComboBox
    Public WithEvents LblProcessor As System.Windows.Forms.Label
    Public WithEvents btnBrowseUserLib As System.Windows.Forms.Button
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents BtnBrowse As System.Windows.Forms.Button
    Public WithEvents BtnRemove As System.Windows.Forms.Button
    Public WithEvents BtnAdd As System.Windows.Forms.Button
    Public WithEvents LblAlias As System.Windows.Forms.Label
    Public WithEvents lblremoved As System.Windows.Forms.Label
    Public WithEvents lmlk As System.Windows.Forms.Label
    Public WithEvents mnuhelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuremove As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbs1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents mnucopyFromTo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuremoveDat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuexit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Lblmlk As System.Windows.Forms.Label
    Public WithEvents LblP18 As System.Windows.Forms.Label
    Friend WithEvents ChkRemoveAll As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents RemoveItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stpMnuLv2Remove As System.Windows.Forms.ContextMenuStrip
End Class
