Namespace DalbeTra.Api

    ''' <summary>
    ''' Null is zero, so an unset default mode means no default.
    ''' </summary>
    Public Enum ActionArgumentDefaultMode
        Null = 0 'No default
        Value = 1 'Default Value entered by user
        RowValue = 2 'From a field in the selected row
        ModelProperty = 3 'From a model property of a selection
        ModelViewpoint = 4 'Camera status (from axon... etc...)
        Calculate = 5 'From value calculation
        None = Null
        [Static] = Value
        LiteralValue = Value
        [Property] = ModelProperty
        CurrentView = RowValue
        Datagrid = RowValue
    End Enum

    ''' <summary>
    ''' Implicit order matters: values rise from gray to red.
    ''' </summary>
    Public Enum ArgumentTextMode
        InnocuousGray = 0
        EyeCatchingTeal = 1
        ScaryRed = 2
    End Enum

End Namespace
Namespace DalbeTra.Api

    ''' <summary>
    ''' Required is zero, so an unset edit mode demands a value.
    ''' </summary>
    Public Enum ActionArgumentEditMode
        Required = 0 'Don't show and needs a value in order to execute
        Locked = 1 'Give a value but unable to change it
        [Optional] = 2 'Can change value
        Reference = 3 'Reference dialog
        Mandatory = Required
        RequiredReadOnly = Locked
        NonEditable = Locked
        [ReadOnly] = Locked
        ConstantValue = Locked
        Fixed = Locked
        None = Locked
        Writable = [Optional]
        Nullable = [Optional]
    End Enum

End Namespace
