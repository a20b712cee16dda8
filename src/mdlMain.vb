Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Program-wide state, control characters and the helpers shared by the forms.
''' </summary>
Public Module mdlMain

#Region "Control characters"
    Public Const ACK As String = ChrW(6)
    Public Const NAK As String = ChrW(21)
    Public Const ETX As String = ChrW(3)
    Public Const EOT As String = ChrW(4)
    Public Const ETB As String = ChrW(23)
#End Region

#Region "Forms and infrastructure"
    Public g_MainForm As frmMain
    Public g_ConfigForm As frmConfig
    Public g_PIDForm As frmPID
    Public g_AppLog As General.AppLog
    Public g_ClsAppMessage As General.AppMessage
    Public g_ApplicationStartupPath As String = ""
    Public curCul As String = ""
#End Region

#Region "Switches and access level"
    Public g_dev As Boolean
    Public g_debug As Boolean
    Public g_oem As Boolean
    Public g_log As Boolean
    Public g_PasswordType As enumPasswordTypes = enumPasswordTypes.enumUser
    Public nUserLevel As UserLevel = UserLevel.NA
    ''' <summary>
    ''' Login passwords, indexed by enumPasswordTypes (User to Factory); kept in Config9000.ini.
    ''' </summary>
    Public g_Password(4) As String
    ''' <summary>
    ''' Key of the PID list files' encryption (not a login password).
    ''' </summary>
    Public Const cryptPassword As String = "Config9000PIDlist"
#End Region

#Region "Serial port and connection state"
    Public g_PortName As String = ""
    Public g_BaudRate As Integer
    Public g_DataBits As Integer
    Public g_Parity As String
    Public g_StopBits As String
    Public g_Handshake As String
    Public g_EnableComCheck As Boolean
    Public g_last_recieved As Date
    Public g_button As Boolean
#End Region

#Region "Run state and results"
    Public g_Suspend As Boolean
    Public g_Cancel As Boolean
    Public g_ReadAll As Boolean
    Public g_Fails As String = ""
    Public g_FailsCmd As String = ""
    Public g_import As Boolean
    Public g_Suffix As String = ""
    Public g_FactorySave As Boolean
    Public g_AlarmSave As Boolean
    ''' <summary>
    ''' R-sensor memory image: LAR fills it without resizing, so it starts at 2048 bytes.
    ''' </summary>
    Public LABuf(2047) As Byte
    Public LABuf_p As Integer
#End Region

