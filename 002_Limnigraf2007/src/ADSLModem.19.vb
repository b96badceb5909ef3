Imports system.Net
Imports system.net.Sockets
Imports system.Threading
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Threading.Thread
Imports System.Windows

Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps the date held in the shared fields Songun, SonAy and SonYil back by exactly one day,
    ''' borrowing from the month and then the year when the day runs out. The parts are kept as
    ''' text, but the arithmetic relies on implicit conversion between text and numbers. So each
    ''' comparison below is textual or numeric depending on whether its literal is quoted. Nothing
    ''' is returned; callers read the three fields afterwards.
    ''' </summary>
    Private Sub GeriGunHesabi()
        'Aralık 1 günlük ise bitis tarihini önceki günü olarak belirler
        If Len(Songun) = 1 Then Songun = "0" & Songun
        ' Padding the month first means a stored "1" and "01" enter the subtraction in the same
        ' form, and the later zero check accepts both "0" and "00".
        If Len(SonAy) = 1 Then SonAy = "0" & SonAy
        ' Padding keeps the year in the two-digit form that the quoted "08" entry in the leap
        ' check expects when no borrowing changes the year.
        If Len(SonYil) = 1 Then SonYil = "0" & SonYil
        ' Under loose typing the string is turned into a number and back, so "05" becomes "4". The
        ' day is not padded again afterwards.
        Songun = Songun - 1
        ' A zero or negative day means the start was the 1st. The day is set to 31 for now and the
        ' month steps back; the real month length is applied further down.
        If Songun = "0" Or Songun = "00" Or Mid(Songun, 1, 1) = "-" Then
            Songun = "31"
            ' Example: day 01, month 03 gives day 31 and month 2. The month is padded back to "02"
            ' before the February check.
            SonAy = SonAy - 1
        End If
        ' A zero month means January was stepped back, so it wraps to December of the year before.
        ' The year is not padded again, so "10" becomes "9".
        If SonAy = "00" Or SonAy = "0" Or Mid(SonAy, 1, 1) = "-" Then
            ' Example: day 01, month 01, year 12 gives day 31, month 12, year 11. December then
            ' keeps its 31 days in the check further down.
            SonAy = "12"
            SonYil = SonYil - 1
        End If
        ' The month is padded again because several checks below compare it as text from "01" to
        ' "08".
        If Len(SonAy) = 1 Then SonAy = "0" & SonAy
        ' Example: day 01, month 03, year 12 becomes day 31, month "02", then 29 because 12 is in
        ' the leap list. With year 13 it becomes 28.
        If SonAy = "02" Or SonAy = "2" Then
            ' The day is compared with the number 31, so the text "31" is converted and matches.
            ' Only a borrowed day can be 31 here, so February days that did not borrow pass
            ' through unchanged.
            If Songun = 31 Then
                ' Leap years are found only by this fixed list of two-digit years. Any year not
                ' listed gives February 28 days.
                If SonYil = "08" Or SonYil = 12 Or SonYil = 16 Or SonYil = 20 Or SonYil = 24 Or SonYil = 28 Or SonYil = 32 Or SonYil = 36 Or SonYil = 40 Or SonYil = 44 Or SonYil = 48 Or SonYil = 52 Or SonYil = 56 Or SonYil = 60 Or SonYil = 64 Or SonYil = 68 Or SonYil = 72 Then
                    ' 08 is the one quoted entry, so it matches only the padded text "08". The
                    ' numeric entries match by value, whether or not the year text is padded.
                    Songun = 29
                Else
                    Songun = "28"
                End If
            End If
        End If
        ' A 31 here comes only from the rollover above, since the largest normal day drops to 30.
        ' Thirty-day months are cut to 30, so day 01, month 05 becomes day 30, month 04.
        If Songun = 31 Then
            ' The listed months keep 31 days. 10 and 12 are compared by value and the rest as
            ' padded text, which matches because SonAy was padded above.
            If SonAy = "01" Or SonAy = "03" Or SonAy = "05" Or SonAy = "07" Or SonAy = "08" Or SonAy = 10 Or SonAy = 12 Then
                Songun = 31
            Else
                ' April, June, September and November land here. For example, day 01, month 10
                ' becomes day 31, month "09", then day 30.
                Songun = "30"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes the clicked station's IP and name for the next connection. Any error is swallowed,
    ''' including the header row's index of -1. That one fails on the first read, so the fields keep
    ''' their old values.
    ''' </summary>
    Private Sub Liste_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Liste.CellContentClick
        Try
            ' TryCast yields Nothing instead of throwing when the cell holds a non-string value
            ' such as DBNull. The text box is then cleared rather than the handler failing.
            IpNo.Text = TryCast(Liste.Rows(e.RowIndex).Cells("C10").Value, String)
            IstAdi.Text = TryCast(Liste.Rows(e.RowIndex).Cells("C2").Value, String)
            ' If C17 cannot be converted to Integer, this line throws. IpNo and IstAdi already
            ' show the new row, but RowSayi keeps the previous index.
            Dim DurumDeger As Integer = Liste.Rows(e.RowIndex).Cells("C17").Value
            ' The clicked row index is stored here as text. The failure mark in Baglan uses
            ' RowDeger instead.
            RowSayi = e.RowIndex
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Makes one connection attempt to the station chosen earlier and records a failure in the
    ''' grid. It runs with BaglanTimer disabled, and nothing in this method enables the timer again.
    ''' On failure the only follow-up it can start is Tekrar.
    ''' </summary>
    Sub Baglan()
        ' The timer is stopped first so a tick cannot start a second attempt while this one is
        ' still running.
        BaglanTimer.Enabled = False
        ' The timeout flag and counter are reset before every attempt, whatever the last result
        ' was.
        ZamanAsimis = True
        ZamanDeger = 0
        Try
            ' Any exception out of Connect, of any type, is treated as a failed connection by the
            ' handler below.
            Connect()
        Catch ex As Exception
            ' The failure is written to the status column of the row held in RowDeger.
            Liste.Rows(RowDeger).Cells("C16").Value = "Bağlanamadı"
            ' A retry starts here only while LimnigrafBilgi is False. Otherwise the row stays
            ' marked and nothing more happens.
            If LimnigrafBilgi = False Then Tekrar()
        End Try
    End Sub

    ''' <summary>
    ''' Each callback takes its value as a single string, including the enable and visibility ones.
    ''' </summary>
    Public Delegate Sub AktarDurdurVisCallback(ByVal AktarDurdurVis As String)
    Public Delegate Sub Alarm1TextCallback(ByVal Alarm1Tex As String)
    Public Delegate Sub Alarm2TextCallback(ByVal Alarm2Tex As String)
    Public Delegate Sub Alarm3TextCallback(ByVal Alarm3Tex As String)
    Public Delegate Sub Alarm4TextCallback(ByVal Alarm4Tex As String)
    Public Delegate Sub Alarm5TextCallback(ByVal Alarm5Tex As String)
    Public Delegate Sub AlarmTextCallback(ByVal AlarmTex As String)
    ''' <summary>
    ''' For the Enab, Vis, Read and Check callbacks, the matching setter turns the string into a
    ''' Boolean with CBool. The string must be "True", "False" or numeric text, where "0" means
    ''' False and any other number means True.
    ''' </summary>
    Public Delegate Sub AlarmresEnabCallback(ByVal AlarmresEnab As String)
    Public Delegate Sub AltAlarmReadCallback(ByVal AltAlarmRead As String)
    Public Delegate Sub AltAlarmTextCallback(ByVal AltAlarmTex As String)
    Public Delegate Sub AltCheckTextCallback(ByVal AltCheckTex As String)
    Public Delegate Sub AnlikSevTextCallback(ByVal AnlikSevTex As String)
    Public Delegate Sub AralikReadCallback(ByVal AralikRead As String)
    Public Delegate Sub AralikTextCallback(ByVal AralikTex As String)
    Public Delegate Sub BilgiOkuEnabCallback(ByVal BilgiOkuEnab As String)
    Public Delegate Sub BirimEnabCallback(ByVal BirimEnab As String)
    Public Delegate Sub BirimTextCallback(ByVal BirimTex As String)
    Public Delegate Sub BlokTextCallback(ByVal BlokTex As String)
    Public Delegate Sub BlokVisCallback(ByVal BlokVis As String)
    Public Delegate Sub BolenReadCallback(ByVal BolenRead As String)
    Public Delegate Sub BolenTextCallback(ByVal BolenTex As String)
    Public Delegate Sub BolgeReadCallback(ByVal BolgeRead As String)
    Public Delegate Sub BolgeTextCallback(ByVal BolgeTex As String)
    Public Delegate Sub EselReadCallback(ByVal EselRead As String)
    Public Delegate Sub EselTextCallback(ByVal EselTex As String)
    Public Delegate Sub HafizaDTextCallback(ByVal HafizaDTex As String)
    ''' <summary>
    ''' The HafizaDurum, PilDurumu and Veribar callbacks carry a number as text. Their setters
    ''' convert it with CInt, which rounds halves to even, so "2.5" becomes 2 and "3.5" becomes 4.
    ''' </summary>
    Public Delegate Sub HafizaDurumCallback(ByVal HafizaDurumTex As String)
    Public Delegate Sub HamDosyaAdi1TextCallback(ByVal HamDosyaAdi1Tex As String)
    Public Delegate Sub HamDosyaAdiTextCallback(ByVal HamDosyaAdiTex As String)
    Public Delegate Sub HavzaReadCallback(ByVal HavzaRead As String)
    Public Delegate Sub HavzaTextCallback(ByVal HavzaTex As String)
    Public Delegate Sub HizliAlarmReadCallback(ByVal HizliAlarmRead As String)
    Public Delegate Sub HizliAlarmTextCallback(ByVal HizliAlarmTex As String)
    Public Delegate Sub HizliCheckTextCallback(ByVal HizliCheckTex As String)
    Public Delegate Sub IstasyomReadCallback(ByVal IstasyomRead As String)
    Public Delegate Sub IstasyonTextCallback(ByVal IstasyonTex As String)
    Public Delegate Sub KurTarTextCallback(ByVal KurTarTex As String)
    Public Delegate Sub LimTarTextCallback(ByVal LimTarTex As String)
    Public Delegate Sub MaksimumTextCallback(ByVal MaksimumTex As String)
    Public Delegate Sub Mesaj1TextCallback(ByVal Mesaj1Tex As String)
    Public Delegate Sub MesajTextCallback(ByVal MesajTex As String)
    Public Delegate Sub MinumumTextCallback(ByVal MinumumTex As String)
    Public Delegate Sub OrtUrtReadCallback(ByVal OrtUrtRead As String)
    Public Delegate Sub OrtUrtTextCallback(ByVal OrtUrtTex As String)
    Public Delegate Sub PilDurumTextCallback(ByVal PilDurumTex As String)
    Public Delegate Sub PilDurumuTextCallback(ByVal PilDurumuTex As String)
    Public Delegate Sub PilVoltTextCallback(ByVal PilVoltTex As String)
    ''' <summary>
    ''' RS485Set constructs this RS484-named type, so renaming it means changing that setter as
    ''' well.
    ''' </summary>
    Public Delegate Sub RS484TextCallback(ByVal RS485Tex As String)
    Public Delegate Sub RS485EnabCallback(ByVal RS485Enab As String)
    Public Delegate Sub ResButon1Callback(ByVal ResButon1Tex As String)
    Public Delegate Sub ResButonEnabCallback(ByVal ResButonEnab As String)
    Public Delegate Sub ResButonTextCallback(ByVal ResButonTex As String)
    Public Delegate Sub ResLabelVisCallback(ByVal ResLabelVis As String)
    Public Delegate Sub ResSifreTextCallback(ByVal ResSifreTex As String)
    Public Delegate Sub ResSifreVisCallback(ByVal ResSifreVis As String)
    ''' <summary>
    ''' Ring1 to Ring5 and VerTar1 to VerTar5 each get a separate delegate type even though they
    ''' share one signature. Each setter constructs only its own type.
    ''' </summary>
    Public Delegate Sub Ring1TextCallback(ByVal Ring1Tex As String)
    Public Delegate Sub Ring2TextCallback(ByVal Ring2Tex As String)
    Public Delegate Sub Ring3TextCallback(ByVal Ring3Tex As String)
    Public Delegate Sub Ring4TextCallback(ByVal Ring4Tex As String)
    Public Delegate Sub Ring5TextCallback(ByVal Ring5Tex As String)
    Public Delegate Sub SeriNoTextCallback(ByVal SeriNoTex As String)
    Public Delegate Sub SetDisplay(ByVal Text As String)
    Public Delegate Sub SifreTextCallback(ByVal SifreTex As String)
    Public Delegate Sub SifreVisCallback(ByVal SifreVis As String)
    Public Delegate Sub SifrelblVisCallback(ByVal SifrelblVis As String)
    Public Delegate Sub SonTarTextCallback(ByVal SonTarTex As String)
    Public Delegate Sub TxtDosyaAdi1TextCallback(ByVal TxtDosyaAdi1Tex As String)
    Public Delegate Sub TxtDosyaAdiTextCallback(ByVal TxtDosyaAdiTex As String)
    Public Delegate Sub UstAlarmReadCallback(ByVal UstAlarmRead As String)
    Public Delegate Sub UstAlarmTextCallback(ByVal UstAlarmTex As String)
    Public Delegate Sub UstCheckTextCallback(ByVal UstCheckTex As String)
    Public Delegate Sub VerTar1TextCallback(ByVal VerTar1Tex As String)
    Public Delegate Sub VerTar2TextCallback(ByVal VerTar2Tex As String)
    Public Delegate Sub VerTar3TextCallback(ByVal VerTar3Tex As String)
    Public Delegate Sub VerTar4TextCallback(ByVal VerTar4Tex As String)
    Public Delegate Sub VerTar5TextCallback(ByVal VerTar5Tex As String)
    Public Delegate Sub VeriOkuEnabCallback(ByVal VeriOkuEnab As String)
    Public Delegate Sub YeniSifLblVisCallback(ByVal YeniSifLblVis As String)
    Public Delegate Sub YeniSifTextCallback(ByVal YeniSifTex As String)
    Public Delegate Sub YeniSifVisCallback(ByVal YeniSifVis As String)
    Public Delegate Sub YukleEnabCallback(ByVal YukleEnab As String)
    Public Delegate Sub YukleVisCallback(ByVal YukleVis As String)
    ''' <summary>
    ''' These two callbacks feed the same control, Veribar: one sets its Value and the other its
    ''' Maximum.
    ''' </summary>
    Public Delegate Sub veriDurumCallback(ByVal veriDurumTex As String)
    Public Delegate Sub veriMaxCallback(ByVal veriMaxTex As String)

    ' Receive runs on th, so each setter below hands its value to the UI thread with the
    ' synchronous Invoke; the caller may read the control back on the next line.

    Private Sub AktarDurdurVisSet(ByVal [text] As String)
        ' On th, InvokeRequired is True, and the call re-enters this same method through the
        ' delegate on the UI thread. There InvokeRequired is False and the Else branch does the
        ' work. Every setter below follows this shape.
        If Me.InvokeRequired Then
            ' Invoke rethrows on th any exception raised in the Else branch, such as a failed
            ' CBool conversion. The caller therefore sees the failure of the UI update.
            Me.Invoke(New AktarDurdurVisCallback(AddressOf AktarDurdurVisSet), New Object() {[text]})
        Else
            ' CBool accepts "True" or "False" in any letter case, while text such as "yes" throws
            ' InvalidCastException.
            Me.AktarDurdur.Visible = CBool([text])
        End If
    End Sub
    Private Sub AlarmSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New AlarmTextCallback(AddressOf AlarmSet), New Object() {[text]})
        Else
            ' Plain text setters like this one assign the string as it is, and Nothing shows as an
            ' empty box.
            Me.AlarmText.Text = [text]
        End If
    End Sub
    Private Sub AlarmresSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New AlarmresEnabCallback(AddressOf AlarmresSet), New Object() {[text]})
        Else
            ' AlarmReset1 is the control behind the Alarmres callback names.
            Me.AlarmReset1.Enabled = CBool([text])
        End If
    End Sub
    Private Sub AltAlarmReadSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New AltAlarmReadCallback(AddressOf AltAlarmReadSet), New Object() {[text]})
        Else
            ' ReadOnly True stops the user from editing the field, while these setters can still
            ' change its Text.
            Me.AltAlarm.ReadOnly = CBool([text])
        End If
    End Sub
    Private Sub AltAlarmSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New AltAlarmTextCallback(AddressOf AltAlarmSet), New Object() {[text]})
        Else
            Me.AltAlarm.Text = [text]
        End If
    End Sub
    Private Sub AltCheckSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New AltCheckTextCallback(AddressOf AltCheckSet), New Object() {[text]})
        Else
            ' Setting Checked to a different value raises the box's CheckedChanged event on the UI
            ' thread, inside the Invoke.
            Me.AltAlarmCheck.Checked = CBool([text])
        End If
    End Sub
    Private Sub AnlikSevSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New AnlikSevTextCallback(AddressOf AnlikSevSet), New Object() {[text]})
        Else
            Me.AnlikSev.Text = [text]
        End If
    End Sub
    Private Sub AralikReadSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New AralikReadCallback(AddressOf AralikReadSet), New Object() {[text]})
        Else
            Me.Aralik.ReadOnly = CBool([text])
        End If
    End Sub
    Private Sub AralikSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New AralikTextCallback(AddressOf AralikSet), New Object() {[text]})
        Else
            ' Aralik shows exactly the text it is given; no number formatting happens here, so the
            ' caller decides the shown form.
            Me.Aralik.Text = [text]
        End If
    End Sub
    Private Sub BilgiOkuEnabSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New BilgiOkuEnabCallback(AddressOf BilgiOkuEnabSet), New Object() {[text]})
        Else
            Me.BilgiOku.Enabled = CBool([text])
        End If
    End Sub
    Private Sub BirimEnabSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New BirimEnabCallback(AddressOf BirimEnabSet), New Object() {[text]})
        Else
            Me.Birim.Enabled = CBool([text])
        End If
    End Sub
    Private Sub BirimSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New BirimTextCallback(AddressOf BirimSet), New Object() {[text]})
        Else
            Me.Birim.Text = [text]
        End If
    End Sub
    Private Sub BlokSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New BlokTextCallback(AddressOf BlokSet), New Object() {[text]})
        Else
            Me.Blok.Text = [text]
        End If
    End Sub
    Private Sub BlokVisSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New BlokVisCallback(AddressOf BlokVisSet), New Object() {[text]})
        Else
            ' Blok's text and visibility are set separately, so "False" here hides it without
            ' clearing the text set by BlokSet.
            Me.Blok.Visible = CBool([text])
        End If
    End Sub
    Private Sub BolenReadSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New BolenReadCallback(AddressOf BolenReadSet), New Object() {[text]})
        Else
            Me.Bolen.ReadOnly = CBool([text])
        End If
    End Sub
    Private Sub BolenSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New BolenTextCallback(AddressOf BolenSet), New Object() {[text]})
        Else
            Me.Bolen.Text = [text]
        End If
    End Sub
    Private Sub BolgeReadSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New BolgeReadCallback(AddressOf BolgeReadSet), New Object() {[text]})
        Else
            Me.Bolge.ReadOnly = CBool([text])
        End If
    End Sub
    Private Sub BolgeSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New BolgeTextCallback(AddressOf BolgeSet), New Object() {[text]})
        Else
            Me.Bolge.Text = [text]
        End If
    End Sub
    Private Sub EselReadSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New EselReadCallback(AddressOf EselReadSet), New Object() {[text]})
        Else
            Me.Esel.ReadOnly = CBool([text])
        End If
    End Sub
    Private Sub EselSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New EselTextCallback(AddressOf EselSet), New Object() {[text]})
        Else
            Me.Esel.Text = [text]
        End If
    End Sub
    Private Sub HafizaDSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New HafizaDTextCallback(AddressOf HafizaDSet), New Object() {[text]})
        Else
            Me.HafizaD.Text = [text]
        End If
    End Sub
    Private Sub HafizaDurumSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New HafizaDurumCallback(AddressOf HafizaDurumSet), New Object() {[text]})
        Else
            ' CInt throws on empty or non-numeric text. A Value outside the control's range, such
            ' as 150 on a 0 to 100 range, is also rejected with an exception.
            Me.HafizaDurum.Value = CInt([text])
        End If
    End Sub
    Private Sub HamDosyaAdi1Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New HamDosyaAdi1TextCallback(AddressOf HamDosyaAdi1Set), New Object() {[text]})
        Else
            ' Despite its name, this setter changes the visibility of HamDosyaAdi; its text goes
            ' through HamDosyaAdiSet.
            Me.HamDosyaAdi.Visible = CBool([text])
        End If
    End Sub
    Private Sub HamDosyaAdiSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New HamDosyaAdiTextCallback(AddressOf HamDosyaAdiSet), New Object() {[text]})
        Else
            Me.HamDosyaAdi.Text = [text]
        End If
    End Sub
    Private Sub HavzaReadSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New HavzaReadCallback(AddressOf HavzaReadSet), New Object() {[text]})
        Else
            Me.Havza.ReadOnly = CBool([text])
        End If
    End Sub
    Private Sub HavzaSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New HavzaTextCallback(AddressOf HavzaSet), New Object() {[text]})
        Else
            Me.Havza.Text = [text]
        End If
    End Sub
    Private Sub HizliAlarmReadSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New HizliAlarmReadCallback(AddressOf HizliAlarmReadSet), New Object() {[text]})
        Else
            ' The Hizli names map to the HizAlarm field and the HizliAlarmCheck box.
            Me.HizAlarm.ReadOnly = CBool([text])
        End If
    End Sub
    Private Sub HizAlarmSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New HizliAlarmTextCallback(AddressOf HizAlarmSet), New Object() {[text]})
        Else
            Me.HizAlarm.Text = [text]
        End If
    End Sub
    Private Sub HizliCheckSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New HizliCheckTextCallback(AddressOf HizliCheckSet), New Object() {[text]})
        Else
            Me.HizliAlarmCheck.Checked = CBool([text])
        End If
    End Sub
    Private Sub IstasyomReadSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New IstasyomReadCallback(AddressOf IstasyomReadSet), New Object() {[text]})
        Else
            Me.Istasyom.ReadOnly = CBool([text])
        End If
    End Sub
    Private Sub IstasyonSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New IstasyonTextCallback(AddressOf IstasyonSet), New Object() {[text]})
        Else
            ' IstasyonSet writes to the Istasyom control, the same one that IstasyomReadSet locks.
            Me.Istasyom.Text = [text]
        End If
    End Sub
    Private Sub KurTarSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New KurTarTextCallback(AddressOf KurTarSet), New Object() {[text]})
        Else
            Me.KurTar.Text = [text]
        End If
    End Sub
    Private Sub LimTarSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New LimTarTextCallback(AddressOf LimTarSet), New Object() {[text]})
        Else
            ' KurTar, LimTar and the other date fields receive ready-made text; no setter here
            ' parses or checks dates.
            Me.LimTar.Text = [text]
        End If
    End Sub
    Private Sub MaksimumSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New MaksimumTextCallback(AddressOf MaksimumSet), New Object() {[text]})
        Else
            ' Maksimum and Minumum are written as text and are not compared with each other here.
            Me.Maksimum.Text = [text]
        End If
    End Sub
    Private Sub MesajSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New MesajTextCallback(AddressOf MesajSet), New Object() {[text]})
        Else
            ' MesajSet controls only whether Mesaj is visible; its text is not set here.
            Me.Mesaj.Visible = CBool([text])
        End If
    End Sub
    Private Sub MinumumSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New MinumumTextCallback(AddressOf MinumumSet), New Object() {[text]})
        Else
            Me.Minumum.Text = [text]
        End If
    End Sub
    Private Sub OrtUrtReadSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New OrtUrtReadCallback(AddressOf OrtUrtReadSet), New Object() {[text]})
        Else
            Me.OrtUrt.ReadOnly = CBool([text])
        End If
    End Sub
    Private Sub OrtUrtSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New OrtUrtTextCallback(AddressOf OrtUrtSet), New Object() {[text]})
        Else
            Me.OrtUrt.Text = [text]
        End If
    End Sub
    Private Sub PilDurumSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New PilDurumTextCallback(AddressOf PilDurumSet), New Object() {[text]})
        Else
            ' PilDurum and Pilvolt take text as it is, while PilDurumu takes a number through
            ' CInt.
            Me.PilDurum.Text = [text]
        End If
    End Sub
    Private Sub PilDurumuSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New PilDurumuTextCallback(AddressOf PilDurumuSet), New Object() {[text]})
        Else
            ' PilDurumu follows the same CInt conversion and range rule as HafizaDurumSet.
            Me.PilDurumu.Value = CInt([text])
        End If
    End Sub
    Private Sub PilVoltSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New PilVoltTextCallback(AddressOf PilVoltSet), New Object() {[text]})
        Else
            Me.Pilvolt.Text = [text]
        End If
    End Sub
    Private Sub RS485Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New RS484TextCallback(AddressOf RS485Set), New Object() {[text]})
        Else
            ' This setter is built with the RS484 delegate type but writes the RS485 control.
            Me.RS485.Text = [text]
        End If
    End Sub
    Private Sub RS485EnabSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New RS485EnabCallback(AddressOf RS485EnabSet), New Object() {[text]})
        Else
            Me.RS485.Enabled = CBool([text])
        End If
    End Sub
    Private Sub ResButon1Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New ResButon1Callback(AddressOf ResButon1Set), New Object() {[text]})
        Else
            ' ResButon1Set toggles Enabled on the same button whose caption ResButonSet writes.
            Me.ResButon.Enabled = CBool([text])
        End If
    End Sub
    Private Sub ResButonSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New ResButonTextCallback(AddressOf ResButonSet), New Object() {[text]})
        Else
            Me.ResButon.Text = [text]
        End If
    End Sub
    Private Sub ResLabelVisSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New ResLabelVisCallback(AddressOf ResLabelVisSet), New Object() {[text]})
        Else
            Me.ResLabel.Visible = CBool([text])
        End If
    End Sub
    Private Sub ResSifreSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New ResSifreTextCallback(AddressOf ResSifreSet), New Object() {[text]})
        Else
            Me.ResSifre.Text = [text]
        End If
    End Sub
    Private Sub ResSifreVisSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New ResSifreVisCallback(AddressOf ResSifreVisSet), New Object() {[text]})
        Else
            ' ResSifre's text and visibility come through separate calls, so hiding it does not
            ' clear its text.
            Me.ResSifre.Visible = CBool([text])
        End If
    End Sub
    Private Sub Ring1Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Ring1TextCallback(AddressOf Ring1Set), New Object() {[text]})
        Else
            Me.Ring1.Text = [text]
        End If
    End Sub
    Private Sub Ring2Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Ring2TextCallback(AddressOf Ring2Set), New Object() {[text]})
        Else
            Me.Ring2.Text = [text]
        End If
    End Sub
    Private Sub Ring3Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Ring3TextCallback(AddressOf Ring3Set), New Object() {[text]})
        Else
            Me.Ring3.Text = [text]
        End If
    End Sub
    Private Sub Ring4Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Ring4TextCallback(AddressOf Ring4Set), New Object() {[text]})
        Else
            Me.Ring4.Text = [text]
        End If
    End Sub
    Private Sub Ring5Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Ring5TextCallback(AddressOf Ring5Set), New Object() {[text]})
        Else
            Me.Ring5.Text = [text]
        End If
    End Sub
    Private Sub SeriNoSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New SeriNoTextCallback(AddressOf SeriNoSet), New Object() {[text]})
        Else
            ' Writes to SeriNoTipi; no control named SeriNo is touched.
            Me.SeriNoTipi.Text = [text]
        End If
    End Sub
    Private Sub SifreSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New SifreTextCallback(AddressOf SifreSet), New Object() {[text]})
        Else
            Me.Sifre.Text = [text]
        End If
    End Sub
    Private Sub SifreVisSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New SifreVisCallback(AddressOf SifreVisSet), New Object() {[text]})
        Else
            ' Sifre and Sifrelbl are shown and hidden by separate setters, so showing one does not
            ' show the other.
            Me.Sifre.Visible = CBool([text])
        End If
    End Sub
    Private Sub SifreLblVisSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New SifrelblVisCallback(AddressOf SifreLblVisSet), New Object() {[text]})
        Else
            Me.Sifrelbl.Visible = CBool([text])
        End If
    End Sub
    Private Sub SonTarihSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New SonTarTextCallback(AddressOf SonTarihSet), New Object() {[text]})
        Else
            Me.SonTarih.Text = [text]
        End If
    End Sub
    Private Sub TxtDosyaAdi1Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New TxtDosyaAdi1TextCallback(AddressOf TxtDosyaAdi1Set), New Object() {[text]})
        Else
            ' Like HamDosyaAdi1Set, this 1 variant drives Visible on TxtDosyaAdi rather than its
            ' text.
            Me.TxtDosyaAdi.Visible = CBool([text])
        End If
    End Sub
    Private Sub TxtDosyaAdiSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New TxtDosyaAdiTextCallback(AddressOf TxtDosyaAdiSet), New Object() {[text]})
        Else
            Me.TxtDosyaAdi.Text = [text]
        End If
    End Sub
    Private Sub UstAlarmReadSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New UstAlarmReadCallback(AddressOf UstAlarmReadSet), New Object() {[text]})
        Else
            Me.UstAlarm.ReadOnly = CBool([text])
        End If
    End Sub
    Private Sub UstAlarmSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New UstAlarmTextCallback(AddressOf UstAlarmSet), New Object() {[text]})
        Else
            Me.UstAlarm.Text = [text]
        End If
    End Sub
    Private Sub UstCheckSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New UstCheckTextCallback(AddressOf UstCheckSet), New Object() {[text]})
        Else
            ' Writes UstAlarmcheck, alongside AltAlarmCheck and HizliAlarmCheck for the other two
            ' alarm kinds.
            Me.UstAlarmcheck.Checked = CBool([text])
        End If
    End Sub
    Private Sub VerTar1Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New VerTar1TextCallback(AddressOf VerTar1Set), New Object() {[text]})
        Else
            ' VerTar1 to VerTar5 are written independently, each from its own call.
            Me.VerTar1.Text = [text]
        End If
    End Sub
    Private Sub VerTar2Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New VerTar2TextCallback(AddressOf VerTar2Set), New Object() {[text]})
        Else
            Me.VerTar2.Text = [text]
        End If
    End Sub
    Private Sub VerTar3Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New VerTar3TextCallback(AddressOf VerTar3Set), New Object() {[text]})
        Else
            Me.VerTar3.Text = [text]
        End If
    End Sub
    Private Sub VerTar4Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New VerTar4TextCallback(AddressOf VerTar4Set), New Object() {[text]})
        Else
            Me.VerTar4.Text = [text]
        End If
    End Sub
    Private Sub VerTar5Set(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New VerTar5TextCallback(AddressOf VerTar5Set), New Object() {[text]})
        Else
            Me.VerTar5.Text = [text]
        End If
    End Sub
    Private Sub VeriOkuEnabSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New VeriOkuEnabCallback(AddressOf VeriOkuEnabSet), New Object() {[text]})
        Else
            ' VeriOku stays disabled after "False" until a later call passes "True".
            Me.VeriOku.Enabled = CBool([text])
        End If
    End Sub
    Private Sub YeniSifLblVisSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New YeniSifLblVisCallback(AddressOf YeniSifLblVisSet), New Object() {[text]})
        Else
            Me.YenisifLbl.Visible = CBool([text])
        End If
    End Sub
    Private Sub YeniSifSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New YeniSifTextCallback(AddressOf YeniSifSet), New Object() {[text]})
        Else
            Me.YeniSif.Text = [text]
        End If
    End Sub
    Private Sub YeniSifVisSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New YeniSifVisCallback(AddressOf YeniSifVisSet), New Object() {[text]})
        Else
            ' YeniSif and YenisifLbl have separate visibility setters, so a caller must switch
            ' both to show the pair.
            Me.YeniSif.Visible = CBool([text])
        End If
    End Sub
    Private Sub YukleEnabSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New YukleEnabCallback(AddressOf YukleEnabSet), New Object() {[text]})
        Else
            Me.Yukle.Enabled = CBool([text])
        End If
    End Sub
    Private Sub YukleVisSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New YukleVisCallback(AddressOf YukleVisSet), New Object() {[text]})
        Else
            ' Yukle has both an enable and a visibility setter, and hiding it leaves Enabled as it
            ' was.
            Me.Yukle.Visible = CBool([text])
        End If
    End Sub
    Private Sub VeriBarSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New veriDurumCallback(AddressOf VeriBarSet), New Object() {[text]})
        Else
            ' Veribar's Value must lie within its range. A count above the Maximum set by
            ' VerimaxSet throws inside the Invoke and reaches the caller on th.
            Me.Veribar.Value = CInt([text])
        End If
    End Sub
    Private Sub VerimaxSet(ByVal [text] As String)
        If Me.InvokeRequired Then
            Me.Invoke(New veriMaxCallback(AddressOf VerimaxSet), New Object() {[text]})
        Else
            ' Set this before VeriBarSet when the total grows. With Maximum 100 and 250 records,
            ' writing Value 250 first would fail, while setting Maximum to 250 first lets it pass.
            Me.Veribar.Maximum = CInt([text])
        End If
    End Sub
End Class
