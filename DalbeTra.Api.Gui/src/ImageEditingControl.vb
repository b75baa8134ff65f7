' Shows a field's image in a picture box and lets the user replace it from a file or the
' clipboard. The constructor subscribes to the field's failure and property-change events and
' binds the picture box to the field's Value. The browse and paste handlers write new bytes into
' the field, and the binding carries them to the screen. Outcomes share one error slot: a failure
' stores the exception and raises ValueAssignmentFailed, while a Value change on the field, or the
' Value setter, clears the slot and raises ValueAssigned.
Imports IxleRel.Api
Imports IxleRel.Api.Forms
Imports System.Drawing
Imports System.Windows.Forms

Namespace DalbeTra.Api.Gui
#Region "Tag Editing Controls"
''' <summary>
''' An image field surrounded by 'Load Image' and 'Clear' links
''' </summary>
''' <remarks></remarks>
Public Class ImageEditingControl
    Implements IFieldEditingControl

#Region "Form Interaction"

    ''' <summary>
    ''' Set in the constructor and used by the browse and paste handlers; DetachHandlers sets it
    ''' back to Nothing.
    ''' </summary>
    Private _Field As FormFieldBase

    ''' <summary>
    ''' Creates an image editing control
    ''' </summary>
    ''' <param name="field"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal [field] As FormFieldBase)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            _Field = [field]
            AddHandler _Field.AssignmentFailed, AddressOf FieldValueAssignementFailed
            AddHandler _Field.PropertyChanged, AddressOf FieldPropertyChanged
            ' Starts from the failure the field already holds, so an error raised before the
            ' control existed is still reported.
            _ValueAssignmentError = _Field.FailedAssignmentError

            ' With formatting enabled, the binding converts the field's value into an Image for
            ' the picture box. An exception in this setup is reported as an assignment failure
            ' instead of leaving the constructor.
            ImagePB.DataBindings.Add("Image", _Field, "Value", True) 'wire the field values with the gui directly 
        Catch ex As Exception
            OnValueAssignmentFailed(New AssignementFailedEventArgs(Value, ex))
        End Try
    End Sub

#End Region
#Region "IControl Implementation"
    Public ReadOnly Property Control() As System.Windows.Forms.Control Implements IFieldEditingControl.Control
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ControlValue() As Object Implements IFieldEditingControl.ControlValue
        Get
            Return ImagePB.Image
        End Get
    End Property

    Public Sub FocusValue() Implements IFieldEditingControl.FocusValue
        BrowseLlbl.Focus()
    End Sub

    ''' <summary>
    ''' The image has no label of its own: the form shows the field's name beside it.
    ''' </summary>
    Public ReadOnly Property IsSelfLabeled As Boolean Implements IFieldEditingControl.IsSelfLabeled
        Get
            Return False
        End Get
    End Property

    Public Event ControlValueChanged(ByVal sender As Object, ByVal e As EditingControlValueChangedEventArgs) Implements IFieldEditingControl.ControlValueChanged

    ''' <summary>
    ''' The setter writes the picture box directly, not the field. It then raises both
    ''' ControlValueChanged and ValueAssigned, and the second one clears any stored error.
    ''' </summary>
    Public Property Value() As System.Drawing.Image
        Get
            Return ImagePB.Image
        End Get
        Set(ByVal value As System.Drawing.Image)
            ImagePB.Image = value
            RaiseEvent ControlValueChanged(Me, New EditingControlValueChangedEventArgs())
            OnValueAssigned(EventArgs.Empty)
        End Set
    End Property

    Public Event ValueAssignmentFailed(ByVal sender As Object, ByVal e As AssignementFailedEventArgs)
    ''' <summary>
    ''' Keeps the exception so that ValueAssignmentError reports it until the next successful
    ''' assignment.
    ''' </summary>
    Protected Sub OnValueAssignmentFailed(ByVal e As AssignementFailedEventArgs)
        _ValueAssignmentError = e.Exception
        RaiseEvent ValueAssignmentFailed(Me, e)
    End Sub
    Private Sub FieldValueAssignementFailed(ByVal sender As Object, ByVal e As AssignementFailedEventArgs)
        OnValueAssignmentFailed([e])
    End Sub

    Public Event ValueAssigned(ByVal sender As Object, ByVal e As System.EventArgs)
    Protected Sub OnValueAssigned(ByVal e As System.EventArgs)
        _ValueAssignmentError = Nothing
        RaiseEvent ValueAssigned(Me, e)
    End Sub
    ''' <summary>
    ''' Only a change of the field's Value counts as a successful assignment; other property names
    ''' are ignored.
    ''' </summary>
    Private Sub FieldPropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        Select Case e.PropertyName
            Case "Value"
                OnValueAssigned(EventArgs.Empty)
        End Select
    End Sub

    Private _ValueAssignmentError As Exception
    Public ReadOnly Property ValueAssignmentError() As System.Exception
        Get
            Return _ValueAssignmentError
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Reads the chosen file's raw bytes into the field, and the picture box updates through the
    ''' constructor's binding. Read or assignment errors appear in a message box and are not raised
    ''' as events.
    ''' </summary>
    Private Sub BrowseLlbl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles BrowseLlbl.LinkClicked
        Using dlg = New OpenFileDialog
            dlg.Title = "Select an image"
            dlg.Filter = "Images|*.bmp;*.jpg;*.jpeg;*.png;*.tif;*.tiff"

            dlg.Multiselect = False
            If dlg.ShowDialog = DialogResult.OK Then
                Try
                    _Field.Value = IO.File.ReadAllBytes(dlg.FileName)
                    RaiseEvent ControlValueChanged(Me, New EditingControlValueChangedEventArgs())
                Catch ex As Exception
                    MessageBox.Show("The image cannot be read: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End Try
            End If
        End Using
    End Sub

    Private Sub PasteBtn_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles PasteBtn.LinkClicked
        Try
            If Clipboard.ContainsImage Then
                ' ImageConverter turns the clipboard Image into a byte array, so the field holds
                ' bytes whether the image came from a file or from the clipboard.
                _Field.Value = New ImageConverter().ConvertTo(Clipboard.GetImage, GetType(Byte()))
                RaiseEvent ControlValueChanged(Me, New EditingControlValueChangedEventArgs())
            End If
        Catch ex As Exception
            MessageBox.Show("The image cannot be read: " & ex.Message, "DalbeTra Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub ImagePB_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImagePB.MouseEnter, PasteBtn.MouseEnter, FlowLayoutPanel1.MouseEnter
        ' The paste link is enabled only while the clipboard holds an image. The check runs again
        ' each time the pointer enters the image, the paste link or the panel.
        PasteBtn.Enabled = Clipboard.ContainsImage
    End Sub

    ''' <summary>
    ''' Undoes the two subscriptions made in the constructor and drops the field reference.
    ''' </summary>
    Private Sub DetachHandlers()
        If _Field IsNot Nothing Then
            RemoveHandler _Field.AssignmentFailed, AddressOf FieldValueAssignementFailed
            RemoveHandler _Field.PropertyChanged, AddressOf FieldPropertyChanged
            _Field = Nothing
        End If
    End Sub

End Class
#End Region
End Namespace
