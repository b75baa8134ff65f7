' Builds the options dialog in code. It collects the categories of the My.Settings properties,
' then adds one tab for each OptionTabs name that has settings. Each tab holds a PropertyGrid
' limited to that category, and every grid edits the same My.Settings object. ShowDialog(tab)
' opens the dialog on a chosen page, and closing it either saves or reloads the settings.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
''' <summary>
''' The options of the program: one tab per group of settings (the settings' categories, named
''' after OptionTabs). OK saves them; Cancel restores the saved values.
''' </summary>
Public Class OptionsUF
    Inherits Form

    Private ReadOnly _Controller As DalbeTraController
    Private ReadOnly _Tabs As New TabControl With {.Dock = DockStyle.Fill}
    Private ReadOnly _OKBtn As New Button With {.Text = "&OK", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Private ReadOnly _CancelBtn As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New(controller As DalbeTraController)
        _Controller = controller
        Text = "DalbeTra Options"
        Icon = My.Resources.Resources.DalbeTra
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(560, 480)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True, .Padding = New Padding(6)}
        ' With right-to-left flow, the first control added, Cancel, sits rightmost with OK to its
        ' left.
        buttons.Controls.AddRange(New Control() {_CancelBtn, _OKBtn})
        ' A tab for each group that holds settings.
        Dim categories = TypeDescriptor.GetProperties(My.Settings).Cast(Of PropertyDescriptor)() _
                         .Select(Function(p) p.Category).Distinct().ToList()
        ' Tabs follow the enum's declaration order. A category that is not named in OptionTabs
        ' gets no tab.
        For Each category In [Enum].GetNames(GetType(OptionTabs))
            If Not categories.Contains(category) Then Continue For
            ' The grid writes straight into My.Settings, which is why Cancel has to reload.
            Dim grid As New PropertyGrid With {.Dock = DockStyle.Fill, .ToolbarVisible = False, .PropertySort = PropertySort.Alphabetical,
                                               .BrowsableAttributes = New AttributeCollection(New CategoryAttribute(category)),
                                               .SelectedObject = My.Settings}
            ' The page's Name is the category, so ShowDialog(tab) can find the page by key.
            Dim page As New TabPage(category) With {.Name = category}
            page.Controls.Add(grid)
            _Tabs.TabPages.Add(page)
        Next
        Controls.Add(_Tabs)
        Controls.Add(buttons)
        AcceptButton = _OKBtn
        CancelButton = _CancelBtn
    End Sub

    ''' <summary>
    ''' Shows the options open on the given tab.
    ''' </summary>
    Public Overloads Function ShowDialog(tab As OptionTabs) As DialogResult
        ' The key lookup gives Nothing when no page has this name, for example an OptionTabs
        ' member with no settings; the dialog then opens on its first tab.
        Dim page = _Tabs.TabPages(tab.ToString())
        If page IsNot Nothing Then _Tabs.SelectedTab = page
        Return ShowDialog()
    End Function

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        MyBase.OnFormClosed(e)
        ' Any close other than OK, including the window's close box, reloads the stored values and
        ' drops the grid edits.
        If DialogResult = DialogResult.OK Then
            My.Settings.Save()
        Else
            My.Settings.Reload()
        End If
    End Sub

End Class
End Namespace
