''' <summary>
''' Declares shared types: a tag record, user levels numbered 0 to 3, and zero-based column
''' positions ending in a Count member.
''' </summary>
Friend Structure stTag
    Public id As Long
    Public valid As Boolean
    Public num As Integer
End Structure
Public Enum UserLevel
    NA = 0
    Normal = 1
    Seizo = 2
    SuperUser = 3
End Enum
Friend Enum ColNumber As Integer
    Icon = 0
    SelectF
    GasName
    Formula
    Factor
    MolecularWeight
    ShortName
    ppb1stAlarm
    ppb2ndAlarm
    ppbStel
    ppbTwa
    ppbAlarmType
    ppm1stAlarm
    ppm2ndAlarm
    ppmStel
    ppmTwa
    ppmAlarmType
    Upload
    ''' <summary>
    ''' Count takes the value 18, one past Upload at 17, so it equals the number of columns listed
    ''' before it.
    ''' </summary>
    Count
End Enum
