Option Explicit On

''' <summary>The values that the switch panels and mode combo boxes hold.</summary>
Public Class GlobalSharedEnums

    Public Enum SWITCH_ON_OFF
        SWITCH_OFF = 0
    End Enum

    Public Enum SWITCH_OFF_ON
        SWITCH_OFF = 0
        SWITCH_ON = 1
    End Enum

    Public Enum METER_MODE
        TACH_SPEED = 0
    End Enum

    Public Enum KEYBOARD_LOCK
        KEYBOARD_LOCKED = 1
    End Enum

End Class
