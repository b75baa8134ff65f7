' Evaluates text expressions by substituting parameters and then replacing each call to a
' registered function, such as DateAdd(Day, 1, Today()), with the text that function returns.
' Parse walks the substituted text once and builds a tree of ParsingPart objects, keeping a stack
' of open calls so that each argument is attached to the innermost one. Resolve then replaces only
' the top-level calls, while nested calls are evaluated through the recursion in
' ParsingPart.Value. The function registry is Shared, so every evaluator sees the same functions.
' The binding lists that follow keep each layout or data source pointed at the owner of the list
' they are in.
Imports System.ComponentModel

Namespace DalbeTra.Api

Public Class ExpressionEvaluator

    ''' <summary>
    ''' Token characters for Parse: a registered name followed by an opening parenthesis starts a
    ''' call, a comma separates arguments, a closing parenthesis ends the call, a quote toggles a
    ''' text block and a blank ends a non-blank part. BaseText uses the same characters to rebuild
    ''' call text.
    ''' </summary>
    Public Const C_F_OPEN = "("
    Public Const C_F_CLOSE = ")"
    Public Const C_F_ARG = ","
    Public Const C_TEXT = "'"
    Public Const C_BLANK = " "

    ''' <summary>
    ''' Set only in the constructor, so it always holds the raw text from before parameter
    ''' substitution.
    ''' </summary>
    Public ReadOnly Property BaseExpression As String

