Namespace NetpadPro
''' <summary>
''' The tools window: lists the tools of the main window's toolset (Canvas.local_toolset, counted
''' from one like Module1's toolset table).
''' </summary>
Public Class ToolsForms
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolsLst As New System.Windows.Forms.ListBox With {.Dock = DockStyle.Fill, .Name = "ToolsLst"}

    Private Sub ToolsForms_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Controls.Add(ToolsLst)
        With toolset(Canvas.local_toolset)
            Me.Text = .name
            For i As Integer = 1 To .tool_count
                ToolsLst.Items.Add(.tool(i).display)
            Next
        End With
    End Sub

End Class
End Namespace
