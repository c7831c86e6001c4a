' Helper routines for a fuel-probe configuration tool. Module-level fields hold the probe query
' strings and flags shared with the rest of the program. PrzeliczLitry decodes two ASCII-hex digit
' codes from a probe reply and passes them to conv_16 to get a number. PrzeliczMAX scales a
' reading into a drawing range. SprawdzMonotonicznosc parses a tagged calibration string, makes
' the volumes rise strictly, and rebuilds the tagged text. WriteToFile then appends that text to a
' timestamped file next to the executable.
Imports System.IO
Module mod_01

    Public Pytanie_Kalibracja As String
    ''' <summary>
    ''' The query character sits between the ASCII STX (0x02) and ETX (0x03) control characters.
    ''' </summary>
    Public Pytanie_Litry As String = Chr(&H2) + "?" + Chr(&H3)
    Public Pytanie_Milimetry As String = "#?!"
    Public Pytanie_Czyszczenie As String = "$CLEAR!"
    Public bTESTOWANIE As Boolean = False
    Public NrRejestracji As String = "SamDEMO"  'Nr rejestracyjny samochodu
    Public fKalibracja As Boolean = False  'True jesli jest Kalibracja
    Public IloscPomiarow As Integer = 1    'Liczba Pomiarow czujnikow
    Public TestPracy As Integer
    Public FullBak As Double = 0
    Public PrzelicznikBaku As Double = 0
    ''' <summary>
    ''' In VB the upper bound is inclusive, so this array has four elements, indices 0 to 3.
    ''' </summary>
    Public mComs(3) As Boolean

    ''' <summary>
    ''' Parses a hex string whose letters are lowercase a–f and returns the value as a boxed Double.
    ''' An empty string gives 0.
    ''' </summary>
    Public Function conv_16(ByVal Wartosc As String) As Object
        Dim intLength As Integer = Wartosc.Length
        Dim tempstring As String
        Dim intcurrent As Integer
        Dim chararray() As Char
        Dim dblresult As Double = 0.0
        Dim tempVal As Integer = 0
        chararray = Wartosc.ToCharArray
        ' After reversing, each character's index equals its power of 16. For example, "1f"
        ' becomes "f1", giving 15*1 + 1*16 = 31.
        Array.Reverse(chararray)
        tempstring = New String(chararray, 0, chararray.Length)
        For intcurrent = 0 To intLength - 1
            Select Case tempstring.Substring(intcurrent, 1)
                Case "0"
                    tempVal = 0
                Case "1"
                    tempVal = 1
                Case "2"
                    tempVal = 2
                Case "3"
                    tempVal = 3
                Case "4"
                    tempVal = 4
                Case "5"
                    tempVal = 5
                Case "6"
                    tempVal = 6
                Case "7"
                    tempVal = 7
                Case "8"
                    tempVal = 8
                Case "9"
                    tempVal = 9
                Case "a"
                    tempVal = 10
                Case "b"
                    tempVal = 11
                Case "c"
                    tempVal = 12
                Case "d"
                    tempVal = 13
                Case "e"
                    tempVal = 14
                Case "f"
                    tempVal = 15
            End Select
            dblresult += tempVal * System.Math.Pow(16, intcurrent)
        Next
        Return dblresult
    End Function

    ''' <summary>
    ''' Builds ilosc height/volume pairs from the calibration string. Returns the rebuilt tagged
    ''' string with volumes made strictly increasing and the given registration appended.
    ''' </summary>
    Public Function SprawdzMonotonicznosc(ByVal sKalibracja As String, ByVal ilosc As Integer, ByVal Samochod As String) As Object

        Dim MonoPojemnosc(ilosc) As Integer
        Dim MonoStrWysokosc(ilosc) As String
        ' Matches "REJESTR!$<word characters>!" so the registration block is dropped before the
        ' records are split.
        Dim re As New System.Text.RegularExpressions.Regex("((REJESTR)([!][$])([\w]+[!]))")
        Dim iNowa As Integer
        Dim iPoprzednia As Integer
        Dim retstring As String
        Dim sPojemnosc As String
        Dim sWysokosc As String
        Dim sToAdd As String

        retstring = sKalibracja.Replace("$BEGIN!", "")
        retstring = retstring.Replace("$END!", "")
        retstring = retstring.Replace("$NEXT!", "")
        ' This must run before the "!" and "$" removals below, because the pattern depends on
        ' those separators. The "$" left in front of REJESTR is removed by the last Replace.
        retstring = re.Replace(retstring, "")
        retstring = retstring.Replace("!", "")
        retstring = retstring.Replace("$", "")

        For i As Integer = 0 To ilosc - 1
            ' Each record is now exactly 12 characters: 6 for the height, then 6 for the volume.
            ' For example, "H00120V00450" gives height "00120" and volume "00450". If ilosc is
            ' larger than the number of records, Substring throws.
            sWysokosc = retstring.Substring(0, 6)
            sPojemnosc = retstring.Substring(6, 6)
            retstring = retstring.Substring(12, retstring.Length - 12)
            sWysokosc = sWysokosc.Replace("H", "")
            sPojemnosc = sPojemnosc.Replace("V", "")

            ' CInt throws if the volume field is not numeric after "V" is removed.
            iNowa = CInt(sPojemnosc)
            ' The first entry is never adjusted. A later one that is not above the previous is
            ' raised to one more than it, e.g. 100, 100 or 100, 50 becomes 100, 101. The corrected
            ' value becomes the next comparison base.
            If (iNowa <= iPoprzednia) And (i > 0) Then
                iNowa = iPoprzednia + 1
            End If
            iPoprzednia = iNowa

            MonoPojemnosc(i) = iNowa   'Do Kalibracji
            MonoStrWysokosc(i) = sWysokosc 'Do Kalibracji
        Next


        sToAdd = "$BEGIN!"
        For i As Integer = 0 To ilosc - 1
            sPojemnosc = MonoPojemnosc(i).ToString
            ' Left-pads the volume to five digits. For example, 45 has length 2, which selects
            ' case 1 and gives "00045". Values with five or more digits stay unchanged.
            Select Case sPojemnosc.Length - 1
                Case 0
                    sPojemnosc = "0000" + sPojemnosc
                Case 1
                    sPojemnosc = "000" + sPojemnosc
                Case 2
                    sPojemnosc = "00" + sPojemnosc
                Case 3
                    sPojemnosc = "0" + sPojemnosc
            End Select
            sToAdd += ("WYS_$H") + MonoStrWysokosc(i) + "!"
            sToAdd += ("OBJ_$V") + (sPojemnosc) + "!"
            ' "$NEXT!" goes only between records, not after the last one.
            If i < ilosc - 1 Then
                sToAdd += "$NEXT!"
            End If
        Next

        sToAdd += "$REJESTR!"
        sToAdd += "$" + Samochod + "!"
        sToAdd += "$END!"

        Return sToAdd

    End Function

    Public Sub WriteToFile(ByVal Kalibracja As String, ByVal Rejestracja As String)

        Dim sw As StreamWriter
        Dim PathProgramu As String
        Dim NazwaPliku As String

        Try
            ' Date and time fields are not zero-padded, so a month of 3 is written as "3".
            NazwaPliku = DateTime.Now.Year & "-" & DateTime.Now.Month & "-" & DateTime.Now.Day & "_" & DateTime.Now.Hour & "-" & DateTime.Now.Minute & "-" & DateTime.Now.Second
            PathProgramu = Application.StartupPath
            NazwaPliku = PathProgramu + "\" + NazwaPliku + "_" + Rejestracja + ".svksc"
            ' The file opens in append mode, so a second save with the same second and
            ' registration adds to the existing file.
            sw = New StreamWriter(NazwaPliku, True)
            sw.WriteLine(Kalibracja)
            sw.Flush()
            sw.Close()
        Catch e As System.Exception
            MsgBox("Nie można zapisać pliku." & vbCrLf & e.Message, MsgBoxStyle.Exclamation, "Sonda config")
        End Try

    End Sub

    Public Function Wersja() As Object
        Dim NazwaProgramu As String

        ' ProductVersion must be at least seven characters long, or Substring throws.
        NazwaProgramu = "SV Sonda config ver. " + Application.ProductVersion.Substring(0, 7)
        Return NazwaProgramu

    End Function

    Public Function PrzeliczMAX(ByVal iBB As Int16, ByVal iB2 As Integer, ByVal MAX As Integer) As Object
        'Przelicznik do rysowania flagi i cylindra
        Dim iMa As Integer
        ' Gives iBB's share of the sum, scaled to MAX. For example, iBB 30, iB2 10 and MAX 200
        ' give 0.75*200 = 150. If both inputs are 0, the ratio is NaN and CInt throws.
        iMa = CInt((iBB / (iBB + iB2)) * MAX)
        Return iMa

    End Function

    Public Function PrzeliczLitry(ByVal sWskazaniaSondy As String) As Object

        Dim sBB As String
        Dim sB2 As String
        Dim sBrakujacyWspolczynnik As String
        Dim PelnyWspolczynnik As String

        ' Characters 4–7 of the reply hold two pairs of ASCII codes for hex digits. Codes 30–39
        ' map to 0–9 and 41–46 map to a–f. For example, "31" and "46" become "1f".
        sBB = sWskazaniaSondy.Substring(4, 2)
        sB2 = sWskazaniaSondy.Substring(6, 2)
        Select Case sBB
            Case "30"
                sBB = "0"
            Case "31"
                sBB = "1"
            Case "32"
                sBB = "2"
            Case "33"
                sBB = "3"
            Case "34"
                sBB = "4"
            Case "35"
                sBB = "5"
            Case "36"
                sBB = "6"
            Case "37"
                sBB = "7"
            Case "38"
                sBB = "8"
            Case "39"
                sBB = "9"
            Case "41"
                sBB = "a"
            Case "42"
                sBB = "b"
            Case "43"
                sBB = "c"
            Case "44"
                sBB = "d"
            Case "45"
                sBB = "e"
            Case "46"
                sBB = "f"
        End Select
        Select Case sB2
            Case "30"
                sB2 = "0"
            Case "31"
                sB2 = "1"
            Case "32"
                sB2 = "2"
            Case "33"
                sB2 = "3"
            Case "34"
                sB2 = "4"
            Case "35"
                sB2 = "5"
            Case "36"
                sB2 = "6"
            Case "37"
                sB2 = "7"
            Case "38"
                sB2 = "8"
            Case "39"
                sB2 = "9"
            Case "41"
                sB2 = "a"
            Case "42"
                sB2 = "b"
            Case "43"
                sB2 = "c"
            Case "44"
                sB2 = "d"
            Case "45"
                sB2 = "e"
            Case "46"
                sB2 = "f"
        End Select

        sBrakujacyWspolczynnik = sBB + sB2
        ' conv_16 returns a Double, which is stored here as text. So "1f" is returned as "31".
        PelnyWspolczynnik = conv_16(sBrakujacyWspolczynnik)
        Return PelnyWspolczynnik

    End Function


End Module