#Region " PROCESSING "

    Dim _Parameters As ParametersStore
    ''' <summary>
    ''' The substituted text that the last Evaluate parsed. IsEvaluated compares against it to
    ''' detect parameter values that have changed.
    ''' </summary>
    Dim _EvaluatedExpression As String
    Dim _ResultExpression As String

    ''' <summary>
    ''' The built-in functions are kept apart from _Functions, so DeregisterFunction can never
    ''' remove them. Functions() merges the two lists.
    ''' </summary>
    Private Shared _SystemFunctions As List(Of ExpressionFunction) = New List(Of ExpressionFunction) From
        {
        New LayoutFunctionDateAdd(),
        New LayoutFunctionToday(),
        New LayoutFunctionPeriodStart()
        }
    ''' <summary>
    ''' Functions registered at runtime. The list is Shared by every evaluator in the process.
    ''' </summary>
    Private Shared _Functions As New List(Of ExpressionFunction)

    Public Sub New(exp As String, parameters As ParametersStore)
        Me.BaseExpression = exp
        Me._Parameters = parameters
    End Sub

    ReadOnly Property IsEvaluated As Boolean
        Get
            ' Each read runs parameter substitution again, so the result turns False as soon as
            ' the parameters produce different text from the text last evaluated.
            Return _EvaluatedExpression = SubstituteParameters(Me.BaseExpression)
        End Get
    End Property

    ''' <summary>
    ''' returns the evaluated expression, using each function's Evaluate method
    ''' </summary>
    ReadOnly Property ResultExpression As String
        Get
            ' Evaluation is lazy and runs again only when the substituted text has changed.
            If Not Me.IsEvaluated Then Me.Evaluate()
            Return _ResultExpression
        End Get
    End Property

    ''' <summary>
    ''' force evaluation and return evaluated string
    ''' </summary>
    Public Function Evaluate() As String
        ' Substitution happens before parsing, so parameter values can themselves contain function
        ' calls or quoted text.
        Dim curExpression = SubstituteParameters(BaseExpression)
        Dim parts = Me.Parse(curExpression)
        _ResultExpression = Me.Resolve(curExpression, parts)
        ' Stored after Resolve, so IsEvaluated reports True only once _ResultExpression matches
        ' this text.
        _EvaluatedExpression = curExpression
        Return _ResultExpression
    End Function

    Private Function SubstituteParameters(Expression As String) As String
        ' With no parameter store, the expression is parsed exactly as written.
        If Me._Parameters Is Nothing Then
            Return Expression
        Else
            Return Me._Parameters.SubstituteParameters(Expression, Nothing, True, True)
        End If
    End Function

#End Region


    ''' <summary>
    ''' Builds the part tree in one pass. p is the part being filled, ReferenceStack holds the calls
    ''' still open, and ClosePart files each finished part under the innermost open call or in the
    ''' top-level list. A name followed by an opening parenthesis becomes a call only if it is
    ''' registered; anything else stays literal text.
    ''' </summary>
    Private Function Parse(Expression As String) As List(Of ParsingPart)
        Dim AllParts As New List(Of ParsingPart)
        Dim p As ParsingPart = Nothing
        Dim inTextBlock As Boolean = False
        Dim ReferenceStack As New List(Of ParsingPart)
        If String.IsNullOrEmpty(Expression) Then Return AllParts
        Dim curChar, loopString As String
        loopString = ""
        p = New ParsingPart(Expression, 0)
        For i As Integer = 0 To Len(Expression) - 1
            curChar = Expression(i)
            ' Collects the characters consumed so far, so that error messages can show where
            ' parsing stopped.
            loopString = loopString & curChar
            ' Inside quotes every character except a quote is literal, so commas and parentheses
            ' in 'a,b(c)' do not split arguments.
            If inTextBlock AndAlso curChar <> C_TEXT Then
                p.AppendText(curChar)
            Else
                Select Case curChar
                    Case C_TEXT
                        ' A doubled quote is an escaped quote. Both characters are kept and the
                        ' second is skipped without toggling, so 'it''s' stays one text block.
                        If i < Len(Expression) - 1 AndAlso Expression(i + 1) = C_TEXT Then
                            p.AppendText("''")
                            i += 1
                        Else
                            p.AppendText("'")
                            inTextBlock = Not inTextBlock
                        End If
                    Case C_BLANK
                        Select Case p.Type
                            Case ParsingPartType.Expression, ParsingPartType.Argument
                                ' do not permit now only blanks (they might be leading, multiple, trailling...)
                                p.AppendText(curChar)
                                ' Closing a part at its first trailing blank leaves a function
                                ' name alone in its own part, so IsRegistered(p.CleanText) can
                                ' match DateAdd in "x DateAdd(". The part "x " is closed, and the
                                ' call part starts right after the blank.
                                If Not String.IsNullOrWhiteSpace(p.Text) Then
                                    ClosePart(p, ReferenceStack.LastOrDefault(), AllParts)
                                    p = New ParsingPart(Expression, i + 1, p.Type)
                                ElseIf p.Type = ParsingPartType.Expression Then
                                    ' Blanks before top-level text stay out of the part, so a call
                                    ' that follows them is replaced from its name on.
                                    p = New ParsingPart(Expression, i + 1, p.Type)
                                End If
                            Case Else
                                p.AppendText(curChar)
                        End Select
                    Case C_F_OPEN
                        Select Case p.Type
                            Case ParsingPartType.Expression, ParsingPartType.Argument
                                ' The name is matched on trimmed text, so " Today" inside an
                                ' argument list still counts. An unregistered name keeps the
                                ' parenthesis as text, so "(1+2)" stays literal.
                                If IsRegistered(p.CleanText) Then
                                    p.Type = ParsingPartType.Function
                                    ' The function part is filed before it is pushed, so it
                                    ' becomes a child of any call that encloses it. Its Text holds
                                    ' only the name.
                                    ClosePart(p, ReferenceStack.LastOrDefault(), AllParts)
                                    ReferenceStack.Add(p)
                                    p = New ParsingPart(Expression, i + 1, ParsingPartType.Argument)
                                Else
                                    p.AppendText(curChar)
                                End If
                            Case Else
                                Throw New ExpressionEvaluationException(String.Format("Invalid character {0} after {1}", curChar, loopString))
                        End Select
                    ' A comma splits parts only inside an argument list; at top level it is plain
                    ' text.
                    Case C_F_ARG
                        Select Case p.Type
                            Case ParsingPartType.Argument
                                'start a new part
                                ClosePart(p, ReferenceStack.LastOrDefault(), AllParts)
                                p = New ParsingPart(Expression, i + 1, ParsingPartType.Argument)
                            Case ParsingPartType.Expression
                                p.AppendText(curChar)
                            Case Else
                                Throw New ExpressionEvaluationException(String.Format("Invalid character {0} after {1}", curChar, loopString))
                        End Select
                    Case C_F_CLOSE
                        Select Case p.Type
                            Case ParsingPartType.Argument
                                ' The stack count is checked before the pop. For "DateAdd(Day, 1,
                                ' Today())", the closing parenthesis of Today sees 2 open calls,
                                ' so the next part is an Argument. The final parenthesis sees 1,
                                ' so parsing returns to top-level Expression text.
                                Dim NewPartType = CType(IIf(ReferenceStack.Count > 1, ParsingPartType.Argument, ParsingPartType.Expression), ParsingPartType)
                                ClosePart(p, ReferenceStack.LastOrDefault(), AllParts)
                                ReferenceStack.Remove(ReferenceStack.Last)
                                p = New ParsingPart(Expression, i + 1, NewPartType)
                            Case Else
                                ' A closing parenthesis with no open call stays literal text.
                                p.AppendText(curChar)
                        End Select
                    Case Else
                        p.AppendText(curChar)
                End Select
            End If
        Next
        ' The trailing part is filed under whichever call is still open, or at top level if none
        ' is.
        ClosePart(p, ReferenceStack.LastOrDefault(), AllParts)
        Return AllParts
    End Function

    Private Sub ClosePart(Part As ParsingPart, OpenFunction As ParsingPart, Parts As List(Of ParsingPart))
        ' Blank parts are dropped, so "Today()" reaches its function with 0 arguments. An empty
        ' argument such as the one in "f(a,,b)" simply vanishes, so argument-count checks see only
        ' the non-blank arguments.
        If Part Is Nothing OrElse String.IsNullOrWhiteSpace(Part.Text) Then Exit Sub
        If OpenFunction IsNot Nothing Then
            'whatever part, push it in the open function
            OpenFunction.ChildParts.Add(Part)
        Else
            Parts.Add(Part)
        End If
    End Sub

    ''' <summary>
    ''' Walks the top-level parts from last to first, so replacing a span with text of another
    ''' length never shifts the StartIndex of a part not yet replaced. For "Today() + 1", only the
    ''' span 0 to 6 is replaced.
    ''' </summary>
    Private Function Resolve(Expression As String, Parts As List(Of ParsingPart)) As String
        For i As Integer = Parts.Count - 1 To 0 Step -1
            Dim p = Parts(i)
            If p.Type = ParsingPartType.Function AndAlso IsRegistered(p.CleanText) Then
                ' Value evaluates the function, and through its children any nested calls, before
                ' the span is replaced.
                Dim newText As String = p.Value
                Expression = Expression.Substitute(p.StartIndex, p.EndIndex, newText)
            End If
        Next
        Return Expression
    End Function


