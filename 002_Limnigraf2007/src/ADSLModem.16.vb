' Drives a modem-connected limnigraph station from form buttons and a timer. Most button handlers
' reset a shared set of mode flags and control states, start the ZamanAsimi timer, then send the
' single ASCII byte "R" through Gonder. Because every request sends the same "R", the flags set
' around the send (BilgiYukle, veriokut, SetupKur, ResetButon, AlarmResetle) are the only thing
' that tells the requests apart. Station rows in Liste are chosen through RowSayi and RowDeger and
' opened with Connect. Time_Tick moves to the next row after a cycle ends, and a failed Connect
' writes "Bağlanamadı" into the row's C16 cell.
Imports System.Net.Sockets
Imports System.Threading
Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts an info read. It is refused while the device reports unsaved memory, then clears
    ''' reset, password and setup state and sends "R" with BilgiYukle set.
    ''' </summary>
    Private Sub BilgiOku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BilgiOku.Click

        ' Mid is 1-based, so this tests the 8th character of Verigecici. If the string is shorter
        ' than 8 characters, Mid returns an empty string and the memory guard is skipped. When the
        ' flag is "1", any HafizaD text other than "0 Byte" blocks the request.
        If Mid(Verigecici, 8, 1) = "1" Then
            If HafizaD.Text = "0 Byte" Then

            Else
                MsgBox("Limnigrafdan Bilgi Aktarımı Yapınız", vbExclamation)
                Exit Sub
            End If
        Else

        End If

        '**********************************************************************************************

        Bag = False
        CihazResetle = False

        Dim YenisifGondereb As Boolean = False
        BilgiYukle = True
        SifYeni1 = False
        SifreButon.Enabled = True
        VeriOku.Enabled = True
        ResLabel.Visible = False
        ResSifre.Visible = False
        YeniSif.Visible = False
        HataMesaj.Clear()
        YenisifLbl.Visible = False
        ResButon.Enabled = True
        ResetButon = False
        SetupKuruldu = False

        AktarDurdur.Visible = False
        VeriOku.Enabled = True

        Kayitdeger = 0
        ResBasla = False
        Deger = False
        setupokut = True
        Blok.Visible = False

        Sifre.SelectAll()

        ' The timer starts before the send, so it keeps running even when Gonder throws and the
        ' catch only shows the connection warning.
        ZamanAsimi.Enabled = True
        Try
            msg = System.Text.Encoding.ASCII.GetBytes("R")
            Me.Gonder()
        Catch ex As Exception
            Online.Visible = True
            MsgBox("Lütfen İnternet Bağlantısını Kontrol Edin", MsgBoxStyle.Exclamation)
        End Try

        ' The button is disabled whether or not the send worked. The VeriOku, Yukle and
        ' AktarDurdur handlers enable it again.
        BilgiOku.Enabled = False

    End Sub

    ''' <summary>
    ''' Starts a data transfer. It resets the block and data counters, locks the setup fields, shows
    ''' the stop button and sends "R" with veriokut set.
    ''' </summary>
    Private Sub VeriOku1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VeriOku.Click

        Bag = False
        CihazResetle = False
        Dim YenisifGondereb As Boolean = False

        SifreButon.Enabled = True
        VeriReset = False
        ' Datasayisi, datahece and BlokSay are reset here so every transfer starts counting from
        ' block 1 with the progress bar at 0.
        Datasayisi = 0
        datahece = 0
        BlokSay = 1
        SifYeni1 = False

        ResLabel.Visible = False


        ResBasla = False
        ResSifre.Visible = False
        YeniSif.Visible = False
        YenisifLbl.Visible = False
        ResetButon = False
        ResButon.Enabled = True
        Kayitdeger = 0
        Deger = False

        VeriOku.Enabled = False


        BlokSet(BlokSay & ". Blok")
        Blok.Visible = True
        AktarDurdur.Visible = True

        ' Setup fields are made read-only for the whole transfer. Only the checks in Yukle_Click
        ' guard their values.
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

        veriokut = True
        VeriBarSet(0)
        Yukle.Visible = False
        Mesaj.Visible = False
        HamDosyaAdi.Visible = False
        TxtDosyaAdi.Visible = False

        BilgiOku.Enabled = True

        Sifre.Visible = False
        Sifrelbl.Visible = False

        VeriBardeger = 0
        setupokut = 0


        ZamanAsimi.Enabled = True
        Try
            msg = System.Text.Encoding.ASCII.GetBytes("R")
            Me.Gonder()
        Catch ex As Exception
            Online.Visible = True
            MsgBox("Lütfen İnternet Bağlantısını Kontrol Edin", MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the alarm of the selected station row. The action taken depends on the text in the
    ''' row's C23 cell.
    ''' </summary>
    Private Sub AlarmReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmReset.Click

        Bag = False

        ' The timer is stopped here, before any check, so an early exit leaves it off.
        ZamanAsimi.Enabled = False
        RowDeger = 0
        Balarm = True
        setupokut = False
        AlarmRes = False

        AlarmresSet(False)

        ' The selected row's IP cell is tested here.
        If Liste.Rows(RowSayi).Cells("C10").Value = Nothing Then

            MsgBox("İP Numarasını Kontrol Ediniz.", MsgBoxStyle.Information)
            Online.Enabled = True
            SetZaman.ReadOnly = False
            IstasyonEkle.Enabled = True
            Exit Sub
        End If

        ' RowDeger takes the selected row only after the IP check passes. Every later cell access
        ' uses RowDeger.
        RowDeger = RowSayi

        ' "Batarya" and "Yok" both end the handler before any connection is made.
        ' AlarmresSet(True) restores the reset control, which was set False above.
        If Liste.Rows(RowDeger).Cells("C23").Value = "Batarya" Then
            MsgBox("Batarya Alarmı Resetlenemez", MsgBoxStyle.Information)
            AlarmresSet(True)
            Exit Sub
        End If


        If Liste.Rows(RowDeger).Cells("C23").Value = "Yok" Then
            MsgBox("Alarm Olmadığı İçin Resetleme Yapılamaz", MsgBoxStyle.Information)
            AlarmresSet(True)
            Exit Sub
        End If

        ' Connect runs before the alarm code is chosen. If it throws, AlarmDurRes is not assigned
        ' at all.
        Try
            Connect()

            ' "Yuksek" maps to H, "Dusuk" to L and "Hizli Yuk." to R. Any other C23 text leaves
            ' AlarmDurRes at its previous value.
            If Liste.Rows(RowDeger).Cells("C23").Value = "Yuksek" Then
                AlarmDurRes = "H"
            End If
            If Liste.Rows(RowDeger).Cells("C23").Value = "Dusuk" Then
                AlarmDurRes = "L"
            End If
            If Liste.Rows(RowDeger).Cells("C23").Value = "Hizli Yuk." Then
                AlarmDurRes = "R"
            End If

        Catch ex As Exception
            ' A failed connection is marked in the row's C16 cell before ModemKapat closes the
            ' modem.
            Liste.Rows(RowDeger).Cells("C16").Value = "Bağlanamadı"
            ModemKapat()
        End Try
    End Sub

    ''' <summary>
    ''' Works in two phases keyed on ResBasla. While ResBasla is False, it applies the memory guard,
    ''' sets ResetButon and falls through to the send below. While ResBasla is True, it sends "R",
    ''' sets the button text back to "Reset", hides the reset password controls and exits.
    ''' </summary>
    Private Sub ResButon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResButon.Click

        If ResBasla = False Then
            If Mid(Verigecici, 8, 1) = "1" Then
                If HafizaD.Text = "0 Byte" Then

                Else
                    MsgBox("Limnigrafdan Bilgi Aktarımı Yapınız", vbExclamation)
                    Exit Sub
                End If
            Else

            End If


            ' ResetButon is set while setupokut, veriokut, SetupKur and AlarmResetle are cleared,
            ' so only the reset mode is active when the send below runs.
            ResetButon = True
            SetupKur = False
            setupokut = False
            veriokut = False
            ResSifreSet(Nothing)

            AlarmResetle = False
            SetupKuruldu = False

        Else
            ZamanAsimi.Enabled = True
            Try
                msg = System.Text.Encoding.ASCII.GetBytes("R")
                Me.Gonder()
            Catch ex As Exception
                Online.Visible = True
                MsgBox("Lütfen İnternet Bağlantısını Kontrol Edin", MsgBoxStyle.Exclamation)
            End Try
            ResButonSet("Reset")
            ResLabelVisSet(False)
            ResSifreVisSet(False)
            Exit Sub
        End If

        ' Only the first phase reaches this point. It hides every password control and then sends
        ' "R".
        ZamanAsimi.Enabled = True
        Bag = False
        Dim YenisifiGonder As Boolean = False

        YeniSif.Visible = False

        YenisifLbl.Visible = False
        SifreButon.Enabled = False
        ResLabel.Visible = False
        YeniSif.Visible = False
        YenisifLbl.Visible = False
        ResSifre.Visible = False

        SifreButon.Enabled = True

        SifYeni1 = False
        Try
            msg = System.Text.Encoding.ASCII.GetBytes("R")
            Me.Gonder()


        Catch ex As Exception

            Online.Visible = True
            MsgBox("Lütfen İnternet Bağlantısını Kontrol Edin", MsgBoxStyle.Exclamation)
        End Try


    End Sub

    ''' <summary>
    ''' Works as a two-click sequence. The first click shows the new-password controls and sets
    ''' SifYeni1. A later click with SifYeni1 still True sends "R". The BilgiOku, VeriOku, ResButon
    ''' and AktarDurdur handlers clear SifYeni1, which restarts the sequence.
    ''' </summary>
    Private Sub SifreButon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SifreButon.Click
        Bag = False


        ' RS485 and Birim are recorded on both clicks, before the branch.
        RSDeger = RS485.Text
        RSBirim = Birim.Text
        Dim YenisifiGonder As Boolean = False
        If SifYeni1 = False Then

            ResLabel.Visible = True
            YeniSif.Visible = True
            YenisifLbl.Visible = True
            ResSifre.Visible = True
            SifreButon.Enabled = False
            SifYeni1 = True

        Else

            ZamanAsimi.Enabled = True
            Try
                msg = System.Text.Encoding.ASCII.GetBytes("R")
                Me.Gonder()


            Catch ex As Exception

                Online.Visible = True
                MsgBox("Lütfen İnternet Bağlantısını Kontrol Edin", MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks the setup fields and sends "R" with SetupKur set only when no check fails. Failing
    ''' fields are marked through HataMesaj and the inputs stay editable.
    ''' </summary>
    Private Sub Yukle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Yukle.Click
        Bag = False

        HataMesaj.Clear()
        AktarDurdur.Visible = False
        VeriOku.Enabled = True

        Dim Hata As Boolean = False


        ' Both bounds are tested for these fields. Val reads leading digits and gives 0 for text
        ' that does not start with a number. All checks run, so every bad field is flagged at once.
        If Val(Bolge.Text) > Val(255) Or Val(Bolge.Text) < Val(1) Then
            HataMesaj.SetError(Bolge, "1 ile 255 Arasında Bir Değer Olması Gerek")
            Hata = True
        End If
        If Val(Havza.Text) > Val(255) Or Val(Havza.Text) < Val(1) Then
            HataMesaj.SetError(Havza, "1 ile 255 Arasında Bir Değer Olması Gerek")
            Hata = True
        End If
        If Val(Istasyom.Text) > Val(65535) Or Val(Istasyom.Text) < Val(1) Then
            HataMesaj.SetError(Istasyom, "1 ile 65535 Arasında Bir Değer Olması Gerek")
            Hata = True
        End If
        ' Esel, the three alarms and Bolen have only an upper bound here. Bolen is checked only
        ' while RS485 reads "Açık".
        If Val(Esel.Text) > Val(65535) Then
            HataMesaj.SetError(Esel, "0 ile 65535 Arasında Bir Değer Olması Gerek")
            Hata = True
        End If
        If RS485.Text = "Açık" Then
            If Val(Bolen.Text) > Val(65) Then
                HataMesaj.SetError(Bolen, "1 ile 65 Arasında Bir Değer Olması Gerek")
                Hata = True
            End If
        End If
        If UstAlarmcheck.Checked = True Then
            ' Equal values pass. With Esel 120, an UstAlarm of 120 is accepted and 119 is flagged.
            If Val(UstAlarm.Text) < Val(Esel.Text) Then
                HataMesaj.SetError(UstAlarm, "Eşel Değerinden Büyük Olmak Zorunda")
                Hata = True
            End If
        End If

        If UstAlarmcheck.Checked = True Then
            If Val(UstAlarm.Text) > Val(65535) Then
                HataMesaj.SetError(UstAlarm, "0 ile 65535 Arasında Bir Değer Olması Gerek")
                Hata = True
            End If
        End If
        If AltAlarmCheck.Checked = True Then

            ' The reverse rule applies to AltAlarm. With Esel 120, an AltAlarm of 120 passes and
            ' 121 is flagged.
            If Val(AltAlarm.Text) > Val(Esel.Text) Then
                HataMesaj.SetError(AltAlarm, "Eşel Değerinden Küçük Olmak Zorunda")
                Hata = True
            End If
        End If
        If AltAlarmCheck.Checked = True Then

            If Val(AltAlarm.Text) > Val(65535) Then
                HataMesaj.SetError(AltAlarm, "0 ile 65535 Arasında Bir Değer Olması Gerek")
                Hata = True
            End If
        End If
        If HizliAlarmCheck.Checked = True Then

            If Val(HizAlarm.Text) > Val(65535) Then
                HataMesaj.SetError(HizAlarm, "0 ile 65535 Arasında Bir Değer Olması Gerek")
                Hata = True
            End If
        End If
        ' Val("") is 0, so an empty box already fails the first test. The explicit empty test
        ' gives the same result.
        If Val(OrtUrt.Text) = Val(0) Or OrtUrt.Text = "" Or Val(OrtUrt.Text) > Val(255) Then
            HataMesaj.SetError(OrtUrt, "1 ile 255 Arasında Bir Değer Olması Gerek")
            Hata = True
        End If
        If Val(Aralik.Text) = Val(0) Or Aralik.Text = "" Or Val(Aralik.Text) > Val(255) Then
            HataMesaj.SetError(Aralik, "1 ile 255 Arasında Bir Değer Olması Gerek")
            Hata = True
        End If
        ' 1440 must split evenly into OrtUrt × Aralik. For 4 × 15 = 60 the quotient is 24 and
        ' passes. For 7 × 1 = 7 or 8 × 8 = 64 (22.5) a remainder is left and it is flagged.
        If Val(1440) Mod (Val(OrtUrt.Text) * Val(Aralik.Text)) <> 0 Then
            HataMesaj.SetError(Aralik, "Aralık ve Ortalama üreticinin çarpımı 1440 Tam Bölünmeli")
            HataMesaj.SetError(OrtUrt, "Aralık ve Ortalama üreticinin çarpımı 1440 Tam Bölünmeli")
            Hata = True
        End If
        ' RS485 and Birim are recorded before the error exit, so they are stored even when
        ' validation fails.
        RSDeger = RS485.Text
        RSBirim = Birim.Text

        If Hata = True Then
            Exit Sub
        End If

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

        ZamanAsimi.Enabled = True


        ' setupokut and SetupKur change only if Gonder returns without throwing. A failed send
        ' leaves the earlier mode flags in place while the fields stay locked.
        Try
            msg = System.Text.Encoding.ASCII.GetBytes("R")
            Me.Gonder()
            setupokut = False
            SetupKur = True
        Catch ex As Exception
            Online.Visible = True
            MsgBox("Lütfen İnternet Bağlantısını Kontrol Edin", MsgBoxStyle.Exclamation)
        End Try

        BilgiOku.Enabled = True

        Yukle.Visible = False
        Sifre.Visible = False
        Sifrelbl.Visible = False
    End Sub

    ''' <summary>
    ''' Stops a running transfer. It turns off the timer, clears the transfer, setup-write, reset
    ''' and password flags, and sets setupokut back to True. It also resets the progress bar and
    ''' unlocks the read buttons.
    ''' </summary>
    Private Sub AktarDurdur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AktarDurdur.Click
        Bag = False
        Blok.Visible = False

        Dim YenisifiGonder As Boolean = False

        HataMesaj.Clear()


        Kayitdeger = 0
        ZamanAsimi.Enabled = False

        BilgiYukle = False
        ResLabel.Visible = False
        SifreButon.Enabled = True
        YeniSif.Visible = False
        YenisifLbl.Visible = False
        ResSifre.Visible = False
        ResButon.Enabled = True
        ResBasla = False
        ResetButon = False

        Deger = False
        AktarDurdur.Visible = False
        Birim.Enabled = False
        RS485.Enabled = False
        Bolen.ReadOnly = True

        SifYeni1 = False

        Bolge.ReadOnly = True
        Havza.ReadOnly = True
        Istasyom.ReadOnly = True
        OrtUrt.ReadOnly = True
        Aralik.ReadOnly = True
        Esel.ReadOnly = True
        UstAlarm.ReadOnly = True
        AltAlarm.ReadOnly = True
        HizAlarm.ReadOnly = True

        ZamanAsimi.Enabled = False

        ' veriokut and VeriAktaracak are both cleared, so no transfer mode remains set after the
        ' stop.
        veriokut = False
        VeriAktaracak = False
        setupokut = True
        Mesaj.Visible = False
        VeriBarSet(0)

        Yukle.Visible = False
        HamDosyaAdi.Visible = False
        BilgiOku.Enabled = True
        TxtDosyaAdi.Visible = False
        Sifre.Visible = False
        Sifrelbl.Visible = False
        YenisifiGonder = False
        Kayitdeger = 0
        Deger = False
        VeriOku.Enabled = True
    End Sub

    ''' <summary>
    ''' Connects to the selected station row for a data session. The session buttons are enabled
    ''' only when Connect returns without an exception.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AlarmRes = False
        Balarm = False

        Bag = False
        VeriBardeger = 0

        ' A row with no IP in C10 stops here, before RowDeger or any mode flag is changed.
        If Liste.Rows(RowSayi).Cells("C10").Value = Nothing Then
            MsgBox("İP Numarasını Kontrol Ediniz.", MsgBoxStyle.Information)
            Exit Sub
        End If

        RowDeger = RowSayi
        setupokut = 0
        ' ButonVeri is set and veriokut is cleared before connecting. The button-driven connection
        ' therefore starts with no transfer mode active.
        ButonVeri = True
        veriokut = False
        ButonSetup = 0
        Try
            Connect()

            ResButon.Enabled = True
            SifreButon.Enabled = True
            LimnigrafOku.Enabled = True
            BilgiOku.Enabled = True
            VeriOku.Enabled = True
        Catch ex As Exception
            veriokut = False
            Liste.Rows(RowDeger).Cells("C16").Value = "Bağlanamadı"
            ModemKapat()

        End Try

    End Sub

    ''' <summary>
    ''' Clears the shown alarm text and sends "R" for an alarm reset.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmReset1.Click
        AlarmSet("")
        ZamanAsimi.Enabled = True
        Try
            msg = System.Text.Encoding.ASCII.GetBytes("R")
            Me.Gonder()
        Catch ex As Exception
            Online.Visible = True
            MsgBox("Lütfen İnternet Bağlantısını Kontrol Edin", MsgBoxStyle.Exclamation)
        End Try

        ' AlarmResetle is set after the try block, so it is True even when the send failed.
        AlarmResetle = True
    End Sub

    ''' <summary>
    ''' Runs only after Bitti marks a finished cycle. It stops itself, picks the next row and
    ''' reconnects. BirdahaGirme is cleared on every tick, including ticks that do nothing else.
    ''' </summary>
    Private Sub Time_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Time.Tick
        BirdahaGirme = False
        If Bitti = True Then
            Bitti = False
            Time.Enabled = False
            ' The row changes only when C17 is unchecked, and moves to the next row, wrapping to
            ' row 0 after the last.
            If Liste.Rows(RowDeger).Cells("C17").Value = False Then
                ' With Rows.Count 4 the divisor is 3, so RowDeger runs 0, 1, 2 and then back to 0.
                ' The last row index, 3, is never reached this way.
                RowDeger = (RowDeger + 1) Mod (Liste.Rows.Count - 1)
            End If
            Try
                Connect()
            Catch ex As Exception
                Liste.Rows(RowDeger).Cells("C16").Value = "Bağlanamadı"
            End Try
            ' Clears DecVeri indices 0 to 100 inclusive, which is 101 entries. This runs whether
            ' or not Connect succeeded.
            For ds As Integer = 0 To 100
                DecVeri(ds) = Nothing
            Next
        End If

    End Sub

    ''' <summary>
    ''' Copies the IP and station name of the changed row into the form and records that row as
    ''' RowSayi. The other handlers read RowSayi.
    ''' </summary>
    Private Sub Liste_CellStyleContentChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        ' ZamanaGirme suppresses row selection entirely, so RowSayi keeps its previous row.
        If ZamanaGirme Then Exit Sub


        Try
            ' TryCast gives Nothing when a cell is not a String, so a non-text cell clears the
            ' box.
            IpNo.Text = TryCast(Liste.Rows(e.RowIndex).Cells("C10").Value, String)
            IstAdi.Text = TryCast(Liste.Rows(e.RowIndex).Cells("C2").Value, String)
            ' This conversion runs before RowSayi is set. If it throws, the text boxes already
            ' show the new row but RowSayi still points at the old one. A negative row index
            ' throws on the first line instead, and nothing changes.
            Dim Deger As Integer = CType(Liste.Rows(e.RowIndex).Cells("C17").Value, Integer)
            RowSayi = e.RowIndex
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

End Class
