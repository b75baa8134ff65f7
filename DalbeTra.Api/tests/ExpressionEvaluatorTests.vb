Imports DalbeTra.Api
Imports Xunit

Public Class ExpressionEvaluatorTests

    <Fact>
    Public Sub EachOfTwoCallsIsReplacedInPlace()
        Dim today As String = Date.Today.ToString("yyyy-MM-dd")
        ' Each Today() call becomes today's date in yyyy-MM-dd form, wrapped in single quotes, and
        ' the space between the two calls is kept.
        Assert.Equal($"'{today}' '{today}'", ExpressionEvaluator.Evaluate("Today() Today()", Nothing, True))
    End Sub

End Class
