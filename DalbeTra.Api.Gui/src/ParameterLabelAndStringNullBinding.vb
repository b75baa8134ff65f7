' Provides two WinForms pieces for editing action arguments: a header panel that shows an
' argument's name with a marker for its edit mode, and a binding that maps database nulls to empty
' text. The binding converts in both directions, so an emptied text box stores DBNull and a DBNull
' field shows as an empty string.
Imports System.Runtime.CompilerServices
Imports DalbeTra.Api

Namespace DalbeTra.Api.Gui
#If False Then ' Another version of Descendants: GuiExtensions.vb's is built.
Public Module GuiExtensions


<Extension> Iterator Function Descendants(nodes As TreeNodeCollection, Optional ByVal onlyChecked As Boolean = False) As IEnumerable(Of TreeNode)
    For Each node As TreeNode In nodes
        ' When only checked nodes are wanted, an unchecked node is skipped together with its whole
        ' subtree, because its children are never visited.
        If onlyChecked AndAlso Not node.Checked Then Continue For
        Yield node
        For Each child In node.Nodes.Descendants(onlyChecked)
            Yield child
        Next
    Next
End Function


End Module
#End If

Public Class ParameterLabel
    Inherits FlowLayoutPanel
    
    Public Sub New(arg As ActionArgument)
        AutoSize = True
        Dock = DockStyle.Top
        TabStop = False
        Margin = New Padding(0, 0, 0, 0)
        Padding = New Padding(0, 10, 0, 3)
        ' The name label always comes first, and the flow panel places any mode marker after it.
        Controls.Add(New Label With {.Text = arg.SafeName, .ForeColor = SystemColors.ControlDarkDark, .AutoSize = True, .Margin = New Padding(0, 0, 0, 0)})
        Select Case arg.EditMode
            Case ActionArgumentEditMode.Required, ActionArgumentEditMode.RequiredReadOnly
                Controls.Add(New Label With {.Text = " *", .ForeColor = Color.Red, .AutoSize = True, .Margin = New Padding(0, 0, 0, 0)})
            Case ActionArgumentEditMode.Reference
                ' The negative top margin lifts the reference marker by five pixels.
                Controls.Add(New Label With {.Text = " [Ref]", .ForeColor = SystemColors.ControlDark, .AutoSize = True, .Margin = New Padding(0, -5, 0, 0)})
        End Select
    End Sub

End Class


Public Class StringNullBinding
    Inherits Binding
    
    Public Sub New(PropertyName As String, DataSource As Object, dataMember As String)
        MyBase.New(PropertyName, DataSource, dataMember)
    End Sub

    Protected Overrides Sub OnFormat(cevent As ConvertEventArgs)
        ' Formatting moves the data value to the control, and DBNull becomes empty text before any
        ' default conversion runs.
        If IsDBNull(cevent.Value) Then
            cevent.Value = ""
        Else
            MyBase.OnFormat(cevent)
        End If
    End Sub
    
    Protected Overrides Sub OnParse(cevent As ConvertEventArgs)
        ' Only an exact empty string maps back to DBNull, so whitespace still goes through normal
        ' parsing.
        If TypeOf cevent.Value Is String AndAlso cevent.Value = "" Then
            cevent.Value = DBNull.Value
        Else
            MyBase.OnParse(cevent)
        End If
    End Sub
    
End Class
End Namespace 
