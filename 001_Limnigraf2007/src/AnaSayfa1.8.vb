Imports System.Threading

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a configuration frame from the form's fields and the current clock, then writes it to
    ''' SerialPort one byte at a time. On success it arms the Timeout and ReadTime timers and sets
    ''' SetupKur; on failure it disables the timers and shows the #Error08# message.
    ''' </summary>
    Private Sub Limnigrafkur()
        Dim Bayt As Object = New Byte() {30}
        Dim Bayt1 As Object = New Byte() {"&H00"}
        Dim Bay7 As Object = New Byte() {7}
        Dim Bay8 As Object = New Byte() {8}
        Dim Bayte8 As Object = New Byte() {8}
        ' Prefixing the hex text with "&h" makes the string-to-Byte conversion parse it as
        ' hexadecimal, so the byte carries the number entered in the field, which must fit in one
        ' byte.
        Dim Bolgeler As Object = New Byte() {"&h" + Hex(Bolge.Text)}
        Dim Havzalar As Object = New Byte() {"&h" + Hex(Havza.Text)}
        ' The product of the two fields is the period in minutes; for example, OrtUrt 3 and Aralik
        ' 5 give 15.
        Dim SplUrt As String = Val(OrtUrt.Text) * Val(Aralik.Text)
        Dim Sonuc As String = SplUrt
        Dim Say As Integer
        Dim Dakika As String = Now.Minute
        ' Below 60, the loop subtracts the period from the current minute until the result turns
        ' negative, and stripping the minus sign leaves the minutes to the next multiple of the
        ' period. Minute 47 with period 15 goes 32, 17, 2, -13, so Sonuc becomes "13". A period of
        ' 1 or less gives 0.
        If SplUrt < 60 Then
            If (Sonuc > 1) Then
                Do
                    Say = Say + 1
                    Dakika = Val(Dakika) - Val(Sonuc)
                    ' Say caps the loop at 1000 passes, and hitting the cap is turned into an
                    ' offset of 0 below.
                    If Mid(Dakika, 1, 1) = "-" Or Say = 1000 Then
                        GoTo Bas
                    End If
                Loop
Bas:
                Dim le As Integer
                le = Len(Dakika)
                le -= 1
                Sonuc = Mid(Dakika, 2, le)
            Else
                Sonuc = 0
            End If
        Else
            ' For a period of 60 or more, the offset is the period minus the current minute; for
            ' example, 60 at minute 20 gives 40.
            Sonuc = Val(Sonuc) - Val(Now.Minute)
        End If
        If Say = 1000 Then
            Sonuc = 0
        End If
        If Sonuc = "" Then
            Sonuc = 0
        End If
        ' The offset is sent as a single byte, so anything above 255 stops the setup before any
        ' byte is written and leaves the three timers off.
        If Val(Sonuc) > 255 Then
            Timeout.Enabled = False
            DataTime.Enabled = False
            ReadTime.Enabled = False
            MsgBox("#Error08#  Unable to Load Limnigrafa Information", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' These fields go through Hex first, so each byte equals the decimal number entered,
        ' unlike the clock fields further down.
        Dim DkFark As Object = New Byte() {"&h" + Hex(Sonuc)}
        Dim Sure As Object = New Byte() {"&h" + Hex(OrtUrt.Text)}
        Dim Ara As Object = New Byte() {"&h" + Hex(Aralik.Text)}
        Dim BolenByte As Object = New Byte() {"&H" + Hex(Bolen.Text)}
        ' The station number is split into a low byte, son, and a high byte, son1, with hex forms
        ' of one to three digits padded with zeros. For example, 300 is "12C", giving son "2C" and
        ' son1 "01". Only hex forms of one to four digits are handled.
        Dim NoId As String = Hex(Istasyom.Text)
        Dim son1 As String
        Dim son As String
        If Len(NoId) = 4 Then
            son = Mid(NoId, 3, 2)
            son1 = Mid(NoId, 1, 2)
        End If

        If Len(NoId) = 3 Then
            son = Mid(NoId, 2, 2)
            son1 = "0" + Mid(NoId, 1, 1)
        End If
        If Len(NoId) = 2 Then
            son = Mid(NoId, 1, 2)
            son1 = "00"
        End If
        If Len(NoId) = 1 Then
            son = "0" + Mid(NoId, 1, 1)
            son1 = "00"
        End If

        Dim No2 As Object = New Byte() {"&h" + son}
        Dim No1 As Object = New Byte() {"&h" + son1}
        ' NoId is reused here as the code for Bilgi5, chosen from the RS485 setting and Birim. A
        ' Birim other than "mm" or "2mm" keeps the default value for that RS485 branch.
        NoId = RS485.Text
        If RS485.Text = "Turn Off" Then
            NoId = 93
            If Birim.Text = "mm" Then
                NoId = "90"
            End If
            If Birim.Text = "2mm" Then
                NoId = "94"
            End If
        Else
            NoId = "B3"
            If Birim.Text = "mm" Then
                NoId = "B0"
            End If
            If Birim.Text = "2mm" Then
                NoId = "B4"
            End If
        End If
        Dim Bilgi5 As Object = New Byte() {"&H" + NoId}
        ' Each of the eight combinations of the three alarm check boxes maps to its own BilgiUst
        ' code, so exactly one of these lines matches.
        If AltAlarmCheck.Checked = True And UstAlarmcheck.Checked = True And HizliAlarmCheck.Checked = True Then NoId = "F4"
        If AltAlarmCheck.Checked = True And UstAlarmcheck.Checked = False And HizliAlarmCheck.Checked = False Then NoId = "54"
        If AltAlarmCheck.Checked = True And UstAlarmcheck.Checked = True And HizliAlarmCheck.Checked = False Then NoId = "D4"
        If AltAlarmCheck.Checked = False And UstAlarmcheck.Checked = True And HizliAlarmCheck.Checked = False Then NoId = "94"
        If AltAlarmCheck.Checked = False And UstAlarmcheck.Checked = True And HizliAlarmCheck.Checked = True Then NoId = "B4"
        If AltAlarmCheck.Checked = True And UstAlarmcheck.Checked = False And HizliAlarmCheck.Checked = True Then NoId = "74"
        If AltAlarmCheck.Checked = False And UstAlarmcheck.Checked = False And HizliAlarmCheck.Checked = True Then NoId = "34"
        If AltAlarmCheck.Checked = False And UstAlarmcheck.Checked = False And HizliAlarmCheck.Checked = False Then NoId = "14"
        Dim BilgiUst As Object = New Byte() {"&H" + NoId}
        ' The same low/high byte split is applied to the rate alarm here, and then to the upper
        ' alarm, lower alarm and Esel values below.
        NoId = Hex(HizAlarm.Text)
        If Len(NoId) = 4 Then
            son = Mid(NoId, 3, 2)
            son1 = Mid(NoId, 1, 2)
        End If

        If Len(NoId) = 3 Then
            son = Mid(NoId, 2, 2)
            son1 = "0" + Mid(NoId, 1, 1)
        End If
        If Len(NoId) = 2 Then
            son = Mid(NoId, 1, 2)
            son1 = "00"
        End If

        If Len(NoId) = 1 Then
            son = "0" + Mid(NoId, 1, 1)
            son1 = "00"
        End If

        Dim hz2 As Object = New Byte() {"&h" + son}
        Dim hz1 As Object = New Byte() {"&h" + son1}
        NoId = Hex(UstAlarm.Text)
        If Len(NoId) = 4 Then
            son = Mid(NoId, 3, 2)
            son1 = Mid(NoId, 1, 2)
        End If

        If Len(NoId) = 3 Then
            son = Mid(NoId, 2, 2)
            son1 = "0" + Mid(NoId, 1, 1)
        End If
        If Len(NoId) = 2 Then
            son = Mid(NoId, 1, 2)
            son1 = "00"
        End If

        If Len(NoId) = 1 Then
            son = "0" + Mid(NoId, 1, 1)
            son1 = "00"
        End If

        Dim des2 As Object = New Byte() {"&h" + son}
        Dim des1 As Object = New Byte() {"&h" + son1}

        NoId = Hex(AltAlarm.Text)
        If Len(NoId) = 4 Then
            son = Mid(NoId, 3, 2)
            son1 = Mid(NoId, 1, 2)
        End If

        If Len(NoId) = 3 Then
            son = Mid(NoId, 2, 2)
            son1 = "0" + Mid(NoId, 1, 1)
        End If
        If Len(NoId) = 2 Then
            son = Mid(NoId, 1, 2)
            son1 = "00"
        End If

        If Len(NoId) = 1 Then
            son = "0" + Mid(NoId, 1, 1)
            son1 = "00"
        End If

        Dim bel2 As Object = New Byte() {"&h" + son}
        Dim bel1 As Object = New Byte() {"&h" + son1}
        NoId = Hex(Esel.Text)
        If Len(NoId) = 4 Then
            son = Mid(NoId, 3, 2)
            son1 = Mid(NoId, 1, 2)
        End If

        If Len(NoId) = 3 Then
            son = Mid(NoId, 2, 2)
            son1 = "0" + Mid(NoId, 1, 1)
        End If
        If Len(NoId) = 2 Then
            son = Mid(NoId, 1, 2)
            son1 = "00"
        End If

        If Len(NoId) = 1 Then
            son = "0" + Mid(NoId, 1, 1)
            son1 = "00"
        End If

        Dim es2 As Object = New Byte() {"&h" + son}
        Dim es1 As Object = New Byte() {"&h" + son1}
        Dim choisenTimeInterval As Object = CByte(0)
        Dim Gun As String = Now.Day
        ' Clock fields skip Hex, so the decimal text is read as hex. Day 25 becomes byte 0x25 and
        ' hour 9 becomes 0x09, which puts one decimal digit in each nibble.
        Dim b1 As Object = New Byte() {"&h" + Gun}
        Dim Ay As String = Now.Month
        Dim y1 As Object = New Byte() {"&h" + Ay}
        Dim Yil As String = Now.Year
        ' Only the last two digits of the year are sent, encoded the same way as the other clock
        ' fields.
        Dim yil2 As Object = New Byte() {"&h" + Mid(Yil, 3, 2)}
        Dim Dk As String = Now.Minute
        Dim dk1 As Object = New Byte() {"&h" + Dk}
        Dim sa As String = Now.Hour
        Dim sa1 As Object = New Byte() {"&h" + sa}
        Dim SaCode As String = Now.DayOfWeek
        Dim saCode1 As Object = New Byte() {"&h" + SaCode}
        Dim Hafta As Integer = Now.DayOfYear()
        Dim sn As String = Now.Second
        Dim sn1 As Object = New Byte() {"&h" + sn}
        Try
            ' The "D" command is followed by 31 single bytes in a fixed order, and 16-bit values
            ' go low byte first. Because the order is the frame layout, reordering or dropping a
            ' write shifts every later field. The 100 ms sleeps split the frame into four groups.
            SerialPort.Write("D")
            SerialPort.Write(Bayt, 0, 1)
            SerialPort.Write(hz2, 0, 1)
            SerialPort.Write(hz1, 0, 1)
            SerialPort.Write(DkFark, 0, 1)
            SerialPort.Write(Bayt1, 0, 1)
            SerialPort.Write(yil2, 0, 1)
            SerialPort.Write(y1, 0, 1)
            SerialPort.Write(b1, 0, 1)
            Thread.Sleep(100)
            SerialPort.Write(saCode1, 0, 1)
            SerialPort.Write(sa1, 0, 1)
            SerialPort.Write(dk1, 0, 1)
            SerialPort.Write(sn1, 0, 1)
            SerialPort.Write(Bolgeler, 0, 1)
            SerialPort.Write(Havzalar, 0, 1)
            SerialPort.Write(No2, 0, 1)
            SerialPort.Write(No1, 0, 1) 'istasyon ID1
            SerialPort.Write(es2, 0, 1)
            SerialPort.Write(es1, 0, 1)
            Thread.Sleep(100)
            SerialPort.Write(Sure, 0, 1)
            SerialPort.Write(Ara, 0, 1)
            SerialPort.Write(Bayte8, 0, 1)
            SerialPort.Write(BilgiUst, 0, 1)
            SerialPort.Write(Bayt1, 0, 1)
            SerialPort.Write(bel2, 0, 1)
            SerialPort.Write(bel1, 0, 1)
            SerialPort.Write(des2, 0, 1)
            SerialPort.Write(des1, 0, 1)
            Thread.Sleep(100)
            SerialPort.Write(BolenByte, 0, 1)
            SerialPort.Write(Bay7, 0, 1)
            SerialPort.Write(Bay8, 0, 1)
            SerialPort.Write(Bilgi5, 0, 1) 'bilgi5
            ' The timers are armed only after the last byte has been written, and SetupKur records
            ' that the frame went out.
            Timeout.Enabled = True                  'timeoutlar açýlýyor
            ReadTime.Enabled = True                 'timeoutlar açýlýyor
            SetupKur = True
        Catch ex As Exception
            ' A failed write, such as one on a closed port, ends in the same state as the overflow
            ' check: all three timers off and the #Error08# message shown.
            Timeout.Enabled = False
            DataTime.Enabled = False
            ReadTime.Enabled = False
            MsgBox("#Error08#  Unable to Load Limnigrafa Information", MsgBoxStyle.Exclamation)
        End Try

    End Sub

End Class
