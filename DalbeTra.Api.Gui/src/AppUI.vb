' Keeps one shared object that exposes the compact-display setting as a bindable Compact property.
' The object is created lazily on the first ActiveUI read, which also subscribes once to
' My.Settings.PropertyChanged. When CTRL_DC_COMPACT_DISPLAY changes, including through the Compact
' setter, the object raises PropertyChanged for "Compact" so bound controls refresh.
Namespace DalbeTra.Api.Gui
'Singleton
Public NotInheritable Class AppUI
    Implements ComponentModel.INotifyPropertyChanged

#Region "Statics"

    Public Event PropertyChanged As ComponentModel.PropertyChangedEventHandler Implements ComponentModel.INotifyPropertyChanged.PropertyChanged

    Private Shared _ActiveUI As AppUI

    ''' <summary>
    ''' A private constructor means instances can only come from ActiveUI.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared ReadOnly Property ActiveUI As AppUI
        Get
            If _ActiveUI Is Nothing Then
                _ActiveUI = New AppUI()
                ' The handler is added inside the Nothing check, so it is attached once no matter
                ' how often ActiveUI is read.
                AddHandler My.Settings.PropertyChanged, AddressOf Settings_Changed
            End If
            Return _ActiveUI
        End Get
    End Property

    Private Shared Sub Settings_Changed(sender As Object, e As ComponentModel.PropertyChangedEventArgs)
        ' Changes to any other setting are ignored.
        Select Case e.PropertyName
            Case "CTRL_DC_COMPACT_DISPLAY"
                ActiveUI.OnSettingsChanged(e)
        End Select
    End Sub

    Private Sub OnSettingsChanged(e As ComponentModel.PropertyChangedEventArgs)
        ' The name must match the Compact property so that bindings to it update. The incoming
        ' setting name is not passed on.
        RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs("Compact"))
    End Sub
#End Region

#Region "Settings"
    Public Property Compact() As Boolean
        Get
            Return My.Settings.CTRL_DC_COMPACT_DISPLAY
        End Get
        Set(ByVal value As Boolean)
            My.Settings.CTRL_DC_COMPACT_DISPLAY = value
        End Set
    End Property

#End Region
End Class
End Namespace
