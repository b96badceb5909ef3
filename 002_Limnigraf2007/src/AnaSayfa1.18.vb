Imports System.IO.Ports

Partial Public Class AnaSayfa1
    Inherits System.Windows.Forms.Form

    Dim ModemKomut As String = "" ' cevabı beklenen modem komutu (PIN, ATD, ATA), bos ise beklenen cevap yok

    ''' <summary>
    ''' portkur opens PortNo, so the port chosen in ModemPort is put there; Modembekle waits again.
    ''' </summary>
    Private Sub ModemBag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModemBag.Click
        PortNo.Text = ModemPort.Text
        StVeri = Nothing : I = 0 : SeriTimesay = 0
        IstasyonBaglan.Enabled = False : Modembekle.Enabled = False : Modembekle.Enabled = True
        portkur()
    End Sub
    Private Sub Modembekle_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Modembekle.Tick
        Modembekle.Enabled = False
        If SerialPort.IsOpen = True Then
            IstasyonBaglan.Enabled = True
            GsmDurum.Text = "Modem Hazır"
        End If
    End Sub
    Private Sub PinButon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PinButon.Click
        Microsoft.Win32.Registry.CurrentUser.SetValue("LimModemPinNo", PinKod.Text)
        ModemGonder("AT+CPIN=" & PinKod.Text, "PIN")
    End Sub
    Private Sub IstasyonBaglan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IstasyonBaglan.Click
        GsmDurum.Text = TelNo.Text & " Aranıyor"
        ModemGonder("ATD" & TelNo.Text, "ATD")
    End Sub
    ''' <summary>
    ''' Hangs up as FormClosed does: "+++" back to command mode, then ATH.
    ''' </summary>
    Private Sub IletisimSon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IletisimSon.Click
        Modemtime.Enabled = False : Modemtimeout.Enabled = False : ReadTime.Enabled = False : DataTime.Enabled = False : Timeout.Enabled = False
        ModemKomut = "" : BaglanBar.Value = 0 : ModemZaman.Text = 120
        Try
            SerialPort.Write("+++AT" & Chr(13))
            System.Threading.Thread.Sleep(500)
            SerialPort.Write("ATH" & Chr(13))
            GsmDurum.Text = "İletişim Sonlandırıldı"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sends a modem command and leaves its answer to Modemtime; ReadTime and DataTime stay off
    ''' meanwhile, as they would take the answer for the recorder's.
    ''' </summary>
    Private Sub ModemGonder(ByVal Komut As String, ByVal Bekle As String)
        ReadTime.Enabled = False : DataTime.Enabled = False : Timeout.Enabled = False
        StVeri = Nothing : I = 0 : SeriTimesay = 0 : BaglanKopar = 0 : BaglanBar.Value = 0
        Try
            SerialPort.Write(Komut & Chr(13))
            ModemKomut = Bekle
            Modemtime.Enabled = True : Modemtimeout.Enabled = True
        Catch ex As Exception
            MsgBox("#HATA01#  Port numarının doğru secildiğnden emin olunuz", MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' What the modem has sent since the last look, once it has come whole ("" until then).
    ''' </summary>
    Private Function ModemCevabi() As String
        Dim Sira As Integer
        ModemCevabi = ""
        If I > 0 And SeriTimesay > 1 Then
            For Sira = 0 To I - 1
                ModemCevabi = ModemCevabi & Chr(GelenByteVeri(Sira))
            Next
            I = 0 : SeriTimesay = 0
            GelenBilgi.Text = ModemCevabi
        End If
    End Function
    ''' <summary>
    ''' Reads the answer to the pending command: CONNECT starts the call with a settings read, OK
    ''' takes the PIN, ERROR / NO CARRIER / BUSY / NO ANSWER refuse it.
    ''' </summary>
    Private Sub Modemtime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Modemtime.Tick
        Dim Cevap As String = ModemCevabi()
        If InStr(Cevap, "CONNECT") > 0 Then
            Modemtime.Enabled = False : ModemKomut = "" : BaglanBar.Value = BaglanBar.Maximum
            GsmDurum.Text = "İstasyona Bağlanıldı"
            LimnigrafOku_Click(sender, e)
        ElseIf InStr(Cevap, "OK") > 0 And ModemKomut = "PIN" Then
            Modemtime.Enabled = False : Modemtimeout.Enabled = False : ModemKomut = "" : BaglanBar.Value = 0
            GsmDurum.Text = "Pin Kodu Kabul Edildi"
        ElseIf InStr(Cevap, "ERROR") > 0 Or InStr(Cevap, "NO CARRIER") > 0 Or InStr(Cevap, "BUSY") > 0 Or InStr(Cevap, "NO ANSWER") > 0 Then
            Modemtime.Enabled = False : Modemtimeout.Enabled = False : BaglanBar.Value = 0
            GsmDurum.Text = ""
            If ModemKomut = "PIN" Then MsgBox("Pin Kodu Yanlış", MsgBoxStyle.Exclamation) Else MsgBox("İstasyona Bağlanılamadı", MsgBoxStyle.Exclamation)
            ModemKomut = ""
        End If
    End Sub
    ''' <summary>
    ''' Every second: while a command waits, BaglanBar fills and a full bar gives up; while the call
    ''' is up, ModemZaman counts down (the jobs set it back to 120) and 0 hangs up.
    ''' </summary>
    Private Sub Modemtimeout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Modemtimeout.Tick
        If ModemKomut <> "" Then
            BaglanKopar = BaglanKopar + 10
            If BaglanKopar > BaglanBar.Maximum Then
                IletisimSon_Click(sender, e)
                MsgBox("Modemden Cevap Gelmedi", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            BaglanBar.Value = BaglanKopar
            Exit Sub
        End If
        ModemZaman.Text = Val(ModemZaman.Text) - 1
        If Val(ModemZaman.Text) <= 0 Then IletisimSon_Click(sender, e)
    End Sub
    ''' <summary>
    ''' In modem mode, with no reader of the port at work, a RING is answered with ATA.
    ''' </summary>
    Private Sub GelenAlrm_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GelenAlrm.Tick
        If ButonSecim = "Modem" And ReadTime.Enabled = False And DataTime.Enabled = False And Modemtime.Enabled = False Then
            If InStr(ModemCevabi(), "RING") > 0 Then
                GsmDurum.Text = "İstasyondan Alarm Araması Geldi"
                ModemGonder("ATA", "ATA")
            End If
        End If
    End Sub
    Private Sub GSMListe_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GSMListe.CellContentClick
        Try
            TelNo.Text = TryCast(GSMListe.Rows(e.RowIndex).Cells("C8").Value, String)
            GSMistadi.Text = TryCast(GSMListe.Rows(e.RowIndex).Cells("C2").Value, String)
            RowSayi = e.RowIndex
        Catch ex As Exception

        End Try
    End Sub
    Private Sub listesil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listesil.Click
        Dim Sira As Integer
        Try
            GSMListe.Rows.RemoveAt(Int32.Parse(RowSayi))
        Catch ex As Exception
            MsgBox("Lütfen Silmek İstadiğiniz İstasyona Tıklayın", MsgBoxStyle.Information)
        End Try
        RowSayi = ""
        For Sira = 0 To GSMListe.Rows.Count - 2
            GSMListe.Rows(Sira).Cells("C1").Value = Sira + 1
        Next
    End Sub

End Class
