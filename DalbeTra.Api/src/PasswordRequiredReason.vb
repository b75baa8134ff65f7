' Three reasons, implicitly numbered, with Locking as the zero default.
Namespace DalbeTra.Api

    Public Enum PasswordRequiredReason
        Locking
        Unlocking
        Enabling
    End Enum

End Namespace
