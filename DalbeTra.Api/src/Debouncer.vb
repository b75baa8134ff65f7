Imports System.Windows.Forms

Namespace DalbeTra.Api
''' <summary>
''' Utility class simplifying the implementation of input debouncing in WinForms
''' </summary>
''' <remarks>
''' <para>Typically used to trigger a refresh operation only when all the needed data is input, not
''' after every single bit of data has chnaged.</para>
''' <para>Wrap the actual refresh logic in an <see cref="Action"/> and hand it over to a Debouncer instance, configured with the desired bouncing interval.
''' When the input changes, have the controls call the <see cref="DebounceAction"/> method. After the set bouncing interval spent "doing nothing"
''' (in other words, when data input is done), the Debouncer invokes the action.</para>
''' <example>Debouncer property behavior with <see cref="DebounceAction()"/> called at different intervals.
''' <code>
''' '''''''1000          ms
''' ^ Action start      Debouncer state
''' |
'''-------call---------------------------------- T < BouncingInterval, Debouncer waits.
'''-----------call-----------------------------
'''---------------call---------------------------
''' |-----------------------------|
'''                               v Action executes
''' ----------------------------------call------ T > BouncingInterval, Debouncer invokes Action.
''' </code>
''' </example>
''' </remarks>
Public Class Debouncer : Implements IDisposable

#Region "Fields"

    ''' <summary>
    ''' A Windows Forms timer raises Tick through the message loop of the thread that created it, so
    ''' the action runs on that UI thread and needs no marshalling.
    ''' </summary>
    Private WithEvents _Timer As Timer
    Private _Action As Action
    Private disposedValue As Boolean

#End Region

#Region "Construction/Destruction"

    ''' <summary>
    ''' Creates an instance bound to the given action
    ''' </summary>
    ''' <param name="Action">The action to "debounce". Must not be null</param>
    ''' <param name="BouncingInterval">The minimal time in milliseconds to let pass before invoking the action after the last call to
    ''' <see cref="DebounceAction()"/>. Defaults to 100 ms</param>
    Public Sub New(Action As Action,
                   Optional BouncingInterval As Integer = 100)
        ' The timer starts stopped, and nothing runs until the first DebounceAction call. Windows
        ' Forms rejects an Interval below 1 with ArgumentOutOfRangeException.
        _Timer = New Timer() With {.Interval = BouncingInterval}
        _Action = Action
    End Sub

    ''' <summary>
    ''' Releases resources held by this object
    ''' </summary>
    ''' <param name="disposing">Whether the instance is called from a managed context (typically, a <see cref="IDisposable.Dispose"/> call)
    ''' rather than the GC.</param>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                ' Il faut libérer l'état managé (objets managés)
                If _Timer IsNot Nothing Then
                    ' Unhook and stop the timer before disposing it, so that no queued tick can
                    ' invoke the action after disposal.
                    RemoveHandler _Timer.Tick, AddressOf OnTimerTick
                    _Timer.Stop()
                    _Timer.Dispose()
                    _Timer = Nothing
                End If
            End If

            ' This is set even when disposing is False, so any later Dispose call does nothing.
            disposedValue = True
        End If
    End Sub

    ''' <summary>
    ''' Releases resources held by this object. Equivalent to calling <see cref="Dispose(Boolean)"/> with its <c>disposing</c> parameter
    ''' set to <c>True</c>.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Reset the bouncing interval, effectively waiting for <see cref="BouncingInterval"/> to elapse before actually invoking <see cref="_Action"/>.
    ''' </summary>
    ''' <remarks>See the <see cref="Debouncer">Class remarks</see> for code example.</remarks>
    Public Sub DebounceAction()
        ' Start alone does not restart a timer that is already running, so stopping first moves
        ' the deadline a full interval past this call. With 100 ms and calls at 0, 60 and 120 ms,
        ' the action fires once, at 220 ms.
        _Timer.Stop()
        _Timer.Start()
    End Sub

    ''' <summary>
    ''' Reset the bouncing interval, effectively waiting for <paramref name="Interval"/> to elapse before actually invoking <see cref="_Action"/>.
    ''' As a side effect, the internal <see cref="BouncingInterval"/> will be reset to the provided interval.
    ''' </summary>
    ''' <remarks>See the <see cref="Debouncer">Class remarks</see> for code example.</remarks>
    Public Sub DebounceAction(Interval As Integer)
        ' The new interval stays in effect for later parameterless calls.
        _Timer.Stop()
        _Timer.Interval = Interval
        _Timer.Start()
    End Sub

    ''' <summary>
    ''' Handles the lapse of the timer, invokes the bound action
    ''' </summary>
    Private Sub OnTimerTick(sender As Object, e As EventArgs) Handles _Timer.Tick
        ' Stopping first makes the action run once per burst instead of every interval. It also
        ' lets the action call DebounceAction itself to schedule another run.
        _Timer.Stop()
        _Action.Invoke()
    End Sub

#End Region

End Class
End Namespace
