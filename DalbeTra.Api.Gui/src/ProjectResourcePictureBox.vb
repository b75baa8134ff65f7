' Shows one image from a SensDataNode's Images list, picked by ResourceId, and lets the user
' choose or clear it. Setting Node or ResourceId, and list changes on the node's Images, all lead
' to FetchResourceImage, which shows the matching image or else a centred Browse background.
' Clicking an empty box opens the resource picker at once; clicking a filled one shows MainCM,
' whose Browse and Clear items change ResourceId. The Node setter keeps one ListChanged
' subscription by unhooking the old list before hooking the new one.
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
Public Class ProjectResourcePictureBox
    Inherits PictureBox
    Implements INotifyPropertyChanged

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Properties"

    Private _Node As SensDataNode
    Private _ResourceId As Guid

    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Public Property Node() As SensDataNode
        Get
            Return _Node
        End Get
        Set(value As SensDataNode)
            ' Returning early on the same node keeps its ListChanged handler from being added
            ' twice.
            If Equals(_Node, value) Then Return
            If _Node IsNot Nothing Then
                ' Unhooked so changes to the old node's list no longer refetch into this box.
                RemoveHandler _Node.Images.ListChanged, AddressOf Node_ImagesChanged
            End If
            _Node = value
            If _Node IsNot Nothing Then AddHandler _Node.Images.ListChanged, AddressOf Node_ImagesChanged
            FetchResourceImage()
        End Set
    End Property

    Public Property ResourceId As Guid
        Get
            Return _ResourceId
        End Get
        Set(value As Guid)
            If Equals(_ResourceId, value) Then Return
            _ResourceId = value
            FetchResourceImage()
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("ResourceId"))
        End Set
    End Property

    Public Event PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Exposes the shown image typed as Bitmap, read-only from outside; FetchResourceImage sets it
    ''' through MyBase.Image.
    ''' </summary>
    Public Shadows ReadOnly Property Image() As Bitmap
        Get
            Return DirectCast(MyBase.Image, Bitmap)
        End Get
    End Property

#End Region

#Region "Handle changes"

    Private Sub Node_ImagesChanged(sender As Object, e As ComponentModel.ListChangedEventArgs)
        ' A reset or a deletion leaves no item to check at the index, so the image is fetched again.
        If e.ListChangedType = ListChangedType.Reset OrElse e.ListChangedType = ListChangedType.ItemDeleted Then
            FetchResourceImage()
            Return
        End If
        ' A negative index points at no item to check.
        If e.NewIndex < 0 Then Return
        ' Only a change to the item whose ImageId matches ResourceId can alter what is shown, so
        ' other items are ignored.
        If _Node.Images(e.NewIndex).ImageId <> _ResourceId Then Return
        FetchResourceImage()
    End Sub

    Private Sub FetchResourceImage()
        ' An empty id, no node or an empty image list all show the browse placeholder instead of
        ' an image.
        If _ResourceId = Guid.Empty OrElse _Node Is Nothing OrElse _Node.Images.IsNullOrEmpty Then
            MyBase.Image = Nothing
            BackgroundImage = My.Resources.Browse
            BackgroundImageLayout = ImageLayout.Center
        Else
            ' If no image carries the id, FirstOrDefault gives Nothing and ?. leaves the box
            ' blank, with no background either.
            MyBase.Image = _Node.Images.FirstOrDefault(Function(i) i.ImageId = _ResourceId)?.Image
            BackgroundImage = Nothing
        End If
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        ' An unset id goes straight to the picker; a set one offers the context menu at the
        ' pointer to browse again or clear.
        If _ResourceId = Guid.Empty Then
            Browse()
        Else
            MainCM.Show(MousePosition)
        End If
    End Sub

#End Region

#Region "Browse, Clear"

    Private Sub BrowseMI_Click(sender As Object, e As EventArgs) Handles BrowseMI.Click
        Browse()
    End Sub

    Private Sub Browse()
        If _Node Is Nothing Then
            MessageBox.Show("The project resource catalogue has not been initialised.", "DalbeTra Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Using picker As New ResourcesPickerUF(_Node)
            ' Cancelling, or confirming with nothing selected, leaves ResourceId unchanged.
            If picker.ShowDialog <> DialogResult.OK OrElse picker.SelectedResource Is Nothing Then Return
            ResourceId = picker.SelectedResource.ImageId
            ' The setter refetches only when the id changes, so this call also refreshes when the
            ' same resource is picked again.
            FetchResourceImage()
        End Using
    End Sub

    Private Sub ClearMI_Click(sender As Object, e As EventArgs) Handles ClearMI.Click
        ' Going through the setter refetches, bringing back the browse placeholder, and raises
        ' PropertyChanged.
        ResourceId = Guid.Empty
    End Sub

#End Region

End Class
End Namespace
