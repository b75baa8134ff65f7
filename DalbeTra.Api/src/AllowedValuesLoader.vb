' Manages the set of values a field may take: either a fixed, XML-persisted list of
' FieldAllowedValue items, or values that a subclass fetches from the system and that are cached
' here. GetAllowedValues is the entry point. It either copies the explicit list or goes through
' GetCachedSystemValues, which decides whether to reload, then filters the result by the editing
' context's key/value pairs. Changes to UseSystemValues, reloads and structural edits of the
' explicit list all raise a change notification for ValuesCount, so bound views can refresh their
' counts.
Imports System.ComponentModel


Namespace DalbeTra.Api

    Public MustInherit Class AllowedValuesLoader
        Inherits XmlSerializable

        ''' <summary>
        ''' WithEvents lets ExplicitValuesChanged observe every list edit. That includes the Clear
        ''' and Add calls made while loading XML.
        ''' </summary>
        Private WithEvents _ExplicitValues As New SortBindingList(Of FieldAllowedValue)
        Public ReadOnly Property ExplicitValues As SortBindingList(Of FieldAllowedValue)
            Get
                Return _ExplicitValues
            End Get
        End Property

        Protected _UseSystemValues As Boolean = False
        Public Property UseSystemValues As Boolean
            Get
                Return _UseSystemValues
            End Get
            Set(ByVal value As Boolean)
                ' ValuesCount depends on this flag, so a real change also announces a ValuesCount
                ' change.
                If SetProperty(_UseSystemValues, value, XML_AVL_USE_SYSTEM_VALUES) Then
                    OnPropertyChanged(PN_ALLOWED_VALUES_COUNT)
                End If
            End Set
        End Property

        Protected _ValuesReloadFrequency As AllowedValuesReloadFrequency
        Public Property ValuesReloadFrequency As AllowedValuesReloadFrequency
            Get
                Return _ValuesReloadFrequency
            End Get
            Set(ByVal Value As AllowedValuesReloadFrequency)
                SetProperty(_ValuesReloadFrequency, Value, XML_AVL_VALUES_FREQ)
            End Set
        End Property


        ''' <summary>
        ''' Returns -1 in system mode, because the cached system list is not counted here. Otherwise
        ''' it is the explicit list's size, which can be 0.
        ''' </summary>
        Public ReadOnly Property ValuesCount As Integer
            Get
                If Not UseSystemValues Then
                    Return ExplicitValues.Count
                Else
                    Return -1
                End If
            End Get
        End Property
        Private PN_ALLOWED_VALUES_COUNT As String = "ValuesCount"

        Protected _AllowNull As Boolean = True
        Public Property AllowNull As Boolean
            Get
                Return _AllowNull
            End Get
            Set(ByVal Value As Boolean)
                SetProperty(_AllowNull, Value, XML_AVL_ALLOW_NULL)
            End Set
        End Property

        Protected _AllowOtherValues As Boolean = False
        Public Property AllowOtherValues As Boolean
            Get
                Return _AllowOtherValues
            End Get
            Set(ByVal Value As Boolean)
                SetProperty(_AllowOtherValues, Value, XML_AVL_ALLOW_OTHER)
            End Set
        End Property

        ' ***** Interface *****

        Public Function GetAllowedValues(view As SensDataView, Context As EditingContext) As IList(Of FieldAllowedValue)
            Dim values As IList(Of FieldAllowedValue)

            If UseSystemValues Then
                values = GetCachedSystemValues(view, Context)
            Else
                ' The explicit list is copied, so callers can modify the result without touching
                ' ExplicitValues. The system path may instead return the cached list instance
                ' itself.
                values = _ExplicitValues.ToList() ' concrete copy
            End If

            Return values
        End Function

        '''<summary>
        ''' returns true if the allowed values list is not empty and there are value restrictions (the user is given a drop-down list)
        ''' returns false if no value restrictions (the user can enter free text) or the allowed values list is empty (the user cannot enter values)
        '''</summary>
        Public Function HasValueRestrictions() As Boolean
            ' System mode counts as restricted even before any values are loaded. Explicit mode
            ' counts only when the list has entries.
            Return UseSystemValues OrElse Not ExplicitValues.IsNullOrEmpty()
        End Function

        ' ***** System values (for subclasses) *****

        Public MustOverride ReadOnly Property SystemValuesNeedReload As Boolean
        Protected MustOverride Function GetSystemValues(view As SensDataView) As List(Of FieldAllowedValue)

        Private Function GetCachedSystemValues(view As SensDataView, Context As EditingContext) As List(Of FieldAllowedValue)
            ' AndAlso binds tighter than OrElse, so the condition means: reload on EveryTime; or
            ' on AfterViewRefresh when the view refreshed after the last load; or when nothing is
            ' cached yet; or when the subclass asks for it. The first call always loads, because
            ' the cache starts as Nothing.
            Try
                ' reload values from system only if needed
                If ValuesReloadFrequency = AllowedValuesReloadFrequency.EveryTime OrElse
                   ValuesReloadFrequency = AllowedValuesReloadFrequency.AfterViewRefresh AndAlso _CacheTimeStamp < view.RefreshDate OrElse
                   _CachedSystemValues Is Nothing OrElse
                   SystemValuesNeedReload Then

                    _CachedSystemValues = GetSystemValues(view)
                    ' The view's refresh date is stored, not the current time, so AfterViewRefresh
                    ' compares like with like on the next call.
                    _CacheTimeStamp = view.RefreshDate
                    OnPropertyChanged(PN_ALLOWED_VALUES_COUNT)
                End If

            Catch ex As Exception
                ' Clearing the cache forces a retry on the next call. The rethrown
                ' ArgumentException carries only the original message text, not the original
                ' exception.
                _CachedSystemValues = Nothing
                Throw New ArgumentException("The allowed values cannot be loaded." & vbCrLf & ex.Message)
            End Try

            ' apply editing context filter
            If Not Context.IsNullOrEmpty AndAlso _CachedSystemValues IsNot Nothing Then
                ' A value is kept when, for every context pair, the value either lacks that
                ' attribute key or holds an equal value under it. For example, with context
                ' {Region: "EU"}, a value whose Attributes has Region "US" is dropped, while one
                ' without a Region key is kept.
                Return _CachedSystemValues.Where(Function(v) Context.All(Function(f) Not v.Attributes.ContainsKey(f.Key) OrElse Object.Equals(v.Attributes(f.Key), f.Value))).ToList()
            End If

            Return _CachedSystemValues
        End Function

        Private _CachedSystemValues As List(Of FieldAllowedValue)
        Private _CacheTimeStamp As Date


        Private Sub ExplicitValuesChanged(sender As Object, e As ListChangedEventArgs) Handles _ExplicitValues.ListChanged
            ' Only list changes that the StructureChanged helper classifies as structural affect
            ' the count notification. In-place item property edits are meant to be filtered out.
            If e.ListChangedType.StructureChanged(False) Then OnPropertyChanged(PN_ALLOWED_VALUES_COUNT)
        End Sub


        ' ***** Xml *****

        Public Const XML_AVL_ROOT = "AllowedValuesLoader"
        Public Const XML_AVL_EXPLICIT_VALUES = "ExplicitValues"
        Public Const XML_AVL_USE_SYSTEM_VALUES = "UseSystemValues"
        Public Const XML_AVL_VALUES_FREQ = "ValuesReloadFrequency"
        Public Const XML_AVL_ALLOW_NULL = "AllowNull"
        Public Const XML_AVL_ALLOW_OTHER = "AllowOtherValues"

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_AVL_ROOT
            End Get
        End Property

        ''' <summary>
        ''' The flags become attributes, and the explicit values are written as children of an
        ''' ExplicitValues element. The explicit list is written even in system mode, so it survives
        ''' a round trip.
        ''' </summary>
        Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As System.Xml.XmlElement

            Dim Elt = xmlDoc.CreateElement(rootName)
            Elt.SetAttribute(XML_AVL_USE_SYSTEM_VALUES, UseSystemValues.ToString())
            Elt.SetAttribute(XML_AVL_VALUES_FREQ, ValuesReloadFrequency.ToString())
            Elt.SetAttribute(XML_AVL_ALLOW_NULL, AllowNull.ToString())
            Elt.SetAttribute(XML_AVL_ALLOW_OTHER, AllowOtherValues.ToString())

            Dim eltVals = xmlDoc.CreateElement(XML_AVL_EXPLICIT_VALUES)
            For Each v In _ExplicitValues
                eltVals.AppendChild(v.ToXmlDefaultElement(xmlDoc))
            Next
            Elt.AppendChild(eltVals)

            Return Elt
        End Function

        Protected Overrides Sub LoadXmlElementData(Elt As System.Xml.XmlElement)
            ' The list is cleared first, so loading replaces the explicit values rather than
            ' appending to them.
            _ExplicitValues.Clear()

            For Each eltChild As Xml.XmlElement In Elt.ChildNodes
                Select Case eltChild.Name
                    Case XML_AVL_EXPLICIT_VALUES
                        For Each eltVal As Xml.XmlElement In eltChild.ChildNodes
                            _ExplicitValues.Add(New FieldAllowedValue(eltVal))
                        Next

                End Select
            Next

            ' Attributes go through the public setters, so they raise change notifications. An
            ' attribute that is missing leaves the current value as it is. Boolean.Parse throws on
            ' text other than True/False in any casing.
            For Each a As Xml.XmlAttribute In Elt.Attributes
                Select Case a.Name
                    Case XML_AVL_USE_SYSTEM_VALUES : UseSystemValues = Boolean.Parse(a.Value)
                    Case XML_AVL_VALUES_FREQ : ValuesReloadFrequency = ConvertUtils.EnumFromString(Of AllowedValuesReloadFrequency)(a.Value)
                    Case XML_AVL_ALLOW_NULL : AllowNull = Boolean.Parse(a.Value)
                    Case XML_AVL_ALLOW_OTHER : AllowOtherValues = Boolean.Parse(a.Value)

                End Select
            Next
        End Sub

    End Class


End Namespace
