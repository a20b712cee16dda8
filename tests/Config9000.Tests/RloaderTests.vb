' The R-sensor loader: frmOXY (R1) and frmTOX (R2, R3) as frmMain joins them, and the byte layout
' of the records they unpack from and pack into LABuf.
Public Class RloaderTests

    ' A record image: varied bytes below spread, then the record size and the 16-bit byte sum of
    ' everything before the sum, little-endian; the rest of the 1024 bytes is 0. Bytes below 61
    ' keep floats, dates and names displayable.
    Private Shared Function RecordImage(ByVal size As Integer, ByVal spread As Integer) As Byte()
        Dim b(1023) As Byte, sum As Integer = 0
        For i As Integer = 0 To size - 5
            b(i) = CByte((i * 37 + 11) Mod spread)
        Next
        b(size - 4) = CByte(size And &HFF) : b(size - 3) = CByte(size >> 8)
        For i As Integer = 0 To size - 3
            sum += b(i)
        Next
        b(size - 2) = CByte(sum And &HFF) : b(size - 1) = CByte((sum >> 8) And &HFF)
        Return b
    End Function

    Private Shared Sub LoadImage(ByVal img() As Byte)
        ReDim LABuf(2047)
        Array.Copy(img, LABuf, img.Length)
    End Sub

    <Fact>
    Public Sub OxyUnpackPackGivesTheSameImage()
        Dim img = RecordImage(276, 251)
        Using f As New frmOXY("R1")
            f.initRedimOX(f.m_oxygen)
            LoadImage(img)
            f.LARsetOxy()
            f.LAWsetOxy()
        End Using
        Assert.Equal(276, LABuf_p)
        Assert.Equal(img, LABuf.Take(1024).ToArray())
    End Sub

    ' The TOX record's bytes add up past 65535: the stored sum keeps the low 16 bits.
    <Fact>
    Public Sub ToxUnpackPackGivesTheSameImage()
        Dim img = RecordImage(804, 251)
        Using f As New frmTOX("R3")
            f.initRedimTOX(f.m_toxic)
            LoadImage(img)
            f.LARsetTox()
            f.LAWsetTox()
        End Using
        Assert.Equal(804, LABuf_p)
        Assert.Equal(img, LABuf.Take(1024).ToArray())
    End Sub

    ' binDate shows a date as two decimal digits a byte; disp2Buf reads the text back the same way.
    <Fact>
    Public Sub DateTextRoundTripsThroughTheForm()
        Using f As New frmOXY("R1")
            f.initRedimOX(f.m_oxygen)
            LoadImage(RecordImage(276, 61))
            f.LARsetOxy()
            f.m_oxygen.st_span.st_span_date.uc_adj_date = New Byte() {24, 3, 15, 10, 30, 0}
            f.Buff2DispR1(False)
            Assert.Equal("240315103000", f.txtR1uc_adj_dateSpan.Text)
            f.txtR1uc_adj_dateSpan.Text = "991231235959"
            f.disp2BufR1()
            Assert.Equal(New Byte() {99, 12, 31, 23, 59, 59}, f.m_oxygen.st_span.st_span_date.uc_adj_date)
        End Using
    End Sub

    ' A name longer than its 10-byte field is cut to the field, so every later field keeps its place.
    <Fact>
    Public Sub TextLongerThanItsFieldIsCut()
        Dim before() As Byte
        Using f As New frmOXY("R1")
            f.initRedimOX(f.m_oxygen)
            LoadImage(RecordImage(276, 61))
            f.LARsetOxy()
            f.Buff2DispR1(False)
            f.disp2BufR1()
            f.LAWsetOxy()
            before = LABuf.Take(272).ToArray()
            f.txtR1nc_name.Text = "OXYGEN-SENSOR"
            f.disp2BufR1()
            f.LAWsetOxy()
        End Using
        Assert.Equal(276, LABuf_p)
        Assert.Equal("OXYGEN-SEN", Text.Encoding.ASCII.GetString(LABuf, 7, 10))
        Assert.Equal(before.Skip(17), LABuf.Skip(17).Take(255))
    End Sub

End Class
