Option Strict Off
Option Explicit On

Namespace SetupDialogs
Partial Friend Class OptionsForm
	Inherits System.Windows.Forms.Form
	
	Public _userData As Object
	
	Dim LblI As Integer
	Dim TopJump As Integer
	Dim LeftMove As Integer
	
	Dim SysToolsDuped As Boolean
	Dim toolset_index As Integer
	Dim savedValue As Object
	
	'First, import the RegCreateKeyA API that creates/open a key
	Private Declare Function RegCreateKey Lib "advapi32.dll" Alias "RegCreateKeyA"(ByVal HKEY As Integer, ByVal lpSubKey As String, ByRef phkResult As Integer) As Integer
	
	'Second, import the RegSetValueA API that sets the value of a key
	Private Declare Function RegSetValue Lib "advapi32.dll" Alias "RegSetValueA"(ByVal HKEY As Integer, ByVal lpSubKey As String, ByVal dwType As Integer, ByVal lpData As String, ByVal cbData As Integer) As Integer
		
	Public Sub ApplySettings()
		
		' As with the other searches, the folder text must end in a separator for the "*.lan"
		' pattern to land inside it.
		start_file_search(dir1.Text & "*.lan")
		
		
	End Sub
	
	Public Sub LoadSettings()
		
		' Unlike the other searches, no pattern is appended here, so the text box content is
		' passed as it stands.
		start_file_search(PathTxt.Text)
		
	End Sub
	
	Public Sub SetActiveTab(ByVal a As Integer)
	End Sub
	
	Public Sub ResetDefaults()
		
	End Sub
	
	Public Function ParseSettingValue(ByRef rC As Object) As Short
		
		
	End Function
	
	Private Sub WorkgroupStylesBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles WorkgroupStylesBtn.Click
		Dim cur_path As String
		
		cur_path = dir2.Text
		
		' The pattern is built by plain concatenation, so the path must already end in a
		' separator: "C:\Styles\" gives "C:\Styles\*.rle", while "C:\Styles" gives
		' "C:\Styles*.rle".
		start_file_search(cur_path & "*.rle")
		
		' Each extension gets its own search, one call per pattern.
		start_file_search(cur_path & "*.gph")
		start_file_search(cur_path & "*.shp")
		
	End Sub
	
	
	'UPGRADE_WARNING: Event _SSTab1_TabPage0.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub _SSTab1_TabPage0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _SSTab1_TabPage0.Click
		
	End Sub
	
	
	Public Sub RefreshToolsets()
		
		
	End Sub
	
	Private Sub DefaultDiagramBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DefaultDiagramBtn.Click
		start_file_search(dir3.Text & "*.sdf")
		
	End Sub
	
	'selects a tab control
	'UPGRADE_WARNING: Event SetupTabControl.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub SetupTabControl_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SetupTabControl.SelectedIndexChanged
		
		
	End Sub
	
	'UPGRADE_WARNING: Event UserNameTxt.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub UserNameTxt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UserNameTxt.TextChanged
		' Runs on every change to the text, so typing a five-letter name calls this five times.
		UpdateDocuments()
	End Sub
	
	Private Sub ToolsetCombo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolsetCombo.SelectedIndexChanged
		' SelectedIndex is zero-based while local_toolset counts from one, so the first entry
		' (index 0) maps to toolset 1; with nothing selected the index is -1 and this gives 0.
		' The tools window is shown only when the number actually changes, so reselecting the
		' current toolset does nothing.
		If ((ToolsetCombo.SelectedIndex + 1) <> Canvas.local_toolset) Then
			Canvas.local_toolset = ToolsetCombo.SelectedIndex + 1		'convert to local toolset
			
			ToolsForms.Show()
			
		End If
		
		
	End Sub
	
	'UPGRADE_WARNING: Event WorkgroupLibBtn.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub WorkgroupLibBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles WorkgroupLibBtn.Click
		start_file_search(dir4.Text & "*.lib")
		
	End Sub
	
	Private Sub WorkgroupLibraryPathTxt_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles WorkgroupLibraryPathTxt.TextChanged
		' Runs on every edit of the path, including each keystroke, not only once the value is
		' complete.
		LibraryFrm.Show()
		
	End Sub
	
	Private Sub ToolsDataGridView_CellClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellEventArgs) Handles ToolsDataGridView.CellClick
		Dim rowindex As Object
		
		
		' rowindex is declared Object, so the comparison below is late-bound under Option Strict
		' Off.
		rowindex = eventArgs.RowIndex
		
		' A click on a column header gives RowIndex -1, which this check skips before the row
		' lookup.
		If (ToolsDataGridView.Rows.Count > 0) AndAlso (rowindex >= 0) Then
			
			ToolsDataGridView.Rows(rowindex).Selected = True
		End If
		
	End Sub
	
	'UPGRADE_WARNING: Event CopyIncFloatChk.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub CopyIncFloatChk_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CopyIncFloatChk.CheckedChanged
		
	End Sub
	
	Private Sub FolderBrowserDialog_HelpRequest(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FolderBrowserDialog.HelpRequest
		UnloadDialog()
	End Sub
	
	
	
	Private Sub ManualProxyChk_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ManualProxyChk.CheckedChanged
		
	End Sub
	
	Private Sub HiddenLst_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HiddenLst.SelectedIndexChanged
		
	End Sub
	
	Private Sub ToolsDataGridView_CellDoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellEventArgs) Handles ToolsDataGridView.CellDoubleClick
		
	End Sub
	
	Private Sub ToolsDataGridView_RowPrePaint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles ToolsDataGridView.RowPrePaint
		
	End Sub
	

	Private Sub MoveUpBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MoveUpBtn.Click
	End Sub
	

	
	Private Sub OkBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OkBtn.Click
	End Sub
	
	
	'UPGRADE_WARNING: Event HelpBtn.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub HelpBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HelpBtn.Click
		
	End Sub
	
	Public Sub SetMaxOpenDocs(ByVal CatchIt As Integer)
		
	End Sub
	
	'lists the files the pattern matches (a folder followed by a name pattern) in the hidden list
	Private Sub start_file_search(ByVal pattern As String)
		Dim found As String
		
		found = Dir(pattern)
		Do While found <> ""
			HiddenLst.Items.Add(found)
			found = Dir()
		Loop
		
	End Sub
	
	'the user name goes to every open document, as the name its pages are updated by
	Private Sub UpdateDocuments()
		Dim i, p As Integer
		
		username = UserNameTxt.Text
		If doc Is Nothing Then Exit Sub
		For i = 0 To UBound(doc)
			If doc(i).open Then
				For p = 1 To doc(i).page_count
					doc(i).page(p).page_settings.updatedby = username
				Next
			End If
		Next
		
	End Sub
	
	Private Sub UnloadDialog()
		Me.Close()
	End Sub
	

End Class
End Namespace
