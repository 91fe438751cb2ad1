Namespace GradientDialog
Partial Class GradientForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Required designer variable.
	''' </summary>
	Private components As System.ComponentModel.IContainer

#Region " Windows Form Designer generated code "
	Private panel1 As GradientPanel
	Private button1 As System.Windows.Forms.Button
	Private label1 As System.Windows.Forms.Label
	Private label2 As System.Windows.Forms.Label
	'Form overrides dispose to clean up the component list.
	Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	Private Sub InitializeComponent()
		Me.panel1 = New GradientPanel()
		Me.label2 = New System.Windows.Forms.Label()
		Me.label1 = New System.Windows.Forms.Label()
		Me.button1 = New System.Windows.Forms.Button()
		Me.panel1.SuspendLayout()
		Me.SuspendLayout()
		' 
		' panel1
		' 
		Me.panel1.SetGradientBegin(System.Drawing.Color.White)
		Me.panel1.Controls.Add(Me.label2)
		Me.panel1.Controls.Add(Me.label1)
		Me.panel1.Controls.Add(Me.button1)
		Me.panel1.SetIsVerticalGradient(False)
		Me.panel1.SetIsDiagonalGradient(True)
		Me.panel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.panel1.SetGradientEnd(System.Drawing.Color.FromArgb((CInt((CByte(157)))), (CInt((CByte(211)))), (CInt((CByte(252))))))
		Me.panel1.SetUseGradient(True)
		Me.panel1.SetIsGradientEnabled(True)
		Me.panel1.Location = New System.Drawing.Point(0, 0)
		Me.panel1.Name = ResourceStrings.StringTable.xuCtsHmOK(7712)
		Me.panel1.SetPaintEnabled(False)
		Me.panel1.Size = New System.Drawing.Size(282, 154)
		Me.panel1.TabIndex = 0
		' 
		' label2
		' 
		Me.label2.Anchor = ((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right))
		Me.label2.BackColor = System.Drawing.Color.Transparent
		Me.label2.Location = New System.Drawing.Point(8, 32)
		Me.label2.Name = ResourceStrings.StringTable.xuCtsHmOK(7728)
		Me.label2.Size = New System.Drawing.Size(268, 88)
		Me.label2.TabIndex = 2
		Me.label2.Text = ResourceStrings.StringTable.xuCtsHmOK(7744)
		' 
		' label1
		' 
		Me.label1.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right))
		Me.label1.BackColor = System.Drawing.Color.Transparent
		Me.label1.Font = New System.Drawing.Font(ResourceStrings.StringTable.xuCtsHmOK(6316), 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(0)))
		Me.label1.Location = New System.Drawing.Point(0, 8)
		Me.label1.Name = ResourceStrings.StringTable.xuCtsHmOK(7910)
		Me.label1.Size = New System.Drawing.Size(280, 16)
		Me.label1.TabIndex = 1
		Me.label1.Text = ResourceStrings.StringTable.xuCtsHmOK(7926)
		Me.label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		' 
		' button1
		' 
		Me.button1.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Right)
		Me.button1.BackColor = System.Drawing.SystemColors.Control
		Me.button1.Location = New System.Drawing.Point(200, 127)
		Me.button1.Name = ResourceStrings.StringTable.xuCtsHmOK(7972)
		Me.button1.Size = New System.Drawing.Size(75, 20)
		Me.button1.TabIndex = 0
		Me.button1.Text = ResourceStrings.StringTable.xuCtsHmOK(54)
		Me.button1.UseVisualStyleBackColor = False
		AddHandler Me.button1.Click, New System.EventHandler(AddressOf Me.button1_Click)
		' 
		' GradientForm
		' 
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(282, 154)
		Me.Controls.Add(Me.panel1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = ResourceStrings.StringTable.xuCtsHmOK(7990)
		Me.ShowIcon = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.TopMost = True
		Me.panel1.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
End Namespace
