' Shows a dialog where the user picks one entry from a caller-supplied list bound to a combo box.
' When new items are allowed, the user may instead type text that is not in the list. After the
' dialog closes, the caller reads PickedItem or PickedText.
Namespace DalbeTra.Api.Gui
''' <summary>
''' User form to select an item from a list.
''' </summary>
Public Class PickItemFromListUF
    Private _AllowNew As Boolean = False

    Public Sub New(Title As String, Items As IList, DisplayMember As String, AllowNewItem As Boolean, _
                   Optional ByVal HelpMapTopic As String = Nothing)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = Title
        ' Goes through the property rather than the field so the combo box style is applied; this
        ' needs InitializeComponent to have created PropertiesCb.
        Me.AllowNew = AllowNewItem

        Me.PropertiesCb.DataSource = Items
        Me.PropertiesCb.DisplayMember = DisplayMember

        Me.HelpTopic = HelpMapTopic
    End Sub

    Public Property AllowNew As Boolean
        Get
            Return _AllowNew
        End Get
        Set(value As Boolean)
            _AllowNew = value

            ' Change Edit box mode
            If _AllowNew Then
                ' DropDown style accepts free typed text.
                PropertiesCb.DropDownStyle = ComboBoxStyle.DropDown
            Else
                ' DropDownList limits the choice to the bound items.
                PropertiesCb.DropDownStyle = ComboBoxStyle.DropDownList
            End If
        End Set
    End Property

    Public ReadOnly Property PickedItem() As Object
        Get
            ' Typed text that matches no item leaves this Nothing, so callers allowing new items
            ' should read PickedText.
            Return PropertiesCb.SelectedItem
        End Get
    End Property

    Public ReadOnly Property PickedText() As String
        Get
            Return PropertiesCb.Text
        End Get
    End Property

    Public Property HelpTopic As String


    ' -------------------------------
    ' Form
    ' -------------------------------
    Private Sub NewColorFilterPropertyUF_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' With no topic set, the help request is ignored.
        If Not String.IsNullOrEmpty(HelpTopic) Then HelpMap.HelpMe(Me, HelpTopic)
    End Sub

End Class
End Namespace
