''' <summary>
''' Lists five navigator style choices numbered 0 to 4, including Hide.
''' </summary>
Public Enum NavigatorStyleOption
    SmallBelow = 0
    SmallTop = 1
    SmallRight = 2
    ButtonsBelow = 3
    Hide = 4
End Enum