#Region " FUNCTIONS "

    ''' <summary>
    ''' Looks the function up by its trimmed name and hands it the call's child parts in source
    ''' order. Functions read those children through Value, which recurses into nested calls.
    ''' </summary>
    Public Shared Function EvaluateFunctionPart(p As ParsingPart) As String
        If p.Type <> ParsingPartType.Function Then Throw New ExpressionEvaluationException("Expression part is not a function and cannot be evaluated: " & p.Text)
        If Not ExpressionEvaluator.IsRegistered(p.CleanText) Then Throw New ExpressionEvaluationException(String.Format("Expression part function '{0}' is not registered", p.CleanText))

        Return ExpressionEvaluator.GetFunction(p.CleanText).Evaluate(p.ChildParts)
    End Function

    Public Shared Function Evaluate(Expression As String, Parameters As ParametersStore, AsExpressionText As Boolean) As String
        Dim Engine As New ExpressionEvaluator(Expression, Parameters)
        Dim Result = Engine.Evaluate()
        ' When AsExpressionText is False, one pair of outer quotes is stripped, so a date returned
        ' quoted by a function comes back bare. Quotes doubled inside the text are left as they
        ' are.
        If AsExpressionText = False AndAlso Not String.IsNullOrEmpty(Result) AndAlso Result.StartsWith("'") AndAlso Result.EndsWith("'") Then
            Return Mid(Result, 2, Len(Result) - 2)
        Else
            Return Result
        End If
    End Function

    Public Shared Function IsRegistered(fName As String) As Boolean
        Return GetFunction(fName) IsNot Nothing
    End Function

    Public Shared Function GetFunction(fName As String) As ExpressionFunction
        ' The name match ignores case. The first match in Functions() wins, and runtime
        ' registrations are listed before the built-ins.
        Return Functions.FirstOrDefault(Function(f) String.Equals(f.Name, fName, StringComparison.InvariantCultureIgnoreCase))
    End Function

    Public Shared Function Functions() As List(Of ExpressionFunction)
        ' Builds a new list on every call, so changing the returned list does not change the
        ' registry.
        Return _Functions.Union(_SystemFunctions).ToList
    End Function

    Public Shared Sub RegisterFunction(func As ExpressionFunction)
        ' Rejects a function whose name matches, or whose runtime type is the same as, any runtime
        ' or built-in function. A second LayoutFunctionToday instance is therefore refused.
        Dim registered = Functions.Where(Function(f) False OrElse f.Name = func.Name OrElse f.GetType Is func.GetType).Select(Function(f) f).FirstOrDefault
        If registered IsNot Nothing Then Throw New ArgumentException("A function of that name or type is already registered")
        _Functions.Add(func)
    End Sub

    Public Shared Sub DeregisterFunction(func As ExpressionFunction)
        ' Removes only from the runtime list. The built-ins stay available.
        _Functions.Remove(func)
    End Sub

