' Builds one configuration and clock-setting frame for the water-level recorder from the form's
' fields and sends it over SerialPort. Each numeric field becomes a single byte by formatting it
' with Hex and parsing it back with CByte. Values of 16 bits are split into a low byte and a high
' byte, and the low byte is sent first. Date and time values are written so that their decimal
' digits appear as hex digits. The code also works out how many minutes remain until the next
' whole recording period and sends that number. The result is recorded in SetupKur and in the
' Timeout, ReadTime and DataTime timers, and a failure is shown in a message box.
Imports System.IO.FileStream
Imports System.Media.SystemSounds
Imports System.Threading

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the form, turns every setting into a one-byte array and writes them in a fixed order
    ''' after the letter "D". SerialPort must already be open, because any write failure goes to the
    ''' Catch block.
    ''' </summary>
    Private Sub Limnigrafkur()

        Dim Limnigraf_adress As Object = New Byte() {30}
        Dim Sabit00 As Object = New Byte() {CByte("&H00")}
        Dim Hex1 As String
        Dim Hex2 As String
        Dim AddSay As Integer
        Dim dilim As String
        Dim baskasay As String
        Dim Sabit07 As Object = New Byte() {7}
        Dim Sabit08 As Object = New Byte() {8}
        Dim Sabit08Ara As Object = New Byte() {8}

        ' Bolge, Havza, OrtUrt, Aralik and Bolen must each hold a whole number from 0 to 255. The
        ' Hex and "&h" round trip gives back the same value as a byte, and anything larger
        ' overflows CByte.
        Dim Bolge_Adress As Object = New Byte() {CByte("&h" & Hex(Bolge.Text))}
        Dim Havza_Adress As Object = New Byte() {CByte("&h" & Hex(Havza.Text))}
        Dim IkiMinSure As String
        Dim IkiMin As String

        ' The recording period in minutes is OrtUrt times Aralik. IkiMin becomes the number of
        ' minutes left until the next multiple of that period.
        IkiMinSure = Val(OrtUrt.Text) * Val(Aralik.Text)
        IkiMin = IkiMinSure
        baskasay = Now.Minute
        If IkiMinSure < 60 Then

            If IkiMin > 1 Then
                ' Subtracting the period from the current minute until the text starts with a
                ' minus sign leaves the negative of the wait. For example, minute 37 with a period
                ' of 10 gives 27, 17, 7 and then -3, so the wait is 3. When the minute is already
                ' a multiple, say 40, the loop reaches -10 and the wait is a full 10 minutes.
                ' AddSay caps the loop at 1000 rounds.
                Do
                    AddSay = AddSay + 1
                    baskasay = Val(baskasay) - Val(IkiMin)

                Loop Until Mid(baskasay, 1, 1) = "-" Or AddSay = 1000
                Dim i As Integer
                i = Len(baskasay)
                i = i - 1
                ' Drops the leading minus sign by keeping everything after the first character.
                IkiMin = Mid(baskasay, 2, i)
            Else
                ' A period of 0 or 1 minute needs no wait.
                IkiMin = 0
            End If
        Else
            ' Periods of an hour or more are counted from the top of the hour. For example, a
            ' period of 120 at minute 15 gives a wait of 105.
            IkiMin = Val(IkiMin) - Val(Now.Minute)
        End If

        ' Reaching the cap means the loop never went negative, so a wait of zero is sent instead.
        If AddSay = 1000 Then IkiMin = 0

        If IkiMin = "" Then IkiMin = 0
        ' The wait must fit in 0 to 255 to become a byte. A longer one (480 minus the minute for a
        ' period of 480) cannot be sent, and the load stops as a failed write does.
        If Val(IkiMin) > 255 Then
            SetupKur = False
            Timeout.Enabled = False
            DataTime.Enabled = False
            ReadTime.Enabled = False
            MsgBox("#HATA08#  Limnigrafa Bilgi Yüklenemedi", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' IkiMin is known here to be 255 or less, so it fits in one byte.
        Dim IkiMinAdr As Object = New Byte() {CByte("&h" & Hex(IkiMin))}

        Dim OrtUrtAdress As Object = New Byte() {CByte("&h" & Hex(OrtUrt.Text))}
        Dim HucreAdress As Object = New Byte() {CByte("&h" & Hex(Aralik.Text))}
        Dim BolenAdress As Object = New Byte() {CByte("&H" & Hex(Bolen.Text))}
        '********************************************************************
        dilim = Hex(Istasyom.Text)
        If Len(dilim) = 4 Then
            Hex2 = Mid(dilim, 3, 2)
            Hex1 = Mid(dilim, 1, 2)
        End If
        If Len(dilim) = 3 Then
            Hex2 = Mid(dilim, 2, 2)
            Hex1 = "0" & Mid(dilim, 1, 1)
        End If
        If Len(dilim) = 2 Then
            Hex2 = Mid(dilim, 1, 2)
            Hex1 = "00"
        End If
        If Len(dilim) = 1 Then
            Hex2 = "0" & Mid(dilim, 1, 1)
            Hex1 = "00"
        End If

        Dim Address2 As Object = New Byte() {CByte("&h" & Hex2)}
        Dim Address1 As Object = New Byte() {CByte("&h" & Hex1)}
        '********************************************************************
        dilim = RS485.Text
        If RS485.Text = "Kapalı" Then
            dilim = 93
            If Birim.Text = "mm" Then dilim = "90"
            If Birim.Text = "2mm" Then dilim = "94"
        Else
            dilim = "B3"
            If Birim.Text = "mm" Then dilim = "B0"
            If Birim.Text = "2mm" Then dilim = "B4"
        End If
        Dim Limnimbirim As Object = New Byte() {CByte("&H" & dilim)}
        '********************************************************************
        If AltAlarmCheck.Checked = True And UstAlarmcheck.Checked = True And HizliAlarmCheck.Checked = True Then dilim = "F4"
        If AltAlarmCheck.Checked = True And UstAlarmcheck.Checked = False And HizliAlarmCheck.Checked = False Then dilim = "54"
        If AltAlarmCheck.Checked = True And UstAlarmcheck.Checked = True And HizliAlarmCheck.Checked = False Then dilim = "D4"
        If AltAlarmCheck.Checked = False And UstAlarmcheck.Checked = True And HizliAlarmCheck.Checked = False Then dilim = "94"
        If AltAlarmCheck.Checked = False And UstAlarmcheck.Checked = True And HizliAlarmCheck.Checked = True Then dilim = "B4"
        If AltAlarmCheck.Checked = True And UstAlarmcheck.Checked = False And HizliAlarmCheck.Checked = True Then dilim = "74"
        If AltAlarmCheck.Checked = False And UstAlarmcheck.Checked = False And HizliAlarmCheck.Checked = True Then dilim = "34"
        If AltAlarmCheck.Checked = False And UstAlarmcheck.Checked = False And HizliAlarmCheck.Checked = False Then dilim = "14"
        Dim AlarmTip As Object = New Byte() {CByte("&H" & dilim)}
        '********************************************************************
        dilim = Hex(HizAlarm.Text)
        If Len(dilim) = 4 Then
            Hex2 = Mid(dilim, 3, 2)
            Hex1 = Mid(dilim, 1, 2)
        End If
        If Len(dilim) = 3 Then
            Hex2 = Mid(dilim, 2, 2)
            Hex1 = "0" & Mid(dilim, 1, 1)
        End If
        If Len(dilim) = 2 Then
            Hex2 = Mid(dilim, 1, 2)
            Hex1 = "00"
        End If
        If Len(dilim) = 1 Then
            Hex2 = "0" & Mid(dilim, 1, 1)
            Hex1 = "00"
        End If

        ' The low byte (Hex2) is sent first. The same holds for UstAlarm, AltAlarm and Esel.
        Dim HizAlarmLow As Object = New Byte() {CByte("&h" & Hex2)}
        Dim HizAlarmHigh As Object = New Byte() {CByte("&h" & Hex1)}
        '********************************************************************
        dilim = Hex(UstAlarm.Text)
        If Len(dilim) = 4 Then
            Hex2 = Mid(dilim, 3, 2)
            Hex1 = Mid(dilim, 1, 2)
        End If
        If Len(dilim) = 3 Then
            Hex2 = Mid(dilim, 2, 2)
            Hex1 = "0" & Mid(dilim, 1, 1)
        End If
        If Len(dilim) = 2 Then
            Hex2 = Mid(dilim, 1, 2)
            Hex1 = "00"
        End If
        If Len(dilim) = 1 Then
            Hex2 = "0" & Mid(dilim, 1, 1)
            Hex1 = "00"
        End If

        Dim UstAlarmLow As Object = New Byte() {CByte("&h" & Hex2)}
        Dim UstAlarmHigh As Object = New Byte() {CByte("&h" & Hex1)}
        '********************************************************************
        dilim = Hex(AltAlarm.Text)
        If Len(dilim) = 4 Then
            Hex2 = Mid(dilim, 3, 2)
            Hex1 = Mid(dilim, 1, 2)
        End If
        If Len(dilim) = 3 Then
            Hex2 = Mid(dilim, 2, 2)
            Hex1 = "0" & Mid(dilim, 1, 1)
        End If
        If Len(dilim) = 2 Then
            Hex2 = Mid(dilim, 1, 2)
            Hex1 = "00"
        End If
        If Len(dilim) = 1 Then
            Hex2 = "0" & Mid(dilim, 1, 1)
            Hex1 = "00"
        End If

        Dim AltAlarmLow As Object = New Byte() {CByte("&h" & Hex2)}
        Dim AltAlarmHigh As Object = New Byte() {CByte("&h" & Hex1)}
        '********************************************************************
        dilim = Hex(Esel.Text)
        If Len(dilim) = 4 Then
            Hex2 = Mid(dilim, 3, 2)
            Hex1 = Mid(dilim, 1, 2)
        End If
        If Len(dilim) = 3 Then
            Hex2 = Mid(dilim, 2, 2)
            Hex1 = "0" & Mid(dilim, 1, 1)
        End If
        If Len(dilim) = 2 Then
            Hex2 = Mid(dilim, 1, 2)
            Hex1 = "00"
        End If
        If Len(dilim) = 1 Then
            Hex2 = "0" & Mid(dilim, 1, 1)
            Hex1 = "00"
        End If

        Dim Eselow As Object = New Byte() {CByte("&h" & Hex2)}
        Dim Eselhigh As Object = New Byte() {CByte("&h" & Hex1)}
        '********************************************************************
        Dim ledurum As Object = New Byte
        ' Each date and time part is placed after "&h" as decimal text, so its digits go out as
        ' packed decimal. For example, day 25 becomes byte 25 hex, which is 37. Only the last two
        ' digits of the year are sent.
        Dim DateDay As String = Now.Day
        Dim DateDayAdress As Object = New Byte() {CByte("&h" & DateDay)}
        Dim DateMonth As String = Now.Month
        Dim DateMonthAdress As Object = New Byte() {CByte("&h" & DateMonth)}
        Dim DateYear As String = Now.Year
        Dim DateYearAdress As Object = New Byte() {CByte("&h" & Mid(DateYear, 3, 2))}

        Dim DateMinute As String = Now.Minute
        Dim DateMinuteAdress As Object = New Byte() {CByte("&h" & DateMinute)}
        Dim DateHour As String = Now.Hour
        Dim DateHourAdress As Object = New Byte() {CByte("&h" & DateHour)}

        Dim DayName As String = Now.DayOfWeek
        Dim DayNameAdress As Object = New Byte() {CByte("&h" & DayName)}
        Dim DayNo As Integer = Now.DayOfYear
        Dim DateSecond As String = Now.Second
        Dim DateSecondAdress As Object = New Byte() {CByte("&h" & DateSecond)}


        '********************************************************************
        Try
            ' After "D" the frame has four groups of 8, 10, 9 and 4 bytes. The first group is the
            ' fixed address, the fast-alarm pair, the wait, a zero byte, and the year, month and
            ' day.
            SerialPort.Write("D")
            SerialPort.Write(Limnigraf_adress, 0, 1)
            SerialPort.Write(HizAlarmLow, 0, 1)
            SerialPort.Write(HizAlarmHigh, 0, 1)
            SerialPort.Write(IkiMinAdr, 0, 1)
            SerialPort.Write(Sabit00, 0, 1)
            SerialPort.Write(DateYearAdress, 0, 1)
            SerialPort.Write(DateMonthAdress, 0, 1)
            SerialPort.Write(DateDayAdress, 0, 1)

            '********************************************************************
            SeriTimesay = 0
            ' These empty loops only count to 999 between groups. The pause they give depends on
            ' the machine and is not a fixed time.
            For SeriTimesay = 1 To 999
            Next SeriTimesay
            '********************************************************************
            SerialPort.Write(DayNameAdress, 0, 1)
            SerialPort.Write(DateHourAdress, 0, 1)
            SerialPort.Write(DateMinuteAdress, 0, 1)
            SerialPort.Write(DateSecondAdress, 0, 1)
            SerialPort.Write(Bolge_Adress, 0, 1)
            SerialPort.Write(Havza_Adress, 0, 1)
            SerialPort.Write(Address2, 0, 1)
            SerialPort.Write(Address1, 0, 1)
            SerialPort.Write(Eselow, 0, 1)
            SerialPort.Write(Eselhigh, 0, 1)
            '********************************************************************
            SeriTimesay = 0
            For SeriTimesay = 1 To 999
            Next SeriTimesay
            '********************************************************************
            SerialPort.Write(OrtUrtAdress, 0, 1)
            SerialPort.Write(HucreAdress, 0, 1)
            SerialPort.Write(Sabit08Ara, 0, 1)
            SerialPort.Write(AlarmTip, 0, 1)
            SerialPort.Write(Sabit00, 0, 1)
            SerialPort.Write(AltAlarmLow, 0, 1)
            SerialPort.Write(AltAlarmHigh, 0, 1)
            SerialPort.Write(UstAlarmLow, 0, 1)
            SerialPort.Write(UstAlarmHigh, 0, 1)
            '********************************************************************
            SeriTimesay = 0
            For SeriTimesay = 1 To 999
            Next SeriTimesay
            '********************************************************************
            SerialPort.Write(BolenAdress, 0, 1)
            SerialPort.Write(Sabit07, 0, 1)
            SerialPort.Write(Sabit08, 0, 1)
            SerialPort.Write(Limnimbirim, 0, 1)

            '********************************************************************
            '********************************************************************

            Timeout.Enabled = True
            ReadTime.Enabled = True
            SetupKur = True

        Catch ex As Exception
            ' A failed write stops all three timers and shows the same #HATA08# message as the
            ' range check, but leaves SetupKur unchanged.
            Timeout.Enabled = False
            DataTime.Enabled = False
            ReadTime.Enabled = False
            MsgBox("#HATA08#  Limnigrafa Bilgi Yüklenemedi", MsgBoxStyle.Exclamation)
        End Try
        '********************************************************************

    End Sub

End Class
