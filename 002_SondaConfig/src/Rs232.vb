Imports System.IO.Ports

''' <summary>
''' Serial port used by the calibration and test forms: port n is "COM" &amp; n. Read waits a short
''' time for the bytes asked for and keeps exactly the bytes that came in InputStream.
''' </summary>
Public Class Rs232
    Private oPort As SerialPort
    Private mBufor() As Byte = New Byte() {}
    Private Const CzasOdczytu As Integer = 300   'ms that Read waits at most

    Public Enum DataParity
        Parity_None = Parity.None
        Pariti_Odd = Parity.Odd
        Parity_Even = Parity.Even
        Parity_Mark = Parity.Mark
    End Enum

    Public Enum DataStopBit
        StopBit_1 = StopBits.One
        StopBit_2 = StopBits.Two
    End Enum

    ''' <summary>
    ''' Throws when the port cannot be opened.
    ''' </summary>
    Public Sub Open(ByVal Port As Integer, ByVal BaudRate As Integer, ByVal DataBit As Integer, ByVal Parzystosc As DataParity, ByVal StopBit As DataStopBit, ByVal BufferSize As Integer)
        oPort = New SerialPort("COM" & Port, BaudRate, CType(Parzystosc, Parity), DataBit, CType(StopBit, StopBits))
        oPort.ReadBufferSize = BufferSize
        oPort.Open()
    End Sub

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return Not oPort Is Nothing AndAlso oPort.IsOpen
        End Get
    End Property

    Public Sub Close()
        If IsOpen Then oPort.Close()
    End Sub

    Public Sub Write(ByVal Bajty() As Byte)
        oPort.Write(Bajty, 0, Bajty.Length)
    End Sub

    ''' <summary>
    ''' Waits up to CzasOdczytu ms for Bytes2Read bytes and returns how many came, or -1 when none
    ''' came.
    ''' </summary>
    Public Function Read(ByVal Bytes2Read As Integer) As Integer
        Dim bufor(Bytes2Read - 1) As Byte
        Dim ile As Integer = 0
        Dim koniec As DateTime = DateTime.Now.AddMilliseconds(CzasOdczytu)
        Do While ile < Bytes2Read And DateTime.Now < koniec
            If oPort.BytesToRead > 0 Then
                ile += oPort.Read(bufor, ile, Bytes2Read - ile)
            Else
                Threading.Thread.Sleep(5)
            End If
        Loop
        ReDim Preserve bufor(ile - 1)
        mBufor = bufor
        If ile = 0 Then Return -1
        Return ile
    End Function

    ''' <summary>
    ''' The bytes of the last Read, exactly as many as it returned.
    ''' </summary>
    Public ReadOnly Property InputStream() As Byte()
        Get
            Return mBufor
        End Get
    End Property

    Public Sub ClearInputBuffer()
        If IsOpen Then oPort.DiscardInBuffer()
    End Sub
End Class
