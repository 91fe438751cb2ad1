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
        Me.OkBtn.Location = New System.Drawing.Point(316, 296)
        Me.OkBtn.Name = "OkBtn"
        Me.OkBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OkBtn.Size = New System.Drawing.Size(75, 23)
        Me.OkBtn.Text = "OK"
        Me.OkBtn.UseVisualStyleBackColor = False
        '
        'CancelBtn
        '
        Me.CancelBtn.BackColor = System.Drawing.SystemColors.Control
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelBtn.Location = New System.Drawing.Point(397, 296)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.Text = "Cancel"
        Me.CancelBtn.UseVisualStyleBackColor = False
        '
        'RemoveFromTableBtn
        '
        Me.RemoveFromTableBtn.Location = New System.Drawing.Point(89, 296)
        Me.RemoveFromTableBtn.Name = "RemoveFromTableBtn"
        Me.RemoveFromTableBtn.Size = New System.Drawing.Size(75, 23)
        Me.RemoveFromTableBtn.Text = "Remove"
        Me.RemoveFromTableBtn.UseVisualStyleBackColor = True
        '
        'AddToTableBtn
        '
        Me.AddToTableBtn.Location = New System.Drawing.Point(8, 296)
        Me.AddToTableBtn.Name = "AddToTableBtn"
        Me.AddToTableBtn.Size = New System.Drawing.Size(75, 23)
        Me.AddToTableBtn.Text = "Add"
        Me.AddToTableBtn.UseVisualStyleBackColor = True
        '
        'image1
        '
        Me.image1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.image1.Location = New System.Drawing.Point(316, 216)
        Me.image1.Name = "image1"
        Me.image1.Size = New System.Drawing.Size(72, 72)
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.Location = New System.Drawing.Point(8, 8)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(300, 200)
        '
        'CellTxt
        '
        Me.CellTxt.Location = New System.Drawing.Point(8, 216)
        Me.CellTxt.Name = "CellTxt"
        Me.CellTxt.Size = New System.Drawing.Size(300, 20)
        '
        'LinkSelectionLst
        '
        Me.LinkSelectionLst.Location = New System.Drawing.Point(316, 8)
        Me.LinkSelectionLst.Name = "LinkSelectionLst"
        Me.LinkSelectionLst.Size = New System.Drawing.Size(156, 96)
        '
        'LabelPosSelectionLst
        '
        Me.LabelPosSelectionLst.Location = New System.Drawing.Point(316, 112)
        Me.LabelPosSelectionLst.Name = "LabelPosSelectionLst"
        Me.LabelPosSelectionLst.Size = New System.Drawing.Size(156, 96)
        '
        'LabelsGrpbox
        '
        Me.LabelsGrpbox.Controls.Add(Me.NameLbl)
        Me.LabelsGrpbox.Controls.Add(Me.NameTxt)
        Me.LabelsGrpbox.Controls.Add(Me.AddressLbl)
        Me.LabelsGrpbox.Controls.Add(Me.AddressTxt)
        Me.LabelsGrpbox.ForeColor = System.Drawing.Color.White
        Me.LabelsGrpbox.Location = New System.Drawing.Point(8, 242)
        Me.LabelsGrpbox.Name = "LabelsGrpbox"
        Me.LabelsGrpbox.Size = New System.Drawing.Size(300, 46)
        Me.LabelsGrpbox.Text = "Labels"
        '
        'AddressTxt
        '
        Me.AddressTxt.AutoSize = True
        Me.AddressTxt.BackColor = System.Drawing.Color.Transparent
        Me.AddressTxt.Location = New System.Drawing.Point(206, 20)
        Me.AddressTxt.Name = "AddressTxt"
        '
        'AddressLbl
        '
        Me.AddressLbl.AutoSize = True
        Me.AddressLbl.BackColor = System.Drawing.Color.Transparent
        Me.AddressLbl.Location = New System.Drawing.Point(150, 20)
        Me.AddressLbl.Name = "AddressLbl"
        Me.AddressLbl.Text = "Address"
        '
        'NameLbl
        '
        Me.NameLbl.AutoSize = True
        Me.NameLbl.BackColor = System.Drawing.Color.Transparent
        Me.NameLbl.Location = New System.Drawing.Point(6, 20)
        Me.NameLbl.Name = "NameLbl"
        Me.NameLbl.Text = "Name"
        '
        'NameTxt
        '
        Me.NameTxt.AutoSize = True
        Me.NameTxt.BackColor = System.Drawing.Color.Transparent
        Me.NameTxt.Location = New System.Drawing.Point(50, 20)
        Me.NameTxt.Name = "NameTxt"
        '
        'LinksTableFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 327)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.LinkSelectionLst)
        Me.Controls.Add(Me.LabelPosSelectionLst)
        Me.Controls.Add(Me.CellTxt)
        Me.Controls.Add(Me.image1)
        Me.Controls.Add(Me.LabelsGrpbox)
        Me.Controls.Add(Me.AddToTableBtn)
        Me.Controls.Add(Me.RemoveFromTableBtn)
        Me.Controls.Add(Me.OkBtn)
        Me.Controls.Add(Me.CancelBtn)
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
