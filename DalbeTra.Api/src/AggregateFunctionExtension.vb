Namespace DalbeTra.Api

    Public Module AggregateFunctionExtension

        ''' <summary>
        ''' Function result type when applied to data of baseType
        ''' </summary>
        ''' <returns>Function result type</returns>
        ''' <remarks>Returns baseType for functions that keep the type of the data</remarks>
        <System.Runtime.CompilerServices.Extension()> _
        Public Function GetResultType(ByVal Aggregation As AggregateFunction, baseType As Type) As Type

            ' Sum and averages are Double and counts are Int32 whatever baseType is. Only Min,
            ' Max, First and Last keep the field's type.
            Select Case Aggregation
                Case AggregateFunction.Sum, AggregateFunction.Average, AggregateFunction.AverageDefined
                    Return GetType(Double)
                Case AggregateFunction.Count, AggregateFunction.CountDefined, AggregateFunction.CountDistinct
                    Return GetType(Int32)
                Case AggregateFunction.Exists
                    Return GetType(Boolean)
                Case AggregateFunction.Min, AggregateFunction.Max, AggregateFunction.First, AggregateFunction.Last
                    Return baseType
                Case AggregateFunction.SingleRow, AggregateFunction.SingleValue, AggregateFunction.List, AggregateFunction.OrderedList
                    Return GetType(String)
                Case Else
                    Return GetType(String)
            End Select

        End Function

        ''' <summary>
        ''' Check if result of Aggregation applied to field of baseType could be cast to targetType 
        ''' </summary>
        ''' <returns>True if cast is possible</returns>
        ''' <remarks>Result could be cast to baseType is targetType equals baseType</remarks>
        <System.Runtime.CompilerServices.Extension()>
        Public Function CanAggregateBetween(ByVal Aggregation As AggregateFunction, baseType As Type, targetType As Type) As Boolean

            ' Any result can be shown as text, so a String target always accepts.
            If targetType Is GetType(String) Then
                Return True
            Else
                Dim resultType = Aggregation.GetResultType(baseType)
                If resultType Is targetType Then
                    Return True
                ElseIf (resultType Is GetType(Double) OrElse resultType Is GetType(Integer)) Then
                    Return targetType.IsNumericType
                Else
                    Return False
                End If

            End If
        End Function

        ''' <summary>
        ''' Used to convert legacy aggregate function names to enum values
        ''' </summary>
        ''' <returns>enum valued function name</returns>
        <System.Runtime.CompilerServices.Extension()> _
        Public Function Upgrade(Name As String) As String
            Dim result As Boolean = True
            ' Empty names and names that are already current pass through unchanged.
            If Name.IsNullOrEmpty Then
                Return Name
            ElseIf Name = "CommaDelimited" Then
                Return AggregateFunction.List.ToString()
            ElseIf Name = "CommaDelimitedRank" Then
                Return AggregateFunction.OrderedList.ToString()
            Else
                Return Name
            End If
        End Function

    End Module

End Namespace
