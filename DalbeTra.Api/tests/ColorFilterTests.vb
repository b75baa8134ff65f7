Imports DalbeTra.Api
Imports Xunit

''' <summary>
''' Checks how a ColorFilter loaded from XML picks a colour for a set of rows: by exact value, by a
''' null cell, by the appearance of the rest and by a gradient between numeric values.
''' </summary>
Public Class ColorFilterTests

    ''' <summary>
    ''' Builds a filter on the Status column, putting any extra attributes into the root element and
    ''' the given ColorValue elements into ColoredValues; the appearance of the rest always has red
    ''' 1, so it cannot be mistaken for a listed value.
    ''' </summary>
    Private Shared Function LoadFilter(attributes As String, values As String) As ColorFilter
        Dim f As New ColorFilter()
        f.LoadXmlString($"<ColorFilter Name=""F"" FilteredProperty=""Status"" {attributes}><ColoredValues>{values}</ColoredValues>" &
                        "<AppearanceOfTheRest><Color red=""1"" green=""1"" blue=""1"" alpha=""255"" /></AppearanceOfTheRest></ColorFilter>")
        Return f
    End Function

    ''' <summary>
    ''' Only the red channel differs between values, so each assertion can tell which value was
    ''' chosen from Color.R alone.
    ''' </summary>
    Private Shared Function Value(text As String, r As Integer) As String
        Return $"<ColorValue Value=""{text}""><Color red=""{r}"" green=""0"" blue=""0"" alpha=""255"" /></ColorValue>"
    End Function

    ''' <summary>
    ''' The single Status column is typed Object so that strings, numbers and DBNull can all be
    ''' placed in it.
    ''' </summary>
    Private Shared Function Rows(ParamArray values As Object()) As DataRow()
        Dim t As New DataTable
        t.Columns.Add("Status", GetType(Object))
        For Each v In values
            t.Rows.Add(v)
        Next
        Return t.Rows.Cast(Of DataRow).ToArray()
    End Function

    <Fact>
    Public Sub PicksColoursByValue()
        Dim f = LoadFilter("", Value("Open", 10) & Value("Closed", 20) & Value("(Null)", 30))
        Dim values = f.GetAllColorValues()
        Assert.Equal(10, f.GetColorValue(Rows("Open"), values).Color.R)
        ' A DBNull cell matches the value whose text is "(Null)", which here gives red 30.
        Assert.Equal(30, f.GetColorValue(Rows(DBNull.Value), values).Color.R)
        ' Several rows: the value first in the list wins.
        Assert.Equal(10, f.GetColorValue(Rows("Closed", "Open"), values).Color.R)
        ' Other values: nothing, unless the appearance of the rest applies.
        Assert.Null(f.GetColorValue(Rows("Other"), values))
        Dim withRest = LoadFilter("ApplyAppearanceToTheRest=""True""", Value("Open", 10))
        Assert.Same(withRest.AppearanceOfTheRest, withRest.GetColorValue(Rows("Other"), withRest.GetAllColorValues()))
        ' Passing Nothing instead of rows still returns the very same AppearanceOfTheRest
        ' instance.
        Assert.Same(withRest.AppearanceOfTheRest, withRest.GetColorValue(Nothing, withRest.GetAllColorValues()))
    End Sub

    <Fact>
    Public Sub GradientBlendsNumbersBetweenValues()
        Dim f = LoadFilter("WithGradient=""True""", Value("0", 0) & Value("100", 200))
        Dim values = f.GetAllColorValues()
        ' 25 lies a quarter of the way from 0 to 100, so red is a quarter of the way from 0 to
        ' 200, which is 50.
        Assert.Equal(50, f.GetColorValue(Rows(25), values).Color.R)
        Assert.Null(f.GetColorValue(Rows(150), values))
        ' With ExtendGradientEnds on, 150 lies past the last value and takes that end's colour,
        ' red 200, where the plain gradient gave no match.
        Dim extended = LoadFilter("WithGradient=""True"" ExtendGradientEnds=""True""", Value("0", 0) & Value("100", 200))
        Assert.Equal(200, extended.GetColorValue(Rows(150), extended.GetAllColorValues()).Color.R)
    End Sub

End Class
