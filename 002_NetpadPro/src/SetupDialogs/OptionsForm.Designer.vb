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
End Class
End Namespace
