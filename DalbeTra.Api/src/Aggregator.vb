' Aggregator reduces one column of a set of DataRows to a single value using an AggregateFunction.
' AggregateData pulls the column values through GetValues, then hands them to GetCount, GetSum or
' GetAverage, or reduces them inline with LINQ. Most functions give DBNull.Value for no rows, and
' Exists gives False. Failures are either rethrown or returned as an "#Error: " string, depending
' on throwExceptions. FormatObject separately turns a value into text with an optional format
' string.
Namespace DalbeTra.Api

    Public Class Aggregator

        ''' <summary>
        ''' Returned in place of a value by SingleRow and SingleValue, so those results can be a
        ''' String even when the column holds another type.
        ''' </summary>
        Public Const MULTIPLE_ROWS As String = "<Multiple Rows>"
        Public Const MULTIPLE_VALUES As String = "<Multiple Values>"

        ''' <summary>
        ''' Aggregate all values of fieldNAme from (DataRow) rows with aggregation function Aggregation
        ''' </summary>
        ''' <param name="rows"></param>
        ''' <param name="fieldName"></param>
        ''' <param name="aggregation"></param>
        ''' <returns>aggregated scalar value or DBNull.Value</returns>
        ''' <remarks></remarks>
        Public Shared Function AggregateData(ByVal rows As IEnumerable(Of DataRow), ByVal fieldName As String, ByVal aggregation As AggregateFunction, _
                                 ByVal throwExceptions As Boolean) As Object
            Try
                ' Duplicates are kept because counts, SingleValue and OrderedList depend on them.
                ' A Nothing rows argument gives Nothing here, and each case below checks for that.
                Dim values As Object() = Aggregator.GetValues(rows, fieldName, False)
                Dim result As Object

                Select Case aggregation
                    Case AggregateFunction.Count
                        result = GetCount(values, True, False)
                    Case AggregateFunction.CountDistinct
                        result = GetCount(values, True, True)
                    Case AggregateFunction.CountDefined
                        result = GetCount(values, False, False)
                    Case AggregateFunction.Min
                        ' LINQ Min over Object skips Nothing values and returns Nothing only when
                        ' every value is Nothing. That case is mapped to DBNull.Value. Values of
                        ' mixed types that cannot be compared throw, and the Catch below handles
                        ' it.
                        If values Is Nothing OrElse values.Count = 0 Then
                            result = DBNull.Value
                        ElseIf values.Min Is Nothing Then
                            result = DBNull.Value
                        Else
                            result = values.Min
                        End If

                    Case AggregateFunction.Max
                        If values Is Nothing OrElse values.Count = 0 Then
                            result = DBNull.Value
                        ElseIf values.Max Is Nothing Then
                            result = DBNull.Value
                        Else
                            result = values.Max
                        End If
                    Case AggregateFunction.Sum
                        result = Aggregator.GetSum(values)
                    Case AggregateFunction.Average
                        result = Aggregator.GetAverage(values, True)
                    Case AggregateFunction.AverageDefined
                        result = Aggregator.GetAverage(values, False)

                    Case AggregateFunction.First
                        If values Is Nothing OrElse values.Count = 0 Then
                            result = DBNull.Value
                        ElseIf values.First Is Nothing Then
                            result = DBNull.Value
                        Else
                            result = values.First
                        End If
                    Case AggregateFunction.Last
                        If values Is Nothing OrElse values.Count = 0 Then
                            result = DBNull.Value
                        ElseIf values.Last Is Nothing Then
                            result = DBNull.Value
                        Else
                            result = values.Last
                        End If
                    Case AggregateFunction.Exists
                        If values Is Nothing OrElse values.Count = 0 Then
                            ' True whenever at least one row exists, even if every value in the
                            ' field is Nothing.
                            result = False
                        Else
                            result = True
                        End If
                    Case AggregateFunction.SingleRow
                        If values Is Nothing OrElse values.Count = 0 Then
                            result = DBNull.Value
                        Else
                            ' A single row returns its raw value, which may be Nothing rather than
                            ' DBNull. Two rows give MULTIPLE_ROWS even when their values are
                            ' equal.
                            result = If(values.Count = 1, values.First, MULTIPLE_ROWS)
                        End If
                    Case AggregateFunction.SingleValue
                        If values Is Nothing OrElse values.Count = 0 Then
                            result = DBNull.Value
                        Else
                            ' Example: {5, 5, 5} has one distinct value, so the result is 5. {5,
                            ' 7} gives MULTIPLE_VALUES.
                            result = If(values.Distinct.Count = 1, values.First, MULTIPLE_VALUES)
                        End If
                    Case AggregateFunction.List
                        If values Is Nothing OrElse values.Count = 0 Then
                            result = DBNull.Value
                        Else
                            result = values.JoinQualify(","c, """"c)
                        End If
                    Case AggregateFunction.OrderedList
                        If values Is Nothing OrElse values.Count = 0 Then
                            result = DBNull.Value
                        Else
                            ' Equal values are grouped and the keys are ordered by how often they
                            ' occur. Example: {"a", "b", "b"} yields b then a. Ties keep the order
                            ' in which each value first appeared.
                            Dim orderedGroup = From a In (From o In values Group By key = o Into Group)
                                                                   Order By a.Group.Count Descending Select a.key
                            result = orderedGroup.JoinQualify(","c, """"c)
                        End If
                    Case Else
                        result = DBNull.Value
                End Select

                Return result

            Catch ex As Exception
                ' When exceptions are suppressed, the message string replaces the aggregated
                ' value, so callers can receive a String for any aggregation.
                If throwExceptions Then
                    Throw
                Else
                    Return "#Error: " & ex.Message
                End If

            End Try

        End Function

        ''' <summary>
        ''' Null, DBNull and empty text give "". Date and TimeSpan values use their own format
        ''' strings. Anything IsNumeric accepts, including numeric strings, is parsed to Double
        ''' before formatting.
        ''' </summary>
        Public Shared Function FormatObject(ByVal o As Object, ByVal Format As String) As String

            If o Is Nothing OrElse IsDBNull(o) OrElse o.ToString() = "" Then
                Return ""
            ElseIf String.IsNullOrEmpty(Format) Then
                Return o.ToString
            ElseIf TypeOf (o) Is Date Then
                Return CDate(o).ToString(Format)
            ElseIf TypeOf (o) Is TimeSpan Then
                Return CType(o, TimeSpan).ToString(Format)
            ElseIf IsNumeric(o) Then
                Return Double.Parse(o.ToString()).ToString(Format)
            Else
                Return o.ToString
            End If

        End Function

        Public Shared Function GetValues(ByVal rows As IEnumerable(Of DataRow), ByVal fieldName As String, ByVal distinct As Boolean) As Object()

            Dim values As Object()
            If rows Is Nothing Then
                values = Nothing
            Else
                ' Field(Of Object) turns DBNull cells into Nothing. An unknown fieldName throws,
                ' which AggregateData catches.
                values = rows.Select(Function(x) x.Field(Of Object)(fieldName)).ToArray
            End If

            ' Distinct is applied only when there are values, so a Nothing or empty result passes
            ' through unchanged.
            If distinct AndAlso Not values.IsNullOrEmpty Then
                Return values.Distinct.ToArray
            Else
                Return values
            End If

        End Function

        Public Shared Function GetSum(ByVal objList As Object()) As Object

            If objList.IsNullOrEmpty Then
                Return DBNull.Value
            End If

            Dim dtemp As Double = 0
            Dim dsum As Double = 0
            For Each o In objList
                ' Values that are Nothing or do not parse as Double are skipped without error.
                ' Example: {2, "x", 3} sums to 5. An array holding only unparseable values gives
                ' 0, not DBNull.
                If o IsNot Nothing AndAlso Double.TryParse(o.ToString, dtemp) Then
                    dsum = dsum + dtemp
                End If
            Next
            Return dsum

        End Function

        Public Shared Function GetCount(ByVal objList As Object(), ByVal includeNull As Boolean, ByVal distinct As Boolean) As Object

            If objList.IsNullOrEmpty Then
                Return DBNull.Value
            End If

            Dim result As IEnumerable(Of Object) = objList

            ' With includeNull False, both Nothing and DBNull entries are removed before counting.
            If Not includeNull Then
                result = result.Where(Function(x) x IsNot Nothing AndAlso Not IsDBNull(x))
            End If

            If distinct Then
                result = result.Distinct
            End If

            Return result.Count

        End Function

        Public Shared Function GetAverage(ByVal objList As Object(), ByVal includeNull As Boolean) As Object

            If objList.IsNullOrEmpty Then
                Return DBNull.Value
            End If

            ' The denominator depends on includeNull, while the sum never includes nulls. Example:
            ' {4, Nothing, 8} gives 12 / 3 = 4 for Average and 12 / 2 = 6 for AverageDefined.
            ' Non-numeric text is counted but not summed.
            Dim Count As Integer = GetCount(objList, includeNull, False)
            ' Count is zero when every value is null and nulls are excluded. Returning DBNull here
            ' avoids dividing by zero.
            If IsDBNull(Count) OrElse Count = 0 Then
                Return DBNull.Value
            End If

            Dim sum As Double = GetSum(objList)
            Return sum / Count

        End Function

    End Class

End Namespace
