''' <summary>
''' Fixed Long codes 0 to 12 for routing, filter, EQ, limiter, delay, mono and scaling settings.
''' </summary>
Public Enum eSendType As Long
    Input_Routing = 0
    Filter = 1
    Channel_AllEQ = 2
    Channel_SingleEQOnOffAndType = 3
    Input_AllEQ = 4
    Input_SingleEQOnOffAndType = 5
    Limiter = 6
    Delay = 7
    DelayBypass = 8
    LinkFc = 9
    Mono = 10
    Scaling = 11
    Input = 12
End Enum
