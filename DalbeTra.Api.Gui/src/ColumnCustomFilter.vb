' Holds one column's user-defined filter of up to two conditions, each a comparison type and a
' text value, and turns it into row filter expression text. Every property setter goes through
' SetProperty, which stores the value and raises PropertyChanged only when the value really
' changes. RowFilter builds each non-empty condition through Condition. Condition escapes quotes
' and gets the comparison from the Operator extension. RowFilter then joins the two conditions
' with OR or AND according to Alternative. Clone copies all six settings into a new instance.
Imports System.Runtime.CompilerServices


Namespace DalbeTra.Api.Gui
Public Class ColumnCustomFilter
    Implements ComponentModel.INotifyPropertyChanged

    Public Sub New(propertyName As String)
        Me.PropertyName = propertyName
    End Sub

    ''' <summary>
    ''' Single-condition form: FilterType2 keeps the enum default (Equals, the first member) and
    ''' FilterValue2 stays "", so RowFilter emits only the first condition.
    ''' </summary>
    Public Sub New(propertyName As String, filterType1 As CustomRowFilterType, value1 As String)
        Me.PropertyName = propertyName
        Me.FilterType1 = filterType1
        FilterValue1 = value1
    End Sub

    Public Sub New(propertyName As String, filterType1 As CustomRowFilterType, value1 As String, filterType2 As CustomRowFilterType, value2 As String, alternative As Boolean)
        Me.PropertyName = propertyName
        Me.FilterType1 = filterType1
        FilterValue1 = value1
        Me.FilterType2 = filterType2
        FilterValue2 = value2
        Me.Alternative = alternative
    End Sub

    'Implements INotifyPropertyChanged
    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Object.Equals compares strings by content, so assigning an equal value returns False and
    ''' raises nothing. Otherwise the ByRef field is overwritten and the event carries the setter's
    ''' property name, which CallerMemberName supplies, for example "FilterValue1".
    ''' </summary>
    Protected Function SetProperty(Of T)(ByRef storage As T, ByVal value As T, <CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As Object
        If Object.Equals(storage, value) Then
            Return False
        End If

        storage = value
        OnPropertyChanged(PropertyName)

        Return True
    End Function

    Protected Overridable Sub OnPropertyChanged(<CallerMemberName()> Optional ByVal PropertyName As String = Nothing)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(PropertyName))
    End Sub

    Public Property PropertyName As String
        Get
            Return _PropertyName
        End Get
        Set(value As String)
            SetProperty(_PropertyName, value)
        End Set
    End Property
    Private _PropertyName As String

    Public Property FilterType1 As CustomRowFilterType
        Get
            Return _FilterType1
        End Get
        Set(value As CustomRowFilterType)
            SetProperty(_FilterType1, value)
        End Set
    End Property
    Private _FilterType1 As CustomRowFilterType

    Public Property FilterValue1 As String
        Get
            Return _FilterValue1
        End Get
        Set(value As String)
            SetProperty(_FilterValue1, value)
        End Set
    End Property
    ''' <summary>
    ''' Starting at "" means an unset value counts as no condition in RowFilter's empty test.
    ''' </summary>
    Private _FilterValue1 As String = ""

    Public Property Alternative As Boolean
        Get
            Return _Alternative
        End Get
        Set(value As Boolean)
            SetProperty(_Alternative, value)
        End Set
    End Property
    Private _Alternative As Boolean

    Public Property FilterType2 As CustomRowFilterType
        Get
            Return _FilterType2
        End Get
        Set(value As CustomRowFilterType)
            SetProperty(_FilterType2, value)
        End Set
    End Property
    Private _FilterType2 As CustomRowFilterType

    Public Property FilterValue2 As String
        Get
            Return _FilterValue2
        End Get
        Set(value As String)
            SetProperty(_FilterValue2, value)
        End Set
    End Property
    Private _FilterValue2 As String = ""

    ''' <summary>
    ''' Example: PropertyName "Name", Contains "ab", NotEquals "x", Alternative False gives "Name
    ''' Like '*ab*' AND Name &lt;&gt; 'x'". With only FilterValue2 set, no connector is added. With
    ''' both values empty the result is Nothing.
    ''' </summary>
    Public Function RowFilter() As String
        Dim rf As String = Nothing
        If FilterValue1 <> "" Then rf &= Condition(FilterType1, FilterValue1)
        If FilterValue2 <> "" Then
            ' The connector is written only when a first condition exists, so a lone second
            ' condition never starts with AND or OR.
            If rf <> "" Then rf &= IIf(Alternative, " OR ", " AND ")
            rf &= Condition(FilterType2, FilterValue2)
        End If
        Return rf
    End Function

    Private Function Condition(filterType As CustomRowFilterType, value As String) As String
        ' Doubling quotes keeps the value inside its quoted literal, so O'Brien becomes
        ' 'O''Brien'. Contains adds asterisks because its operator is Like, which treats * as a
        ' wildcard.
        Dim v As String = value.Replace("'", "''")
        If filterType = CustomRowFilterType.Contains Then v = "*" & v & "*"
        Return String.Format("{0} {1} '{2}'", PropertyName, filterType.Operator(), v)
    End Function

    ''' <summary>
    ''' The copy is a new object, so handlers attached to this instance's PropertyChanged are not
    ''' attached to it.
    ''' </summary>
    Public Function Clone() As ColumnCustomFilter
        Return New ColumnCustomFilter(PropertyName, FilterType1, FilterValue1, FilterType2, FilterValue2, Alternative)
    End Function

    Public Overrides Function ToString() As String
        Return RowFilter()
    End Function
End Class

Public Module FilterExtensions

    <Extension()>
    Public Function [Operator](type As CustomRowFilterType) As String
        Select Case type
            Case CustomRowFilterType.Equals : Return "="
            Case CustomRowFilterType.NotEquals : Return "<>"
            Case CustomRowFilterType.GreaterThan : Return ">"
            Case CustomRowFilterType.GreaterThanOrEqualTo : Return ">="
            Case CustomRowFilterType.LessThan : Return "<"
            Case CustomRowFilterType.LessThanOrEqualTo : Return "<="
            Case CustomRowFilterType.Contains : Return "Like"
            Case Else : Throw New ArgumentException(String.Format("Type '{0}' not recognised.", type.ToString()))
        End Select
    End Function

End Module
End Namespace