#End Region


    Public Overrides Function ToString() As String
        ' Never triggers evaluation itself. It shows the result only when the last evaluation
        ' still matches the current parameters.
        If Me.IsEvaluated Then Return Me.ResultExpression
        Return Me.BaseExpression
    End Function

End Class

''' <summary>
''' Deriving from ArgumentException lets callers that catch ArgumentException also catch parse and
''' evaluation errors.
''' </summary>
Public Class ExpressionEvaluationException
    Inherits ArgumentException
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class

Public MustInherit Class ExpressionFunction
    ''' <summary>
    ''' The backslash-escaped quotes put literal single quotes around the formatted date. Function
    ''' results therefore parse as text blocks when nested, and DateAdd can read them back with this
    ''' same pattern.
    ''' </summary>
    Public Const FORMAT_DATE As String = "\'yyyy-MM-dd\'"

    Public ReadOnly Name As String
    Public Sub New(name As String)
        Me.Name = name
    End Sub
    ''' <summary>
    ''' Receives the non-blank child parts of the call. Each child's Value gives argument text
    ''' without its quotes, or the result of a nested call.
    ''' </summary>
    Public MustOverride Function Evaluate(parts As List(Of ParsingPart)) As String
    Public Overrides Function ToString() As String
        Return Me.Name
    End Function
End Class

''' <summary>
''' Inherits ExpressionEvaluationException, so one catch covers both parse errors and function
''' errors.
''' </summary>
Public Class ExpressionFunctionException
    Inherits ExpressionEvaluationException
    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>
''' A span of the expression starting at StartIndex. Text gathers raw characters, including blanks
''' and quotes, until Parse closes the part.
''' </summary>
Public Class ParsingPart

    Private _Expression As String
    Private _Text As String
    Public ReadOnly Property Expression As String
        Get
            Return _Expression
        End Get
    End Property
    Public ReadOnly Property Text As String
        Get
            Return _Text
        End Get
    End Property
    Public Sub AppendText(str As String)
        _Text &= str
    End Sub
    Public ReadOnly Property CleanText As String
        Get
            Return Trim(Me.Text)
        End Get
    End Property
    Public ReadOnly Property InnerText As String
        Get
            Dim result = CleanText
            ' Trims first, then drops at most one quote from each end, so " 'x' " gives x.
            If result.StartsWith("'") Then result = Right(result, Len(result) - 1)
            If result.EndsWith("'") Then result = Left(result, Len(result) - 1)
            Return result
        End Get
    End Property

    Public ReadOnly Property BaseText As String
        Get
            If Not Me.Type = ParsingPartType.Function Then Return Me.Text

            ' A function part's Text holds only the name. The full call text is rebuilt from the
            ' children so that Length and EndIndex cover the arguments and both parentheses.
            Dim result = Me.Text & ExpressionEvaluator.C_F_OPEN
            If Me.ChildParts.Count > 0 Then
                result &= String.Join(ExpressionEvaluator.C_F_ARG, Me.ChildParts.Select(Function(p) p.BaseText).ToArray)
            End If
            result &= ExpressionEvaluator.C_F_CLOSE
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Expression parts return raw text, Argument parts return unquoted text, and Function parts
    ''' return their evaluated result. A nested call therefore passes its quoted date on to the
    ''' outer function.
    ''' </summary>
    Public ReadOnly Property Value As String
        Get
            Select Case Me.Type
                Case ParsingPartType.Expression
                    Return Me.Text
                Case ParsingPartType.Argument
                    Return Me.InnerText
                Case ParsingPartType.Function
                    If ExpressionEvaluator.IsRegistered(Me.CleanText) Then
                        Return ExpressionEvaluator.EvaluateFunctionPart(Me)
                    Else
                        Return Me.Text
                    End If
                Case Else
                    Throw New ArgumentException(String.Format("Part type not supported: {0}", Me.Type.ToString))
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Writable because Parse turns an Expression or Argument part into a Function part when a
    ''' registered name is followed by an opening parenthesis.
    ''' </summary>
    Public Property Type As ParsingPartType
    Private _StartIndex As Integer
    Public ReadOnly Property StartIndex As Integer
        Get
            Return _StartIndex
        End Get
    End Property
    Public ReadOnly Property Length As Integer
        Get
            If String.IsNullOrEmpty(BaseText) Then Return 0
            Return BaseText.Length
        End Get
    End Property
    Public ReadOnly Property EndIndex As Integer
        Get
            ' Inclusive end index: "Today()" at StartIndex 0 has Length 7, so EndIndex is 6.
            Return Me.StartIndex + Me.Length - 1
        End Get
    End Property
    ''' <summary>
    ''' Filled only for Function parts, by ClosePart, in source order.
    ''' </summary>
    Private _ChildParts As New List(Of ParsingPart)
    Public ReadOnly Property ChildParts As List(Of ParsingPart)
        Get
            Return Me._ChildParts
        End Get
    End Property

    Public Sub New(expression As String, start As Integer, Optional type As ParsingPartType = ParsingPartType.Expression)
        Me._Expression = expression
        Me._StartIndex = start
        Me.Type = type
    End Sub

    Public Overrides Function ToString() As String
        Return Me.Type.ToString & ":" & Me.Text
    End Function

