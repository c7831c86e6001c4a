''' <summary>
''' The rules the jobs rest on: mod_01's conversions and calibration string, and Rs232's reads.
''' </summary>
Public Class ModulTests

    <Fact>
    Public Sub HexDigitsAreReadLowercaseOnly()
        ' Lowercase hex is read in base 16, and an empty string gives 0.
        Assert.Equal(31.0, conv_16("1f"))
        Assert.Equal(0.0, conv_16(""))
        Assert.Equal(26.0, CDbl(PrzeliczLitry("06303141")))
    End Sub

    <Fact>
    Public Sub MaxIsTheFirstTanksShareAndThrowsForTwoEmptyTanks()
        ' 200 × 30 / (30 + 70) = 60.
        Assert.Equal(60, PrzeliczMAX(30, 70, 200))
        ' Two empty tanks leave no share to divide, so the call must throw.
        Assert.ThrowsAny(Of Exception)(Function() PrzeliczMAX(0, 0, 200))
    End Sub

    <Fact>
    Public Sub MonotonicityRaisesAVolumeNotAboveThePreviousToOneMoreAndPads()
        ' The third volume, 100, is not above the previous 100, so it is raised to 101; each
        ' height and volume also gains its WYS_ or OBJ_ prefix.
        Dim wynik As String = SprawdzMonotonicznosc("$BEGIN!$H00000!$V00000!$NEXT!$H01000!$V00100!$NEXT!$H02000!$V00100!$NEXT!$H09999!$V00220!$REJESTR!$AB1!$END!", 4, "AB1")
        Assert.Equal("$BEGIN!WYS_$H00000!OBJ_$V00000!$NEXT!WYS_$H01000!OBJ_$V00100!$NEXT!WYS_$H02000!OBJ_$V00101!$NEXT!WYS_$H09999!OBJ_$V00220!$REJESTR!$AB1!$END!", wynik)
        ' A falling volume, 50 after 100, is also raised to 101.
        wynik = SprawdzMonotonicznosc("$BEGIN!$H00000!$V00000!$NEXT!$H01000!$V00100!$NEXT!$H02000!$V00050!$REJESTR!$AB1!$END!", 3, "AB1")
        Assert.EndsWith("WYS_$H02000!OBJ_$V00101!$REJESTR!$AB1!$END!", wynik)
    End Sub

    <Fact>
    Public Sub ReadGivesMinusOneForSilenceAndExactlyTheBytesThatCame()
        Sonda("0", "--test", "7f")
        Dim port As New Rs232
        port.Open(1, 115200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
        port.ClearInputBuffer()
        ' Fewer than three bytes arrive, so Read waits until its time is up and returns only what
        ' came.
        Dim ile As Integer = port.Read(3)
        Assert.InRange(ile, 1, 2)
        Assert.Equal(ile, port.InputStream.Length)
        Assert.Equal(CByte(&H7F), port.InputStream(0))
        port.Close()

        Sonda("0")
        port.Open(1, 115200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
        Assert.Equal(-1, port.Read(1))
        ' With no reply, Read returns -1 and leaves InputStream empty.
        Assert.Empty(port.InputStream)
        port.Close()
        ' Only COM1 is linked in the working directory, so opening COM2 throws.
        Assert.ThrowsAny(Of IO.IOException)(Sub() port.Open(2, 115200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096))
        Zatrzymaj()
    End Sub
End Class
