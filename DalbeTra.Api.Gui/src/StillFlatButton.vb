' A Button that can keep its flat-style hover and pressed colours equal to its BackColor, so it
' looks the same in every mouse state. SyncFlatAppearanceBackColors goes through SetProperty,
' which stores and raises PropertyChanged only when the value differs, and a real change runs
' SyncBackColors at once. After that, each BackColor change runs it again from OnBackColorChanged.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api.Gui

    Public Class StillFlatButton
        Inherits Button
        Implements ComponentModel.INotifyPropertyChanged

#Region "NotifyPropertyChanged"

        '''NotifyPropertyChanged :6.0.0

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler _
            Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Returns True only when the value changed; Object.Equals also handles Nothing on either
        ''' side. PropertyName is filled with the calling property's name by CallerMemberName.
        ''' </summary>
        Protected Function SetProperty(Of T)(ByRef storage As T, ByVal value As T,
                                         <CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As Boolean

            If Object.Equals(storage, value) Then
                Return False
            End If

            storage = value
            OnPropertyChanged(PropertyName)
            Return True

        End Function

        ''' <summary>
        ''' Called from SetProperty, this receives the name SetProperty was given rather than its
        ''' own caller.
        ''' </summary>
        Protected Overridable Sub OnPropertyChanged(<CallerMemberName()> Optional ByVal PropertyName As String = Nothing)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(PropertyName))
        End Sub

#End Region

#Region "FlatAppearance BackColors Syncying"

        Private _SyncFlatAppearanceBackColors As Boolean = False

        <System.ComponentModel.Category("Appearance - Custom"), System.ComponentModel.Description("Keep the over and mouse down backcolor the same as the backcolor")>
        Public Property SyncFlatAppearanceBackColors As Boolean
            Get
                Return _SyncFlatAppearanceBackColors
            End Get
            Set(ByVal value As Boolean)
                If SetProperty(_SyncFlatAppearanceBackColors, value) Then
                    SyncBackColors()
                End If
            End Set
        End Property

        ''' <summary>
        ''' The base call comes first so BackColor already holds the new value when it is copied.
        ''' </summary>
        Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
            MyBase.OnBackColorChanged(e)
            SyncBackColors()
        End Sub

        Private Sub SyncBackColors()

            ' Turning the flag off copies nothing, so colours copied earlier stay in
            ' FlatAppearance.
            If _SyncFlatAppearanceBackColors Then

                Me.FlatAppearance.MouseDownBackColor = Me.BackColor
                Me.FlatAppearance.MouseOverBackColor = Me.BackColor

                ' A transparent BackColor leaves the border colour as it was.
                If Me.BackColor <> Color.Transparent Then
                    Me.FlatAppearance.BorderColor = Me.BackColor
                End If

            End If

        End Sub
#End Region

    End Class

End Namespace