End Class

Public Class LayoutFunctionDateAdd
    Inherits ExpressionFunction

    Public Const F_NAME As String = "DateAdd"
    Public Sub New()
        MyBase.New(F_NAME)
    End Sub

    '3 arguments:  add <n> <units> to <date>
    Public Overrides Function Evaluate(parts As List(Of ParsingPart)) As String
        If Not parts.Count = 3 Then Throw New ExpressionFunctionException(String.Format("Invalid number of arguments for function '{0}', 3 expected", Me.Name))
        Dim fInt = ConvertUtils.EnumFromString(Of DatePart)(parts(0).Value)
        ' Value is already trimmed and unquoted. Text that is not an integer raises
        ' FormatException from Integer.Parse.
        Dim fOffset As Integer = Integer.Parse(parts(1).Value)
        Dim fDate As Date
        ' The exact quoted format matches results returned by nested Today, PeriodStart or DateAdd
        ' calls. An unquoted date falls back to Date.Parse with the current culture.
        If Date.TryParseExact(parts(2).Value, ExpressionFunction.FORMAT_DATE, Nothing, Globalization.DateTimeStyles.None, fDate) = False Then fDate = Date.Parse(parts(2).Value)
        Return DateAdd(fInt, fOffset, fDate).ToString(FORMAT_DATE)
    End Function

    ''' <summary>
    ''' Quarter adds 3 months and Week adds 7 days. AddMonths clamps the day, so the 31st plus one
    ''' month lands on the last day of a shorter month. Any other interval throws.
    ''' </summary>
    Public Shared Function DateAdd(interval As DatePart, offset As Integer, baseDate As Date) As Date
        Select Case interval
            Case DatePart.Year : Return baseDate.AddYears(offset)
            Case DatePart.Quarter : Return baseDate.AddMonths(offset * 3)
            Case DatePart.Month : Return baseDate.AddMonths(offset)
            Case DatePart.Week : Return baseDate.AddDays(7 * offset)
            Case DatePart.Day : Return baseDate.AddDays(offset)
            Case Else : Throw New ExpressionFunctionException(String.Format("Date part '{0}' not valid for function '{1}'", interval.ToString, F_NAME))
        End Select
    End Function

