' Part of the ADSLModem form. It turns decoded device readings into padded text records, moves a
' day, month and year forward at the end of a month, and runs the read and disconnect buttons.
' Three copy routines read the shared DecVeri array in five groups of six slots and write
' three-digit strings into overlapping ranges of the shared Dosyaveri array, so the routine called
' last decides what the shared slots hold. Digit-only KeyPress handlers guard the configuration
' and password text boxes, which TextEnabled and the read button lock or hide again. The read
' button resets the session flags and sends the command R, and the disconnect button closes the
' socket, aborts the thread th and marks the station row as disconnected.
Imports System.Net.Sockets
Imports System.Text
Imports System.Diagnostics.FileVersionInfo
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies five groups of readings from DecVeri into Dosyaveri as zero-padded three-character
    ''' strings. For each group offset k (0, 6, 12, 18, 24), targets 66..71 receive sources 66, 65,
    ''' 64, a fixed "000", 68 and 69, all plus k. Source 67+k is never read. The routine touches
    ''' DecVeri 64..93 and Dosyaveri 66..95, so both arrays must reach those indices.
    ''' </summary>
    Private Sub VDataKaydet()
        Dim dt As Integer
        Dim dt1 As Integer = 0
        Dim dt2 As Integer = 0
        ' The extra dt = dt + 1 at the bottom makes the counter run 0, 2, 4, 6, 8, so the body
        ' runs five times, not ten, while dt1 and dt2 advance by 6 on each pass.
        For dt = 0 To 9
            ' At most one of the three length checks matches a value of one to three characters:
            ' "7" becomes "007", "45" becomes "045" and "123" stays as it is. An empty value or a
            ' longer one matches no check, and the target slot keeps whatever it held before.
            If Len(DecVeri(66 + dt1)) = 1 Then
                Dosyaveri(66 + dt2) = "00" & DecVeri(66 + dt1)
            End If
            If Len(DecVeri(66 + dt1)) = 2 Then
                Dosyaveri(66 + dt2) = "0" & DecVeri(66 + dt1)
            End If
            If Len(DecVeri(66 + dt1)) = 3 Then
                Dosyaveri(66 + dt2) = DecVeri(66 + dt1)
            End If

            If Len(DecVeri(65 + dt1)) = 1 Then
                Dosyaveri(67 + dt2) = "00" & DecVeri(65 + dt1)
            End If
            If Len(DecVeri(65 + dt1)) = 2 Then
                Dosyaveri(67 + dt2) = "0" & DecVeri(65 + dt1)
            End If
            If Len(DecVeri(65 + dt1)) = 3 Then
                Dosyaveri(67 + dt2) = DecVeri(65 + dt1)
            End If

            If Len(DecVeri(64 + dt1)) = 1 Then
                Dosyaveri(68 + dt2) = "00" & DecVeri(64 + dt1)
            End If
            If Len(DecVeri(64 + dt1)) = 2 Then
                Dosyaveri(68 + dt2) = "0" & DecVeri(64 + dt1)
            End If
            If Len(DecVeri(64 + dt1)) = 3 Then
                Dosyaveri(68 + dt2) = DecVeri(64 + dt1)
            End If

            ' The fourth slot of every group is written as "000" whatever the input holds.
            Dosyaveri(69 + dt2) = "000"

            If Len(DecVeri(68 + dt1)) = 1 Then
                Dosyaveri(70 + dt2) = "00" & DecVeri(68 + dt1)
            End If
            If Len(DecVeri(68 + dt1)) = 2 Then
                Dosyaveri(70 + dt2) = "0" & DecVeri(68 + dt1)
            End If
            If Len(DecVeri(68 + dt1)) = 3 Then
                Dosyaveri(70 + dt2) = DecVeri(68 + dt1)
            End If

            If Len(DecVeri(69 + dt1)) = 1 Then
                Dosyaveri(71 + dt2) = "00" & DecVeri(69 + dt1)
            End If
            If Len(DecVeri(69 + dt1)) = 2 Then
                Dosyaveri(71 + dt2) = "0" & DecVeri(69 + dt1)
            End If
            If Len(DecVeri(69 + dt1)) = 3 Then
                Dosyaveri(71 + dt2) = DecVeri(69 + dt1)
            End If
            dt = dt + 1
            dt1 = dt1 + 6
            dt2 = dt2 + 6
        Next
    End Sub

    ''' <summary>
    ''' Uses the same padding scheme as VDataKaydet, for the block that starts at 39. For each group
    ''' offset k, targets 39..44 receive sources 39, 38, 37, "000", 41 and 42, all plus k, and
    ''' source 40+k is skipped. After five passes Dosyaveri 39..68 is filled from DecVeri 37..66.
    ''' Slots 66..68 are also written by VDataKaydet.
    ''' </summary>
    Private Sub RingKaydet()
        Dim dt As Integer
        Dim dt1 As Integer = 0
        Dim dt2 As Integer = 0
        For dt = 0 To 9
            If Len(DecVeri(39 + dt1)) = 1 Then
                Dosyaveri(39 + dt2) = "00" & DecVeri(39 + dt1)
            End If
            If Len(DecVeri(39 + dt1)) = 2 Then
                ' Mid(…, 1, 2) of a two-character value returns the whole value, so this branch
                ' pads like the plain ones, e.g. "38" gives "038".
                Dosyaveri(39 + dt2) = "0" & Mid(DecVeri(39 + dt1), 1, 2)
            End If
            If Len(DecVeri(39 + dt1)) = 3 Then
                Dosyaveri(39 + dt2) = DecVeri(39 + dt1)
            End If


            If Len(DecVeri(38 + dt1)) = 1 Then
                Dosyaveri(40 + dt2) = "00" & DecVeri(38 + dt1)
            End If
            If Len(DecVeri(38 + dt1)) = 2 Then
                Dosyaveri(40 + dt2) = "0" & Mid(DecVeri(38 + dt1), 1, 2)
            End If
            If Len(DecVeri(38 + dt1)) = 3 Then
                Dosyaveri(40 + dt2) = Mid(DecVeri(38 + dt1), 1, 3)
            End If

            If Len(DecVeri(37 + dt1)) = 1 Then
                Dosyaveri(41 + dt2) = "00" & DecVeri(37 + dt1)
            End If
            If Len(DecVeri(37 + dt1)) = 2 Then
                Dosyaveri(41 + dt2) = "0" & Mid(DecVeri(37 + dt1), 1, 2)
            End If
            If Len(DecVeri(37 + dt1)) = 3 Then
                Dosyaveri(41 + dt2) = Mid(DecVeri(37 + dt1), 1, 3)
            End If

            Dosyaveri(42 + dt2) = "000"

            If Len(DecVeri(41 + dt1)) = 1 Then
                Dosyaveri(43 + dt2) = "00" & DecVeri(41 + dt1)
            End If
            If Len(DecVeri(41 + dt1)) = 2 Then
                Dosyaveri(43 + dt2) = "0" & DecVeri(41 + dt1)
            End If
            If Len(DecVeri(41 + dt1)) = 3 Then
                Dosyaveri(43 + dt2) = DecVeri(41 + dt1)
            End If

            If Len(DecVeri(42 + dt1)) = 1 Then
                Dosyaveri(44 + dt2) = "00" & DecVeri(42 + dt1)
            End If
            If Len(DecVeri(42 + dt1)) = 2 Then
                Dosyaveri(44 + dt2) = "0" & DecVeri(42 + dt1)
            End If
            If Len(DecVeri(42 + dt1)) = 3 Then
                Dosyaveri(44 + dt2) = DecVeri(42 + dt1)
            End If

            dt = dt + 1
            dt1 = dt1 + 6
            dt2 = dt2 + 6
        Next
    End Sub
    ''' <summary>
    ''' For each group offset k, targets 69..74 receive sources 69, 68, 67, "000", 71 and 72, and
    ''' source 70+k is not read. After five passes Dosyaveri 69..98 is filled from DecVeri 67..96.
    ''' These slots overlap VDataKaydet's 66..95, so when both routines run, slots 69..95 keep the
    ''' values of whichever ran later.
    ''' </summary>
    Private Sub DataKaydet()
        Dim dt As Integer
        Dim dt1 As Integer = 0
        Dim dt2 As Integer = 0
        For dt = 0 To 9
            If Len(DecVeri(69 + dt1)) = 1 Then
                Dosyaveri(69 + dt2) = "00" & DecVeri(69 + dt1)
            End If
            If Len(DecVeri(69 + dt1)) = 2 Then
                Dosyaveri(69 + dt2) = "0" & DecVeri(69 + dt1)
            End If
            If Len(DecVeri(69 + dt1)) = 3 Then
                Dosyaveri(69 + dt2) = DecVeri(69 + dt1)
            End If

            If Len(DecVeri(68 + dt1)) = 1 Then
                Dosyaveri(70 + dt2) = "00" & DecVeri(68 + dt1)
            End If
            If Len(DecVeri(68 + dt1)) = 2 Then
                Dosyaveri(70 + dt2) = "0" & DecVeri(68 + dt1)
            End If
            If Len(DecVeri(68 + dt1)) = 3 Then
                Dosyaveri(70 + dt2) = DecVeri(68 + dt1)
            End If

            If Len(DecVeri(67 + dt1)) = 1 Then
                Dosyaveri(71 + dt2) = "00" & DecVeri(67 + dt1)
            End If
            If Len(DecVeri(67 + dt1)) = 2 Then
                Dosyaveri(71 + dt2) = "0" & DecVeri(67 + dt1)
            End If
            If Len(DecVeri(67 + dt1)) = 3 Then
                Dosyaveri(71 + dt2) = DecVeri(67 + dt1)
            End If

            Dosyaveri(72 + dt2) = "000"

            If Len(DecVeri(71 + dt1)) = 1 Then
                Dosyaveri(73 + dt2) = "00" & DecVeri(71 + dt1)
            End If
            If Len(DecVeri(71 + dt1)) = 2 Then
                Dosyaveri(73 + dt2) = "0" & DecVeri(71 + dt1)
            End If
            If Len(DecVeri(71 + dt1)) = 3 Then
                Dosyaveri(73 + dt2) = DecVeri(71 + dt1)
            End If

            If Len(DecVeri(72 + dt1)) = 1 Then
                Dosyaveri(74 + dt2) = "00" & DecVeri(72 + dt1)
            End If
            If Len(DecVeri(72 + dt1)) = 2 Then
                Dosyaveri(74 + dt2) = "0" & DecVeri(72 + dt1)
            End If
            If Len(DecVeri(72 + dt1)) = 3 Then
                Dosyaveri(74 + dt2) = DecVeri(72 + dt1)
            End If
            dt = dt + 1
            dt1 = dt1 + 6
            dt2 = dt2 + 6
        Next
    End Sub
    ''' <summary>
    ''' Normalises a day that has run past the end of its month. It pads day, month and two-digit
    ''' year, then moves an overflowing day to the 1st of the next month, and after December to 1
    ''' January of the next year. A day that is still valid is left alone. Example: day 31 of month
    ''' 04 becomes day 01 of month 5.
    ''' </summary>
    Private Sub GunHesabi()
        ' Padding happens only here, on entry, so a month or year produced by the increments below
        ' is not padded again until the next call.
        If Len(KurGun) = 1 Then
            KurGun = "0" & KurGun
        End If
        If Len(KurAy) = 1 Then
            KurAy = "0" & KurAy
        End If
        If Len(KurYil) = 1 Then
            KurYil = "0" & KurYil
        End If
        ' In February, day 30 always rolls to 1 March, and day 29 rolls only when the year is not
        ' in the list below. Comparing these strings with number literals is numeric, so "30"
        ' equals 30.
        If KurAy = "02" Then
            If KurGun = 30 Then
                KurGun = "01"
                KurAy = Val(KurAy) + Val(1)
            End If
            If KurGun = 29 Then
                ' Only two-digit years 08 to 72 in steps of four keep 29 February. Any other year,
                ' e.g. 09, turns day 29 of month 02 into day 01 of month 3.
                If KurYil = "08" Or KurYil = 12 Or KurYil = 16 Or KurYil = 20 Or KurYil = 24 Or KurYil = 28 Or KurYil = 32 Or KurYil = 36 Or KurYil = 40 Or KurYil = 44 Or KurYil = 48 Or KurYil = 52 Or KurYil = 56 Or KurYil = 60 Or KurYil = 64 Or KurYil = 68 Or KurYil = 72 Then
                    KurGun = 29
                Else
                    KurGun = "01"
                    KurAy = Val(KurAy) + Val(1)
                End If
            End If
        End If
        ' Day 31 is kept in the seven 31-day months. Otherwise it becomes the 1st of the next
        ' month, e.g. day 31 of month 06 becomes day 01 of month 7.
        If KurGun = 31 Then
            If KurAy = "01" Or KurAy = "03" Or KurAy = "05" Or KurAy = "07" Or KurAy = "08" Or KurAy = 10 Or KurAy = 12 Then
                KurGun = 31
            Else
                KurAy = Val(KurAy) + Val(1)
                KurGun = "01"
            End If
        End If
        ' Day 32 overflows a 31-day month. In month 12 it wraps to day 01 of month 01 and adds one
        ' to the year ("08" becomes 9). Otherwise the month goes up by one and the day is set to
        ' 01.
        If KurGun = 32 Then
            If KurAy = 12 Then
                KurGun = "01"
                KurAy = "01"
                KurYil = Val(KurYil) + Val(1)
            Else
                KurAy = Val(KurAy) + Val(1)
                KurGun = "01"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes the station configuration boxes and Bolen read-only, enables the three alarm check
    ''' boxes, disables AlarmReset1, and hides the password, reset and upload controls along with
    ''' Blok and AktarDurdur. LimnigrafOku_Click repeats most of these settings inline.
    ''' </summary>
    Private Sub TextEnabled()
        Bolge.ReadOnly = True
        Havza.ReadOnly = True
        Istasyom.ReadOnly = True
        OrtUrt.ReadOnly = True
        Aralik.ReadOnly = True
        Esel.ReadOnly = True
        UstAlarm.ReadOnly = True
        AltAlarm.ReadOnly = True
        HizAlarm.ReadOnly = True

        UstAlarmcheck.Enabled = True
        AltAlarmCheck.Enabled = True
        HizliAlarmCheck.Enabled = True
        AlarmReset1.Enabled = False
        ResLabel.Visible = False
        YenisifLbl.Visible = False
        ResSifre.Visible = False
        YeniSif.Visible = False

        Bolen.ReadOnly = True

        Sifrelbl.Visible = False
        Sifre.Visible = False

        Yukle.Visible = False
        HamDosyaAdi.Visible = False
        TxtDosyaAdi.Visible = False
        Mesaj.Visible = False
        Blok.Visible = False
        AktarDurdur.Visible = False

    End Sub
    ' Şifre Textbox Rakam Hataları kontrolü
    Private Sub Sifre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Sifre.KeyPress
        ' Accepts only the digits 0-9 and backspace (Chr(8)). Any other key is swallowed by
        ' setting e.Handled, so it never reaches the box. Each handler below repeats this filter
        ' for its own text box.
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                ' Escape (Chr(27)) is swallowed too, but it also refocuses the box and selects its
                ' whole text, so the next digit replaces the entry.
                If e.KeyChar = Chr(27) Then
                    Sifre.Focus()
                    Sifre.SelectAll()
                End If
            End If
        Else
        End If
        ' Runs after every key, including rejected ones, so any keystroke in the password box
        ' calls YukleEnabSet(True).
        YukleEnabSet(True)
    End Sub

    ' Bolge Textbox Rakam Hataları kontrolü
    Private Sub Bolge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Bolge.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    Bolge.Focus()
                    Bolge.SelectAll()
                End If
            End If
        Else
        End If
    End Sub
    ' Havza Textbox Rakam Hataları kontrolü
    Private Sub Havza_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Havza.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    Havza.Focus()
                    Havza.SelectAll()
                End If
            End If
        Else
        End If
    End Sub
    ' İstasyon Textbox Rakam Hataları kontrolü
    Private Sub Istasyom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Istasyom.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    Istasyom.Focus()
                    Istasyom.SelectAll()
                End If
            End If
        Else
        End If
    End Sub
    ' OrtUrt Textbox Rakam Hataları kontrolü
    Private Sub OrtUrt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles OrtUrt.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    OrtUrt.Focus()
                    OrtUrt.SelectAll()
                End If
            End If
        Else
        End If
    End Sub
    'Aralık Textbox Rakam Hataları kontrolü
    Private Sub Aralik_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Aralik.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    Aralik.Focus()
                    Aralik.SelectAll()
                End If
            End If
        Else
        End If
    End Sub
    ' Esel Textbox Rakam Hataları kontrolü
    Private Sub Esel1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Esel.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    Esel.Focus()
                    Esel.SelectAll()
                End If
            End If
        Else
        End If
    End Sub
    ' Üst Alarm Textbox Rakam Hataları kontrolü
    Private Sub UstAlarm1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UstAlarm.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    UstAlarm.Focus()
                    UstAlarm.SelectAll()
                End If
            End If
        Else
        End If
    End Sub
    ' Alt Alarm Textbox Rakam Hataları kontrolü
    Private Sub AltAlarm1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AltAlarm.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    AltAlarm.Focus()
                    AltAlarm.SelectAll()
                End If
            End If
        Else
        End If
    End Sub
    ' Hızlı Alarm Textbox Rakam Hataları kontrolü
    Private Sub HizAlarm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles HizAlarm.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    HizAlarm.Focus()
                    HizAlarm.SelectAll()
                End If
            End If
        Else
        End If
    End Sub
    'Reset Şifre TextBox rakam Hataları Kontrolü

    Private Sub ResSifre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ResSifre.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    ResSifre.Focus()
                    ResSifre.SelectAll()
                End If
            End If
        Else
        End If
        ' As in Sifre_KeyPress, this runs for every key, accepted or not, so typing anything in
        ' the reset password box enables SifreButon.
        SifreButon.Enabled = True
    End Sub

    ''' <summary>
    ''' Applies the same digit and backspace filter with no side effect on any button.
    ''' </summary>
    Private Sub YeniSif_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles YeniSif.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    YeniSif.Focus()
                    YeniSif.SelectAll()
                End If
            End If
        Else
        End If
    End Sub

    'Bolen Text Box için Rakam Hatası Kontrolü
    Private Sub Bolen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Bolen.KeyPress
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    Bolen.Focus()
                    Bolen.SelectAll()
                End If
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Starts a new session with the device. It clears the session flags and the error text, locks
    ''' or hides the configuration, password and upload controls, and enables the reading buttons
    ''' and both timers. It then sets VeriBarSet to 0 and sends the ASCII command R.
    ''' </summary>
    Private Sub LimnigrafOku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimnigrafOku.Click
        Bag = False
        Time.Enabled = True
        CihazResetle = False
        Blok.Visible = False
        SetupKuruldu = False
        HataMesaj.Clear()
        VeriOku.Enabled = True
        Kayitdeger = 0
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
        UstAlarmcheck.Enabled = True
        AltAlarmCheck.Enabled = True
        HizliAlarmCheck.Enabled = True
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
        SetupKur = False
        ResetButon = False
        SifYeni1 = False
        setupokut = True
        Mesaj.Visible = False

        VeriBarSet(0)
        Yukle.Visible = False
        HamDosyaAdi.Visible = False
        BilgiOku.Enabled = True
        TxtDosyaAdi.Visible = False
        Sifre.Visible = False
        Sifrelbl.Visible = False
        ' Time and ZamanAsimi are enabled before the send, so both are already running if the send
        ' throws.
        ZamanAsimi.Enabled = True
        Try
            ' The command is a single ASCII byte. Any failure while encoding it or inside Gonder
            ' makes Online visible and shows the user a message asking them to check the internet
            ' connection.
            msg = Encoding.ASCII.GetBytes("R")
            Gonder()
        Catch ex As Exception
            Online.Visible = True
            MsgBox("Lütfen İnternet Bağlantısını Kontrol Edin", 48)
        End Try

    End Sub

    ''' <summary>
    ''' Ends the session. It clears the connection flags, disables every device button and returns
    ''' to the first tab. It then shuts down and closes the socket, aborts the thread th, writes
    ''' "Bağlantı Kesildi" (connection closed) into the station's row and calls OnlineSon.
    ''' </summary>
    Private Sub BaglantiSon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BaglantiSon.Click
        ButonVeri = False
        Bag = False
        LimnigrafBilgi = False
        Try
            ResButon.Enabled = False
            SifreButon.Enabled = False
            LimnigrafOku.Enabled = False
            BilgiOku.Enabled = False
            VeriOku.Enabled = False

            ' The tab is switched before any socket work, so the user is on TabPage1 even if a
            ' later step fails.
            İstasyonList.SelectedTab = TabPage1
            Try
                ' Me.sender is the form's socket field, not the event's sender parameter; the bare
                ' name would refer to the parameter. A SocketException from Shutdown, e.g. when
                ' the peer has already gone, is ignored so that Close still runs.
                Me.sender.Shutdown(SocketShutdown.Both)
            Catch exShutdown As SocketException
            End Try
            Me.sender.Close()
            ' If any step from Close onward throws, the status cell and OnlineSon are skipped,
            ' and only the tab switch in the Catch runs.
            th.Abort()
            ' Column C16 of row RowDeger in Liste shows the station's connection state.
            Liste.Rows(RowDeger).Cells("C16").Value = "Bağlantı Kesildi"
            OnlineSon()
        Catch ex As Exception
            ' Any other failure is swallowed after returning to the first tab, and the cleared
            ' flags and disabled buttons set above stay in effect.
            İstasyonList.SelectedTab = TabPage1
        End Try

    End Sub

End Class
