Namespace NetpadPro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LinksTableFrm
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
        Me.OkBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.RemoveFromTableBtn = New System.Windows.Forms.Button()
        Me.AddToTableBtn = New System.Windows.Forms.Button()
        Me.image1 = New System.Windows.Forms.PictureBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.CellTxt = New System.Windows.Forms.TextBox()
        Me.LinkSelectionLst = New System.Windows.Forms.ListBox()
        Me.LabelPosSelectionLst = New System.Windows.Forms.ListBox()
        Me.LabelsGrpbox = New System.Windows.Forms.GroupBox()
        Me.AddressTxt = New System.Windows.Forms.Label()
        Me.AddressLbl = New System.Windows.Forms.Label()
        Me.NameLbl = New System.Windows.Forms.Label()
        Me.NameTxt = New System.Windows.Forms.Label()
        CType(Me.image1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OkBtn
        '
        Me.OkBtn.BackColor = System.Drawing.SystemColors.Control
        Me.OkBtn.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OkBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OkBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OkBtn.UseVisualStyleBackColor = False
        '
        'CancelBtn
        '
        Me.CancelBtn.BackColor = System.Drawing.SystemColors.Control
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelBtn.UseVisualStyleBackColor = False
        '
        'RemoveFromTableBtn
        '
        Me.RemoveFromTableBtn.UseVisualStyleBackColor = True
        '
        'AddToTableBtn
        '
        Me.AddToTableBtn.UseVisualStyleBackColor = True
        '
        'image1
        '
        Me.image1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'CellTxt
        '
        '
        'LinkSelectionLst
        '
        '
        'LabelPosSelectionLst
        '
        '
        'LabelsGrpbox
        '
        Me.LabelsGrpbox.ForeColor = System.Drawing.Color.White
        '
        'AddressTxt
        '
        Me.AddressTxt.AutoSize = True
        Me.AddressTxt.BackColor = System.Drawing.Color.Transparent
        '
        'AddressLbl
        '
        Me.AddressLbl.AutoSize = True
        Me.AddressLbl.BackColor = System.Drawing.Color.Transparent
        '
        'NameLbl
        '
        Me.NameLbl.AutoSize = True
        Me.NameLbl.BackColor = System.Drawing.Color.Transparent
        '
        'NameTxt
        '
        Me.NameTxt.AutoSize = True
        Me.NameTxt.BackColor = System.Drawing.Color.Transparent
        '
        'LinksTableFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Name = "LinksTableFrm"
        CType(Me.image1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OkBtn As System.Windows.Forms.Button
    Public WithEvents CancelBtn As System.Windows.Forms.Button
    Public WithEvents RemoveFromTableBtn As System.Windows.Forms.Button
    Public WithEvents AddToTableBtn As System.Windows.Forms.Button
    Friend WithEvents image1 As System.Windows.Forms.PictureBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents CellTxt As System.Windows.Forms.TextBox
    Friend WithEvents LinkSelectionLst As System.Windows.Forms.ListBox
    Friend WithEvents LabelPosSelectionLst As System.Windows.Forms.ListBox
    Friend WithEvents LabelsGrpbox As System.Windows.Forms.GroupBox
    Friend WithEvents AddressTxt As System.Windows.Forms.Label
    Friend WithEvents AddressLbl As System.Windows.Forms.Label
    Friend WithEvents NameLbl As System.Windows.Forms.Label
    Friend WithEvents NameTxt As System.Windows.Forms.Label
End Class
End Namespace
