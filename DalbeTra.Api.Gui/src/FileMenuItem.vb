' Hosts a FileMenuItemControl inside a tool strip so a file entry can sit in a context menu. The
' constructors create the hosted control and then subscribe to its four events. Each handler
' re-raises the event with this item as the sender, so listeners see the menu item rather than the
' inner control. FilePath, IsFileOpen and IsPinned keep no state of their own and read or write
' the hosted control directly.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Namespace DalbeTra.Api.Gui


    ''' <summary>
    ''' Limits the designer to offering this item inside a ContextMenuStrip.
    ''' </summary>
    <ToolStripItemDesignerAvailability(ToolStripItemDesignerAvailability.ContextMenuStrip)>
    Public Class FileMenuItem
        Inherits ToolStripControlHost

        Public Sub New()
            MyBase.New(New FileMenuItemControl())

            AttachEvents()
        End Sub

        Public Sub New(ByVal FilePath As String)
            MyBase.New(New FileMenuItemControl())
            Me.FilePath = FilePath

            AttachEvents()
        End Sub

        ''' <summary>
        ''' Both constructors call this after the base constructor has supplied the control, so
        ''' FileControl is never Nothing here.
        ''' </summary>
        Private Sub AttachEvents()
            AddHandler FileControl.OpenFile, AddressOf FileControl_OpenFile
            AddHandler FileControl.RemovingFile, AddressOf FileControl_RemovingFile
            AddHandler FileControl.FileRemoved, AddressOf FileControl_FileRemoved
            AddHandler FileControl.PinningChanged, AddressOf FileCOntrol_PinningChanged
        End Sub

        Public ReadOnly Property FileControl As FileMenuItemControl
            Get
                ' The hosted Control is always the FileMenuItemControl created in a constructor,
                ' so the conversion succeeds.
                Return Control
            End Get
        End Property

        Public Property FilePath As String
            Get
                Return FileControl.FilePath
            End Get
            Set(ByVal value As String)
                FileControl.FilePath = value
            End Set
        End Property

#Region "OpenFIle Event"

        Public Event OpenFile(ByVal sender As Object, ByVal e As EventArgs)

        Private Sub FileControl_OpenFile(ByVal sender As Object, ByVal e As EventArgs)
            ' The drop-down closes with reason ItemClicked before listeners run, so the menu is
            ' already gone when they open the file. Outside a drop-down, the event is only raised.
            If TypeOf Parent Is ToolStripDropDown Then
                CType(Parent, ToolStripDropDown).Close(ToolStripDropDownCloseReason.ItemClicked)
            End If
            RaiseEvent OpenFile(Me, e)
        End Sub

#End Region

#Region "RemovingFile Event"

        Public Event RemovingFile(ByVal sender As Object, ByVal e As EventArgs)

        Private Sub FileControl_RemovingFile(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent RemovingFile(Me, e)
        End Sub


#End Region

#Region "FileRemoved Event"


        Public Event FileRemoved(ByVal sender As Object, ByVal e As EventArgs)

        Private Sub FileControl_FileRemoved(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent FileRemoved(Me, e)
        End Sub

#End Region

#Region "PinningChanged Event"


        Public Event PinningChanged(ByVal sender As Object, ByVal e As EventArgs)

        Private Sub FileCOntrol_PinningChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent PinningChanged(Me, e)
        End Sub

#End Region

        ''' <summary>
        ''' The value lives on the hosted control, so setting it here and on FileControl has the
        ''' same effect.
        ''' </summary>
        Public Property IsFileOpen As Boolean
            Get
                Return FileControl.IsFileOpen
            End Get
            Set(ByVal value As Boolean)
                FileControl.IsFileOpen = value

            End Set
        End Property

        Public Property IsPinned As Boolean
            Get
                Return FileControl.IsPinned
            End Get
            Set(ByVal value As Boolean)
                FileControl.IsPinned = value
            End Set
        End Property

    End Class
End Namespace
