Imports System.ComponentModel
Imports System.Globalization
Imports System.Runtime.CompilerServices

Namespace DalbeTra.Api

    ''' <summary>
    ''' General extension methods of the library.
    ''' </summary>
    Public Module Extensions

        ''' <summary>
        ''' True for Nothing or for a sequence (list, array, dictionary, string...) with no item.
        ''' </summary>
        <Extension>
        Public Function IsNullOrEmpty(Of T)(source As IEnumerable(Of T)) As Boolean
            Return source Is Nothing OrElse Not source.Any()
        End Function

        ''' <summary>
        ''' True for Nothing, for no item, or when every item is blank (Nothing, empty or white).
        ''' </summary>
        <Extension>
        Public Function IsNullOrEmptyOrHollow(source As IEnumerable(Of String)) As Boolean
            Return source Is Nothing OrElse source.All(AddressOf String.IsNullOrWhiteSpace)
        End Function

        ''' <summary>
        ''' Moves the item at oldIndex to newIndex; the items between shift by one.
        ''' </summary>
        <Extension>
        Public Sub Move(Of T)(list As IList(Of T), oldIndex As Integer, newIndex As Integer)
            Dim item As T = list(oldIndex)
            list.RemoveAt(oldIndex)
            list.Insert(newIndex, item)
        End Sub

        <Extension>
        Public Function IndexOf(Of T)(array As T(), value As T) As Integer
            Return System.Array.IndexOf(array, value)
        End Function

        ''' <summary>
        ''' True for the numeric types, and for dates too when includeDate is set.
        ''' </summary>
        <Extension>
        Public Function IsNumericType(t As Type, Optional includeDate As Boolean = False) As Boolean
            If t Is Nothing Then Return False
            t = If(Nullable.GetUnderlyingType(t), t)
            Select Case Type.GetTypeCode(t)
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return True
                Case TypeCode.DateTime
                    Return includeDate
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Parses text as a value of the numeric type t (current culture). False when it does not
        ''' parse or t is not numeric.
        ''' </summary>
        <Extension>
        Public Function TryParseNumeric(t As Type, text As String, ByRef value As Object) As Boolean
            value = Nothing
            If Not IsNumericType(t) Then Return False
            Dim d As Decimal
            If Not Decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Return False
            Dim u As Type = If(Nullable.GetUnderlyingType(t), t)
            Select Case Type.GetTypeCode(u)
                Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Case Else
                    If d <> Decimal.Truncate(d) Then Return False
            End Select
            Try
                value = Convert.ChangeType(d, u, CultureInfo.CurrentCulture)
                Return True
            Catch ex As OverflowException
                Return False
            End Try
        End Function

        ''' <summary>
        ''' True when a list change adds, removes, moves or resets items; with includeItemChanged,
        ''' also when an item changes.
        ''' </summary>
        <Extension>
        Public Function StructureChanged(t As ListChangedType, Optional includeItemChanged As Boolean = False) As Boolean
            Select Case t
                Case ListChangedType.ItemAdded, ListChangedType.ItemDeleted, ListChangedType.ItemMoved, ListChangedType.Reset
                    Return True
                Case ListChangedType.ItemChanged
                    Return includeItemChanged
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' The candidate that best fits a column or argument name, the keys being property full names
        ''' ("Category.Property"): the key itself, else the first key whose property part is the name once
        ''' spaces, "_" and "-" are dropped, case ignored. Nothing (the default) when none fits.
        ''' </summary>
        <Extension>
        Public Function FuzzyMatch(Of T)(candidates As Dictionary(Of String, T), name As String) As T
            If candidates Is Nothing OrElse String.IsNullOrEmpty(name) Then Return Nothing
            Dim plain As Func(Of String, String) = Function(s) New String(s.Where(Function(c) Not " _-@".Contains(c)).ToArray()).ToLowerInvariant()
            Dim key = If(candidates.Keys.FirstOrDefault(Function(k) String.Equals(k, name, StringComparison.OrdinalIgnoreCase)),
                         candidates.Keys.FirstOrDefault(Function(k) plain(k.Substring(k.LastIndexOf(PropertyWrapper.SPLITTER) + 1)) = plain(name)))
            Return If(key Is Nothing, Nothing, candidates(key))
        End Function

        ''' <summary>The name that best fits the given one, by the rule of the Dictionary form; Nothing when none fits.</summary>
        <Extension>
        Public Function FuzzyMatch(names As IEnumerable(Of String), name As String) As String
            Return names?.Distinct().ToDictionary(Function(n) n).FuzzyMatch(name)
        End Function

        ''' <summary>
        ''' A short list for display: the first maxCount items, quoted when asked, then how many more there are, e.g.
        ''' 'A', 'B', 'C' (+2).
        ''' </summary>
        <Extension>
        Public Function ToDescriptionString(Of T)(items As IEnumerable(Of T), Optional maxCount As Integer = 3, Optional quoted As Boolean = True) As String
            If items Is Nothing Then Return ""
            Dim texts = items.Select(Function(i) If(quoted, "'" & Convert.ToString(i) & "'", Convert.ToString(i))).ToList()
            Dim shown = String.Join(", ", texts.Take(maxCount))
            Return If(texts.Count > maxCount, $"{shown} (+{texts.Count - maxCount})", shown)
        End Function

    End Module

End Namespace
