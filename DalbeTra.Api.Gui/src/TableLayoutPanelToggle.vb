Namespace DalbeTra.Api.Gui
''' <summary>
''' Hides/shows the columns except the first: the hide operation collapse the columns in order to save
''' real estate. 
''' </summary>
Public Class TableLayoutPanelToggle
    Inherits TableLayoutPanel
    ''' <summary>
    ''' true show, false hide
    ''' </summary>
    Public Sub SetColumnsVisibility(ByVal Visible As Boolean)
        Dim ctr As Integer
        If (Visible = True) Then
            ' Column 0 is never touched, so a panel with a single column is left unchanged.
            For ctr = 1 To ColumnCount - 1
                ColumnStyles(ctr).SizeType = SizeType.AutoSize
            Next
        Else
            For ctr = 1 To ColumnCount - 1
                ' Absolute with width 0 collapses the column; switching back to AutoSize sizes it
                ' by its content again.
                ColumnStyles(ctr).SizeType = SizeType.Absolute
                ColumnStyles(ctr).Width = 0
            Next
        End If
    End Sub


End Class
End Namespace