End Class

Public Class LayoutFunctionPeriodStart
    Inherits ExpressionFunction

    Public Const F_NAME As String = "PeriodStart"
    Public Sub New()
        MyBase.New(F_NAME)
    End Sub

    Public Overrides Function Evaluate(parts As List(Of ParsingPart)) As String
        Dim res As Date
        ' With no argument the current date is returned; with one argument it names the period
        ' whose start is wanted.
        Select Case parts.Count
            Case 0
                res = Now
            Case 1
                Dim fInt = ConvertUtils.EnumFromString(Of DatePart)(parts(0).Value)
                res = PeriodStart(fInt)
            Case Else
                Throw New ExpressionFunctionException(String.Format("function '{0}' accepts 0 or 1 argument only", Me.Name))
        End Select
        Return res.ToString(FORMAT_DATE)
    End Function


    Public Shared Function PeriodStart(period As DatePart) As Date
        Dim result As Date
        Dim refDate = Now
        Select Case period
            Case DatePart.Year
                result = New Date(refDate.Year, 1, 1)
            Case DatePart.Quarter
                ' Maps a month to the first month of its quarter: month 8 gives ((8-1)\3)*3+1 = 7.
                result = New Date(refDate.Year, ((refDate.Month - 1) \ 3) * 3 + 1, 1)
            Case DatePart.Month
                result = New Date(refDate.Year, refDate.Month, 1)
            Case DatePart.Week
                ' Steps back to the Sunday of the current week, since DayOfWeek counts from Sunday
                ' as 0. Unlike the other cases this keeps the time of day, but the date-only
                ' format in Evaluate hides it.
                result = refDate.AddDays(-1 * refDate.DayOfWeek)
            Case DatePart.Day
                result = refDate.Date
            Case Else : Throw New ExpressionFunctionException(String.Format("Date part '{0}' not valid for function '{1}'", period.ToString, F_NAME))
        End Select
        Return result
    End Function

End Class

Public Class LayoutFunctionToday
    Inherits ExpressionFunction

    Public Const F_NAME As String = "Today"
    Public Sub New()
        MyBase.New(F_NAME)
    End Sub

    Public Overrides Function Evaluate(parts As List(Of ParsingPart)) As String
        ' Any argument makes the call fail; the result is the current date in the quoted format.
        If Not parts.Count = 0 Then Throw New ExpressionFunctionException(String.Format("function '{0}' does not support any argument", Me.Name))
        Return Today.ToString(FORMAT_DATE)
    End Function

