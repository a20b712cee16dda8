' Builds a comma-separated reply string for a read command from the data held in the class's
' arrays, choosing the layout by the command text. Each case starts the reply with the command
' itself and an index, then appends fields as fixed-width hex or padded text. Unrecognised
' commands return an empty string.
Option Explicit On
Imports System.Text.Encoding

Partial Public Class cls9000
    Public Function setDummyData(ByVal cmd As String, Optional ByVal Idx As Integer = -1, Optional ByVal Idx2 As Long = -1) As String
        Dim idx3 As Integer
        ' An exception partway through is swallowed by the Catch, so the caller gets whatever text
        ' had been built up to that point.
        setDummyData = ""
        Try
            Select Case cmd
                Case "L9,R,"
                    ' Idx is written in decimal and Idx2 as four hex digits, e.g. Idx 2 and Idx2
                    ' 26 give "L9,R,2,001A,".
                    setDummyData = cmd & Idx.ToString & "," & Idx2.ToString("X4") & ","
                    With cmdL9(Idx).R
                        setDummyData &= .List(Idx2).GasName3
                        setDummyData &= "," & .List(Idx2).GasName
                        ' These four bare commas, plus the comma before ratioISO, leave four empty
                        ' fields between the gas name and the first ratio.
                        setDummyData &= ","
                        setDummyData &= ","
                        setDummyData &= ","
                        setDummyData &= ","
                        ' The three ratios are written as eight hex digits each, and the flag as
                        ' two.
                        setDummyData &= "," & .List(Idx2).ratioISO.ToString("X8")
                        setDummyData &= "," & .List(Idx2).ratioIEC.ToString("X8")
                        setDummyData &= "," & .List(Idx2).ratioSTN.ToString("X8")
                        setDummyData &= "," & .List(Idx2).BaseGasFlag.ToString("X2")
                    End With
                Case "S4,R,"
                    ' The index is two hex digits, e.g. 10 becomes "0A".
                    setDummyData = cmd & Idx.ToString("X2") & ","
                    With m_S4(Idx).R
                        setDummyData &= .DoubleCal
                        ' The range text and its value are joined with no separator between them.
                        setDummyData &= "," & .HiLower.RangeStr & .HiLower.Data
                        setDummyData &= "," & .HiUpper.RangeStr & .HiUpper.Data
                        setDummyData &= "," & .LoLower.RangeStr & .LoLower.Data
                        setDummyData &= "," & .LoUpper.RangeStr & .LoUpper.Data
                    End With
                Case "B9,R,"
                    setDummyData = cmd & Idx.ToString("X2") & ","
                    With m_B9(Idx).R
                        setDummyData &= .Lower.RangeStr & .Lower.Data
                        setDummyData &= "," & .Upper.RangeStr & .Upper.Data
                    End With
                Case "IG,R,"
                    ' Here the index is unpadded hex with no trailing comma, because each of the
                    ' six values adds its own leading comma.
                    setDummyData = cmd & Idx.ToString("X")
                    For idx3 = 0 To 5
                        setDummyData &= "," & m_IG(Idx, idx3)
                    Next
                Case "GJ,R,"
                    setDummyData = cmd
                    ' Each channel becomes one fixed-width record. Commas go only between records,
                    ' so there is none after the last one.
                    For idx3 = 0 To m_GJ.R.Ch.Length - 1
                        With m_GJ.R
                            setDummyData &= .Ch(idx3).GasName3.PadLeft(3)
                            setDummyData &= .Ch(idx3).GasName.PadLeft(10)

                            ' PadLeft only widens a value to 8 characters. Longer text is never
                            ' cut, which would shift the later columns.
                            setDummyData &= GasValue(.Ch(idx3).Hi.FullScale, .Ch(idx3).Hi.Point).PadLeft(8)
                            setDummyData &= GasValue(.Ch(idx3).Lo.FullScale, .Ch(idx3).Lo.Point).PadLeft(8)

                            setDummyData &= GasValue(.Ch(idx3).Hi.Digit, .Ch(idx3).Hi.Point).PadLeft(8)
                            setDummyData &= GasValue(.Ch(idx3).Lo.Digit, .Ch(idx3).Lo.Point).PadLeft(8)
                            setDummyData &= .Ch(idx3).Hi.Unit.PadRight(4)
                            setDummyData &= .Ch(idx3).Lo.Unit.PadRight(4)
                            setDummyData &= .Ch(idx3).DoubleRange
                            ' The sensor type is written as a two-digit number padded with zeros,
                            ' e.g. 3 becomes "03".
                            setDummyData &= CStr(CInt(.Ch(idx3).SensorType)).PadLeft(2, "0"c)
                            If idx3 < m_GJ.R.Ch.Length - 1 Then setDummyData &= ","
                        End With
                    Next
            End Select
        Catch ex As Exception
        End Try
    End Function
End Class
