Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api.Gui
Public Class CheckBoxNull
    Inherits CheckBox
    Implements INotifyPropertyChanged

    'Implémentation d'IPropertyChanged
    ''' <summary>ProertyChangedEventHandler</summary>
    Public Event PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Modifie la propriéta´de stockage et génère l'évènement PropertyChanged avec le nom de cette propriétée
    ''' </summary>
    Protected Function SetProperty(Of T)(ByRef storage As T, value As T, <CallerMemberName> Optional PropertyName As String = Nothing) As Object
        ' Equal values raise no event; the Boolean result says whether storage changed.
        If Object.Equals(storage, value) Then Return False

        storage = value
        OnPropertyChanged(PropertyName)

        Return True
    End Function

    ''' <summary>
    ''' Génère un évènement c PropertyChanged pour la propriéta PropertyName
    ''' </summary>
    Protected Overridable Sub OnPropertyChanged(<CallerMemberName> Optional PropertyName As String = Nothing)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PropertyName))
    End Sub


    Private _IsNull As Boolean = False
    Private _SuspendCheckStateListener As Boolean = False

    Public Property Value As Object
        Get
            ' Null is reported as DBNull.Value so it maps straight to a database field.
            If _IsNull Then Return DBNull.Value
            Return Checked
        End Get
        Set(value As Object)
            'On null la case 
            If value Is Nothing OrElse IsDBNull(value) Then
                If Not _IsNull Then
                    _IsNull = True
                    ' Suppressed so unchecking here does not reach OnCheckStateChanged, which
                    ' would clear _IsNull again and raise a second event.
                    _SuspendCheckStateListener = True
                    Checked = False
                    _SuspendCheckStateListener = False
                    OnPropertyChanged("Value")
                End If
            Else
                ' _IsNull is cleared by OnCheckStateChanged when the check state actually
                ' changes, or here when the check state already matches the new value.
                Dim newChecked As Boolean = CBool(value)
                If _IsNull AndAlso Checked = newChecked Then
                    _IsNull = False
                    OnPropertyChanged("Value")
                End If
                Checked = newChecked
            End If
        End Set
    End Property

    Protected Overrides Sub OnCheckStateChanged(e As EventArgs)
        If Not _SuspendCheckStateListener Then
            If _IsNull Then
                _IsNull = False
            End If
            OnPropertyChanged("Value")
        End If
        MyBase.OnCheckStateChanged(e)
    End Sub
End Class
End Namespace