#Region "Settings file"
    Private Const IniName As String = "\Config9000.ini"
    Private ReadOnly PasswordKeys() As String = {"User", "Maintenance", "GasSelect", "Tecnical", "Factory"}

    ''' <summary>
    ''' Reads Config9000.ini in the working folder. 0 = read; -1 = the file is missing.
    ''' </summary>
    Public Function ReadIniFile() As Integer
        Dim fname As String = g_ApplicationStartupPath & IniName
        If File.Exists(fname) = False Then Return -1
        Dim ini As New General.IniFile
        For i As Integer = 0 To PasswordKeys.Length - 1
            g_Password(i) = ini.ReadValueFromIniFile("Password", PasswordKeys(i), "", fname)
        Next
        g_Suffix = ini.ReadValueFromIniFile("Setting", "Suffix", "", fname)
        Return 0
    End Function

    Public Sub WriteIniFile()
        Dim fname As String = g_ApplicationStartupPath & IniName
        Dim ini As New General.IniFile
        For i As Integer = 0 To PasswordKeys.Length - 1
            ini.WriteValueToIniFile("Password", PasswordKeys(i), g_Password(i), fname)
        Next
        ini.WriteValueToIniFile("Setting", "Suffix", g_Suffix, fname)
    End Sub
#End Region

#Region "Numbers and text"
    ''' <summary>
    ''' An integer count of 10^-point units to its value: ("209",1) gives 20.9. Text that is not a
    ''' number ("********") gives -1.
    ''' </summary>
    Public Function Str2Single(ByVal s As String, ByVal point As Integer) As Single
        Dim d As Double
        If Double.TryParse(Trim(s), NumberStyles.Integer, CultureInfo.InvariantCulture, d) = False Then Return -1
        Return CSng(d / 10 ^ point)
    End Function

    ''' <summary>
    ''' The inverse of Str2Single: (20.9,1) gives "209".
    ''' </summary>
    Public Function Single2Str(ByVal v As Single, ByVal point As Integer) As String
        Return CLng(Math.Round(CDbl(CDec(v)) * 10 ^ point)).ToString()
    End Function

    ''' <summary>
    ''' v with point decimals, in the current culture, then the unit (trimmed) when one is given.
    ''' </summary>
    Public Function GasValue(ByVal v As Single, ByVal point As Integer, Optional ByVal unit As String = "") As String
        Dim fmt As String = "0"
        If point > 0 Then fmt &= "." & New String("0"c, point)
        Return Format(v, fmt) & Trim(unit)
    End Function

    ''' <summary>
    ''' Points outside 0 to 4 fall back to whole numbers.
    ''' </summary>
    Public Function GasValueAtFormat(ByVal GasData As Single, ByVal Points As Integer) As String
        Select Case Points
            Case 0
                GasValueAtFormat = Format(GasData, "#0")
            Case 1
                GasValueAtFormat = Format(GasData, "#0.0")
            Case 2
                GasValueAtFormat = Format(GasData, "#0.00")
            Case 3
                GasValueAtFormat = Format(GasData, "#0.000")
            Case 4
                GasValueAtFormat = Format(GasData, "#0.0000")
            Case Else
                GasValueAtFormat = Format(GasData, "#0")
        End Select
    End Function

    ''' <summary>
    ''' 8 hex digits of a big-endian IEEE-754 single: "447A0000" gives 1000.
    ''' </summary>
    Public Function Hex2Single(ByVal hex As String) As Single
        Dim b() As Byte = BitConverter.GetBytes(Convert.ToUInt32(hex, 16))
        Return BitConverter.ToSingle(b, 0)
    End Function

    ''' <summary>
    ''' 0 for NaN, infinity or a value outside the Single range.
    ''' </summary>
    Public Function ValidFloat(ByVal v As Double) As Single
        If Double.IsNaN(v) OrElse Double.IsInfinity(v) OrElse Math.Abs(v) > Single.MaxValue Then Return 0
        Return CSng(v)
    End Function

    ''' <summary>
    ''' A number written with "." or "," as its decimal point; 0 when it is not a number.
    ''' </summary>
    Public Function CSngComma(ByVal s As String) As Single
        Dim d As Double
        If s Is Nothing Then Return 0
        If Double.TryParse(s.Trim().Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, d) = False Then Return 0
        Return CSng(d)
    End Function

    ''' <summary>
    ''' Splits one CSV line. Quoted fields may hold commas, and "" inside quotes is one quote.
    ''' </summary>
    Public Function SplitCsv(ByVal line As String) As String()
        Dim fields As New List(Of String)
        Dim sb As New System.Text.StringBuilder
        Dim quoted As Boolean = False
        Dim i As Integer = 0
        Do While i < line.Length
            Dim c As Char = line(i)
            If quoted Then
                If c = """"c Then
                    If i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                        sb.Append(c)
                        i += 1
                    Else
                        quoted = False
                    End If
                Else
                    sb.Append(c)
                End If
            ElseIf c = """"c Then
                quoted = True
            ElseIf c = ","c Then
                fields.Add(sb.ToString())
                sb.Length = 0
            Else
                sb.Append(c)
            End If
            i += 1
        Loop
        fields.Add(sb.ToString())
        Return fields.ToArray()
    End Function

    Public Function IsAlphabet(ByVal c As Char) As Boolean
        Return (c >= "A"c And c <= "Z"c) Or (c >= "a"c And c <= "z"c)
    End Function

    ''' <summary>
    ''' The index of the first character above 127, or -1.
    ''' </summary>
    Public Function InNonAsciiChar(ByVal s As String) As Integer
        For i As Integer = 0 To Len(s) - 1
            If AscW(s(i)) > 127 Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Whether a key is a character the instrument can hold. A lower-case letter becomes upper
    ''' case unless allowLower; a space passes only with allowSpace; Backspace always passes.
    ''' </summary>
    Public Function CheckE2Chr(ByRef keyAscii As Integer, ByVal allowLower As Boolean, ByVal allowSpace As Boolean) As Boolean
        If keyAscii = 8 Then Return True
        If keyAscii = 32 Then Return allowSpace
        If keyAscii < 33 Or keyAscii > 126 Then Return False
        If allowLower = False AndAlso keyAscii >= 97 AndAlso keyAscii <= 122 Then keyAscii -= 32
        Return True
    End Function

    Public Function getDecimalPoint() As String
        Return CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
    End Function

    ''' <summary>
    ''' Two decimal digits a byte: {24,3,15,10,30,0} gives "240315103000".
    ''' </summary>
    Public Function binDate(ByVal d() As Byte) As String
        If d Is Nothing Then Return ""
        Dim s As String = ""
        For Each b As Byte In d
            s &= b.ToString("00")
        Next
        Return s
    End Function

    ''' <summary>
    ''' Snaps v to the nearest multiple of the display step digit.
    ''' </summary>
    Public Function CreateDenstSend(ByVal v As Single, ByVal digit As Single) As Single
        If digit <= 0 Then Return v
        Return CSng(Math.Round(CDec(v) / CDec(digit)) * CDec(digit))
    End Function

    ''' <summary>
    ''' A value in unit to ppm. ratio is the gas's ppm at 100 %LEL. A negative result means it
    ''' cannot be converted.
    ''' </summary>
    Public Function ppmVal(ByVal v As Single, ByVal unit As String, ByVal ratio As UInt32) As Single
        Select Case Trim(unit).ToUpper()
            Case "%LEL"
                If ratio = 0 Then Return -1
                Return v * ratio / 100
            Case "VOL%", "%VOL", "%"
                Return v * 10000
            Case "PPM"
                Return v
            Case "PPB"
                Return v / 1000
        End Select
        Return -1
    End Function

    Public Function ppm2unitVal(ByVal ppm As Single, ByVal unit As String, ByVal ratio As UInt32) As Single
        Select Case Trim(unit).ToUpper()
            Case "%LEL"
                If ratio = 0 Then Return -1
                Return ppm * 100 / ratio
            Case "VOL%", "%VOL", "%"
                Return ppm / 10000
            Case "PPM"
                Return ppm
            Case "PPB"
                Return ppm * 1000
        End Select
        Return -1
    End Function

    Public Function SensorTypeStr(ByVal t As cls9000.SensorType) As String
        If [Enum].IsDefined(GetType(cls9000.SensorType), t) = False Then Return CInt(t).ToString()
        If t = cls9000.SensorType.Rsensor Then Return "R"
        Return t.ToString()
    End Function

    ''' <summary>
    ''' Fills %1, %2 and %3 of a message text.
    ''' </summary>
    Public Function FormatMessage(ByVal fmt As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String) As String
        Return fmt.Replace("%1", p1).Replace("%2", p2).Replace("%3", p3)
    End Function

    ''' <summary>
    ''' A name that can stand in a file name: characters a file name cannot hold become "_".
    ''' </summary>
    Public Function ValideName(ByVal name As String) As String
        Dim s As String = Trim(name)
        For Each c As Char In "\/:*?""<>|"
            s = s.Replace(c, "_"c)
        Next
        Return s
    End Function
#End Region

#Region "PID list files"
    ''' <summary>
    ''' Key and IV (sizes in bits) derived from the password with a fixed salt, so the same
    ''' password always opens the same files.
    ''' </summary>
    Public Sub GenerateKeyFromPassword(ByVal password As String, ByVal keySize As Integer, ByRef key As Byte(), ByVal blockSize As Integer, ByRef iv As Byte())
        Dim salt As Byte() = System.Text.Encoding.ASCII.GetBytes("PIDlist9000")
        Dim deriveBytes As New Rfc2898DeriveBytes(password, salt, 1000)
        key = deriveBytes.GetBytes(keySize \ 8)
        iv = deriveBytes.GetBytes(blockSize \ 8)
    End Sub

    ''' <summary>
    ''' Whether two PID list CSV files hold the same lines, numbers compared by value.
    ''' </summary>
    Public Function CompareData(ByVal path1 As String, ByVal path2 As String) As Boolean
        Dim l1() As String = File.ReadAllLines(path1, System.Text.Encoding.Default)
        Dim l2() As String = File.ReadAllLines(path2, System.Text.Encoding.Default)
        If l1.Length <> l2.Length Then Return False
        For i As Integer = 0 To l1.Length - 1
            Dim f1() As String = SplitCsv(l1(i))
            Dim f2() As String = SplitCsv(l2(i))
            If f1.Length <> f2.Length Then Return False
            For j As Integer = 0 To f1.Length - 1
                Dim a As String = Trim(f1(j))
                Dim b As String = Trim(f2(j))
                If a = b Then Continue For
                If (a = "" OrElse IsNumeric(a)) AndAlso (b = "" OrElse IsNumeric(b)) Then
                    If Math.Abs(CSngComma(a) - CSngComma(b)) < 0.0005 Then Continue For
                End If
                Return False
            Next
        Next
        Return True
    End Function
#End Region

End Module

Public Enum enumPasswordTypes
    enumUser = 0
    enumMaintenance = 1
    enumGasSelect = 2
    enumTecnical = 3
    enumFactory = 4
End Enum

''' <summary>
''' A7 alarm pattern codes: Peak = H-HH, STEL = L-LL, TWA = L-H.
''' </summary>
Public Enum enumPeriod As Byte
    Peak = 0
    STEL = 1
    TWA = 2
End Enum

Public Enum EVItem
    H_HH = 0
    L_LL = 1
    L_H = 2
End Enum

Public Enum TypeDefault As Byte
    ISO = 0
    IEC = 1
    STN = 2
End Enum
