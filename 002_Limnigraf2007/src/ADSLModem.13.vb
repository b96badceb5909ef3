' Runs the scheduled and manual polling of limnigraph stations listed in the Liste grid over a
' socket connection, and prints that grid. The Zaman timer drives most of it: it blinks the
' running and alarm indicators, counts a per-exchange timeout, and when Saniye reaches 60 it
' lowers each enabled row's countdown and calls Baglan for the first row that reached zero.
' ilkSetup fires once after connecting to choose the read mode and send "T". The 25-tick counter
' in Zaman and the ZamanAsimi timer end a stalled exchange through Tekrar, ModemKapat or Disable.
' Form fields such as RowDeger, ZamanaGirme, BirdahaGirme, IslemYapma, Bag and the socket sender
' carry state between these handlers.
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.Drawing.Printing

Partial Public Class ADSLModem
    Inherits System.Windows.Forms.Form

    'Taramayı yapmak için gereken tüm elemanlar

    Private Sub gunhesapla()
        ' Turns GunSayisi into a day-of-year number by adding the days of the months before the
        ' given one (31, 59 = 31+28, 90, ...). GunSayisi is read with the day in characters 1-2
        ' and the month in 4-5. Example: "15.03" gives 59 + 15 = 74. Month "01" keeps the day text
        ' unchanged, so "05" stays "05", and a month outside 01-12 leaves GunSayisi as it was.
        Dim Yıl As String
        Yıl = GunSayisi
        If Mid(Yıl, 4, 2) = "01" Then GunSayisi = Mid(Yıl, 1, 2)
        If Mid(Yıl, 4, 2) = "02" Then GunSayisi = CStr(Val(31) + Val(Mid(Yıl, 1, 2)))
        If Mid(Yıl, 4, 2) = "03" Then GunSayisi = CStr(Val(59) + Val(Mid(Yıl, 1, 2)))
        If Mid(Yıl, 4, 2) = "04" Then GunSayisi = CStr(Val(90) + Val(Mid(Yıl, 1, 2)))
        If Mid(Yıl, 4, 2) = "05" Then GunSayisi = CStr(Val(120) + Val(Mid(Yıl, 1, 2)))
        If Mid(Yıl, 4, 2) = "06" Then GunSayisi = CStr(Val(151) + Val(Mid(Yıl, 1, 2)))
        If Mid(Yıl, 4, 2) = "07" Then GunSayisi = CStr(Val(181) + Val(Mid(Yıl, 1, 2)))
        If Mid(Yıl, 4, 2) = "08" Then GunSayisi = CStr(Val(212) + Val(Mid(Yıl, 1, 2)))
        If Mid(Yıl, 4, 2) = "09" Then GunSayisi = CStr(Val(243) + Val(Mid(Yıl, 1, 2)))
        If Mid(Yıl, 4, 2) = "10" Then GunSayisi = CStr(Val(273) + Val(Mid(Yıl, 1, 2)))
        If Mid(Yıl, 4, 2) = "11" Then GunSayisi = CStr(Val(304) + Val(Mid(Yıl, 1, 2)))
        If Mid(Yıl, 4, 2) = "12" Then GunSayisi = CStr(Val(334) + Val(Mid(Yıl, 1, 2)))
    End Sub

    Private Sub SetZaman_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SetZaman.KeyPress
        ' Only digits and Backspace reach the text box, and every other key is swallowed by
        ' setting Handled. Escape is swallowed too, and it also refocuses SetZaman and selects all
        ' of its text so that the next digits replace it.
        If CStr(e.KeyChar) < "0" Or CStr(e.KeyChar) > "9" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
                If e.KeyChar = Chr(27) Then
                    SetZaman.Focus()
                    SetZaman.SelectAll()
                End If
            Else
            End If
        Else

        End If
    End Sub
    Private Sub VeriKaydet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VeriKaydet.Click


        ' Clears the alarm, setup, reset and password flags so that the only mode left for the
        ' coming connection is LimnigrafBilgi. ilkSetup_Tick later turns that flag into setupokut
        ' = True and veriokut = False.
        AlarmRes = False
        Balarm = False
        Bag = False
        Limnigraf.Enabled = False
        SetupKur = False
        SetupKuruldu = False
        ResetButon = False
        CihazResetle = False
        SifYeni1 = False
        Time.Enabled = True
        LimnigrafBilgi = True
        Dim veri As Boolean = False
        VeriBardeger = 0
        ' The selected row RowSayi must have an address in C10; without one the user is warned and
        ' no connection is made. RowDeger then records which row receives every later status
        ' message in C16.
        If Liste.Rows(RowSayi).Cells("C10").Value = Nothing Then MsgBox("İP Numarasını Kontrol Ediniz.", 64) : Exit Sub
        RowDeger = RowSayi
        setupokut = False
        ButonVeri = True
        veriokut = False
        ButonSetup = False
        ' The command buttons are enabled only if Connect returns without throwing. On failure the
        ' row is marked as not connected, and ModemKapat closes the socket and stops the worker
        ' thread.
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
    Private Sub Zaman_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zaman.Tick
        ' Per-exchange timeout: ilkSetup_Tick sets ZamanAsimis and zeroes ZamanDeger, so 25 ticks
        ' pass before the exchange is ended unless Tekrar clears the flag first. The status text
        ' in C16 then decides which message is shown and whether Tekrar (which resumes the
        ' scheduled countdowns) or ModemKapat follows.
        If ZamanAsimis = True Then
            ZamanDeger = ZamanDeger + 1
            If ZamanDeger = 25 Then
                IslemYapma = False
                OnlineCon = False
                OnlineDatatrans = False
                ZamanAsimis = False
                ' This check rewrites the status, so the "Baglandi" check below can no longer
                ' match; at most one of the two runs.
                If Liste.Rows(RowDeger).Cells("C16").Value.ToString = "Bağlantı Yapılıyor ..." Then
                    Liste.Rows(RowDeger).Cells("C16").Value = "Bağlantı Saglanamdi"
                    Tekrar()
                End If
                If Liste.Rows(RowDeger).Cells("C16").Value.ToString = "Baglandi" Then
                    Liste.Rows(RowDeger).Cells("C16").Value = "Limnigrafdan Bilgi Gelmedi"
                    Tekrar()
                End If
                ' veriokut is set by ilkSetup_Tick when ButonVeri was set. In that case the user
                ' gets a cable warning if Bag never became True, and Disable runs. Otherwise
                ' LimnigrafBilgi separates the scheduled scan, which goes to Tekrar, from the read
                ' started in VeriKaydet_Click, which goes to ModemKapat. Each Exit Sub skips the
                ' blinking and the minute counter for this tick.
                If veriokut = False Then
                    If LimnigrafBilgi = False Then
                        If Liste.Rows(RowDeger).Cells("C16").Value.ToString = "Veri Aktariliyor ..." Or Liste.Rows(RowDeger).Cells("C16").Value.ToString = "Degerler Okundu" Then
                            Liste.Rows(RowDeger).Cells("C16").Value = "Data Aktarilamadi"
                            Tekrar()
                            Exit Sub
                        End If
                        If Bag = False Then
                            Liste.Rows(RowDeger).Cells("C16").Value = "Limnigrafdan Bilgi Gelmedi"
                            Tekrar()
                            Exit Sub
                        End If
                    Else
                        If Bag = False Then
                            Liste.Rows(RowDeger).Cells("C16").Value = "Limnigrafdan Bilgi Gelmedi"
                            ModemKapat()
                            Exit Sub
                        End If
                    End If
                Else
                    If Bag = False Then
                        MsgBox("Limnigrafdan Cevab Gelmedi. Limnigraf ile GPRS modem Arasındaki Kabloyu Kontrol Edin.", MsgBoxStyle.Exclamation)
                    End If
                    Disable()
                End If
            End If
        End If

        ' Toggling on every tick makes Calistirma blink. Flash likewise alternates between an
        ' empty alarm text and the text for AlarmTipi, so an active alarm flashes. An AlarmTipi
        ' matching none of the four values stays blank.
        If Calistirma.Visible = False Then
            Calistirma.Visible = True
        Else
            Calistirma.Visible = False

        End If
        If Flash = False Then
            AlarmSet("")
            Flash = True
        Else
            If AlarmTipi = "Yuksek" Then
                AlarmSet("Taşkın Alarm")
            End If
            If AlarmTipi = "Dusuk" Then
                AlarmSet("Düşük Alarm")
            End If
            If AlarmTipi = "Hizli" Then
                AlarmSet("Hızlı Yukselim Alarm")
            End If
            If AlarmTipi = "Batarya" Then
                AlarmSet("Düşük Batarya Alarm")
            End If
            Flash = False
        End If
        ' The scheduler runs when Saniye reaches 60, and only if IslemYapma is False and
        ' ZamanaGirme is True. ZamanaGirme is cleared when a station is dialled and set again by
        ' Tekrar, so countdowns pause while a connection is open.
        Saniye = Saniye + 1
        If Saniye = 60 Then
            Saniye = 0
            If IslemYapma = False Then
                BirdahaGirme = False
                Bitti = False
                If ZamanaGirme = True Then
                    ' Each checked row (cell 14) has its countdown in cell 15 lowered by one,
                    ' never below zero. The loop stops one row short of the end, so the last grid
                    ' row is never scanned. Example: a row at 3 reaches 0 after three scheduler
                    ' passes.
                    For I = 0 To Liste.Rows.Count - 2
                        If Liste.Rows(I).Cells(14).Value = False Then GoTo Alta
                        If Liste.Rows(I).Cells(15).Value > 0 Then Liste.Rows(I).Cells(15).Value = Val(Liste.Rows(I).Cells(15).Value) - Val(1)
