Imports IxleRel.Api.CommonConversion
Namespace DalbeTra.Api.Gui

Public Class ItemPickerUF
    Private _HelpTopic As String

    ''' <summary>
    ''' Private so the form is only built and disposed inside Pick.
    ''' </summary>
    Private Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Display a modal dialog with a combo box to pick an item in a list
    ''' </summary>
    ''' <param name="DisplayMember">Property path to display as text in combobox. Can have several levels
    ''' like "ItemType.Name"</param>
    ''' <param name="AllowNewItem">Allow the user to enter a new value when T=System.string</param>
    ''' <returns>Nothing if user cancels, Item selected or entered if string</returns>
    Overloads Shared Function Pick(Of T)(ByVal Items As IEnumerable(Of T), Optional ByVal Title As String = "Pick an Item", _
    Optional ByVal DisplayMember As String = Nothing, _
    Optional ByVal AllowNewItem As Boolean = False, _
    Optional ByVal HelpMapTopic As String = Nothing) As T
        Using pu As New ItemPickerUF
            pu.Text = Title
            If AllowNewItem Then
                pu.PropertiesCb.DropDownStyle = ComboBoxStyle.DropDown
            Else
                pu.PropertiesCb.DropDownStyle = ComboBoxStyle.DropDownList
            End If
            pu.PropertiesCb.DataSource = If(TypeOf Items Is System.Collections.IList, Items, New List(Of T)(Items))
            pu.PropertiesCb.DisplayMember = DisplayMember
            pu._HelpTopic = HelpMapTopic

            ' Cancel, Esc or closing the window all give Nothing, which is the default value of T
            ' when T is a value type.
            If pu.ShowDialog <> Windows.Forms.DialogResult.OK Then Return Nothing
            Dim so = pu.PropertiesCb.SelectedItem
            If so Is Nothing Then
                ' Typed text that matches no list item leaves SelectedItem empty, so the text
                ' itself is returned, but only for string lists.
                If AllowNewItem AndAlso GetType(T) Is GetType(System.String) Then
                    Return CTypeDynamic(pu.PropertiesCb.Text, GetType(T))
                End If
            End If
            Return pu.PropertiesCb.SelectedItem
        End Using
    End Function

    Private Sub NewColorFilterPropertyUF_HelpRequested(sender As System.Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Without a topic, F1 does nothing.
        If Not String.IsNullOrEmpty(_HelpTopic) Then HelpMap.HelpMe(Me, _HelpTopic)
    End Sub
End Class
End Namespace
