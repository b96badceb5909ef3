' Handles each ReadTime tick by turning the bytes buffered in GelenByteVeri into a character
' string (StVeri) and parallel decimal and hex arrays (DecVeri, HexVeri), then acting on that
' reply. Two-letter replies drive several flag-based dialogues: password change, device reset,
' alarm reset and setup upload. In each, a reply triggers the next command written to SerialPort,
' and the flags SifYeni1, Degistir, AlarmResetle, CihazResetle, ResBasla, SetupKuruldu, SifreKur,
' setupokut, ResetButon and veriokut remember which step comes next. Longer frames are matched on
' their leading bytes and passed to the setup readers, or copied into Dosyaveri as three-digit
' text around calls to RingKaydet and DataKaydet or their V-variants. Each branch that acts on a
' reply exits right after it, so a tick handles at most one reply, and many branches finish by
' writing "CA" and switching ReadTime, Timeout and DataTime.
Imports Limnigraf2007.ModuleIslem
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Threading
Imports System.Math

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on every ReadTime tick but does work only once bytes are waiting. The first Try copies
    ''' and converts the bytes and the second Try dispatches on them. An exception in the second
    ''' stage ends in the #HATA05# message with all three timers stopped.
    ''' </summary>
    Private Sub ReadTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadTime.Tick
        ' TextScn, AyrikData1, AyrikData3, Byte7 and Byte8 hold hex-digit text. HexSayi and
        ' SayiniDeger hold hex text first and then the converted number as decimal text.
        Dim TextScn, AyrikDizi, AyrikData1, AyrikData3, SayiniDeger, HexSayi As String
        Dim Byte7, Byte8, Byte10, Byte44 As String
        ' Declared as Object so each can hold a one-element Byte array and reach the
        ' SerialPort.Write(buffer, offset, count) overload through late binding.
        Dim Byte11, Byte12, Byte13, Byte14, Byte15, Byte16, Byte20, Byte21, Byte36, Byte40 As Object
        ' Kayitsayisi is not assigned before the count checks near the top of the method, so those
        ' checks compare against 0; later it is reused as a GSMListe row index.
        Dim Kayitsayisi As Integer
        Dim Sayac As Integer
        Dim Sira As Integer
        Dim DiziSira As Integer
        Dim Satir As Integer
        Dim Indeks As Integer
        Dim Adim As Integer
        Dim HeceUzunluk As Integer
        Dim VeriSira As Integer
        ' SatirSayisi starts at 0 on every tick, and the list-file step relies on that when it
        ' derives the record count.
        Dim SatirSayisi As Integer

        ' Cleared at the start of every tick, and nothing later in this handler sets it again.
        ModemKuruldu = False
        ' Timeout runs while a reply is being parsed; the code after the first Try switches it off
        ' again.
        Timeout.Enabled = True
        If I > 0 And SeriTimesay > 1 Then

            Try

                ' Only the first seven entries of DecVeri and HexVeri are cleared. Entries from
                ' index 7 upward keep the values left by an earlier, longer frame until the copy
                ' loop overwrites them, so checks that read those indices see old bytes when the
                ' new frame is shorter.
                DecVeri(0) = 0 : DecVeri(1) = 0 : DecVeri(2) = 0 : DecVeri(3) = 0 : DecVeri(4) = 0 : DecVeri(5) = 0 : DecVeri(6) = 0
                HexVeri(0) = 0 : HexVeri(1) = 0 : HexVeri(2) = 0 : HexVeri(3) = 0 : HexVeri(4) = 0 : HexVeri(5) = 0 : HexVeri(6) = 0
                ' DataEksik records that the frame began with 68. GirmeD becomes True only in the
                ' Catch below, and when it does the whole dispatch stage is skipped for this tick.
                DataEksik = False
                GirmeD = False
                HexSayi = 0
                StVeri = Nothing
                Sayac = 0
                Sira = 1
                For Sayac = 1 To I

                    StVeri = StVeri & Chr(GelenByteVeri(Sira - 1))
                    DecVeri(Sira - 1) = CDec(GelenByteVeri(Sira - 1).ToString)
                    ' ToString("X") gives uppercase hex without a leading zero, e.g. 10 becomes
                    ' "A" and 200 becomes "C8". Any code that joins two bytes must pad the low
                    ' byte itself.
                    HexVeri(Sira - 1) = GelenByteVeri(Sira - 1).ToString("X")
                    Sira = Sira + 1

                Next
                ' rc holds the frame length only briefly; it is reset to 0 right after the first
                ' Try block.
                rc = Len(StVeri)
                GelenBilgi.Text = StVeri
                I = 0
                SeriTimesay = 0
                DiziSira = 0
                If ModemKuruldu = False Then
                    ' When the frame starts with 68, bytes 1 and 2 form a 16-bit count, low byte
                    ' first. Example: bytes 68, 10, 1 give HexVeri(1) = "A", padded to "0A", and
                    ' HexVeri(2) = "1", so HexSayi = "10A", which converts to 266.
                    If DecVeri(0) = 68 Then

                        ' A zero byte gives "0". This line and the next widen a one-digit low byte
                        ' to two digits so that it does not merge into the high byte's digits.
                        If HexVeri(1) = "0" Then HexVeri(1) = "00"
                        If Len(HexVeri(1)) = "1" Then HexVeri(1) = "0" & HexVeri(1)
                        HexSayi = HexVeri(2) & HexVeri(1)
                        DataEksik = True

                        ' Convert.ToInt32 returns an Integer, which is stored back into the String
                        ' HexSayi as decimal text, so Val(HexSayi) reads 266 rather than the hex
                        ' digits.
                        HexSayi = Convert.ToInt32(HexSayi, 16)

                    Else

                        ' Otherwise the loop scans the first eight bytes for 68 and reads the byte
                        ' after each match as a one-byte count. The loop variable is advanced
                        ' inside the body, so the byte after a match is not searched itself, and a
                        ' 68 at index 7 reads HexVeri(8).
                        For DiziSira = 0 To 7
                            If DecVeri(DiziSira) = 68 Then
                                DiziSira = DiziSira + 1
                                HexSayi = HexVeri(DiziSira)
                                HexSayi = Convert.ToInt32(HexSayi, 16)
                                ' Kayitsayisi is still 0 here, so the delay runs whenever the
                                ' count read from the frame is positive.
                                If Kayitsayisi < Val(HexSayi) Then
                                    ' The empty loop is a short busy wait. It leaves SeriTimesay
                                    ' at 1000, which already passes the > 1 test at the top of the
                                    ' next tick.
                                    For SeriTimesay = 0 To 999
                                    Next
                                End If
                            End If
                        Next

                    End If

                    ' Applies the same delay to the count taken from a frame that began with 68.
                    If DataEksik = True Then
                        If Kayitsayisi < Val(HexSayi) Then
                            For SeriTimesay = 0 To 999
                            Next
                        End If
                    End If
                End If
                Timeout.Enabled = True
            Catch ex As Exception
                ' Any failure while copying or converting the bytes stops ReadTime and DataTime
                ' and sets GirmeD, so the dispatch stage below is skipped for this tick.
                Timeout.Enabled = True
                ReadTime.Enabled = False
                DataTime.Enabled = False
                zamanasimis = True
                GirmeD = True
                If ModemKuruldu = True Then
                    MsgBox("Not Connect Modem", MsgBoxStyle.Exclamation)
                    ' Hayes-style hang-up: "+++" escapes the modem to command mode and "ATH" hangs
                    ' up, with the busy-wait loop between the two writes.
                    SerialPort.Write("+++AT" & vbCr)
                    For SeriTimesay = 0 To 999
                    Next
                    SerialPort.Write("ATH" & vbCr)

                Else


                End If

            End Try


            ' Reached after either outcome of the first Try. Timeout is stopped and rc cleared
            ' before any dispatch happens.
            zamanasimis = False
            Timeout.Enabled = False
            rc = 0

            ' Dispatch runs only when the byte copy succeeded.
            If GirmeD = False Then

                ' On a timeout flag all three timers stop and the receive state is cleared, so the
                ' buffered bytes are dropped without being processed.
                If zamanasimis = True Then
                    zamanasimis = False
                    Timeout.Enabled = False
                    DataTime.Enabled = False
                    ReadTime.Enabled = False

                    StVeri = Nothing
                    I = 0
                    SeriTimesay = 0
                    Exit Sub
                End If

                ' A reply whose last two bytes sit at indices 6 and 7 means a modem answered on
                ' the serial port. Polling stops and the receive state is cleared while the status
                ' label tells the user to wait.
                If DecVeri(7) = 75 And DecVeri(6) = 79 Then

                    GsmDurum.Text = "Seri port da Modem Bulundu Lütfen Bekleyin Modem Hazırlanıyor"
                    ReadTime.Enabled = False
                    StVeri = Nothing
                    I = 0
                    SeriTimesay = 0
                    Exit Sub
                End If
                If DecVeri(6) = 75 And DecVeri(5) = 79 Then

                    GsmDurum.Text = "Seri port da Modem Bulundu Lütfen Bekleyin Modem Hazırlanıyor"
                    ReadTime.Enabled = False
                    Exit Sub
                End If
                ' In Visual Basic a Nothing string compares equal to "", so either test alone
                ' catches an empty reply.
                If StVeri = Nothing Or StVeri = "" Then

                    rc = 0
                    Exit Sub

                End If
                If ModemKuruldu = True Then

                End If
                ' Everything from here to the end of the method runs inside one Try. Any
                ' exception, such as a failed conversion of hex text, ends in the #HATA05# handler
                ' at the bottom.
                Try
                    ' SifYeni1 marks the password-change dialogue. "IN" aborts it, "CA" advances
                    ' it, and "Ip" or "Ir" is answered with the current password from ResSifre.
                    If SifYeni1 = True Then
                        ' The device rejected the password, so all password-change fields are
                        ' cleared and hidden and polling stops.
                        If StVeri = "IN" Then

                            AlarmResetle = False
                            ReadTime.Enabled = False
                            Timeout.Enabled = False
                            SifYeni1 = False
                            ResSifre.Text = ""
                            YeniSif.Text = ""
                            ResSifre.Visible = False
                            ResLabel.Visible = False
                            YeniSif.Visible = False
                            YenisifLbl.Visible = False
                            Degistir = False
                            MsgBox("Şifre Yanlış Şifreyi Kontrol Etdikten Sonra Tekrar Yükleyin.", MsgBoxStyle.Information)

                            Exit Sub

                        End If
                        ' The first "CA" sends the new settings frame and sets Degistir. A second
                        ' "CA", arriving with Degistir already True, confirms the change and ends
                        ' the dialogue.
                        If StVeri = "CA" Then


                            If Degistir = True Then


                                AlarmResetle = False
                                ReadTime.Enabled = False
                                Timeout.Enabled = False
                                SifYeni1 = False
                                Degistir = False
                                ResSifre.Text = ""
                                YeniSif.Text = ""
                                ResSifre.Visible = False
                                ResLabel.Visible = False
                                YeniSif.Visible = False
                                YenisifLbl.Visible = False

                                MsgBox("Limnigraf Cihazı Şifresi Yenisi ile Değişmiştir.", MsgBoxStyle.Information)

                                Exit Sub

                            End If

                            ' Setting Degistir before building the frame means the next "CA" is
                            ' read as the confirmation, even if sending this frame fails.
                            Degistir = True

                            ' An empty new-password box falls back to the text "122", which the
                            ' code below splits as hex digits into low byte "22" and high byte
                            ' "01".
                            If YeniSif.Text = "" Then

                                TextScn = 122

                            Else

                                ' Hex turns the numeric text into hex digits. Example: "4660"
                                ' gives "1234", which splits below into low byte "34" and high
                                ' byte "12".
                                TextScn = Hex(YeniSif.Text)

                            End If
                            ' The four length cases split up to four hex digits into a low byte
                            ' (Byte7, the last two digits) and a high byte (Byte8), padding each
                            ' to two digits. Text longer than four digits, meaning a value above
                            ' 65535, matches none of the cases and leaves both unset.
                            If Len(TextScn) = 4 Then

                                Byte7 = Mid(TextScn, 3, 2)
                                Byte8 = Mid(TextScn, 1, 2)

                            End If
                            If Len(TextScn) = 3 Then

                                Byte7 = Mid(TextScn, 2, 2)
                                Byte8 = "0" & Mid(TextScn, 1, 1)


                            End If
                            If Len(TextScn) = 2 Then

                                Byte7 = Mid(TextScn, 1, 2)
                                Byte8 = "00"


                            End If
                            If Len(TextScn) = 1 Then

                                Byte7 = "0" & Mid(TextScn, 1, 1)
                                Byte8 = "00"

                            End If

                            Dim byteD(0) As Byte

                            ' "&h" plus two hex digits is converted to a Byte by the implicit
                            ' string conversion. The one-element array is what
                            ' SerialPort.Write(buffer, 0, 1) needs.
                            byteD(0) = "&h" & Byte7

                            Byte20 = byteD

                            Dim bytez(0) As Byte

                            bytez(0) = "&h" & Byte8

                            Byte15 = bytez

                            Dim byteE(0) As Byte

                            ' These are fixed bytes of the settings frame. They are written in the
                            ' order given at the end of this branch, not in the order they are
                            ' built here.
                            byteE(0) = "&h81"

                            Byte14 = byteE

                            Dim byteC(0) As Byte

                            byteC(0) = "&h18"

                            Byte13 = byteC

                            Dim byteF(0) As Byte

                            byteF(0) = "&h19"

                            Byte11 = byteF

                            Dim byteG(0) As Byte

                            byteG(0) = "&h19"

                            Byte16 = byteG

                            ' The mode byte depends on two controls. With RS485 showing "Kapalı"
                            ' it is 93, or 90 for "mm" and 94 for "2mm". With any other RS485 text
                            ' it is B3, or B0 and B4 for the same units. All six values are hex
                            ' digits that are joined to "&H" below.
                            If RS485.Text = "Kapalı" Then

                                ' The number 93 is stored as the text "93" and is read as hex,
                                ' just like the string cases.
                                Byte10 = 93

                                If Birim.Text = "mm" Then

                                    Byte10 = "90"

                                End If
                                If Birim.Text = "2mm" Then

                                    Byte10 = "94"

                                End If

                            Else

                                Byte10 = "B3"

                                If Birim.Text = "mm" Then

                                    Byte10 = "B0"

                                End If

                                If Birim.Text = "2mm" Then

                                    Byte10 = "B4"

                                End If
                            End If

                            Dim byte9(0) As Byte
                            byte9(0) = "&H" & Byte10

                            Byte12 = byte9

                            ' The password boxes are cleared before sending, so no later step can
                            ' pick up the typed values.
                            ResSifre.Text = ""
                            YeniSif.Text = ""
                            ResSifre.Visible = False
                            ResLabel.Visible = False
                            YeniSif.Visible = False
                            YenisifLbl.Visible = False

                            Dim byteB(0) As Byte

                            ' This is a length byte; exactly seven single-byte writes follow it.
                            byteB(0) = 7

                            Byte21 = byteB


                            ' The wire order is "D", the length 7, the new-password low byte, the
                            ' high byte, hex 19, 19, 18, 81, and finally the mode byte.
                            SerialPort.Write("D")
                            SerialPort.Write(Byte21, 0, 1)

                            SerialPort.Write(Byte20, 0, 1)

                            SerialPort.Write(Byte15, 0, 1)

                            SerialPort.Write(Byte16, 0, 1)

                            SerialPort.Write(Byte11, 0, 1)

                            SerialPort.Write(Byte13, 0, 1)

                            SerialPort.Write(Byte14, 0, 1)

                            SerialPort.Write(Byte12, 0, 1)

                            Exit Sub


                        End If
                        ' "IN" has already returned above, so only "Ip" and "Ir" reach this branch
                        ' while SifYeni1 is set. The device is sent the current password from
                        ' ResSifre as two bytes.
                        If StVeri = "Ip" Or StVeri = "IN" Or StVeri = "Ir" Then

                            ' Uses the same hex split as the new password, with AyrikData3 as the
                            ' low byte and AyrikData1 as the high byte; empty input falls back to
                            ' "122".
                            If ResSifre.Text = "" Then

                                TextScn = 122

                            Else

                                TextScn = Hex(ResSifre.Text)

                            End If
                            If Len(TextScn) = 4 Then

                                AyrikData3 = Mid(TextScn, 3, 2)
                                AyrikData1 = Mid(TextScn, 1, 2)

                            End If
                            If Len(TextScn) = 3 Then

                                AyrikData3 = Mid(TextScn, 2, 2)
                                AyrikData1 = "0" & Mid(TextScn, 1, 1)


                            End If
                            If Len(TextScn) = 2 Then

                                AyrikData3 = Mid(TextScn, 1, 2)
                                AyrikData1 = "00"


                            End If
                            If Len(TextScn) = 1 Then

                                AyrikData3 = "0" & Mid(TextScn, 1, 1)
                                AyrikData1 = "00"

                            End If

                            Dim bytex(0) As Byte

                            bytex(0) = "&h" & AyrikData3

                            Byte36 = bytex

                            Dim bytey(0) As Byte

                            bytey(0) = "&h" & AyrikData1

                            Byte40 = bytey

                            ResSifre.Text = ""

                            ' The high byte goes first, then the low byte.
                            SerialPort.Write(Byte40, 0, 1)
                            SerialPort.Write(Byte36, 0, 1)

                            Exit Sub

                        End If

                    End If

                    ' With AlarmResetle set, this block runs the device-reset dialogue. The first
                    ' "Ir" or "IN" is treated as a password prompt, which sends the password and
                    ' sets CihazResetle. The reply after that, "IN" or "CA", reports failure or
                    ' success.
                    If AlarmResetle = True Then

                        ' Only after the password has been sent is "IN" read as a wrong password
                        ' rather than as a prompt.
                        If CihazResetle = True Then

                            If StVeri = "IN" Then

                                AlarmResetle = False
                                ReadTime.Enabled = False
                                Timeout.Enabled = False
                                ResBasla = False
                                CihazResetle = False
                                MsgBox("Şifre Yanlış Şifreyi Kontrol Etdikten Sonra Tekrar Yükleyin.", MsgBoxStyle.Information)

                                Exit Sub

                            End If
                            ' On success, both CihazResetle and ResBasla are cleared so a later
                            ' "IA" no longer sends the reset request.
                            If StVeri = "CA" Then

                                AlarmResetle = False
                                ReadTime.Enabled = False
                                Timeout.Enabled = False
                                Yukle.Visible = False
                                Sifre.Text = ""
                                CihazResetle = False
                                ResBasla = False
                                MsgBox("Limnigraf Cihazı Resetlenmiştir.", MsgBoxStyle.Information)

                                Exit Sub

                            End If

                        End If

                        ' Password prompt: sends ResSifre as high byte then low byte, and sets
                        ' CihazResetle so the next reply is read as the verdict.
                        If StVeri = "Ir" Or StVeri = "IN" Then

                            If ResSifre.Text = "" Then

                                TextScn = 122

                            Else

                                TextScn = Hex(ResSifre.Text)

                            End If
                            If Len(TextScn) = 4 Then

                                AyrikData3 = Mid(TextScn, 3, 2)
                                AyrikData1 = Mid(TextScn, 1, 2)

                            End If
                            If Len(TextScn) = 3 Then

                                AyrikData3 = Mid(TextScn, 2, 2)
                                AyrikData1 = "0" & Mid(TextScn, 1, 1)


                            End If
                            If Len(TextScn) = 2 Then

                                AyrikData3 = Mid(TextScn, 1, 2)
                                AyrikData1 = "00"


                            End If
                            If Len(TextScn) = 1 Then

                                AyrikData3 = "0" & Mid(TextScn, 1, 1)
                                AyrikData1 = "00"

                            End If

                            Dim byteB(0) As Byte

                            byteB(0) = "&h" & AyrikData3

                            Byte36 = byteB

                            Dim byteA(0) As Byte

                            byteA(0) = "&h" & AyrikData1

                            Byte40 = byteA

                            ResSifre.Text = ""

                            SerialPort.Write(Byte40, 0, 1)
                            SerialPort.Write(Byte36, 0, 1)
                            CihazResetle = True

                            Exit Sub

                        End If

                    End If


                    ' SetupKuruldu is set when an "IA" reply arrives while SetupKur is set. From
                    ' then on, every reply locks the setup fields until the dialogue ends.
                    If SetupKuruldu = True Then

                        UstAlarmcheck.Enabled = False
                        AltAlarmCheck.Enabled = False
                        HizliAlarmCheck.Enabled = False

                        Birim.Enabled = False
                        RS485.Enabled = False

                        Bolen.ReadOnly = True
                        Bolge.ReadOnly = True
                        Havza.ReadOnly = True
                        Istasyom.ReadOnly = True
                        OrtUrt.ReadOnly = True
                        Aralik.ReadOnly = True
                        Esel.ReadOnly = True
                        UstAlarm.ReadOnly = True
                        AltAlarm.ReadOnly = True
                        HizAlarm.ReadOnly = True

                        ' Wrong password: clears SetupKur and hides Yukle, but leaves SetupKuruldu
                        ' set.
                        If StVeri = "IN" Then

                            SetupKur = False
                            ReadTime.Enabled = False
                            Timeout.Enabled = False
                            Yukle.Visible = False
                            Sifre.Text = ""
                            MsgBox("Şifre Yanlış Şifreyi Kontrol Etdikten Sonra Tekrar Yükleyin.", MsgBoxStyle.Information)

                            Exit Sub

                        End If
                        ' A "CA" that arrives after the password was sent (SifreKur set) calls
                        ' Limnigrafkur and slows polling to 1500 ms. The next "CA" reports a
                        ' finished setup.
                        If StVeri = "CA" Then

                            If SifreKur = True Then

                                Limnigrafkur()
                                ReadTime.Interval = 1500
                                SifreKur = False
                                Sifre.Text = ""

                                Exit Sub

                            End If

                            ' SetupKur is cleared so that a later "IA" does not restart the
                            ' upload.
                            SetupKur = False

                            ReadTime.Enabled = False
                            Timeout.Enabled = False
                            Yukle.Visible = False
                            Sifre.Text = ""
                            MsgBox("Kurulum Başarıyla Yapılmıştır.", MsgBoxStyle.Information)

                            Exit Sub


                        End If
                        ' "IS" asks for the setup password. Sifre is split into two bytes and sent
                        ' high byte first, and SifreKur records that the password has gone out.
                        If StVeri = "IS" Then

                            UstAlarmcheck.Enabled = False
                            AltAlarmCheck.Enabled = False
                            HizliAlarmCheck.Enabled = False

                            Birim.Enabled = False
                            RS485.Enabled = False

                            Bolen.ReadOnly = True
                            Bolge.ReadOnly = True
                            Havza.ReadOnly = True
                            Istasyom.ReadOnly = True
                            OrtUrt.ReadOnly = True
                            Aralik.ReadOnly = True
                            Esel.ReadOnly = True
                            UstAlarm.ReadOnly = True
                            AltAlarm.ReadOnly = True
                            HizAlarm.ReadOnly = True

                            If Sifre.Text = "" Then

                                TextScn = 122

                            Else

                                TextScn = Hex(Sifre.Text)

                            End If
                            If Len(TextScn) = 4 Then

                                AyrikData3 = Mid(TextScn, 3, 2)
                                AyrikData1 = Mid(TextScn, 1, 2)

                            End If
                            If Len(TextScn) = 3 Then

                                AyrikData3 = Mid(TextScn, 2, 2)
                                AyrikData1 = "0" & Mid(TextScn, 1, 1)


                            End If
                            If Len(TextScn) = 2 Then

                                AyrikData3 = Mid(TextScn, 1, 2)
                                AyrikData1 = "00"


                            End If
                            If Len(TextScn) = 1 Then

                                AyrikData3 = "0" & Mid(TextScn, 1, 1)
                                AyrikData1 = "00"

                            End If

                            ' Here Byte40 holds the low byte and Byte36 the high byte, the reverse
                            ' of the reset branches. Writing Byte36 first therefore still puts the
                            ' high byte first on the wire.
                            Dim byte0(0) As Byte

                            byte0(0) = "&h" & AyrikData3

                            Byte40 = byte0

                            Dim byte1(0) As Byte

                            byte1(0) = "&h" & AyrikData1

                            Byte36 = byte1

                            SerialPort.Write(Byte36, 0, 1)
                            SerialPort.Write(Byte40, 0, 1)
                            SifreKur = True
                            Sifre.Text = ""

                            Exit Sub


                        End If
                    End If
                    ' A plain "CA" outside the dialogues above stops polling. If an alarm reset
                    ' was pending, it also stops the alarm flash, clears the alarm text and
                    ' disables the reset button.
                    If StVeri = "CA" Then

                        ReadTime.Enabled = False

                        If AlarmResetle = True Then

                            AlarmResetle = False
                            FlashZaman.Enabled = False
                            AlarmText.Text = ""
                            AlarmReset.Enabled = False

                            MsgBox("Alarm Resetlendi", MsgBoxStyle.Exclamation)

                        End If

                        Exit Sub

                    End If
                    ' On "IA", the first set flag decides which command is sent, checked in this
                    ' order: SifYeni1, ResBasla, AlarmResetle, SetupKur, setupokut, ResetButon,
                    ' veriokut. Reordering these checks changes which dialogue wins when several
                    ' flags are set at once.
                    If StVeri = "IA" Then


                        If SifYeni1 = True Then

                            SerialPort.Write("p1")
                            Exit Sub

                        End If
                        If ResBasla = True Then

                            ' Sends the reset request and sets AlarmResetle, so the replies that
                            ' follow are handled by the device-reset block above.
                            SerialPort.Write("r3")
                            AlarmResetle = True
                            Exit Sub

                        End If

                        If AlarmResetle = True Then

                            ' AlarmTipi picks the reset command. Any other value sends nothing,
                            ' and the branch still exits.
                            If AlarmTipi = "Yuksek" Then

                                SerialPort.Write("RH")

                            End If
                            If AlarmTipi = "Dusuk" Then

                                SerialPort.Write("RL")

                            End If
                            If AlarmTipi = "Hizli" Then

                                SerialPort.Write("RR")

                            End If

                            Exit Sub

                        End If

                        If SetupKur = True Then

                            SetupKuruldu = True
                            ' Setting SetupKuruldu here is what routes the following replies into
                            ' the setup-upload block.
                            SerialPort.Write("S" & vbNullChar)
                            Exit Sub

                        End If

                        If setupokut = True Then

                            ' setupokut is used up after one request. ResetButon, below, stays set
                            ' until the matching setup frame clears it.
                            setupokut = False
                            SerialPort.Write("T4")
                            Exit Sub

                        End If

                        If ResetButon = True Then

                            SerialPort.Write("T4")
                            Exit Sub

                        End If


                        ' When no earlier flag matched, "D" plus a null character is sent only if
                        ' veriokut is set; either way Timeout is switched off and the tick ends.
                        If veriokut = True Then

                            SerialPort.Write("D" & vbNullChar)

                        End If

                        Timeout.Enabled = False
                        Exit Sub

                    End If

                    ' Device-identity frame. Bytes 5 and 6 form the serial number, low byte first:
                    ' bytes 0x34 and 0x12 give "1234", which converts to 4660. Byte 7 selects the
                    ' device type.
                    If DecVeri(0) = 73 And DecVeri(1) = 78 And DecVeri(2) = 68 And DecVeri(3) = 3 Then


                        ' Only the low byte needs padding, because an unpadded high byte just
                        ' contributes fewer leading digits.
                        If Len(HexVeri(5)) = 1 Then HexVeri(5) = "0" & HexVeri(5)
                        SayiniDeger = HexVeri(6) & HexVeri(5)
                        SayiniDeger = Convert.ToInt32(SayiniDeger, 16)

                        CihazType = "Optik"

                        ' A type byte of 17 or 11 labels the device as optical and 33 as a
                        ' pressure device. Any other value leaves CihazType at "Optik" and leaves
                        ' SeriNoTipi unchanged.
                        If DecVeri(7) = "17" Or DecVeri(7) = "11" Then

                            SeriNoTipi.Text = SayiniDeger & "   Optik Kodlu Limnigraf"

                        End If
                        If DecVeri(7) = "33" Then

                            CihazType = "Basinc"

                            SeriNoTipi.Text = SayiniDeger & "   Basınc Sensörlü Limnigraf"

                        End If
                        ' BilgiYukle marks the identity as just read, so the next setup frame only
                        ' unlocks the form instead of showing the received-values message.
                        BilgiYukle = True
                        SifYeni1 = False
                        ResLabel.Visible = False
                        ResSifre.Visible = False
                        YeniSif.Visible = False
                        YenisifLbl.Visible = False
                        ResButon.Enabled = True
                        ResetButon = False
                        SetupKuruldu = False
                        AktarDurdur.Visible = False
                        VeriOku.Enabled = True
                        Kayitdeger = 0
                        ResBasla = False
                        Deger = False
                        ReadTime.Enabled = True
                        setupokut = True

                        Blok.Visible = False
                        Veribar.Value = 0

                        Yukle.Visible = True
                        Yukle.Enabled = False
                        Sifre.Visible = True
                        Sifrelbl.Visible = True
                        Bolge.SelectAll()

                        UstAlarmcheck.Enabled = True
                        AltAlarmCheck.Enabled = True
                        HizliAlarmCheck.Enabled = True

                        Birim.Enabled = True
                        RS485.Enabled = True

                        Bolen.ReadOnly = False
                        Iletisim.Visible = True

                        ' Fills the setup form with default values. Havza takes the first two
                        ' characters of SeriNoTipi and Istasyom is "99" plus the next two, so when
                        ' serial 4660 was written above, Havza becomes "46" and Istasyom "9960".
                        Bolge.Text = "128"

                        Havza.Text = Mid(SeriNoTipi.Text, 1, 2)
                        Istasyom.Text = "99" & Mid(SeriNoTipi.Text, 3, 2)

                        OrtUrt.Text = "1"
                        Aralik.Text = "1"
                        Esel.Text = "5465"
                        UstAlarm.Text = "2500"
                        AltAlarm.Text = "500"
                        HizAlarm.Text = "1000"

                        Bolge.ReadOnly = False
                        RS485.Text = "Kapalı"
                        Bolen.Text = 1

                        Havza.ReadOnly = False
                        Istasyom.ReadOnly = False
                        OrtUrt.ReadOnly = False
                        Aralik.ReadOnly = False
                        Esel.ReadOnly = False
                        UstAlarm.ReadOnly = False
                        AltAlarm.ReadOnly = False
                        HizAlarm.ReadOnly = False

                        Yukle.Visible = True
                        Yukle.Enabled = True
                        ' Sifre is preloaded with a fixed value, so a later "IS" prompt sends that
                        ' value instead of the "122" fallback unless the user changes it.
                        Sifre.Text = "1923"
                        BilgiOku.Enabled = False
                        Timeout.Enabled = False
                        Birim.Text = "cm"
                        ReadTime.Enabled = False
                        ' The frame is acknowledged before the modal message box holds up the UI
                        ' thread.
                        SerialPort.Write("CA")

                        MsgBox("Yeni bir Cihaz Lütfen Setup değerlerini Yükleyiniz.", MsgBoxStyle.Information)

                        Exit Sub


                    End If

                    ' Setup frames are told apart by their first bytes. This test, which also
                    ' requires byte 3 to be 161, must stay ahead of the broader test on the same
                    ' first two bytes below; otherwise these frames would go to RResetSetupOku
                    ' instead of ResetSetupOku.
                    If DecVeri(0) = 73 And DecVeri(1) = 116 And DecVeri(3) = 161 Then

                        StVeri = Nothing

                        ResetSetupOku()

                        ' After a new-device identity (BilgiYukle set), the setup frame only
                        ' acknowledges and unlocks the form. Otherwise the Limnigraf tab is shown
                        ' and the user is told the values arrived.
                        If BilgiYukle = True Then
                            BilgiYukle = False
                            setupokut = False
                            SerialPort.Write("CA")
                            ReadTime.Enabled = False
                            Timeout.Enabled = False


                            Veribar.Value = 0

                            Yukle.Visible = True
                            Yukle.Enabled = False
                            Sifre.Visible = True
                            Sifrelbl.Visible = True
                            Sifre.SelectAll()

                            UstAlarmcheck.Enabled = True
                            AltAlarmCheck.Enabled = True
                            HizliAlarmCheck.Enabled = True

                            Birim.Enabled = True
                            RS485.Enabled = True

                            Bolen.ReadOnly = False
                            Iletisim.Visible = True

                            Bolge.ReadOnly = False
                            Havza.ReadOnly = False
                            Istasyom.ReadOnly = False
                            OrtUrt.ReadOnly = False
                            Aralik.ReadOnly = False
                            Esel.ReadOnly = False
                            UstAlarm.ReadOnly = False
                            AltAlarm.ReadOnly = False
                            HizAlarm.ReadOnly = False

                            Yukle.Visible = True
                            Yukle.Enabled = False
                            Exit Sub

                        End If


                        TabMenu.SelectedTab = Me.Limnigraf
                        setupokut = False
                        SerialPort.Write("CA")
                        ReadTime.Enabled = False
                        Timeout.Enabled = False

                        MsgBox("Limnigrafdan Kurulum Değeri Alındı", MsgBoxStyle.Information)

                        Exit Sub

                    End If

                    ' All other frames with the same first two bytes go to RResetSetupOku,
                    ' followed by the same steps.
                    If DecVeri(0) = 73 And DecVeri(1) = 116 Then

                        StVeri = Nothing

                        RResetSetupOku()

                        If BilgiYukle = True Then
                            BilgiYukle = False
                            setupokut = False
                            SerialPort.Write("CA")
                            ReadTime.Enabled = False
                            Timeout.Enabled = False

                            Veribar.Value = 0

                            Yukle.Visible = True
                            Yukle.Enabled = False
                            Sifre.Visible = True
                            Sifrelbl.Visible = True
                            Sifre.SelectAll()

                            UstAlarmcheck.Enabled = True
                            AltAlarmCheck.Enabled = True
                            HizliAlarmCheck.Enabled = True

                            Birim.Enabled = True
                            RS485.Enabled = True

                            Bolen.ReadOnly = False
                            Iletisim.Visible = True

                            Bolge.ReadOnly = False
                            Havza.ReadOnly = False
                            Istasyom.ReadOnly = False
                            OrtUrt.ReadOnly = False
                            Aralik.ReadOnly = False
                            Esel.ReadOnly = False
                            UstAlarm.ReadOnly = False
                            AltAlarm.ReadOnly = False
                            HizAlarm.ReadOnly = False

                            Yukle.Visible = True
                            Yukle.Enabled = False

                            Exit Sub
                        End If


                        TabMenu.SelectedTab = Me.Limnigraf
                        setupokut = False
                        SerialPort.Write("CA")
                        ReadTime.Enabled = False
                        Timeout.Enabled = False

                        MsgBox("Limnigrafdan Kurulum Değeri Alındı", MsgBoxStyle.Information)

                        Exit Sub


                    End If

                    ' A different second byte leads to ResetSetupOku, followed by the same steps
                    ' as the two branches above.
                    If DecVeri(0) = 73 And DecVeri(1) = 115 Then

                        StVeri = Nothing

                        ResetSetupOku()

                        If BilgiYukle = True Then
                            BilgiYukle = False
                            setupokut = False
                            SerialPort.Write("CA")
                            ReadTime.Enabled = False
                            Timeout.Enabled = False

                            Veribar.Value = 0

                            Yukle.Visible = True
                            Yukle.Enabled = False
                            Sifre.Visible = True
                            Sifrelbl.Visible = True
                            Sifre.SelectAll()

                            UstAlarmcheck.Enabled = True
                            AltAlarmCheck.Enabled = True
                            HizliAlarmCheck.Enabled = True

                            Birim.Enabled = True
                            RS485.Enabled = True

                            Bolen.ReadOnly = False
                            Iletisim.Visible = True

                            Bolge.ReadOnly = False
                            Havza.ReadOnly = False
                            Istasyom.ReadOnly = False
                            OrtUrt.ReadOnly = False
                            Aralik.ReadOnly = False
                            Esel.ReadOnly = False
                            UstAlarm.ReadOnly = False
                            AltAlarm.ReadOnly = False
                            HizAlarm.ReadOnly = False

                            Yukle.Visible = True
                            Yukle.Enabled = False
                            Exit Sub

                        End If


                        TabMenu.SelectedTab = Me.Limnigraf
                        setupokut = False
                        SerialPort.Write("CA")
                        ReadTime.Enabled = False
                        Timeout.Enabled = False

                        MsgBox("Limnigrafdan Kurulum Değeri Alındı", MsgBoxStyle.Information)


                        Exit Sub

                    End If


                    ' This setup frame has three outcomes. After the reset button, it opens the
                    ' reset-password fields and sets ResBasla. After a new-device identity, it
                    ' unlocks the form. Otherwise it reads the setup with SetupOku and, for modem
                    ' connections, records the station in GSMListe and in the list file.
                    If DecVeri(0) = 73 And DecVeri(1) = 83 Then

                        StVeri = Nothing

                        If ResetButon = True Then

                            ResetButon = False
                            ResLabel.Visible = True
                            ResSifre.Visible = True
                            ResButon.Text = "Resetle"
                            ResBasla = True
                            ' ResBasla makes the next "IA" send the reset request.
                            SerialPort.Write("CA")
                            ReadTime.Enabled = False

                            Exit Sub

                        End If
                        If BilgiYukle = True Then

                            BilgiYukle = False
                            setupokut = False
                            SerialPort.Write("CA")
                            ReadTime.Enabled = False
                            Timeout.Enabled = False
                            ' Reads index 156, so this path uses whatever value DecVeri holds
                            ' there: a byte of this frame if the frame was long enough, otherwise
                            ' one left by an earlier frame.
                            Byte44 = DecVeri(156)

                            Byte44 = LongToBinary(Byte44, True)

                            Veribar.Value = 0

                            Yukle.Visible = True
                            Yukle.Enabled = False
                            Sifre.Visible = True
                            Sifrelbl.Visible = True
                            Sifre.SelectAll()

                            UstAlarmcheck.Enabled = True
                            AltAlarmCheck.Enabled = True
                            HizliAlarmCheck.Enabled = True

                            Birim.Enabled = True
                            RS485.Enabled = True

                            Bolen.ReadOnly = False
                            Iletisim.Visible = True

                            Bolge.ReadOnly = False
                            Havza.ReadOnly = False
                            Istasyom.ReadOnly = False
                            OrtUrt.ReadOnly = False
                            Aralik.ReadOnly = False
                            Esel.ReadOnly = False
                            UstAlarm.ReadOnly = False
                            AltAlarm.ReadOnly = False
                            HizAlarm.ReadOnly = False

                            Yukle.Visible = True
                            Yukle.Enabled = False

                            Exit Sub
                        End If

                        ' SetupOku runs before the tab switch and before the GSMListe update, so
                        ' the Bolge, Havza and Istasyom values copied into the grid below are the
                        ' ones in the form at that point.
                        SetupOku()

                        TabMenu.SelectedTab = Me.Limnigraf

                        If ButonSecim = "Modem" Then

                            ' The phone number in TelNo is the key. A row whose C8 cell equals it
                            ' is updated in place, and the jump to label 8 skips adding a new row.
                            AyrikDizi = TelNo.Text
                            ' A Rows.Count of 1 is treated as a grid holding only its empty
                            ' new-entry row, so the search is skipped.
                            If GSMListe.Rows.Count = 1 Then

                            Else

                                Kayitsayisi = GSMListe.Rows.Count - 1
                                Satir = 0
                                For Satir = 0 To Kayitsayisi

                                    If GSMListe.Rows(Satir).Cells("C8").Value = AyrikDizi Then

                                        GSMListe.Rows(Satir).Cells("C2").Value = GSMistadi.Text
                                        GSMListe.Rows(Satir).Cells("C3").Value = SeriNumara
                                        GSMListe.Rows(Satir).Cells("C4").Value = Bolge.Text
                                        GSMListe.Rows(Satir).Cells("C5").Value = Havza.Text
                                        GSMListe.Rows(Satir).Cells("C6").Value = Istasyom.Text
                                        GSMListe.Rows(Satir).Cells("C7").Value = KurTar.Text
                                        GSMListe.Rows(Satir).Cells("C8").Value = TelNo.Text
                                        GSMListe.Rows(Satir).Cells("C9").Value = ""
                                        GSMListe.Rows(Satir).Cells("C10").Value = ""
                                        GoTo 8
                                    End If
                                Next

                            End If
                            ' After Rows.Add the added row sits at Count - 2, just above the
                            ' trailing new-entry row. Its name cell gets placeholder text for the
                            ' user to overwrite.
                            GSMListe.Rows.Add()
                            Kayitsayisi = GSMListe.Rows.Count - 2
                            GSMListe.Rows(Kayitsayisi).Cells("C2").Value = "isim yazınız"
                            GSMListe.Rows(Kayitsayisi).Cells("C3").Value = SeriNumara
                            GSMListe.Rows(Kayitsayisi).Cells("C4").Value = Bolge.Text
                            GSMListe.Rows(Kayitsayisi).Cells("C5").Value = Havza.Text
                            GSMListe.Rows(Kayitsayisi).Cells("C6").Value = Istasyom.Text
                            GSMListe.Rows(Kayitsayisi).Cells("C7").Value = KurTar.Text
                            GSMListe.Rows(Kayitsayisi).Cells("C8").Value = TelNo.Text
                            GSMListe.Rows(Kayitsayisi).Cells("C9").Value = ""
                            GSMListe.Rows(Kayitsayisi).Cells("C10").Value = ""
                            ' C1 is renumbered from 1 for every row, including the trailing one,
                            ' so the numbers stay consecutive after an insert.
                            Kayitsayisi = GSMListe.Rows.Count
                            For Indeks = 0 To Kayitsayisi - 1

                                GSMListe.Rows(Indeks).Cells("C1").Value = Indeks + 1

                            Next
8:
                            ' The StreamWriter overwrites the list file each time this runs.
                            Dim writer As New System.IO.StreamWriter("C:\Rendadex Data\Lim Liste.txt")

                            Try
                                ' SatirSayisi is 0 on entry, so the header line is RowCount - 2
                                ' and the loop writes rows 0 through RowCount - 2. Example: with
                                ' RowCount 5, the header is 3 and rows 0 to 3 are written, leaving
                                ' out the last row.
                                SatirSayisi = GSMListe.RowCount + SatirSayisi - 2
                                writer.WriteLine(SatirSayisi)
                                For Indeks = 0 To SatirSayisi

                                    ' Each row becomes ten lines, one per cell in column order. A
                                    ' reader must therefore take the header count plus one records
                                    ' of ten lines each.
                                    writer.WriteLine(GSMListe.Rows(Indeks).Cells.Item(0).Value)
                                    writer.WriteLine(GSMListe.Rows(Indeks).Cells.Item(1).Value)
                                    writer.WriteLine(GSMListe.Rows(Indeks).Cells.Item(2).Value)
                                    writer.WriteLine(GSMListe.Rows(Indeks).Cells.Item(3).Value)
                                    writer.WriteLine(GSMListe.Rows(Indeks).Cells.Item(4).Value)
                                    writer.WriteLine(GSMListe.Rows(Indeks).Cells.Item(5).Value)
                                    writer.WriteLine(GSMListe.Rows(Indeks).Cells.Item(6).Value)
                                    writer.WriteLine(GSMListe.Rows(Indeks).Cells.Item(7).Value)
                                    writer.WriteLine(GSMListe.Rows(Indeks).Cells.Item(8).Value)
                                    writer.WriteLine(GSMListe.Rows(Indeks).Cells.Item(9).Value)

                                Next

                                writer.Close()
                            Catch ex As Exception
                                ' On an error the writer is still closed, so the file keeps
                                ' whatever was written before the failure.
                                writer.Close()
                            End Try

                        End If
                        ' Both the modem path and the other connections reach this point after
                        ' SetupOku: the frame is acknowledged, polling stops and success is
                        ' reported.
                        setupokut = False
                        SerialPort.Write("CA")
                        ReadTime.Enabled = False
                        Timeout.Enabled = False
                        MsgBox("Limnigrafdan Kurulum Değeri Alındı", MsgBoxStyle.Information)

                        Exit Sub


                    End If

                    ' Verim records whether one of the 161 data-frame tests below matched. It is
                    ' cleared before the data-frame checks on every pass that gets this far.
                    Verim = False


                    ' Data frame handled by RResetVeriSetup. Its fields are copied into Dosyaveri
                    ' as three-digit text in two stages, with RingKaydet and DataKaydet called
                    ' between them.
                    If DecVeri(0) = 73 And DecVeri(1) = 68 And DecVeri(2) = 73 And DecVeri(3) = 116 And DecVeri(5) = 164 Then
                        StVeri = Nothing
                        RResetVeriSetup()

                        Dosyaveri(0) = "VER4"
                        Dosyaveri(1) = "000"
                        ' Dosyaveri(2) takes the decimal text of byte 5 (at most three
                        ' characters), which this branch requires to be "164".
                        Dosyaveri(2) = Mid(DecVeri(5), 1, 3)

                        Dosyaveri(3) = "001"
                        Dosyaveri(4) = "000"
                        Dosyaveri(5) = "000"
                        Dosyaveri(6) = "000"
                        Dosyaveri(7) = "000"
                        Dosyaveri(8) = "000"
                        Dosyaveri(9) = "000"
                        Dosyaveri(10) = "000"
                        Dosyaveri(11) = "000"
                        ' Byte values run from 0 to 255, so their decimal text has one to three
                        ' digits and exactly one padding line applies. Example: 7 becomes "007"
                        ' and 45 becomes "045".
                        If Len(DecVeri(7)) = 1 Then Dosyaveri(12) = "00" & DecVeri(7)
                        If Len(DecVeri(7)) = 2 Then Dosyaveri(12) = "0" & DecVeri(7)
                        If Len(DecVeri(7)) = 3 Then Dosyaveri(12) = DecVeri(7)

                        Dosyaheceadedi = 13
                        VeriSira = 8
                        Dim strArray(4) As String
                        ' Copies 26 bytes, DecVeri(8) to DecVeri(33), into Dosyaveri(13) to
                        ' Dosyaveri(38), padding each one to three digits in the same way.
                        For Adim = 0 To 25
                            Dosyaveri(Dosyaheceadedi) = DecVeri(VeriSira)
                            strArray(0) = Dosyaveri(Dosyaheceadedi)
                            HeceUzunluk = Len(Dosyaveri(Dosyaheceadedi))
                            If HeceUzunluk = 3 Then Dosyaveri(Dosyaheceadedi) = Mid(strArray(0), 1, 3)
                            If HeceUzunluk = 2 Then Dosyaveri(Dosyaheceadedi) = "0" & Mid(strArray(0), 1, 2)
                            If HeceUzunluk = 1 Then Dosyaveri(Dosyaheceadedi) = "00" & Mid(strArray(0), 1, 1)

                            VeriSira = VeriSira + 1
                            Dosyaheceadedi = Dosyaheceadedi + 1
                        Next

                        ' When these two run, only entries 0 to 38 have been refreshed for this
                        ' frame; the later entries still hold values from before.
                        RingKaydet()

                        DataKaydet()

                        ' Bytes 94 to 105 fill Dosyaveri(102) to Dosyaveri(113). This branch does
                        ' not write entries 39 to 101.
                        If Len(DecVeri(94)) = 1 Then Dosyaveri(102) = "00" & DecVeri(94)
                        If Len(DecVeri(94)) = 2 Then Dosyaveri(102) = "0" & DecVeri(94)
                        If Len(DecVeri(94)) = 3 Then Dosyaveri(102) = DecVeri(94)
                        If Len(DecVeri(95)) = 1 Then Dosyaveri(103) = "00" & DecVeri(95)
                        If Len(DecVeri(95)) = 2 Then Dosyaveri(103) = "0" & DecVeri(95)
                        If Len(DecVeri(95)) = 3 Then Dosyaveri(103) = DecVeri(95)

                        If Len(DecVeri(96)) = 1 Then Dosyaveri(104) = "00" & DecVeri(96)
                        If Len(DecVeri(96)) = 2 Then Dosyaveri(104) = "0" & DecVeri(96)
                        If Len(DecVeri(96)) = 3 Then Dosyaveri(104) = DecVeri(96)

                        If Len(DecVeri(97)) = 1 Then Dosyaveri(105) = "00" & DecVeri(97)
                        If Len(DecVeri(97)) = 2 Then Dosyaveri(105) = "0" & DecVeri(97)
                        If Len(DecVeri(97)) = 3 Then Dosyaveri(105) = DecVeri(97)
                        If Len(DecVeri(98)) = 1 Then Dosyaveri(106) = "00" & DecVeri(98)
                        If Len(DecVeri(98)) = 2 Then Dosyaveri(106) = "0" & DecVeri(98)
                        If Len(DecVeri(98)) = 3 Then Dosyaveri(106) = DecVeri(98)
                        If Len(DecVeri(99)) = 1 Then Dosyaveri(107) = "00" & DecVeri(99)
                        If Len(DecVeri(99)) = 2 Then Dosyaveri(107) = "0" & DecVeri(99)
                        If Len(DecVeri(99)) = 3 Then Dosyaveri(107) = DecVeri(99)
                        If Len(DecVeri(100)) = 1 Then Dosyaveri(108) = "00" & DecVeri(100)
                        If Len(DecVeri(100)) = 2 Then Dosyaveri(108) = "0" & DecVeri(100)
                        If Len(DecVeri(100)) = 3 Then Dosyaveri(108) = DecVeri(100)
                        If Len(DecVeri(101)) = 1 Then Dosyaveri(109) = "00" & DecVeri(101)
                        If Len(DecVeri(101)) = 2 Then Dosyaveri(109) = "0" & DecVeri(101)
                        If Len(DecVeri(101)) = 3 Then Dosyaveri(109) = DecVeri(101)
                        If Len(DecVeri(102)) = 1 Then Dosyaveri(110) = "00" & DecVeri(102)
                        If Len(DecVeri(102)) = 2 Then Dosyaveri(110) = "0" & DecVeri(102)
                        If Len(DecVeri(102)) = 3 Then Dosyaveri(110) = DecVeri(102)
                        If Len(DecVeri(103)) = 1 Then Dosyaveri(111) = "00" & DecVeri(103)
                        If Len(DecVeri(103)) = 2 Then Dosyaveri(111) = "0" & DecVeri(103)
                        If Len(DecVeri(103)) = 3 Then Dosyaveri(111) = DecVeri(103)
                        If Len(DecVeri(104)) = 1 Then Dosyaveri(112) = "00" & DecVeri(104)
                        If Len(DecVeri(104)) = 2 Then Dosyaveri(112) = "0" & DecVeri(104)
                        If Len(DecVeri(104)) = 3 Then Dosyaveri(112) = DecVeri(104)
                        If Len(DecVeri(105)) = 1 Then Dosyaveri(113) = "00" & DecVeri(105)
                        If Len(DecVeri(105)) = 2 Then Dosyaveri(113) = "0" & DecVeri(105)
                        If Len(DecVeri(105)) = 3 Then Dosyaveri(113) = DecVeri(105)

                        ' Copies 59 bytes, DecVeri(106) to DecVeri(164), into Dosyaveri(114) to
                        ' Dosyaveri(172).
                        Dosyaheceadedi = 114
                        VeriSira = 106
                        For Adim = 0 To 58
                            Dosyaveri(Dosyaheceadedi) = DecVeri(VeriSira)
                            strArray(0) = Dosyaveri(Dosyaheceadedi)
                            HeceUzunluk = Len(Dosyaveri(Dosyaheceadedi))
                            If HeceUzunluk = 3 Then Dosyaveri(Dosyaheceadedi) = strArray(0)
                            If HeceUzunluk = 2 Then Dosyaveri(Dosyaheceadedi) = "0" & strArray(0)
                            If HeceUzunluk = 1 Then Dosyaveri(Dosyaheceadedi) = "00" & strArray(0)
                            VeriSira = VeriSira + 1
                            Dosyaheceadedi = Dosyaheceadedi + 1
                        Next

                        ' Acknowledges the frame and hands over from ReadTime to DataTime.
                        SerialPort.Write("CA")
                        ReadTime.Enabled = False
                        DataTime.Enabled = True
                        Timeout.Enabled = False
                        Exit Sub

                    End If
                    ' The two 161 tests set Verim for frames handled by ResetVeriSetup. The Else
                    ' below then switches Verim back to False, so these frames skip the Verim
                    ' block and are completed by the last block of the method.
                    If DecVeri(0) = 73 And DecVeri(1) = 68 And DecVeri(2) = 73 And DecVeri(3) = 115 And DecVeri(5) = 161 Then

                        StVeri = Nothing
                        ResetVeriSetup()
                        Verim = True

                    End If

                    If DecVeri(0) = 73 And DecVeri(1) = 68 And DecVeri(2) = 73 And DecVeri(3) = 116 And DecVeri(5) = 161 Then

                        StVeri = Nothing
                        ResetVeriSetup()
                        Verim = True

                    End If

                    If Verim = False Then

                        ' Any other frame beginning with the same two bytes goes to VeriSetup and
                        ' sets Verim; this is the only path into the block that follows.
                        If DecVeri(0) = 73 And DecVeri(1) = 68 Then
                            StVeri = Nothing
                            VeriSetup()
                            Verim = True

                        End If

                    Else
                        Verim = False

                    End If
                    If Verim = True Then


                        ' This layout has a shorter header than the 164 and 161 branches: five
                        ' "000" fields, byte 7 at index 9, then 26 bytes at Dosyaveri(10) to
                        ' Dosyaveri(35).
                        Dosyaveri(0) = "VER4"
                        Dosyaveri(1) = "000"
                        Dosyaveri(2) = Mid(DecVeri(5), 1, 3)

                        Dosyaveri(3) = "001"
                        Dosyaveri(4) = "000"
                        Dosyaveri(5) = "000"
                        Dosyaveri(6) = "000"
                        Dosyaveri(7) = "000"
                        Dosyaveri(8) = "000"
                        If Len(DecVeri(7)) = 1 Then Dosyaveri(9) = "00" & DecVeri(7)
                        If Len(DecVeri(7)) = 2 Then Dosyaveri(9) = "0" & DecVeri(7)
                        If Len(DecVeri(7)) = 3 Then Dosyaveri(9) = DecVeri(7)


                        Dosyaheceadedi = 10
                        VeriSira = 8
                        Dim strArray(4) As String
                        For Adim = 0 To 25
                            Dosyaveri(Dosyaheceadedi) = DecVeri(VeriSira)
                            strArray(0) = Dosyaveri(Dosyaheceadedi)
                            HeceUzunluk = Len(Dosyaveri(Dosyaheceadedi))
                            If HeceUzunluk = 3 Then Dosyaveri(Dosyaheceadedi) = Mid(strArray(0), 1, 3)
                            If HeceUzunluk = 2 Then Dosyaveri(Dosyaheceadedi) = "0" & Mid(strArray(0), 1, 2)
                            If HeceUzunluk = 1 Then Dosyaveri(Dosyaheceadedi) = "00" & Mid(strArray(0), 1, 1)

                            VeriSira = VeriSira + 1
                            Dosyaheceadedi = Dosyaheceadedi + 1
                        Next
                        ' VRingKaydet and VDataKaydet run once the first 36 entries are filled, in
                        ' the same position as the calls in the other data branches.
                        VRingKaydet()

                        VDataKaydet()

                        ' Bytes 94 to 105 land at Dosyaveri(96) to Dosyaveri(107), six positions
                        ' lower than in the other layout.
                        If Len(DecVeri(94)) = 1 Then Dosyaveri(96) = "00" & DecVeri(94)
                        If Len(DecVeri(94)) = 2 Then Dosyaveri(96) = "0" & DecVeri(94)
                        If Len(DecVeri(94)) = 3 Then Dosyaveri(96) = DecVeri(94)
                        If Len(DecVeri(95)) = 1 Then Dosyaveri(97) = "00" & DecVeri(95)
                        If Len(DecVeri(95)) = 2 Then Dosyaveri(97) = "0" & DecVeri(95)
                        If Len(DecVeri(95)) = 3 Then Dosyaveri(97) = DecVeri(95)

                        If Len(DecVeri(96)) = 1 Then Dosyaveri(98) = "00" & DecVeri(96)
                        If Len(DecVeri(96)) = 2 Then Dosyaveri(98) = "0" & DecVeri(96)
                        If Len(DecVeri(96)) = 3 Then Dosyaveri(98) = DecVeri(96)

                        If Len(DecVeri(97)) = 1 Then Dosyaveri(99) = "00" & DecVeri(97)
                        If Len(DecVeri(97)) = 2 Then Dosyaveri(99) = "0" & DecVeri(97)
                        If Len(DecVeri(97)) = 3 Then Dosyaveri(99) = DecVeri(97)
                        If Len(DecVeri(98)) = 1 Then Dosyaveri(100) = "00" & DecVeri(98)
                        If Len(DecVeri(98)) = 2 Then Dosyaveri(100) = "0" & DecVeri(98)
                        If Len(DecVeri(98)) = 3 Then Dosyaveri(100) = DecVeri(98)
                        If Len(DecVeri(99)) = 1 Then Dosyaveri(101) = "00" & DecVeri(99)
                        If Len(DecVeri(99)) = 2 Then Dosyaveri(101) = "0" & DecVeri(99)
                        If Len(DecVeri(99)) = 3 Then Dosyaveri(101) = DecVeri(99)
                        If Len(DecVeri(100)) = 1 Then Dosyaveri(102) = "00" & DecVeri(100)
                        If Len(DecVeri(100)) = 2 Then Dosyaveri(102) = "0" & DecVeri(100)
                        If Len(DecVeri(100)) = 3 Then Dosyaveri(102) = DecVeri(100)
                        If Len(DecVeri(101)) = 1 Then Dosyaveri(103) = "00" & DecVeri(101)
                        If Len(DecVeri(101)) = 2 Then Dosyaveri(103) = "0" & DecVeri(101)
                        If Len(DecVeri(101)) = 3 Then Dosyaveri(103) = DecVeri(101)
                        If Len(DecVeri(102)) = 1 Then Dosyaveri(104) = "00" & DecVeri(102)
                        If Len(DecVeri(102)) = 2 Then Dosyaveri(104) = "0" & DecVeri(102)
                        If Len(DecVeri(102)) = 3 Then Dosyaveri(104) = DecVeri(102)
                        If Len(DecVeri(103)) = 1 Then Dosyaveri(105) = "00" & DecVeri(103)
                        If Len(DecVeri(103)) = 2 Then Dosyaveri(105) = "0" & DecVeri(103)
                        If Len(DecVeri(103)) = 3 Then Dosyaveri(105) = DecVeri(103)
                        If Len(DecVeri(104)) = 1 Then Dosyaveri(106) = "00" & DecVeri(104)
                        If Len(DecVeri(104)) = 2 Then Dosyaveri(106) = "0" & DecVeri(104)
                        If Len(DecVeri(104)) = 3 Then Dosyaveri(106) = DecVeri(104)
                        If Len(DecVeri(105)) = 1 Then Dosyaveri(107) = "00" & DecVeri(105)
                        If Len(DecVeri(105)) = 2 Then Dosyaveri(107) = "0" & DecVeri(105)
                        If Len(DecVeri(105)) = 3 Then Dosyaveri(107) = DecVeri(105)


                        ' Copies 67 bytes, DecVeri(106) to DecVeri(172), into Dosyaveri(108) to
                        ' Dosyaveri(174). If the frame is shorter, the missing indices carry
                        ' values from earlier frames.
                        Dosyaheceadedi = 108
                        VeriSira = 106
                        For Adim = 0 To 66
                            Dosyaveri(Dosyaheceadedi) = DecVeri(VeriSira)
                            strArray(0) = Dosyaveri(Dosyaheceadedi)
                            HeceUzunluk = Len(Dosyaveri(Dosyaheceadedi))
                            If HeceUzunluk = 3 Then Dosyaveri(Dosyaheceadedi) = strArray(0)
                            If HeceUzunluk = 2 Then Dosyaveri(Dosyaheceadedi) = "0" & strArray(0)
                            If HeceUzunluk = 1 Then Dosyaveri(Dosyaheceadedi) = "00" & strArray(0)
                            VeriSira = VeriSira + 1
                            Dosyaheceadedi = Dosyaheceadedi + 1
                        Next

                        ' Same hand-over to DataTime as in the other data branches.
                        SerialPort.Write("CA")
                        ReadTime.Enabled = False
                        DataTime.Enabled = True
                        Timeout.Enabled = False
                        Exit Sub


                    End If

                    ' This runs only for the 161 frames after ResetVeriSetup. Layout:
                    ' "VER4", "000", byte 5, "001", eight "000" fields, then byte 7 padded to
                    ' three digits at index 12.
                    If Verim = False And DecVeri(0) = 73 And DecVeri(1) = 68 And DecVeri(2) = 73 And (DecVeri(3) = 115 Or DecVeri(3) = 116) And DecVeri(5) = 161 Then

                        Dosyaveri(0) = "VER4"
                        Dosyaveri(1) = "000"
                        ' Because this block requires byte 5 to be 161, Dosyaveri(2) always
                        ' becomes "161" here.
                        Dosyaveri(2) = Mid(DecVeri(5), 1, 3)

                        Dosyaveri(3) = "001"
                        Dosyaveri(4) = "000"
                        Dosyaveri(5) = "000"
                        Dosyaveri(6) = "000"
                        Dosyaveri(7) = "000"
                        Dosyaveri(8) = "000"
                        Dosyaveri(9) = "000"
                        Dosyaveri(10) = "000"
                        Dosyaveri(11) = "000"
                        If Len(DecVeri(7)) = 1 Then Dosyaveri(12) = "00" & DecVeri(7)
                        If Len(DecVeri(7)) = 2 Then Dosyaveri(12) = "0" & DecVeri(7)
                        If Len(DecVeri(7)) = 3 Then Dosyaveri(12) = DecVeri(7)

                        ' Uses the same mapping as the 164 branch: DecVeri(8) to DecVeri(33) go to
                        ' Dosyaveri(13) to Dosyaveri(38).
                        Dosyaheceadedi = 13
                        VeriSira = 8
                        Dim strArray(4) As String
                        For Adim = 0 To 25
                            Dosyaveri(Dosyaheceadedi) = DecVeri(VeriSira)
                            strArray(0) = Dosyaveri(Dosyaheceadedi)
                            HeceUzunluk = Len(Dosyaveri(Dosyaheceadedi))
                            If HeceUzunluk = 3 Then Dosyaveri(Dosyaheceadedi) = Mid(strArray(0), 1, 3)
                            If HeceUzunluk = 2 Then Dosyaveri(Dosyaheceadedi) = "0" & Mid(strArray(0), 1, 2)
                            If HeceUzunluk = 1 Then Dosyaveri(Dosyaheceadedi) = "00" & Mid(strArray(0), 1, 1)

                            VeriSira = VeriSira + 1
                            Dosyaheceadedi = Dosyaheceadedi + 1
                        Next
                        ' This layout uses RingKaydet and DataKaydet, not the V-variants.
                        RingKaydet()

                        DataKaydet()

                        If Len(DecVeri(94)) = 1 Then Dosyaveri(102) = "00" & DecVeri(94)
                        If Len(DecVeri(94)) = 2 Then Dosyaveri(102) = "0" & DecVeri(94)
                        If Len(DecVeri(94)) = 3 Then Dosyaveri(102) = DecVeri(94)
                        If Len(DecVeri(95)) = 1 Then Dosyaveri(103) = "00" & DecVeri(95)
                        If Len(DecVeri(95)) = 2 Then Dosyaveri(103) = "0" & DecVeri(95)
                        If Len(DecVeri(95)) = 3 Then Dosyaveri(103) = DecVeri(95)

                        If Len(DecVeri(96)) = 1 Then Dosyaveri(104) = "00" & DecVeri(96)
                        If Len(DecVeri(96)) = 2 Then Dosyaveri(104) = "0" & DecVeri(96)
                        If Len(DecVeri(96)) = 3 Then Dosyaveri(104) = DecVeri(96)

                        If Len(DecVeri(97)) = 1 Then Dosyaveri(105) = "00" & DecVeri(97)
                        If Len(DecVeri(97)) = 2 Then Dosyaveri(105) = "0" & DecVeri(97)
                        If Len(DecVeri(97)) = 3 Then Dosyaveri(105) = DecVeri(97)
                        If Len(DecVeri(98)) = 1 Then Dosyaveri(106) = "00" & DecVeri(98)
                        If Len(DecVeri(98)) = 2 Then Dosyaveri(106) = "0" & DecVeri(98)
                        If Len(DecVeri(98)) = 3 Then Dosyaveri(106) = DecVeri(98)
                        If Len(DecVeri(99)) = 1 Then Dosyaveri(107) = "00" & DecVeri(99)
                        If Len(DecVeri(99)) = 2 Then Dosyaveri(107) = "0" & DecVeri(99)
                        If Len(DecVeri(99)) = 3 Then Dosyaveri(107) = DecVeri(99)
                        If Len(DecVeri(100)) = 1 Then Dosyaveri(108) = "00" & DecVeri(100)
                        If Len(DecVeri(100)) = 2 Then Dosyaveri(108) = "0" & DecVeri(100)
                        If Len(DecVeri(100)) = 3 Then Dosyaveri(108) = DecVeri(100)
                        If Len(DecVeri(101)) = 1 Then Dosyaveri(109) = "00" & DecVeri(101)
                        If Len(DecVeri(101)) = 2 Then Dosyaveri(109) = "0" & DecVeri(101)
                        If Len(DecVeri(101)) = 3 Then Dosyaveri(109) = DecVeri(101)
                        If Len(DecVeri(102)) = 1 Then Dosyaveri(110) = "00" & DecVeri(102)
                        If Len(DecVeri(102)) = 2 Then Dosyaveri(110) = "0" & DecVeri(102)
                        If Len(DecVeri(102)) = 3 Then Dosyaveri(110) = DecVeri(102)
                        If Len(DecVeri(103)) = 1 Then Dosyaveri(111) = "00" & DecVeri(103)
                        If Len(DecVeri(103)) = 2 Then Dosyaveri(111) = "0" & DecVeri(103)
                        If Len(DecVeri(103)) = 3 Then Dosyaveri(111) = DecVeri(103)
                        If Len(DecVeri(104)) = 1 Then Dosyaveri(112) = "00" & DecVeri(104)
                        If Len(DecVeri(104)) = 2 Then Dosyaveri(112) = "0" & DecVeri(104)
                        If Len(DecVeri(104)) = 3 Then Dosyaveri(112) = DecVeri(104)
                        If Len(DecVeri(105)) = 1 Then Dosyaveri(113) = "00" & DecVeri(105)
                        If Len(DecVeri(105)) = 2 Then Dosyaveri(113) = "0" & DecVeri(105)
                        If Len(DecVeri(105)) = 3 Then Dosyaveri(113) = DecVeri(105)


                        ' Copies the same 59 bytes as the 164 branch, DecVeri(106) to
                        ' DecVeri(164), into Dosyaveri(114) to Dosyaveri(172).
                        Dosyaheceadedi = 114
                        VeriSira = 106
                        For Adim = 0 To 58
                            Dosyaveri(Dosyaheceadedi) = DecVeri(VeriSira)
                            strArray(0) = Dosyaveri(Dosyaheceadedi)
                            HeceUzunluk = Len(Dosyaveri(Dosyaheceadedi))
                            If HeceUzunluk = 3 Then Dosyaveri(Dosyaheceadedi) = strArray(0)
                            If HeceUzunluk = 2 Then Dosyaveri(Dosyaheceadedi) = "0" & strArray(0)
                            If HeceUzunluk = 1 Then Dosyaveri(Dosyaheceadedi) = "00" & strArray(0)
                            VeriSira = VeriSira + 1
                            Dosyaheceadedi = Dosyaheceadedi + 1
                        Next

                        SerialPort.Write("CA")
                        ReadTime.Enabled = False
                        DataTime.Enabled = True
                        Timeout.Enabled = False
                        Exit Sub

                    End If
                    ' No branch matched, so Timeout is left running and ReadTime keeps polling for
                    ' further bytes.
                    Timeout.Enabled = True

                Catch ex As Exception

                    ' Any failure during dispatch, such as converting malformed hex text or
                    ' writing to a closed port, stops all three timers, hides AktarDurdur and
                    ' re-enables VeriOku before reporting missing data.
                    ReadTime.Enabled = False
                    Timeout.Enabled = False
                    DataTime.Enabled = False
                    AktarDurdur.Visible = False
                    VeriOku.Enabled = True
                    MsgBox("#HATA05# Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information)
                    Exit Sub

                End Try

            End If

        End If

    End Sub


End Class
