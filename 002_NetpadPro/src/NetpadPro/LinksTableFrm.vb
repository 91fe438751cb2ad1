Namespace NetpadPro
Partial Public Class LinksTableFrm

#Region " Fields "

    Private table As DataTable
    Private col_text, col_posn, col_label_num, element_num, object_num, label_type As Integer
    'Defines if table has entries from Tables window link symbol button click
    Private has_table_entries As Boolean
    'relative positions for selection list
    Private small_to_big_align, big_to_small_align As Integer
    Private bHasUserSetTableValues As Boolean

#End Region '----------------------------------------------------------------------------------- END OF Fields

#Region " EVENTS "

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The table exists from the start, so ProcessTable can run before the form loads, and the
        ' grid shows its rows.
        table = New DataTable
        table.Columns.Add("text")
        table.Columns.Add("posn")
        table.Columns.Add("label_num")
        DataGridView1.DataSource = table

    End Sub

    'Adds a new row to the table
    Private Sub AddToTableBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToTableBtn.Click

        ' The grid does not let the user add rows, so this button is how rows get added.
        table.Rows.Add()
        has_table_entries = True
        bHasUserSetTableValues = True

    End Sub

    'Removes highlighted row from table if one line is detected
    'user must select a row
    Private Sub RemoveFromTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveFromTableBtn.Click

        ' Set before the count check, so a click on an empty table still counts as a user edit.
        bHasUserSetTableValues = True
        If table.Rows.Count > 0 Then
            ' With MultiSelect off and full-row selection, the current cell's row is the one
            ' highlighted row.
            table.Rows.RemoveAt(DataGridView1.CurrentCell.RowIndex)
        End If

    End Sub

#Region "Form Events"

    Private Sub image1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)

    End Sub

    Private Sub LinksTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' label_type is set by ProcessTable, so that must run before the form loads. Any other
        ' value calls neither list filler.
        Select Case label_type
            Case clNotepadLabel
                LinkSelectionTypes()
            Case lb_PicNum_col_NS_EW_sc
                LinkSelectionNSEWC()
        End Select


    End Sub

    Public Sub ProcessTable(ByVal text_col As Integer, ByVal posn_col As Integer, ByVal label_num_col As Integer, ByVal row As Integer, ByVal object_num As Integer, ByVal label_type As Integer)

        ' Each call starts from an empty table, and rows from an earlier call are dropped.
        table.Rows.Clear()
        col_text = text_col
        col_posn = posn_col
        col_label_num = label_num_col
        element_num = row
        ' The object_num and label_type parameters shadow the fields, so Me. is required; without
        ' it the values would go back into the parameters.
        Me.object_num = object_num
        Me.label_type = label_type

        has_table_entries = True

    End Sub

    Private Sub LinksTable_Shown(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#End Region '--------------------------------------------------------------------------- END OF Form Events

#Region "Procedures"

    'Lists the link types: the link styles of the current page
    Public Sub LinkSelectionTypes()

        LinkSelectionLst.Items.Clear()
        With doc(current_doc).page(current_page)
            For i As Integer = 1 To .link_styles_table_count
                LinkSelectionLst.Items.Add(.link_styles_table(i).type)
            Next
        End With

    End Sub

    'Lists the five label positions in compass_n .. compass_c order, so an item's index + 1 is its
    'compass value
    Public Sub LinkSelectionNSEWC()

        LabelPosSelectionLst.Items.Clear()
        LabelPosSelectionLst.Items.AddRange(New Object() {"N", "S", "E", "W", "C"})

    End Sub

#End Region '---------------------------------------------------------------------------------------------------

#Region "Link Selection Events"

    Private Sub LinkSelectionLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub LabelPosSelectionLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#End Region '--------------------------------------------------------------------------- END OF Link Selection

#Region "DataGridView Events"

    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub CellTxt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)


    End Sub

    Private Sub LinksTableFrm_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub ok_button_click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub cancel_button_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

#End Region '------------------------------------------------------------------------- END OF DataGridView Events

#End Region 'END OF EVENTS --------------------------------------------------------------------------------

End Class
End Namespace
