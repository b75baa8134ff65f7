Namespace DalbeTra.Api.Gui
''' <summary>
''' A multi-select tree of values that keeps all its nodes while it shows only those whose text
''' holds SearchValue; the check state of hidden nodes is kept.
''' </summary>
Public Class TreeViewSearch
    Inherits TreeViewMultiselect

    Private ReadOnly _StateNodes As New List(Of TreeNode)
    Private _SearchValue As String = ""

    Public Property SearchValue As String
        Get
            Return _SearchValue
        End Get
        Set(value As String)
            If value Is Nothing Then value = ""
            If _SearchValue = value Then Return
            _SearchValue = value
            ShowMatchingNodes()
        End Set
    End Property

    Private Function Matches(node As TreeNode) As Boolean
        Return _SearchValue = "" OrElse node.Text.IndexOf(_SearchValue, StringComparison.CurrentCultureIgnoreCase) >= 0
    End Function

    Private Sub ShowMatchingNodes()
        BeginUpdate()
        Try
            Nodes.Clear()
            Nodes.AddRange(_StateNodes.Where(AddressOf Matches).ToArray())
        Finally
            EndUpdate()
        End Try
    End Sub

    Public Sub ClearNodes()
        _StateNodes.Clear()
        Nodes.Clear()
    End Sub

    ''' <summary>
    ''' Adds a value node; it is shown at once when show is set and it matches the search.
    ''' </summary>
    Public Function AddStateNode(text As String, show As Boolean, checked As Boolean) As TreeNode
        Dim node As New TreeNode(text) With {.Checked = checked}
        _StateNodes.Add(node)
        If show AndAlso Matches(node) Then Nodes.Add(node)
        Return node
    End Function

    ''' <summary>
    ''' The texts of all the nodes whose check state is checkedState, or with inverse set, the
    ''' texts of the others.
    ''' </summary>
    Public Function GetStateNodesText(checkedState As Boolean, inverse As Boolean) As String()
        Return _StateNodes.Where(Function(n) n.Checked = (checkedState Xor inverse)).Select(Function(n) n.Text).ToArray()
    End Function

    Public Function NodesCount(visibleOnly As Boolean) As Integer
        Return StateNodes(visibleOnly).Count()
    End Function

    ''' <summary>
    ''' Checks or unchecks the shown nodes, or all the nodes.
    ''' </summary>
    Public Overloads Sub SetAllCheckState(visibleOnly As Boolean, check As Boolean)
        If Not visibleOnly Then
            For Each node In _StateNodes.Where(Function(n) n.TreeView Is Nothing)
                node.Checked = check
            Next
        End If
        SetAllCheckState(check)
    End Sub

    Private Function StateNodes(visibleOnly As Boolean) As IEnumerable(Of TreeNode)
        If visibleOnly Then Return Nodes.Cast(Of TreeNode)()
        Return _StateNodes
    End Function

End Class
End Namespace
