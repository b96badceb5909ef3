Imports system.Net
Imports system.net.Sockets
Imports system.Threading
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Threading.Thread
Imports System.Windows

Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

    Private Sub GeriGunHesabi()
        'Aralık 1 günlük ise bitis tarihini önceki günü olarak belirler
        If Len(Songun) = 1 Then Songun = "0" & Songun
        If Len(SonAy) = 1 Then SonAy = "0" & SonAy
        If Len(SonYil) = 1 Then SonYil = "0" & SonYil
        ' Under loose typing the string is turned into a number and back, so "05" becomes "4". The
        ' day is not padded again afterwards.
        Songun = Songun - 1
        ' A zero or negative day means the start was the 1st. The day is set to 31 for now and the
        ' month steps back; the real month length is applied further down.
        If Songun = "0" Or Songun = "00" Or Mid(Songun, 1, 1) = "-" Then
            Songun = "31"
            SonAy = SonAy - 1
        End If
        ' A zero month means January was stepped back, so it wraps to December of the year before.
        ' The year is not padded again, so "10" becomes "9".
        If SonAy = "00" Or SonAy = "0" Or Mid(SonAy, 1, 1) = "-" Then
            SonAy = "12"
            SonYil = SonYil - 1
        End If
        ' The month is padded again because several checks below compare it as text from "01" to
        ' "08".
        If Len(SonAy) = 1 Then SonAy = "0" & SonAy
        ' Example: day 01, month 03, year 12 becomes day 31, month "02", then 29 because 12 is in
        ' the leap list. With year 13 it becomes 28.
        If SonAy = "02" Or SonAy = "2" Then
            If Songun = 31 Then
                ' Leap years are found only by this fixed list of two-digit years. Any year not
                ' listed gives February 28 days.
                If SonYil = "08" Or SonYil = 12 Or SonYil = 16 Or SonYil = 20 Or SonYil = 24 Or SonYil = 28 Or SonYil = 32 Or SonYil = 36 Or SonYil = 40 Or SonYil = 44 Or SonYil = 48 Or SonYil = 52 Or SonYil = 56 Or SonYil = 60 Or SonYil = 64 Or SonYil = 68 Or SonYil = 72 Then
                    Songun = 29
                Else
                    Songun = "28"
                End If
            End If
        End If
        ' A 31 here comes only from the rollover above, since the largest normal day drops to 30.
        ' Thirty-day months are cut to 30, so day 01, month 05 becomes day 30, month 04.
        If Songun = 31 Then
            If SonAy = "01" Or SonAy = "03" Or SonAy = "05" Or SonAy = "07" Or SonAy = "08" Or SonAy = 10 Or SonAy = 12 Then
                Songun = 31
            Else
                Songun = "30"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes the clicked station's IP and name for the next connection. Any error is swallowed,
    ''' including the header row's index of -1. That one fails on the first read, so the fields keep
    ''' their old values.
    ''' </summary>
    Private Sub Liste_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try
            IpNo.Text = TryCast(Liste.Rows(e.RowIndex).Cells("C10").Value, String)
            IstAdi.Text = TryCast(Liste.Rows(e.RowIndex).Cells("C2").Value, String)
            Dim DurumDeger As Integer = Liste.Rows(e.RowIndex).Cells("C17").Value
            ' The clicked row index is stored here as text. The failure mark in Baglan uses
            ' RowDeger instead.
            RowSayi = e.RowIndex
        Catch ex As Exception

        End Try
    End Sub
    Sub Baglan()
        ' The timer is stopped first so a tick cannot start a second attempt while this one is
        ' still running.
        BaglanTimer.Enabled = False
        ' The timeout flag and counter are reset before every attempt, whatever the last result
        ' was.
        ZamanAsimis = True
        ZamanDeger = 0
        Try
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
    Public Delegate Sub RS484TextCallback(ByVal RS485Tex As String)
    Public Delegate Sub RS485EnabCallback(ByVal RS485Enab As String)
    Public Delegate Sub ResButon1Callback(ByVal ResButon1Tex As String)
    Public Delegate Sub ResButonEnabCallback(ByVal ResButonEnab As String)
    Public Delegate Sub ResButonTextCallback(ByVal ResButonTex As String)
    Public Delegate Sub ResLabelVisCallback(ByVal ResLabelVis As String)
    Public Delegate Sub ResSifreTextCallback(ByVal ResSifreTex As String)
    Public Delegate Sub ResSifreVisCallback(ByVal ResSifreVis As String)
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
    Public Delegate Sub veriDurumCallback(ByVal veriDurumTex As String)
    Public Delegate Sub veriMaxCallback(ByVal veriMaxTex As String)
End Class