End Class

''' <summary>
''' Legacy class to be phased out on layout import/migration only
''' </summary>
Public Class SensLayoutsList
    Inherits SortBindingList(Of SensLayout)

    ''' <summary>
    ''' The owner assigned as Parent to every item in this list.
    ''' </summary>
    Private _Parent As SensDataView

    Public Sub New(parent As SensDataView)
        Me._Parent = parent
    End Sub

    Protected Overrides Sub InsertItem(index As Integer, item As SensLayout)
        ' Before the item is added here, it is taken out of the Layouts list of its current
        ' parent.
        If item.Parent IsNot Nothing AndAlso item.Parent.Layouts.Contains(item) Then item.Parent.Layouts.Remove(item)
        MonitorItem(item)
        MyBase.InsertItem(index, item)
    End Sub

    Protected Overrides Sub SetItem(index As Integer, item As SensLayout)
        ' The outgoing item is released before the new one is monitored. Setting the same item
        ' again therefore detaches it and then reattaches it.
        ReleaseItem(Me.Items(index))
        MonitorItem(item)
        MyBase.SetItem(index, item)
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        ReleaseItem(Me.Items(index))
        MyBase.RemoveItem(index)
    End Sub

    Protected Overrides Sub ClearItems()
        For Each l In Me.Items
            ReleaseItem(l)
        Next
        MyBase.ClearItems()
    End Sub

    Private Sub MonitorItem(item As SensLayout)
        ' Releasing first stops the handler from being attached twice when an item is monitored
        ' again.
        ReleaseItem(item)
        item.SetParent(Me._Parent)
        AddHandler item.PropertyChanged, AddressOf OnItemParentChanged
    End Sub
    Private Sub ReleaseItem(item As SensLayout)
        ' The handler is removed before the parent is cleared, so OnItemParentChanged cannot set
        ' the parent straight back.
        RemoveHandler item.PropertyChanged, AddressOf OnItemParentChanged
        item.SetParent(Nothing)
    End Sub
    Private Sub OnItemParentChanged(sender As Object, e As ComponentModel.PropertyChangedEventArgs)
        If Not e.PropertyName = "Parent" Then Exit Sub
        Dim item = CType(sender, SensLayout)
        ' Keeps Parent pinned to the list's owner while the item is in the list. When the parent
        ' already matches, a repeated notification does nothing.
        If Not Object.Equals(item.Parent, Me._Parent) Then item.SetParent(Me._Parent)
    End Sub

End Class

