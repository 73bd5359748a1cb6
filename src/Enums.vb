''' <summary>
''' Option sets for mouse state, border and fill styles, compound border patterns and flat or 3D
''' look.
''' </summary>
Public Enum BMode
    ''' <summary>
    ''' Every member starts at 1, so an unassigned variable's default 0 matches no member.
    ''' </summary>
    Normal = 1
    MouseMove = 2
    Clicked = 3
End Enum
Public Enum BrdType
    Simple = 1
    HatchBrush = 2
    Gradiant = 3
End Enum
Public Enum FillType
    Simple = 1
    HatchBrush = 2
    Gradiant = 3
End Enum

Public Enum BrdCompoundArray
    Simple = 1
    TwoSimple = 2
    TwoDoubly = 3
    FourSimple = 4
End Enum

Public Enum BType
    Flat = 1
    ThreeD = 2

End Enum
