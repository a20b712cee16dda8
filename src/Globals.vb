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
    Manager = Seizo
    Mente = SuperUser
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
    ''' Not a column; values run on from Icon = 0, so Count is the column total, 18.
    ''' </summary>
    Count
    Status1 = Icon
    GasName2 = GasName
    Formula3 = Formula
    Factor6 = Factor
    Molecular5 = MolecularWeight
    ShortName8 = ShortName
    ppbAlarm1_9 = ppb1stAlarm
    ppbAlarm2_10 = ppb2ndAlarm
    ppbStel_11 = ppbStel
    ppbTwa_12 = ppbTwa
    ppbAlarmtype_13 = ppbAlarmType
    ppmAlarm1_14 = ppm1stAlarm
    ppmAlarm2_15 = ppm2ndAlarm
    ppmStel_16 = ppmStel
    ppmTwa_17 = ppmTwa
    ppmAlarmtype_18 = ppmAlarmType
    upload18 = Upload
End Enum