''' <summary>
''' this class gives capability to handle views changes on datasources
''' deprecated, only used for creating classic views from sources
''' </summary>
Public Class SensDataSourcesList
    Inherits SortBindingList(Of SensDataSource)

    ''' <summary>
    ''' The owner assigned as Parent to every data source in this list.
    ''' </summary>
    Private _Parent As SensDataNode

    Public Sub New(parent As SensDataNode)
        Me._Parent = parent
    End Sub

    Protected Overrides Sub InsertItem(index As Integer, item As SensDataSource)
        If item.Parent IsNot Nothing AndAlso item.Parent.DataSources.Contains(item) Then item.Parent.DataSources.Remove(item)
        MonitorItem(item)
        MyBase.InsertItem(index, item)
    End Sub

    ''' <summary>
    ''' Unlike the layout list, the new item is monitored first and the old one is released only
    ''' when it is a different object, so setting the same item leaves it attached.
    ''' </summary>
    Protected Overrides Sub SetItem(index As Integer, item As SensDataSource)
        Dim old = Me.Items(index)
        MonitorItem(item)
        MyBase.SetItem(index, item)
        If Not Object.ReferenceEquals(old, item) Then ReleaseItem(old)
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        ReleaseItem(Me.Items(index))
        MyBase.RemoveItem(index)
    End Sub

    Protected Overrides Sub ClearItems()
        For Each l In Me.Items
            ReleaseItem(l)
        Next
        MyBase.ClearItems()
    End Sub

    Private Sub MonitorItem(item As SensDataSource)
        ReleaseItem(item)
        item.SetParent(Me._Parent)
        AddHandler item.PropertyChanged, AddressOf OnItemParentChanged
        ' View changes in each data source are relayed through this list's own ViewsListChanged
        ' event.
        AddHandler item.ViewsListChanged, AddressOf OnViewsListChanged
    End Sub
    Private Sub ReleaseItem(item As SensDataSource)
        RemoveHandler item.ViewsListChanged, AddressOf OnViewsListChanged
        RemoveHandler item.PropertyChanged, AddressOf OnItemParentChanged
        item.SetParent(Nothing)
    End Sub
    Private Sub OnItemParentChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        If Not e.PropertyName = "Parent" Then Exit Sub
        Dim item = CType(sender, SensDataSource)
        If Not Object.Equals(item.Parent, Me._Parent) Then item.SetParent(Me._Parent)
    End Sub

    ''' <summary>
    ''' Re-raised with the original sender, so listeners can tell which data source's views changed.
    ''' </summary>
    Public Event ViewsListChanged(sender As Object, e As ListChangedEventArgs)
    Private Sub OnViewsListChanged(sender As Object, e As ListChangedEventArgs)
        RaiseEvent ViewsListChanged(sender, e)
    End Sub

End Class

''' <summary>
''' Base event args for a data source
''' </summary>
Public Class SensDataSourceEventArgs
    Inherits EventArgs
    Public ReadOnly Source As SensDataSource
    Public Sub New(source As SensDataSource)
        Me.Source = source
    End Sub
End Class

''' <summary>
''' Event args for authentication of a datasource
''' </summary>
Public Class SourceAuthenticationEventArgs
    Inherits SensDataSourceEventArgs
    Public Sub New(source As SensDataSource)
        MyBase.New(source)
    End Sub

    ''' <summary>
    ''' Starts False and stays False unless a handler sets it.
    ''' </summary>
    Property Authenticated As Boolean = False
End Class

''' <summary>
''' Event args for change on datasources
''' </summary>
Public Class SourceRefreshedEventArgs
    Inherits SensDataSourceEventArgs
    Public Sub New(source As SensDataSource)
        MyBase.New(source)
    End Sub
End Class

''' <summary>
''' Instance creation: this binds a type to a connector or a dataview creator... help the importer to configure the type
''' </summary>
''' <remarks></remarks>
Public Class TypeCreatorAttribute
    Inherits Attribute

    ''' <summary>
    ''' DisplayName of the view type
    ''' </summary>
    Public Property DisplayName As String
    ''' <summary>
    ''' ToolTip/help message of the type
    ''' </summary>
    Public Property ToolTip As String
    ''' <summary>
    ''' Path to an Icon of size 100 for the type
    ''' </summary>
    Public Property IconPath As String
    ''' <summary>
    ''' Path to an Icon of size 16 for the type
    ''' </summary>
    Public Property SmallIconPath As String
    ''' <summary>
    ''' As an Icon resouce name embedded in the assembly (starts with ! and will be the one of the calling assembly)
    ''' </summary>
    ''' <returns></returns>
    Public Property EmbeddedIcon As String
    ''' <summary>
    ''' As an Icon resouce name embedded in the assembly (starts with ! and will be the one of the calling assembly)
    ''' </summary>
    ''' <returns></returns>
    Public Property EmbeddedSmallIcon As String

    ''' <summary>
    ''' Only DisplayName is required; the icon and tooltip properties are optional named arguments
    ''' of the attribute.
    ''' </summary>
    Public Sub New(DisplayName As String)
        Me.DisplayName = DisplayName
    End Sub
End Class

End Namespace
