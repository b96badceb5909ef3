' Part of the ADSLModem form. A timer handler polls a text file for alarm and status messages,
' updates the Liste grid, makes its rows blink and plays a sound. Two click handlers clear alarm
' flags. A helper turns a binary digit string into a Long, and VRingKaydet copies a block of
' DecVeri into zero-padded Dosyaveri slots. Limnigrafkur turns the form's setup fields and the
' current time into single bytes and sends them one by one through Gonder. The tick handler and
' AlarmSus_Click share the Yalarm, Halarm and AlarmFlash fields.
Imports Microsoft.VisualBasic.FileIO
Imports System.Text
Imports System.Threading
Imports System.IO
Imports System.IO.Ports
Imports System.Math

Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

#Region "AlarmKontrol"

    ''' <summary>
    ''' Runs on every timer tick. The work happens only while the message file exists. The file's
    ''' first line chooses an alarm branch or the IPD status branch. The file is then reset, and the
    ''' grid colouring and the sound run on every tick while the file is there, even when no new
    ''' message arrived. Any exception is swallowed, so a bad file or grid value just skips that
    ''' tick.
    ''' </summary>
    Private Sub GelenData_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GelenData.Tick
        Dim AlarmRenk As System.Drawing.Color
        Dim IpStat1 As String
        Dim IpStat2 As String
        ' These stay "Yok" when the first line names no alarm. A later colouring pass then
        ' compares the grid's C5 and C6 against "Yok".
        Dim IPNo As String = "Yok"
        Dim IstNo As String = "Yok"
        Dim DeAlarm As String = "Yok"
        Dim YakAlarm As String = "Yok"

        Try
            If IO.File.Exists("C:/Akim Data/Ip No.txt") Then

                Dim oku As New System.IO.StreamReader("C:/Akim Data/Ip No.txt")
                Dim ilk As String

                ilk = oku.ReadLine
                ' Each alarm type is followed by four lines. The second goes to IPNo, the third to
                ' IstNo and the fourth to YakAlarm. The first is read but not used.
                Select Case ilk
                    Case "Dusuk Alarmi"
                        Dim AR As String
                        Dim DA As String
                        Dim YA As String
                        oku.ReadLine()
                        AR = oku.ReadLine
                        DA = oku.ReadLine
                        ' Yalarm keeps the blinking going on later ticks. Halarm keeps the klaxon
                        ' playing until AlarmSus_Click clears it.
                        Yalarm = True
                        Halarm = True
                        YA = oku.ReadLine
                        IPNo = AR
                        IstNo = DA
                        DeAlarm = "Dusuk"
                        YakAlarm = YA
                        AlarmFlash = True
                    Case "Yuksek Alarmi"
                        Dim AR As String
                        Dim DA As String
                        Dim YA As String
                        oku.ReadLine()
                        AR = oku.ReadLine
                        DA = oku.ReadLine
                        YA = oku.ReadLine
                        Yalarm = True
                        Halarm = True
                        IPNo = AR
                        IstNo = DA
                        YakAlarm = YA
                        DeAlarm = "Yuksek"
                        AlarmFlash = True
                    Case "Hizli Yukselim Alarmi"
                        Dim AR As String
                        Dim DA As String
                        Dim YA As String
                        oku.ReadLine()
                        AR = oku.ReadLine
                        DA = oku.ReadLine
                        YA = oku.ReadLine
                        Yalarm = True
                        Halarm = True
                        DeAlarm = "Hizli Yuk."
                        IPNo = AR
                        IstNo = DA
                        YakAlarm = YA
                        AlarmFlash = True
                    Case "Limnigraf Batarya Alarm"
                        Dim ST As String
                        Dim AR As String
                        Dim DA As String
                        Dim YA As String
                        ST = oku.ReadLine
                        AR = oku.ReadLine
                        DA = oku.ReadLine
                        YA = oku.ReadLine
                        Yalarm = True
                        Halarm = True
                        DeAlarm = "Batarya"
                        IPNo = AR
                        IstNo = DA
                        YakAlarm = YA
                        AlarmFlash = True


                End Select
                oku.Close()

                ' Rewriting the file with the single line "Yok" consumes the message, so the next
                ' tick does not handle it again. "Yok" matches no Case and is not an IPD line.
                Dim sw As New System.IO.StreamWriter("C:/Akim Data/Ip No.txt")
                sw.WriteLine("Yok")
                sw.Close()

                ' A status line has "IPD" at characters 1-3 and "Stat" at 7-10. Characters 17-21
                ' are the key stored in C21, and characters 30-44 are the IP stored in C10.
                If Mid(ilk, 1, 3) = "IPD" And Mid(ilk, 7, 4) = "Stat" Then
                    IpStat1 = Mid(ilk, 30, 15) 'Datadaki İp No
                    IpStat2 = Mid(ilk, 17, 5)
                    ' A count of 1 is treated as an empty list, and the new row is later written
                    ' at Count - 2. The code therefore assumes one extra row after the data rows.
                    If Liste.Rows.Count = 1 Then
                    Else
                        Dim i As Integer
                        For i = 0 To Liste.Rows.Count - 1 Step 1
                            If Liste.Rows(i).Cells("C21").Value = IpStat2 Then
                                Liste.Rows(i).Cells("C10").Value = IpStat1
                                ' A known key only gets its IP refreshed. The jump skips adding
                                ' and renumbering rows.
                                GoTo ÇIK
                            End If

                        Next
                    End If
                    Liste.Rows.Add()
                    Dim Satırno1 As Integer
                    Dim sayı As Integer
                    Dim i1 As Integer
                    ' After Rows.Add the added row sits just before that trailing row. With 3 data
                    ' rows, Count becomes 5 and the new row is index 3.
                    Satırno1 = Liste.Rows.Count - 2
                    Liste.Rows(Satırno1).Cells("C10").Value = IpStat1
                    Liste.Rows(Satırno1).Cells("C22").Value = "Yeni"
                    Liste.Rows(Satırno1).Cells("C21").Value = IpStat2
                    sayı = Liste.Rows.Count

                    'Satır sayısınca 1 , 2 , 3 diye İsimlendirme yapıyorum
                    For i1 = 0 To sayı - 1 Step 1
                        Liste.Rows(i1).Cells("C1").Value = i1 + 1
                    Next i1

ÇIK:
                End If
                ' AlarmFlash alternates between ticks. One tick paints rows by alarm type and
                ' clears the flag. The next tick paints every row with AlarmRenk and sets the flag
                ' again while Yalarm is True, so alarm rows blink.
                If AlarmFlash = True Then
                    Dim i2, sayı1 As Integer

                    If Liste.Rows.Count = 1 Then
                    Else
                        sayı1 = Liste.Rows.Count - 1
                        i2 = 0

                        For i2 = 0 To sayı1 Step 1
                            ' The current message's alarm lands only on the row whose C5 equals
                            ' IPNo and whose C6 equals IstNo. Other rows keep their earlier C23.
                            If Liste.Rows(i2).Cells("C5").Value = IPNo Then
                                If Liste.Rows(i2).Cells("C6").Value = IstNo Then
                                    Liste.Rows(i2).Cells("C9").Value = YakAlarm
                                    Liste.Rows(i2).Cells("C23").Value = DeAlarm
                                End If
                            End If
                            ' Colours come from each row's stored C23, so every row that ever had
                            ' an alarm is repainted. Dusuk is light green, Yuksek red, Batarya hot
                            ' pink and Hizli Yuk. goldenrod.
                            If Liste.Rows(i2).Cells("C23").Value = "Dusuk" Then
                                Liste.Rows(i2).DefaultCellStyle.BackColor = Color.LightGreen
                            End If
                            If Liste.Rows(i2).Cells("C23").Value = "Yuksek" Then
                                Liste.Rows(i2).DefaultCellStyle.BackColor = Color.Red
                            End If
                            If Liste.Rows(i2).Cells("C23").Value = "Batarya" Then
                                Liste.Rows(i2).DefaultCellStyle.BackColor = Color.HotPink
                            End If
                            If Liste.Rows(i2).Cells("C23").Value = "Hizli Yuk." Then
                                Liste.Rows(i2).DefaultCellStyle.BackColor = Color.Goldenrod
                            End If

                        Next i2
                        ' This is cleared only when the grid has data rows. With an empty grid
                        ' AlarmFlash stays True and this branch runs again next tick.
                        AlarmFlash = False
                    End If

                Else
                    If Liste.Rows.Count = 1 Then
                    Else
                        Dim Say, i1 As Integer
                        Say = Liste.Rows.Count - 1
                        i1 = 0

                        For i1 = 0 To Say Step 1


                            ' AlarmRenk is never assigned in this method, so every row gets the
                            ' default Color value. This is the "off" half of the blink.
                            Liste.Rows(i1).DefaultCellStyle.BackColor = AlarmRenk

                        Next i1
                        ' Without Yalarm set, the rows stay plain from this tick on.
                        If Yalarm = True Then
                            AlarmFlash = True
                        End If

                    End If

                End If

                ' Plays in the background on every tick while Halarm is True, so the sound repeats
                ' until AlarmSus_Click clears the flag. Playback errors are ignored.
                If Halarm = True Then
                    Try
                        My.Computer.Audio.Play("klaxon1.wav", AudioPlayMode.Background)
                    Catch ex As Exception
                    End Try

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Limnigraf Kurulum Alarm /UstRolumu"

    ''' <summary>
    ''' Clears the AlarmRes and Balarm flags. Nothing else is reset.
    ''' </summary>
    Private Sub LimKur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AlarmRes = False
        Balarm = False
    End Sub

    ''' <summary>
    ''' Silences the klaxon only. Yalarm is left set, so the rows keep blinking.
    ''' </summary>
    Private Sub AlarmSus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmSus.Click
        Halarm = False
    End Sub


#End Region

#Region "Setup'ı Kur Ayarları"

    ''' <summary>
    ''' Builds a 64-digit binary string, reads it as 16 four-bit groups, turns each group into one
    ''' hex digit and parses the result. Any character other than "1" counts as 0.
    ''' </summary>
    Private Function BinaryToLong(ByVal binary_value As String) As Long
        ' FUNCTİON TO CONVERT FROM BİNARY STRİNG TO LONG QUANTİTİES

        Dim Temp As String
        Dim mult As Integer
        Dim value As Integer
        Dim i As Integer
        Dim j As Integer

        ' DELETE SPACES AND LEADİNG "&B".
        binary_value = binary_value.Trim().ToUpper()

        If binary_value.StartsWith("&B") Then binary_value = binary_value.Substring(2)
        ' Spaces are removed before the left padding with "0", so the length counts only digits.
        ' More than 64 digits makes the padding count negative, and the String constructor throws.
        binary_value = binary_value.Replace(" ", "")

        ' BOOFER WİTH "0"
        binary_value = New String("0"c, 64 - binary_value.Length) & binary_value

        Temp = ""

        For i = 0 To 15

            mult = 1
            value = 0

            ' Within a group the first character has weight 8 and the last weight 1. For "0101",
            ' j=3 adds 1, j=1 adds 4, and the value is 5.
            For j = 3 To 0 Step -1

                If binary_value.Substring(i * 4 + j, 1).Equals("1") Then value += mult
                mult *= 2

            Next j

            ' Sixteen hex digits come out. For example, "101" pads to 60 zeros then "0101", which
            ' gives "0000000000000005" and then 5. Long.Parse with HexNumber reads a leading digit
            ' of 8 or above as a negative two's-complement value.
            Temp &= value.ToString("X")
        Next i

        ' CONVERT FROM HEX STRİNG TO LONG VALUES
        Return Long.Parse(Temp, Globalization.NumberStyles.HexNumber)
    End Function



    ''' <summary>
    ''' Copies five groups of DecVeri values into Dosyaveri slots 36 to 65, each as a three-digit
    ''' string. The source block starts at index 34 and advances 6 per group.
    ''' </summary>
    Private Sub VRingKaydet()
        Dim g As Integer = 0
        Dim n As Integer = 0
        Dim q As Integer
        'Vring 60 lı periyot hafıza kaydı
        For q = 0 To 9 Step 1

            ' Each value is left-padded to three digits, so "7" becomes "007" and "42" becomes
            ' "042". A value with length 0 or more than 3 leaves its Dosyaveri slot unchanged.
            If Len(DecVeri(36 + g)) = 1 Then
                Dosyaveri(36 + n) = "00" & DecVeri(36 + g)
            End If
            If Len(DecVeri(36 + g)) = 2 Then
                Dosyaveri(36 + n) = "0" & Mid$(DecVeri(36 + g), 1, 2)
            End If
            If Len(DecVeri(36 + g)) = 3 Then
                Dosyaveri(36 + n) = DecVeri(36 + g)
            End If

            ' The first three destination slots take DecVeri 36, 35 and 34 in that reversed order.
            If Len(DecVeri(35 + g)) = 1 Then
                Dosyaveri(37 + n) = "00" & DecVeri(35 + g)
            End If
            If Len(DecVeri(35 + g)) = 2 Then
                Dosyaveri(37 + n) = "0" & Mid$(DecVeri(35 + g), 1, 2)
            End If
            If Len(DecVeri(35 + g)) = 3 Then
                Dosyaveri(37 + n) = Mid$(DecVeri(35 + g), 1, 3)
            End If

            If Len(DecVeri(34 + g)) = 1 Then
                Dosyaveri(38 + n) = "00" & DecVeri(34 + g)
            End If
            If Len(DecVeri(34 + g)) = 2 Then
                Dosyaveri(38 + n) = "0" & Mid$(DecVeri(34 + g), 1, 2)
            End If
            If Len(DecVeri(34 + g)) = 3 Then
                Dosyaveri(38 + n) = Mid$(DecVeri(34 + g), 1, 3)
            End If
            'Dlos
            Dosyaveri(39 + n) = "000"
            'Vpeak
            If Len(DecVeri(38 + g)) = 1 Then
                Dosyaveri(40 + n) = "00" & DecVeri(38 + g)
            End If
            If Len(DecVeri(38 + g)) = 2 Then
                Dosyaveri(40 + n) = "0" & DecVeri(38 + g)
            End If
            If Len(DecVeri(38 + g)) = 3 Then
                Dosyaveri(40 + n) = DecVeri(38 + g)
            End If

            If Len(DecVeri(39 + g)) = 1 Then
                Dosyaveri(41 + n) = "00" & DecVeri(39 + g)
            End If
            If Len(DecVeri(39 + g)) = 2 Then
                Dosyaveri(41 + n) = "0" & DecVeri(39 + g)
            End If
            If Len(DecVeri(39 + g)) = 3 Then
                Dosyaveri(41 + n) = DecVeri(39 + g)
            End If

            ' q is also advanced by the loop, so it takes 0, 2, 4, 6 and 8: five passes. g and n
            ' step by 6, so the last pass reads DecVeri 58-63 and writes Dosyaveri 60-65.
            q = q + 1
            g = g + 6
            n = n + 6
        Next q
    End Sub

    ''' <summary>
    ''' Converts the form's setup values and the current clock into one-byte arrays, then sends them
    ''' in a fixed order after the "D" command. If a send fails, or the wait is too long, the
    ''' timeout timer is stopped and an error is shown.
    ''' </summary>
    Private Sub Limnigrafkur()

        Dim aralikDeger As Byte() = {30}
        Dim Sabit00 As Byte() = {&H0}
        Dim Sabit07 As Byte() = {7}
        Dim Sabit08 As Byte() = {8}
        Dim Sabit08Ara As Byte() = {8}
        Dim Havza_Adress As Byte()
        Dim Bolge_Adress As Byte()
        Dim IkiMinSure, IkiMin As String
        Dim IkiMinAdr As Byte()
        Dim OrtUrtAdress As Byte()
        Dim B, D, C As String
        Dim Kalan As String
        Dim Address2, Address1 As Byte()
        Dim Limnimbirim As Byte()
        Dim AlarmTip As Byte()
        Dim HizAlarmLow, HizAlarmHigh As Byte()
        Dim UstAlarmLow, UstAlarmHigh As Byte()
        Dim AltAlarmLow, AltAlarmHigh As Byte()
        Dim Eselow, Eselhigh As Byte()
        Dim HucreAdress As Byte()
        Dim BolenAdress As Byte()
        Dim day As Byte()
        Dim month As Byte()
        Dim year As Byte()
        Dim Minute As Byte()
        Dim hour As Byte()
        Dim DW As Byte()
        Dim second As Byte()
        Dim AddSay As Integer
        Dim o As Integer

        Dim dayc, monthc, yearc, minutec, hourc, DWC, secondc As String

        ' Hex gives the decimal text as hex digits, and the "&h" string converts back to the same
        ' number as a Byte, so "30" sends 30. Values above 255, or text that is not numeric, raise
        ' an error here. That happens before the Try, so it leaves the method without the message
        ' box.
        Bolge_Adress = New Byte() {"&h" + Hex(Bolge.Text)}
        Havza_Adress = New Byte() {"&h" + Hex(Havza.Text)}

        'Ölçüm Aralığı
        IkiMinSure = Val(OrtUrt.Text) * Val(Aralik.Text)
        IkiMin = IkiMinSure

        ' The wait is the minutes until the current minute reaches the next multiple of the
        ' period. It repeatedly subtracts the period until the result turns negative.
        Kalan = Now.Minute
        If IkiMinSure < 60 Then
            If IkiMin > 1 Then 'Günlük değer girildiğinde sıfır

                Do
                    AddSay = AddSay + 1
                    Kalan = Val(Kalan) - Val(IkiMin)
                Loop Until Mid(Kalan, 1, 1) = "-" Or AddSay = 1000

                ' The minus sign is dropped to get the wait. At minute 37 with period 10: 37, 27,
                ' 17, 7, -3 gives 3. At minute 40 it reaches -10 and gives 10, not 0.
                o = Len(Kalan)
                o = o - 1
                IkiMin = Mid(Kalan, 2, o)
            Else
                IkiMin = 0 'Gunluk deger icin
            End If
        Else
            ' For periods of 60 or more the wait is the period minus the current minute. For
            ' example, a period of 120 at minute 10 gives 110.
            IkiMin = Val(IkiMin) - Val(Now.Minute)
        End If
        If AddSay = 1000 Then
            IkiMin = 0
        End If
        ' An empty result falls back to a wait of 0.
        If IkiMin = "" Then
            IkiMin = 0
        End If
        ' A wait above 255 minutes (480 minus the minute for a period of 480) does not fit its
        ' byte: the load stops as a failed send does.
        If Val(IkiMin) > 255 Then
            ZamanAsimi.Enabled = False
            MsgBox("#HATA08#  Limnigrafa Bilgi Yüklenemedi", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        IkiMinAdr = New Byte() {"&h" + Hex(IkiMin)}

        OrtUrtAdress = New Byte() {"&h" + Hex(OrtUrt.Text)}

        'Obere basamak aralığı
        HucreAdress = New Byte() {"&h" + Hex(Aralik.Text)}

        'loglimit min max ölçüm sayısı
        BolenAdress = New Byte() {"&H" + Hex(Bolen.Text)}

        'İstasyon no
        D = Hex(Istasyom.Text)

        'Hexa değer yüksek ve düşük byte olarak ayrılıyor
        If Len(D) = 4 Then
            ' The station number is split into a high and a low byte. For example, 1000 is hex
            ' 3E8, so C="E8" and B="03". Only values of 1 to 4 hex digits (up to 65535) set B and
            ' C.
            C = Mid(D, 3, 2)
            B = Mid(D, 1, 2)
        End If

        If Len(D) = 3 Then
            C = Mid(D, 2, 2)
            B = "0" + Mid(D, 1, 1)
        End If

        If Len(D) = 2 Then
            C = Mid(D, 1, 2)
            B = "00"
        End If

        If Len(D) = 1 Then
            C = "0" + Mid(D, 1, 1)
            B = "00"
        End If

        ' Address2 holds the low byte and Address1 the high byte. They are sent in that order, low
        ' first.
        Address2 = New Byte() {"&h" + C}
        Address1 = New Byte() {"&h" + B}

        ''''''
        If RSDeger = "Kapalı" Then
            ' The code is 0x93, 0x90 or 0x94 when RSDeger is "Kapalı", otherwise 0xB3, 0xB0 or
            ' 0xB4. The unit mm picks the 0 ending, 2mm picks 4, and anything else picks 3.
            D = 93 '5D
            If RSBirim = "mm" Then
                D = "90"
            ElseIf RSBirim = "2mm" Then
                D = "94"
            End If
        Else
            D = "B3"
            If RSBirim = "mm" Then
                D = "B0"
            ElseIf RSBirim = "2mm" Then
                D = "B4"
            End If
        End If
        Limnimbirim = New Byte() {"&H" + D}
        ''''''''
        'Alarm ayarları
        If AltAlarmCheck.Checked = True And UstAlarmcheck.Checked = True And HizliAlarmCheck.Checked = True Then
            ' The eight cases cover every checkbox combination. Starting from 0x14, the lower
            ' alarm adds 0x40, the upper adds 0x80 and the rapid-rise alarm adds 0x20. All three
            ' checked gives 0xF4.
            D = "F4"
        End If
        If AltAlarmCheck.Checked = True And UstAlarmcheck.Checked = False And HizliAlarmCheck.Checked = False Then
            D = "54"
        End If
        If AltAlarmCheck.Checked = True And UstAlarmcheck.Checked = True And HizliAlarmCheck.Checked = False Then
            D = "D4"
        End If
        If AltAlarmCheck.Checked = False And UstAlarmcheck.Checked = True And HizliAlarmCheck.Checked = False Then
            D = "94"
        End If

        If AltAlarmCheck.Checked = False And UstAlarmcheck.Checked = True And HizliAlarmCheck.Checked = True Then
            D = "B4"
        End If
        If AltAlarmCheck.Checked = True And UstAlarmcheck.Checked = False And HizliAlarmCheck.Checked = True Then
            D = "74"
        End If

        If AltAlarmCheck.Checked = False And UstAlarmcheck.Checked = False And HizliAlarmCheck.Checked = True Then
            D = "34"
        End If
        If AltAlarmCheck.Checked = False And UstAlarmcheck.Checked = False And HizliAlarmCheck.Checked = False Then
            D = "14"
        End If

        AlarmTip = New Byte() {"&H" + D}

        ''''''''''''''
        'Hızlı Yük Alarmi
        D = Hex(HizAlarm.Text)

        'Hexa değer yüksek ve düşük byte olarak ayrılıyor
        If Len(D) = 4 Then
            C = Mid(D, 3, 2)
            B = Mid(D, 1, 2)
        End If

        If Len(D) = 3 Then
            C = Mid(D, 2, 2)
            B = "0" + Mid(D, 1, 1)
        End If

        If Len(D) = 2 Then
            C = Mid(D, 1, 2)
            B = "00"
        End If

        If Len(D) = 1 Then
            C = "0" + Mid(D, 1, 1)
            B = "00"
        End If

        ' This uses the same high/low split as the station number. A value outside 1-4 hex digits
        ' leaves C and B as set by the previous field.
        HizAlarmLow = New Byte() {"&h" + C}
        HizAlarmHigh = New Byte() {"&h" + B}
        ''''''''''''

        'Üst  alarm
        D = Hex(UstAlarm.Text)

        'Hexa değer yüksek ve düşük byte olarak ayrılıyor
        If Len(D) = 4 Then
            C = Mid(D, 3, 2)
            B = Mid(D, 1, 2)
        End If

        If Len(D) = 3 Then
            C = Mid(D, 2, 2)
            B = "0" + Mid(D, 1, 1)
        End If

        If Len(D) = 2 Then
            C = Mid(D, 1, 2)
            B = "00"
        End If

        If Len(D) = 1 Then
            C = "0" + Mid(D, 1, 1)
            B = "00"
        End If

        UstAlarmLow = New Byte() {"&h" + C}
        UstAlarmHigh = New Byte() {"&h" + B}
        ''''''''''''''''

        'Alt  alarm
        D = Hex(AltAlarm.Text)

        'Hexa değer yüksek ve düşük byte olarak ayrılıyor
        If Len(D) = 4 Then
            C = Mid(D, 3, 2)
            B = Mid(D, 1, 2)
        End If

        If Len(D) = 3 Then
            C = Mid(D, 2, 2)
            B = "0" + Mid(D, 1, 1)
        End If

        If Len(D) = 2 Then
            C = Mid(D, 1, 2)
            B = "00"
        End If

        If Len(D) = 1 Then
            C = "0" + Mid(D, 1, 1)
            B = "00"
        End If

        AltAlarmLow = New Byte() {"&h" + C}
        AltAlarmHigh = New Byte() {"&h" + B}
        ''''''''''''''''''''''''''''''
        'Esel Alarm
        D = Hex(Esel.Text)

        'Hexa değer yüksek ve düşük byte olarak ayrılıyor
        If Len(D) = 4 Then
            C = Mid(D, 3, 2)
            B = Mid(D, 1, 2)
        End If

        If Len(D) = 3 Then
            C = Mid(D, 2, 2)
            B = "0" + Mid(D, 1, 1)
        End If

        If Len(D) = 2 Then
            C = Mid(D, 1, 2)
            B = "00"
        End If

        If Len(D) = 1 Then
            C = "0" + Mid(D, 1, 1)
            B = "00"
        End If

        Eselow = New Byte() {"&h" + C}
        Eselhigh = New Byte() {"&h" + B}
        ''''''''''''''''''''''''''
        'Aktif zaman istampası
        dayc = Now.Day
        ' The decimal digits are read as hex, so each time field is sent as BCD. Day 25 becomes
        ' 0x25, which is 37.
        day = New Byte() {"&h" + dayc}

        monthc = Now.Month
        month = New Byte() {"&h" + monthc}

        yearc = Now.Year
        ' Only the last two digits of the year are sent, also as BCD.
        year = New Byte() {"&h" + Mid(yearc, 3, 2)}

        minutec = Now.Minute
        Minute = New Byte() {"&h" + minutec}

        hourc = Now.Hour
        hour = New Byte() {"&h" + hourc}

        DWC = Now.DayOfWeek
        ' The day of week is sent as its enum number, where Sunday is 0.
        DW = New Byte() {"&h" + DWC}

        secondc = Now.Second
        second = New Byte() {"&h" + secondc}

        ''''''''''''''''''''''''''

        Try

            'Seri porttan komut
            msg = System.Text.Encoding.ASCII.GetBytes("D") 'AKİM KUR
            ' Each Gonder call sends the current msg. The order of calls fixes the byte layout: 31
            ' bytes follow the "D", and every 16-bit value goes low byte first. Swapping two calls
            ' moves those fields to different positions.
            Gonder()

            'Ölçüm aralığı
            msg = aralikDeger
            Gonder()

            'Hızlı Yükselme Alarmı
            msg = HizAlarmLow
            Gonder()

            msg = HizAlarmHigh
            Gonder()

            msg = IkiMinAdr
            Gonder()

            msg = Sabit00
            Gonder()

            'gerçek yil değeri
            msg = year
            Gonder()

            'gerçek ay değeri
            msg = month
            Gonder()

            'gerçek gün değeri
            msg = day
            Gonder()
            ' Short pauses follow the 8th, 18th and 27th byte after the command.
            Thread.Sleep(100)
            'gerçek haftanın günü
            msg = DW
            Gonder()

            'gerçek saat değeri
            msg = hour
            Gonder()

            'gerçek dakika değeri
            msg = Minute
            Gonder()

            'gerçek saniye değeri
            msg = second
            Gonder()

            '--------Ap No-----------------------------------------

            'ap no
            msg = Bolge_Adress
            Gonder()

            'ap no
            msg = Havza_Adress
            Gonder()

            'istasyon no
            msg = Address2
            Gonder()

            msg = Address1
            Gonder()

            'Esel alarm
            msg = Eselow
            Gonder()

            msg = Eselhigh
            Gonder()
            Thread.Sleep(100)

            msg = OrtUrtAdress
            Gonder()

            'obere basamak aralığı
            msg = HucreAdress
            Gonder()

            msg = Sabit08Ara
            Gonder()

            'Setup Data 
            msg = AlarmTip
            Gonder()

            msg = Sabit00
            Gonder()

            'Alt alarm
            msg = AltAlarmLow
            Gonder()

            msg = AltAlarmHigh
            Gonder()

            'Üst alarm
            msg = UstAlarmLow
            Gonder()

            msg = UstAlarmHigh
            Gonder()
            Thread.Sleep(100)
            'Loglimit min max ölçüm sayısı
            msg = BolenAdress
            Gonder()

            msg = Sabit07
            Gonder()
            msg = Sabit08
            Gonder()

            'Çözünürlük(mm)
            msg = Limnimbirim
            Gonder()
            ' The timeout timer and SetupKur are set only after every byte has been sent without
            ' an exception.
            ZamanAsimi.Enabled = True
            SetupKur = True
        Catch ex As Exception


            ' Any exception from a send stops the timeout timer and shows the same HATA08 message
            ' as the too-long-wait check. Bytes sent before the failure are not undone.
            ZamanAsimi.Enabled = False
            MsgBox("#HATA08#  Limnigrafa Bilgi Yüklenemedi", MsgBoxStyle.Exclamation)
        End Try
        ''''''''''''''

    End Sub

#End Region
End Class
