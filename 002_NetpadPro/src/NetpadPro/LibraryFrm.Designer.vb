Namespace NetpadPro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LibraryFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LibraryVScrollBar = New System.Windows.Forms.VScrollBar()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LibraryContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RenameObjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameBitmapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeXYScaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FormatShapeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetSpacingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenLibraryFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.OpenToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.PasteToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.LibraryCombo = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HideToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.CopyLibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LibrarySearchTxt = New System.Windows.Forms.ToolStripTextBox()
        Me.LibrarySearchLbl = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.HighlightLbl = New System.Windows.Forms.Label()
        Me.LibraryTextEntryTxt = New System.Windows.Forms.TextBox()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetToolsetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormatScriptToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlusLibraryToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.MinusLibraryToolStripBtn = New System.Windows.Forms.ToolStripButton()
        Me.KeepProportionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonTimer = New System.Windows.Forms.Timer(Me.components)
        Me.KeepVisibleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.DniTreeview = New System.Windows.Forms.TreeView()
        Me.LibraryContextMenuStrip.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'LibraryVScrollBar
        '
        Me.LibraryVScrollBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LibraryVScrollBar.LargeChange = 560
        Me.LibraryVScrollBar.Location = New System.Drawing.Point(862, 121)
        Me.LibraryVScrollBar.Maximum = 999
        Me.LibraryVScrollBar.Name = "LibraryVScrollBar"
        Me.LibraryVScrollBar.Size = New System.Drawing.Size(14, 429)
        Me.LibraryVScrollBar.SmallChange = 50
        Me.LibraryVScrollBar.TabIndex = 1
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "nep"
        Me.OpenFileDialog1.Filter = "Netpad Pro library files (*.nep)|*.nep|All files (*.*)|*.*"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.ContextMenuStrip = Me.LibraryContextMenuStrip
        Me.Panel1.Controls.Add(Me.LibraryVScrollBar)
        Me.Panel1.Controls.Add(Me.MenuStrip1)
        Me.Panel1.Controls.Add(Me.ToolStrip)
        Me.Panel1.Controls.Add(Me.HighlightLbl)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(876, 550)
        Me.Panel1.TabIndex = 2
        '
        'LibraryContextMenuStrip
        '
        Me.LibraryContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RenameObjectToolStripMenuItem, Me.RenameBitmapToolStripMenuItem, Me.ChangeXYScaleToolStripMenuItem})
        Me.LibraryContextMenuStrip.Name = "PropertyGridContextMenuStrip"
        Me.LibraryContextMenuStrip.Size = New System.Drawing.Size(162, 70)
        '
        'RenameObjectToolStripMenuItem
        '
        Me.RenameObjectToolStripMenuItem.Name = "RenameObjectToolStripMenuItem"
        Me.RenameObjectToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.RenameObjectToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.RenameObjectToolStripMenuItem.Text = "Rename object..."
        '
        'RenameBitmapToolStripMenuItem
        '
        Me.RenameBitmapToolStripMenuItem.Name = "RenameBitmapToolStripMenuItem"
        Me.RenameBitmapToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.RenameBitmapToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.RenameBitmapToolStripMenuItem.Text = "Rename bitmap..."
        '
        'ChangeXYScaleToolStripMenuItem
        '
        Me.ChangeXYScaleToolStripMenuItem.Name = "ChangeXYScaleToolStripMenuItem"
        Me.ChangeXYScaleToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.ChangeXYScaleToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.ChangeXYScaleToolStripMenuItem.Text = "Change xy scale..."
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "nep"
        Me.SaveFileDialog1.Filter = "Netpad Pro library files (*.nep)|*.nep|All files (*.*)|*.*"
        '
        'FormatShapeToolStripMenuItem
        '
        Me.FormatShapeToolStripMenuItem.Name = "FormatShapeToolStripMenuItem"
        Me.FormatShapeToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FormatShapeToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.FormatShapeToolStripMenuItem.Text = "Format shape..."
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ContextMenuStrip = Me.LibraryContextMenuStrip
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(876, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Visible = False
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.HideToolStripMenuItem, Me.SetToolsetToolStripMenuItem, Me.SetSpacingToolStripMenuItem, Me.EditSourceToolStripMenuItem, Me.OpenLibraryFolderToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.NewToolStripMenuItem.Text = "New..."
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.OpenToolStripMenuItem.Text = "Open..."
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save as..."
        '
        'HideToolStripMenuItem
        '
        Me.HideToolStripMenuItem.Name = "HideToolStripMenuItem"
        Me.HideToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.HideToolStripMenuItem.Text = "Hide window..."
        '
        'SetSpacingToolStripMenuItem
        '
        Me.SetSpacingToolStripMenuItem.Name = "SetSpacingToolStripMenuItem"
        Me.SetSpacingToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SetSpacingToolStripMenuItem.Text = "Set spacing..."
        '
        'EditSourceToolStripMenuItem
        '
        Me.EditSourceToolStripMenuItem.Name = "EditSourceToolStripMenuItem"
        Me.EditSourceToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.EditSourceToolStripMenuItem.Text = "Edit source..."
        '
        'OpenLibraryFolderToolStripMenuItem
        '
        Me.OpenLibraryFolderToolStripMenuItem.Name = "OpenLibraryFolderToolStripMenuItem"
        Me.OpenLibraryFolderToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.OpenLibraryFolderToolStripMenuItem.Text = "Open folder..."
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutToolStripMenuItem, Me.PasteToolStripMenuItem, Me.CopyLibraryToolStripMenuItem, Me.FormatShapeToolStripMenuItem, Me.FormatScriptToolStripMenuItem, Me.KeepVisibleToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.PasteToolStripMenuItem.Text = "Paste..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpPageToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpPageToolStripMenuItem
        '
        Me.HelpPageToolStripMenuItem.Name = "HelpPageToolStripMenuItem"
        Me.HelpPageToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.HelpPageToolStripMenuItem.Text = "Help page..."
        '
        'ToolStrip
        '
        Me.ToolStrip.ContextMenuStrip = Me.LibraryContextMenuStrip
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripBtn, Me.SaveToolStripBtn, Me.ToolStripSeparator1, Me.CutToolStripBtn, Me.ToolStripSeparator3, Me.PasteToolStripBtn, Me.LibraryCombo, Me.ToolStripSeparator2, Me.HideToolStripBtn, Me.ToolStripSeparator4, Me.ExitToolStripBtn, Me.LibrarySearchTxt, Me.LibrarySearchLbl, Me.ToolStripSeparator5, Me.PlusLibraryToolStripBtn, Me.MinusLibraryToolStripBtn})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(876, 25)
        Me.ToolStrip.TabIndex = 3
        '
        'OpenToolStripBtn
        '
        Me.OpenToolStripBtn.BackColor = System.Drawing.Color.Magenta
        Me.OpenToolStripBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripBtn.Name = "OpenToolStripBtn"
        Me.OpenToolStripBtn.Size = New System.Drawing.Size(23, 22)
        Me.OpenToolStripBtn.Text = "&Open"
        '
        'SaveToolStripBtn
        '
        Me.SaveToolStripBtn.BackColor = System.Drawing.Color.Magenta
        Me.SaveToolStripBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripBtn.Name = "SaveToolStripBtn"
        Me.SaveToolStripBtn.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripBtn.Text = "$"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'CutToolStripBtn
        '
        Me.CutToolStripBtn.BackColor = System.Drawing.Color.Magenta
        Me.CutToolStripBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CutToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutToolStripBtn.Name = "CutToolStripBtn"
        Me.CutToolStripBtn.Size = New System.Drawing.Size(23, 22)
        Me.CutToolStripBtn.Text = "C&ut"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'PasteToolStripBtn
        '
        Me.PasteToolStripBtn.BackColor = System.Drawing.Color.Magenta
        Me.PasteToolStripBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PasteToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripBtn.Name = "PasteToolStripBtn"
        Me.PasteToolStripBtn.Size = New System.Drawing.Size(23, 22)
        Me.PasteToolStripBtn.Text = "&Paste"
        '
        'LibraryCombo
        '
        Me.LibraryCombo.Name = "LibraryCombo"
        Me.LibraryCombo.Size = New System.Drawing.Size(121, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'HideToolStripBtn
        '
        Me.HideToolStripBtn.BackColor = System.Drawing.Color.Magenta
        Me.HideToolStripBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.HideToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HideToolStripBtn.Name = "HideToolStripBtn"
        Me.HideToolStripBtn.Size = New System.Drawing.Size(44, 22)
        Me.HideToolStripBtn.Text = "Hide"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ExitToolStripBtn
        '
        Me.ExitToolStripBtn.BackColor = System.Drawing.Color.Magenta
        Me.ExitToolStripBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ExitToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExitToolStripBtn.Name = "ExitToolStripBtn"
        Me.ExitToolStripBtn.Size = New System.Drawing.Size(33, 22)
        Me.ExitToolStripBtn.Text = "Exit"
        '
        'CopyLibraryToolStripMenuItem
        '
        Me.CopyLibraryToolStripMenuItem.Name = "CopyLibraryToolStripMenuItem"
        Me.CopyLibraryToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyLibraryToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.CopyLibraryToolStripMenuItem.Text = "Copy content to clipboard"
        '
        'LibrarySearchTxt
        '
        Me.LibrarySearchTxt.Name = "LibrarySearchTxt"
        Me.LibrarySearchTxt.Size = New System.Drawing.Size(85, 25)
        '
        'LibrarySearchLbl
        '
        Me.LibrarySearchLbl.Name = "LibrarySearchLbl"
        Me.LibrarySearchLbl.Size = New System.Drawing.Size(57, 22)
        Me.LibrarySearchLbl.Text = "Find object"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'HighlightLbl
        '
        Me.HighlightLbl.AutoSize = True
        Me.HighlightLbl.Location = New System.Drawing.Point(5, 0)
        Me.HighlightLbl.Name = "HighlightLbl"
        Me.HighlightLbl.Size = New System.Drawing.Size(0, 13)
        Me.HighlightLbl.TabIndex = 5
        Me.HighlightLbl.Visible = False
        '
        'LibraryTextEntryTxt
        '
        Me.LibraryTextEntryTxt.BackColor = System.Drawing.Color.White
        Me.LibraryTextEntryTxt.Location = New System.Drawing.Point(100, 100)
        Me.LibraryTextEntryTxt.Name = "LibraryTextEntryTxt"
        Me.LibraryTextEntryTxt.Size = New System.Drawing.Size(100, 20)
        Me.LibraryTextEntryTxt.TabIndex = 5
        Me.LibraryTextEntryTxt.Visible = False
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SetToolsetToolStripMenuItem
        '
        Me.SetToolsetToolStripMenuItem.Name = "SetToolsetToolStripMenuItem"
        Me.SetToolsetToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SetToolsetToolStripMenuItem.Text = "Set toolset..."
        '
        'FormatScriptToolStripMenuItem
        '
        Me.FormatScriptToolStripMenuItem.Name = "FormatScriptToolStripMenuItem"
        Me.FormatScriptToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FormatScriptToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.FormatScriptToolStripMenuItem.Text = "Format script..."
        '
        'PlusLibraryToolStripBtn
        '
        Me.PlusLibraryToolStripBtn.BackColor = System.Drawing.Color.Magenta
        Me.PlusLibraryToolStripBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PlusLibraryToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PlusLibraryToolStripBtn.Name = "PlusLibraryToolStripBtn"
        Me.PlusLibraryToolStripBtn.Size = New System.Drawing.Size(23, 22)
        Me.PlusLibraryToolStripBtn.Text = "+"
        Me.PlusLibraryToolStripBtn.ToolTipText = "Cut selection to next library"
        '
        'MinusLibraryToolStripBtn
        '
        Me.MinusLibraryToolStripBtn.BackColor = System.Drawing.Color.Magenta
        Me.MinusLibraryToolStripBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MinusLibraryToolStripBtn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MinusLibraryToolStripBtn.Name = "MinusLibraryToolStripBtn"
        Me.MinusLibraryToolStripBtn.Size = New System.Drawing.Size(23, 22)
        Me.MinusLibraryToolStripBtn.Text = "-"
        Me.MinusLibraryToolStripBtn.ToolTipText = "Cut selection to previous library"
        '
        'KeepProportionsToolStripMenuItem
        '
        Me.KeepProportionsToolStripMenuItem.Name = "KeepProportionsToolStripMenuItem"
        Me.KeepProportionsToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.KeepProportionsToolStripMenuItem.Text = "Maintain proportions"
        '
        'KeepVisibleToolStripMenuItem
        '
        Me.KeepVisibleToolStripMenuItem.Name = "KeepVisibleToolStripMenuItem"
        Me.KeepVisibleToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.KeepVisibleToolStripMenuItem.Text = "Keep visible"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Name = "ProgressBar1"
        '
        'DniTreeview
        '
        Me.DniTreeview.Name = "DniTreeview"
        '
        'LibraryFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(876, 550)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "LibraryFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Library"
        Me.LibraryContextMenuStrip.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LibraryVScrollBar As System.Windows.Forms.VScrollBar
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LibraryContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RenameObjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameBitmapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeXYScaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FormatShapeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetSpacingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenLibraryFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents OpenToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PasteToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents LibraryCombo As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HideToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents CopyLibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LibrarySearchTxt As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents LibrarySearchLbl As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HighlightLbl As System.Windows.Forms.Label
    Friend WithEvents LibraryTextEntryTxt As System.Windows.Forms.TextBox
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetToolsetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormatScriptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlusLibraryToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents MinusLibraryToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents KeepProportionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonTimer As System.Windows.Forms.Timer
    Friend WithEvents KeepVisibleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents DniTreeview As System.Windows.Forms.TreeView
End Class
End Namespace