Alta:
                    Next
                    Try
                        If Liste.Rows(0).Cells("C9").Value = "" Then

                        Else
                        End If
                        If Liste.Rows(1).Cells("C9").Value = "" Then

                        Else
                        End If
                        If Liste.Rows(2).Cells("C9").Value = "" Then

                        Else
                        End If
                        If Liste.Rows(3).Cells("C9").Value = "" Then

                        Else
                        End If
                        If Liste.Rows(4).Cells("C9").Value = "" Then

                        Else
                        End If
                        If Liste.Rows(5).Cells("C9").Value = "" Then

                        Else
                        End If
                        If Liste.Rows(6).Cells("C9").Value = "" Then

                        Else
                        End If
                        If Liste.Rows(7).Cells("C9").Value = "" Then

                        Else
                        End If
                        If Liste.Rows(8).Cells("C9").Value = "" Then

                        Else
                        End If
                        If Liste.Rows(9).Cells("C9").Value = "" Then

                        Else
                        End If
                        If Liste.Rows(10).Cells("C9").Value = "" Then

                        Else
                        End If
                        If Liste.Rows(11).Cells("C9").Value = "" Then

                        Else
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        Dim i As Integer = 0
                        ' Picks the first checked row whose countdown reads "0", reloads it from
                        ' TaramaZamani(i), marks the row as connecting and calls Baglan. Because
                        ' of Exit For, at most one station is dialled per pass, and later rows at
                        ' zero wait for the next pass. Thread.Sleep blocks the UI thread for 400
                        ' ms before dialling.
                        For i = 0 To Liste.Rows.Count - 2
                            If Liste.Rows(i).Cells(15).Value = "0" Then
                                If Liste.Rows(i).Cells(14).Value = True Then
                                    Liste.Rows(i).Cells(15).Value = TaramaZamani(i)
                                    Liste.Rows(i).Cells("C16").Value = "Bağlantı Yapılıyor ..."
                                    RowDeger = i
                                    ZamanaGirme = False
                                    BirdahaGirme = False
                                    Thread.Sleep(400)
                                    Baglan()
                                    Exit For
                                End If
                            End If
                        Next
                    Catch ex As Exception
                        ' If Baglan throws, the row is marked as not connected, and for a
                        ' scheduled scan Tekrar restores the countdown loop.
                        Liste.Rows(RowDeger).Cells("C16").Value = "Bağlanamadı"
                        If LimnigrafBilgi = False Then
                            Tekrar()
                        End If
                    End Try
                End If
            Else
            End If

        End If

    End Sub
    Private Sub ZamanAsimi_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZamanAsimi.Tick
        ' The timer disables itself first, so it fires once per arming. It mirrors the 25-tick
        ' branch of Zaman_Tick but ignores the C16 text and uses only veriokut, LimnigrafBilgi and
        ' Bag. If Bag is True, nothing further happens.
        ZamanAsimi.Enabled = False
        IslemYapma = False
        OnlineCon = False
        OnlineDatatrans = False
        If veriokut = False Then
            If LimnigrafBilgi = False Then
                If Bag = False Then 'Baglandi Bilgisi gelmedi
                    Liste.Rows(RowDeger).Cells("C16").Value = "Limnigrafdan Bilgi Gelmedi"
                    Tekrar()
                Else

                End If
            Else
                If Bag = False Then
                    Liste.Rows(RowDeger).Cells("C16").Value = "Limnigrafdan Bilgi Gelmedi"
                    ModemKapat()
                Else

                End If
            End If
        Else
            If Bag = False Then
                MsgBox("Limnigrafdan Cevab Gelmedi. Limnigraf ile GPRS modem Arasındaki Kabloyu Kontrol Edin.", MsgBoxStyle.Exclamation)
            End If
            Disable()
        End If
    End Sub
    Public Sub ModemKapat()
        ' Here sender is the form's socket field, not an event argument. A SocketException from
        ' Shutdown is ignored so that Close still runs. Any other exception ends the block
        ' silently, which also skips th.Abort.
        ZamanAsimi.Enabled = False
        IslemYapma = False
        Try
            Try
                sender.Shutdown(SocketShutdown.Both)
            Catch exShutdown As SocketException
            End Try
            sender.Close()
            th.Abort()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Tekrar()
        ' Every call clears the timeout counter. The full teardown runs only while BirdahaGirme is
        ' False, so several timeout paths in one tick close the socket and sleep only once.
        ' BirdahaGirme is cleared again by the minute pass, by dialling and by ilkSetup_Tick.
        ' Setting ZamanaGirme lets the next pass resume the countdowns.
        ZamanAsimis = False
        ZamanDeger = 0
        IslemYapma = False
        If BirdahaGirme = False Then
            ZamanaGirme = True
            BirdahaGirme = True
            GPRSVeriAktaracak = False
            ilkSetup.Enabled = False
            ZamanAsimi.Enabled = False
            setupokut = False
            ZamanAsimi.Enabled = False
            ZamanAsimis = False
            ZamanDeger = 0
            IslemYapma = False
            Dosyaheceadedi = 0
            datahece = 0
            Dim i As Integer = 0
            ' Clears entries 0 to 999999 of Dosyaveri, so the array needs at least 1,000,000
            ' elements or this throws outside the socket Try.
            For i = 0 To 999999
                Dosyaveri(i) = ""
            Next

            GPRSVeriAktaracak = False
            Try
                Try
                    sender.Shutdown(SocketShutdown.Both)
                Catch exShutdown As SocketException
                End Try
                sender.Close()
                Baglandı = False
            Catch ex As Exception
                ilkSetup.Enabled = False
                ZamanAsimi.Enabled = False
            End Try
            ' The two-second pause blocks the calling thread, which for these timer handlers is
            ' the UI thread.
            Thread.Sleep(2000)
        Else

        End If
    End Sub
    Private Sub TekrarG()
        ' Runs the same guarded teardown as Tekrar, but it also aborts the worker thread th and
        ' leaves Dosyaveri, the counters and setupokut untouched.
        ZamanAsimis = False
        ZamanDeger = 0
        IslemYapma = False
        If BirdahaGirme = False Then
            ZamanaGirme = True
            BirdahaGirme = True
            GPRSVeriAktaracak = False
            ilkSetup.Enabled = False
            ZamanAsimi.Enabled = False
            Try
                Try
                    sender.Shutdown(SocketShutdown.Both)
                Catch exShutdown As SocketException
                End Try
                sender.Close()
                Baglandı = False
                th.Abort()
            Catch ex As Exception
                ilkSetup.Enabled = False
                ZamanAsimi.Enabled = False
            End Try
            Thread.Sleep(2000)
        Else

        End If
    End Sub


    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' SetupThePrinting returns False when the dialog is cancelled, so nothing prints.
        If SetupThePrinting() Then
            MyPrintDocument.Print()
        End If
    End Sub
    Private Function SetupThePrinting() As Boolean
        Dim MyPrintDialog As PrintDialog = New PrintDialog()
        MyPrintDialog.AllowCurrentPage = False
        MyPrintDialog.AllowPrintToFile = False
        MyPrintDialog.AllowSelection = False
        MyPrintDialog.AllowSomePages = True
        MyPrintDialog.PrintToFile = False
        MyPrintDialog.ShowHelp = False
        MyPrintDialog.ShowNetwork = False


        ' Only an OK result applies the chosen printer. Margins are 40 hundredths of an inch on
        ' each side and pages are landscape. Each call builds a new cDataGridViewPrinter over
        ' Liste.
        If MyPrintDialog.ShowDialog() <> DialogResult.OK Then
            Return False
        End If

        MyPrintDocument.DocumentName = "İstasyon Listesi"
        MyPrintDocument.PrinterSettings = MyPrintDialog.PrinterSettings
        MyPrintDocument.DefaultPageSettings = MyPrintDialog.PrinterSettings.DefaultPageSettings
        MyPrintDocument.DefaultPageSettings.Margins = New Margins(40, 40, 40, 40)
        MyPrintDocument.DefaultPageSettings.Landscape = True

        MyDataGridViewPrinter = New cDataGridViewPrinter(Liste, MyPrintDocument, True, True, "İstasyon Listesi", New Font("Tahoma", 15, FontStyle.Bold, GraphicsUnit.Point), Color.Red, True)

        Return True

    End Function

    Private Sub MyPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles MyPrintDocument.PrintPage
        Try
            ' DrawDataGridView reports whether rows remain, and HasMorePages asks PrintDocument
            ' for another PrintPage call. An exception ends the job after the current page because
            ' HasMorePages stays False.
            Dim more As Boolean = MyDataGridViewPrinter.DrawDataGridView(e)
            If more Then e.HasMorePages = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnPrintPreview_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintPreview.Click
        ' Preview goes through the same print dialog first, so cancelling that dialog shows no
        ' preview.
        If SetupThePrinting() Then
            Me.PrintPreviewDialog1.Document = MyPrintDocument
            Me.PrintPreviewDialog1.ShowDialog()
        End If
    End Sub

    Private Sub ilkSetup_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ilkSetup.Tick
        ' Runs once per arming after a connection: it disables itself, arms the 25-tick timeout in
        ' Zaman_Tick and clears BirdahaGirme so that a later timeout can run Tekrar's teardown.
        ilkSetup.Enabled = False
        ZamanAsimis = True
        ZamanDeger = 0

        BirdahaGirme = False
        ' The order of steps matters. Unless an alarm reset is under way, the button flags select
        ' setup or data reading. A pending Balarm becomes AlarmRes only after that check, so it
        ' affects later ticks only. LimnigrafBilgi then overrides both, giving setupokut True and
        ' veriokut False.
        If AlarmRes = False Then
            If ButonSetup = True Then
                setupokut = True
            End If
            If ButonVeri = True Then
                veriokut = True
            End If
        End If
        If Balarm = True Then
            Balarm = False
            AlarmRes = True
        End If
        If LimnigrafBilgi = True Then
            veriokut = False
            setupokut = True
        End If
        IlkDegerGir = True
        Try
            ' Sends the single ASCII byte "T" over the socket, and shows the Online indicator if
            ' the send fails.
            msg = System.Text.Encoding.ASCII.GetBytes("T")
            Me.sender.Send(msg)
        Catch ex As Exception
            Online.Visible = True
        End Try
    End Sub


End Class
