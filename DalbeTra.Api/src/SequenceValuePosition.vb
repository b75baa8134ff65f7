' Three positions implicitly numbered, so Before is the zero default.
Namespace DalbeTra.Api

Public Enum SequenceValuePosition
    Before
    After
    Insert
End Enum

End Namespace
