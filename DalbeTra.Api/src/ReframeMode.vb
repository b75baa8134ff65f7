' Five reframe modes numbered from 1; zero matches none.
Namespace DalbeTra.Api

    Public Enum ReframeMode
        Elevation = 1
        Plan = 2
        BestFit = 3
        FrontRightTop = 4
        Inside = 5
    End Enum

End Namespace
