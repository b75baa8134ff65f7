Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api
    ''' <summary>
    ''' Représente l'unité de travail d'une séquence d'une vue de données éditable.
    ''' </summary>
    Public Class SequenceItem
        Implements INotifyPropertyChanged
        Public Const NO_PROP As String = "<None>"

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        Protected Function SetProperty(Of T)(ByRef storage As T,
                                              ByVal value As T,
                                              <CallerMemberName> Optional ByVal PropertyName As String = Nothing) As Object
            ' Equal values raise no event, and False lets callers skip dependent notifications.
            If Object.Equals(storage, value) Then Return False
            storage = value
            OnPropertyChanged(PropertyName)
            Return True
        End Function

        Protected Overridable Sub OnPropertyChanged(<CallerMemberName> Optional ByVal PropertyName As String = Nothing)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PropertyName))
        End Sub

        ''' <summary>
        ''' Définit une nouvelle ligne de séquence à partir d'une ligne modèle de la table source
        ''' Le valeur sequencée new value est initialisée avec value
        ''' </summary>
        ''' <param name="itemRow"></param>
        ''' <remarks></remarks>
        Public Sub New(itemRow As DataRow, rowId As String, value As String, infoprop As String, refprop As String)
            _Row = itemRow
            _RowId = rowId
            _InfoProperty = infoprop
            _ReferenceProperty = refprop
            NewValue = value
        End Sub

        ''' <summary>
        ''' La ligne de la vue de prise de données conservée le numéro de
        ''' séquence devant lui être attribué
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Row As DataRow

        Private _NewValue As String
        ''' <summary>
        ''' La nouvelle valeur associée à cet item
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NewValue As String
            Get
                Return _NewValue
            End Get
            Set(value As String)
                SetProperty(_NewValue, value)
            End Set
        End Property

        Private _RowId As String
        ''' <summary>
        ''' Identifiant de la ligne déterminée par le contenu d'une ou plusieurs propriétés
        ''' ainsi que le nombre d'occurrences avec ces valeurs, tel qu'affiché à l'écran
        ''' </summary>
        ''' <remarks></remarks>
        Public Property RowId As String
            Get
                Return _RowId
            End Get
            Set(value As String)
                SetProperty(_RowId, value)
            End Set
        End Property

        Private _InfoProperty As String
        ''' <summary>
        ''' La propriété de la Row dont on conserve la valeur 
        ''' à titre d'information. Par défaut elle correspond
        ''' à la valeur de séquence de l'item.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property InfoProperty As String
            Get
                Return _InfoProperty
            End Get
            Set(value As String)
                If Me.SetProperty(_InfoProperty, value) Then
                    ' InfoValue is computed from InfoProperty, so its change must be announced by
                    ' hand.
                    OnPropertyChanged("InfoValue")
                End If
            End Set
        End Property

        ''' <summary>
        ''' La valeur 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property InfoValue As String
            Get
                ' The detached check comes first so a removed row reports a marker instead of
                ' being read.
                If Row.RowState = DataRowState.Detached Then
                    Return "<invalid record>"
                ElseIf InfoProperty = NO_PROP Then
                    Return NO_PROP
                Else
                    Try
                        ' An unknown column name lands in the Catch, and its message is shown in
                        ' place of a value.
                        Return Row(InfoProperty).ToString
                    Catch ex As Exception : Return "<invalid info property: " & ex.Message & ">"
                    End Try
                End If
            End Get
        End Property

        ''' <summary>
        ''' Returns 0 for a detached row, NO_PROP, DBNull, non-numeric text or any read error.
        ''' </summary>
        Public Function InfoValueAsDouble() As Double
            'Renvoie 0 si invalide
            Try
                If (Row.RowState <> DataRowState.Detached) AndAlso Me.InfoProperty <> NO_PROP Then
                    Dim Value As Object = Row(InfoProperty)
                    If Not IsDBNull(Value) Then
                        Dim Num As Double
                        ' CStr and Double.TryParse both use the current culture, so decimal
                        ' separators round-trip within one culture.
                        If Double.TryParse(CStr(Value), Num) Then Return Num
                    End If
                End If
            Catch
            End Try
            Return 0
        End Function

        Private _ReferenceProperty As String = NO_PROP
        ''' <summary>
        ''' La propriété dont on référence la valeur pour cet item via la
        ''' valeur numérique de la séquence
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ReferenceProperty As String
            Get
                Return _ReferenceProperty
            End Get
            Set(value As String)
                If Me.SetProperty(_ReferenceProperty, value) Then
                    ' ReferenceValue is computed from ReferenceProperty, so its change must be
                    ' announced by hand.
                    OnPropertyChanged("ReferenceValue")
                End If
            End Set
        End Property

        ''' <summary>
        ''' La valeur de la propriété de référence directe de cet item
        ''' ou un messaage indiquant is elle est invalide ou non définie
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ReferenceValue As String
            Get
                If Row.RowState = DataRowState.Detached Then
                    Return "<invalid record>"
                ElseIf ReferenceProperty = NO_PROP Then
                    Return NO_PROP
                Else
                    Try
                        Return Row(ReferenceProperty).ToString
                    Catch ex As Exception : Return "<invalid ref property: " & ex.Message & ">"
                    End Try
                End If
            End Get
        End Property
    End Class
End Namespace
