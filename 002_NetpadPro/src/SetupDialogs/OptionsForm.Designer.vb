Namespace SetupDialogs
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SetupTabControl = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.dir1 = New System.Windows.Forms.TextBox()
        Me.dir2 = New System.Windows.Forms.TextBox()
        Me.dir3 = New System.Windows.Forms.TextBox()
        Me.dir4 = New System.Windows.Forms.TextBox()
        Me.PathTxt = New System.Windows.Forms.TextBox()
        Me.WorkgroupLibraryPathTxt = New System.Windows.Forms.TextBox()
        Me.WorkgroupStylesBtn = New System.Windows.Forms.Button()
        Me.DefaultDiagramBtn = New System.Windows.Forms.Button()
        Me.WorkgroupLibBtn = New System.Windows.Forms.Button()
        Me.MoveUpBtn = New System.Windows.Forms.Button()
        Me.UserNameTxt = New System.Windows.Forms.TextBox()
        Me.ToolsetCombo = New System.Windows.Forms.ComboBox()
        Me.CopyIncFloatChk = New System.Windows.Forms.CheckBox()
        Me.ManualProxyChk = New System.Windows.Forms.CheckBox()
        Me.ToolsDataGridView = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HiddenLst = New System.Windows.Forms.ListBox()
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.HelpBtn = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.SetupTabControl.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        CType(Me.ToolsDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SetupTabControl
        '
        Me.SetupTabControl.Controls.Add(Me._SSTab1_TabPage0)
        Me.SetupTabControl.Location = New System.Drawing.Point(8, 8)
        Me.SetupTabControl.Name = "SetupTabControl"
        Me.SetupTabControl.SelectedIndex = 0
        Me.SetupTabControl.Size = New System.Drawing.Size(464, 300)
        Me.SetupTabControl.TabIndex = 0
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me.dir1)
        Me._SSTab1_TabPage0.Controls.Add(Me.dir2)
        Me._SSTab1_TabPage0.Controls.Add(Me.dir3)
        Me._SSTab1_TabPage0.Controls.Add(Me.dir4)
        Me._SSTab1_TabPage0.Controls.Add(Me.PathTxt)
        Me._SSTab1_TabPage0.Controls.Add(Me.WorkgroupLibraryPathTxt)
        Me._SSTab1_TabPage0.Controls.Add(Me.WorkgroupStylesBtn)
        Me._SSTab1_TabPage0.Controls.Add(Me.DefaultDiagramBtn)
        Me._SSTab1_TabPage0.Controls.Add(Me.WorkgroupLibBtn)
        Me._SSTab1_TabPage0.Controls.Add(Me.MoveUpBtn)
        Me._SSTab1_TabPage0.Controls.Add(Me.UserNameTxt)
        Me._SSTab1_TabPage0.Controls.Add(Me.ToolsetCombo)
        Me._SSTab1_TabPage0.Controls.Add(Me.CopyIncFloatChk)
        Me._SSTab1_TabPage0.Controls.Add(Me.ManualProxyChk)
        Me._SSTab1_TabPage0.Controls.Add(Me.ToolsDataGridView)
        Me._SSTab1_TabPage0.Controls.Add(Me.HiddenLst)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(456, 274)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "General"
        '
        'dir1
        '
        Me.dir1.Location = New System.Drawing.Point(8, 8)
        Me.dir1.Name = "dir1"
        Me.dir1.Size = New System.Drawing.Size(300, 20)
        Me.dir1.TabIndex = 0
        '
        'dir2
        '
        Me.dir2.Location = New System.Drawing.Point(8, 34)
        Me.dir2.Name = "dir2"
        Me.dir2.Size = New System.Drawing.Size(300, 20)
        Me.dir2.TabIndex = 1
        '
        'dir3
        '
        Me.dir3.Location = New System.Drawing.Point(8, 60)
        Me.dir3.Name = "dir3"
        Me.dir3.Size = New System.Drawing.Size(300, 20)
        Me.dir3.TabIndex = 2
        '
        'dir4
        '
        Me.dir4.Location = New System.Drawing.Point(8, 86)
        Me.dir4.Name = "dir4"
        Me.dir4.Size = New System.Drawing.Size(300, 20)
        Me.dir4.TabIndex = 3
        '
        'PathTxt
        '
        Me.PathTxt.Location = New System.Drawing.Point(8, 112)
        Me.PathTxt.Name = "PathTxt"
        Me.PathTxt.Size = New System.Drawing.Size(300, 20)
        Me.PathTxt.TabIndex = 4
        '
        'WorkgroupLibraryPathTxt
        '
        Me.WorkgroupLibraryPathTxt.Location = New System.Drawing.Point(8, 138)
        Me.WorkgroupLibraryPathTxt.Name = "WorkgroupLibraryPathTxt"
        Me.WorkgroupLibraryPathTxt.Size = New System.Drawing.Size(300, 20)
        Me.WorkgroupLibraryPathTxt.TabIndex = 5
        '
        'WorkgroupStylesBtn
        '
        Me.WorkgroupStylesBtn.Location = New System.Drawing.Point(314, 33)
        Me.WorkgroupStylesBtn.Name = "WorkgroupStylesBtn"
        Me.WorkgroupStylesBtn.Size = New System.Drawing.Size(130, 23)
        Me.WorkgroupStylesBtn.TabIndex = 6
        Me.WorkgroupStylesBtn.Text = "Workgroup styles"
        '
        'DefaultDiagramBtn
        '
        Me.DefaultDiagramBtn.Location = New System.Drawing.Point(314, 59)
        Me.DefaultDiagramBtn.Name = "DefaultDiagramBtn"
        Me.DefaultDiagramBtn.Size = New System.Drawing.Size(130, 23)
        Me.DefaultDiagramBtn.TabIndex = 7
        Me.DefaultDiagramBtn.Text = "Default diagram"
        '
        'WorkgroupLibBtn
        '
        Me.WorkgroupLibBtn.Location = New System.Drawing.Point(314, 85)
        Me.WorkgroupLibBtn.Name = "WorkgroupLibBtn"
        Me.WorkgroupLibBtn.Size = New System.Drawing.Size(130, 23)
        Me.WorkgroupLibBtn.TabIndex = 8
        Me.WorkgroupLibBtn.Text = "Workgroup library"
        '
        'MoveUpBtn
        '
        Me.MoveUpBtn.Location = New System.Drawing.Point(314, 216)
        Me.MoveUpBtn.Name = "MoveUpBtn"
        Me.MoveUpBtn.Size = New System.Drawing.Size(130, 23)
        Me.MoveUpBtn.TabIndex = 9
        Me.MoveUpBtn.Text = "Move up"
        '
        'UserNameTxt
        '
        Me.UserNameTxt.Location = New System.Drawing.Point(8, 164)
        Me.UserNameTxt.Name = "UserNameTxt"
        Me.UserNameTxt.Size = New System.Drawing.Size(146, 20)
        Me.UserNameTxt.TabIndex = 10
        '
        'ToolsetCombo
        '
        Me.ToolsetCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolsetCombo.Location = New System.Drawing.Point(162, 164)
        Me.ToolsetCombo.Name = "ToolsetCombo"
        Me.ToolsetCombo.Size = New System.Drawing.Size(146, 21)
        Me.ToolsetCombo.TabIndex = 11
        '
        'CopyIncFloatChk
        '
        Me.CopyIncFloatChk.Location = New System.Drawing.Point(8, 190)
        Me.CopyIncFloatChk.Name = "CopyIncFloatChk"
        Me.CopyIncFloatChk.Size = New System.Drawing.Size(146, 20)
        Me.CopyIncFloatChk.TabIndex = 12
        Me.CopyIncFloatChk.Text = "Copy float text"
        '
        'ManualProxyChk
        '
        Me.ManualProxyChk.Location = New System.Drawing.Point(162, 190)
        Me.ManualProxyChk.Name = "ManualProxyChk"
        Me.ManualProxyChk.Size = New System.Drawing.Size(146, 20)
        Me.ManualProxyChk.TabIndex = 13
        Me.ManualProxyChk.Text = "Manual proxy"
        '
        'ToolsDataGridView
        '
        Me.ToolsDataGridView.AllowUserToAddRows = False
        Me.ToolsDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5})
        Me.ToolsDataGridView.Location = New System.Drawing.Point(8, 216)
        Me.ToolsDataGridView.Name = "ToolsDataGridView"
        Me.ToolsDataGridView.Size = New System.Drawing.Size(300, 52)
        Me.ToolsDataGridView.TabIndex = 14
        '
        'Column1
        '
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.Name = "Column5"
        '
        'HiddenLst
        '
        Me.HiddenLst.Visible = False
        Me.HiddenLst.Location = New System.Drawing.Point(314, 140)
        Me.HiddenLst.Name = "HiddenLst"
        Me.HiddenLst.Size = New System.Drawing.Size(130, 40)
        Me.HiddenLst.TabIndex = 15
        '
        'OkBtn
        '
        Me.OkBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkBtn.Location = New System.Drawing.Point(235, 316)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.TabIndex = 1
        Me.OkBtn.Text = "OK"
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(316, 316)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 2
        Me.CancelBtn.Text = "Cancel"
        '
        'HelpBtn
        '
        Me.HelpBtn.Location = New System.Drawing.Point(397, 316)
        Me.HelpBtn.Name = "HelpBtn"
        Me.HelpBtn.Size = New System.Drawing.Size(75, 23)
        Me.HelpBtn.TabIndex = 3
        Me.HelpBtn.Text = "Help"
        '
        'OptionsForm
        '
        Me.AcceptButton = Me.OkBtn
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(480, 347)
        Me.Controls.Add(Me.SetupTabControl)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.HelpBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptionsForm"
        Me.Text = "Options"
        Me.SetupTabControl.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage0.PerformLayout()
        CType(Me.ToolsDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents HelpBtn As System.Windows.Forms.Button
    Public WithEvents CancelBtn As System.Windows.Forms.Button
    Public WithEvents OkBtn As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents LanguageGrpbox As System.Windows.Forms.GroupBox
    Public WithEvents DefaultDiagramTxt As System.Windows.Forms.TextBox
    Public WithEvents DefaultDiagramBtn As System.Windows.Forms.Button
    Public WithEvents DefaultDiagramUseCurrentBtn As System.Windows.Forms.Button
    Public WithEvents DefaultDiagramNoneBtn As System.Windows.Forms.Button
    Public WithEvents DefaultDiagramLbl As System.Windows.Forms.Label
    Public WithEvents DefaultDiagramGrpbox As System.Windows.Forms.GroupBox
    Public WithEvents LanguageCombo As System.Windows.Forms.ComboBox
    Public WithEvents grid_spacing As System.Windows.Forms.TextBox
    Public WithEvents def_ip As System.Windows.Forms.TextBox
    Public WithEvents GridLineSpacingLbl As System.Windows.Forms.Label
    Public WithEvents DefaultIPAddressLbl As System.Windows.Forms.Label
    Public WithEvents MiscGrpbox As System.Windows.Forms.GroupBox
    Public WithEvents WorkgroupLibraryPathTxt As System.Windows.Forms.TextBox
    Public WithEvents AutoHideChk As System.Windows.Forms.CheckBox
    Public WithEvents WorkgroupLibraryLbl As System.Windows.Forms.Label
    Public WithEvents WorkgroupGrpbox As System.Windows.Forms.GroupBox
    Public WithEvents DefaultMarginsGrpbox As System.Windows.Forms.GroupBox
    Public WithEvents NormalPanScrollRadiobtn As System.Windows.Forms.RadioButton
    Public WithEvents ReversePanScrollRadiobtn As System.Windows.Forms.RadioButton
    Public WithEvents PanAndScrollGrpbox As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents UserDefinedAppsGrpbox As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents SetupTabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ManualProxyChk As System.Windows.Forms.CheckBox
    Friend WithEvents EnableAutomaticUpdatesChk As System.Windows.Forms.CheckBox
    Friend WithEvents UpdatesGrpbox As System.Windows.Forms.GroupBox
    Friend WithEvents ProxyUsernameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ProxyPasswordMaskedTxt As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ProxyPasswordLbl As System.Windows.Forms.Label
    Friend WithEvents ProxyUsernameLbl As System.Windows.Forms.Label
    Friend WithEvents ProxyPortTxt As System.Windows.Forms.TextBox
    Friend WithEvents ProxyPortLbl As System.Windows.Forms.Label
    Friend WithEvents ProxyServerTxt As System.Windows.Forms.TextBox
    Friend WithEvents ProxyServerLbl As System.Windows.Forms.Label
    Friend WithEvents UpdateTypeLbl As System.Windows.Forms.Label
    Friend WithEvents UpdateTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EditLanguageBtn As System.Windows.Forms.Button
    Friend WithEvents RefreshLanguageFromFileBtn As System.Windows.Forms.Button
    Friend WithEvents ShowIndexChk As System.Windows.Forms.CheckBox
    Friend WithEvents ToolsetLbl As System.Windows.Forms.Label
    Friend WithEvents ToolsetCombo As System.Windows.Forms.ComboBox
    Friend WithEvents EditToolsetsBtn As System.Windows.Forms.Button
    Friend WithEvents RefreshToolsetsBtn As System.Windows.Forms.Button
    Friend WithEvents ToolsDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents LeftMarginTxt As System.Windows.Forms.TextBox
    Friend WithEvents LeftMarginLbl As System.Windows.Forms.Label
    Friend WithEvents RightMarginTxt As System.Windows.Forms.TextBox
    Friend WithEvents RightMarginLbl As System.Windows.Forms.Label
    Friend WithEvents BottomMarginTxt As System.Windows.Forms.TextBox
    Friend WithEvents BottomMarginLbl As System.Windows.Forms.Label
    Friend WithEvents TopMarginTxt As System.Windows.Forms.TextBox
    Friend WithEvents TopMarginLbl As System.Windows.Forms.Label
    Public WithEvents MaxDocsTxt As System.Windows.Forms.TextBox
    Public WithEvents MaxOpenDocsLbl As System.Windows.Forms.Label
    Friend WithEvents TextRenderingGrpbox As System.Windows.Forms.GroupBox
    Friend WithEvents RotatedTextRenderCombo As System.Windows.Forms.ComboBox
    Friend WithEvents NormalTextRenderCombo As System.Windows.Forms.ComboBox
    Friend WithEvents RotatedLbl As System.Windows.Forms.Label
    Friend WithEvents NormalLbl As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MoveDownBtn As System.Windows.Forms.Button
    Friend WithEvents MoveUpBtn As System.Windows.Forms.Button
    Friend WithEvents HiddenLst As System.Windows.Forms.ListBox
    Friend WithEvents CopyToolsBtn As System.Windows.Forms.Button
    Friend WithEvents AddToolSetBtn As System.Windows.Forms.Button
    Friend WithEvents AllDocsSharedChk As System.Windows.Forms.CheckBox
    Friend WithEvents SharedDocsGrpBox As System.Windows.Forms.GroupBox
    Friend WithEvents UserNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents UsernameLbl As System.Windows.Forms.Label
    Public WithEvents WorkgroupLibBtn As System.Windows.Forms.Button
    Public WithEvents CopyIncFloatChk As System.Windows.Forms.CheckBox
    Public WithEvents WorkgroupStylesBtn As System.Windows.Forms.Button
    Public WithEvents WorkgroupStylesTemplatesTxt As System.Windows.Forms.TextBox
    Public WithEvents WorkgroupStylesTemplatesLbl As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents dir1 As System.Windows.Forms.TextBox
    Friend WithEvents dir2 As System.Windows.Forms.TextBox
    Friend WithEvents dir3 As System.Windows.Forms.TextBox
    Friend WithEvents dir4 As System.Windows.Forms.TextBox
    Friend WithEvents PathTxt As System.Windows.Forms.TextBox
End Class
End Namespace
