Imports System.IO

Partial Public Class ADSLModem
    Inherits Form

    ''' <summary>
    ''' Receive has no exit condition of its own and keeps reading replies for as long as it runs.
    ''' The outer Do sets up a fresh reply each pass: a new Message buffer, StVeri, j, h and
    ''' GelenByte. The inner Do reads and handles one reply and usually leaves with Exit Do, which
    ''' returns control to the outer Do for the next read. The method ends through Exit Sub (after
    ''' ModemKapat or Tekrar) or when an exception escapes an unguarded read. The meaning of each
    ''' reply depends on shared flags set elsewhere in the class and on what was last sent through
    ''' msg and Gonder.
    ''' </summary>
    Public Sub Receive()

        ' Baglandı is tested only once, on entry. When it is false, Receive returns at once
        ' without reading. Once inside, changing Baglandı does not stop the loop; only the Exit
        ' Sub paths or an escaping exception do.
        If Baglandı = True Then
            ' New [Byte](2048) gives an upper bound of 2048, so the buffer holds 2049 bytes. The
            ' array is rebuilt at the top of every outer pass, so each new reply starts from a
            ' zeroed buffer. The extra reads of a multi-part reply reuse the same array within one
            ' pass.
            Dim Message As [Byte]() = New [Byte](2048) {}
            Dim bytesRec As Integer
            Dim DurumVeri As Boolean = False
            Dim Reggsmgecikme As String
            ' j is the next write position in the shared DecVeri and HexVeri arrays, while h only
            ' counts through Message. j keeps its value across the extra reads of a split reply,
            ' so the chunks are laid end to end in DecVeri and HexVeri.
            Dim s, h, j As Integer
            Dim s3, s4, datatfark As Integer
            Dim blokdeger As String
            Dim a As String()
            Dim top, var, var2, Res As String
            Dim satir, satirdeger, Deger2 As String
            Dim satir2, sat1, sat2 As String
            Dim top2, var3, var4 As String
            Dim Limnidata As String
            Dim YuzBin1 As String
            Dim Hafizalen As Integer
            Dim hecelen As Integer
            Dim Hafiza As String
            Dim HafizaUzunluk As Integer
            Dim Hafizab As Integer
            Dim reader2 As StreamReader
            Dim Limnihafizadeger As String

            ' The outer pass clears the per-reply state before every read. GelenByte is reset so
            ' the byte count below covers only the reply being read, and StVeri is cleared so an
            ' old reply code cannot match the comparisons in this pass.
            Do
                Message = New [Byte](2048) {}
                s = 0
                StVeri = Nothing
                h = 0
                j = 0
                GelenByte = 0

                ' The inner Do holds the handling of a single reply. Its branches leave with Exit
                ' Do, which lands back in the outer Do, or with Exit Sub. One GPRS branch uses
                ' Continue Do, which reads again without the outer reset of Message, j and
                ' GelenByte.
                Do
                    Try
                        ' Only this first read of each reply is guarded. A failure here calls
                        ' ModemKapat and ends Receive. The extra reads in the data-transfer path
                        ' below are not inside any Try, so a failure there propagates to the
                        ' caller of Receive.
                        bytesRec = sender.Receive(Message)
                    Catch ex As Exception
                        ModemKapat()
                        Exit Sub
                    End Try

                    ' GelenByte accumulates the number of bytes received for the current reply.
                    ' Val turns whatever GelenByte and bytesRec hold into numbers before adding
                    ' them, and the sum is stored back into GelenByte.
                    GelenByte = Val(GelenByte) + Val(bytesRec)
                    ' LimnigrafBilgi selects the direct device dialogue. Every path inside this If
                    ' ends in Exit Do, so the list-based path after the End If runs only when
                    ' LimnigrafBilgi is false.
                    If LimnigrafBilgi = True Then
                        ' StVeri holds the reply as ASCII text for the comparisons with two-letter
                        ' reply codes further down. Encoding.ASCII turns each byte above 127 into
                        ' '?', so exact binary values are read only from DecVeri and HexVeri.
                        StVeri = System.Text.Encoding.ASCII.GetString(Message, 0, bytesRec)
                        j = 0
                        h = 0
                        ' The loop runs from 0 to bytesRec inclusive, so it copies one slot beyond
                        ' the received data and leaves j at bytesRec + 1. DecVeri gets each byte's
                        ' value and HexVeri gets its Hex text, which has no leading zero: 5
                        ' becomes "5" and 255 becomes "FF".
                        For h = 0 To bytesRec
                            DecVeri(j) = Message(h)
                            HexVeri(j) = Hex(Message(h))
                            j = j + 1
                        Next

                        ' A reply whose first character is "D" during a transfer announces its own
                        ' length in bytes 1 and 2. Because such a reply can arrive split over
                        ' several reads, this block compares the bytes received with that length
                        ' and makes at most two more reads, each after a 300 ms wait, appending
                        ' each chunk into DecVeri and HexVeri.
                        If VeriAktaracak = True Then
                            If Mid(StVeri, 1, 1) = "D" Then
                                StVeri = Nothing
                                j = 0
                                h = 0
                                ' The reply is copied again from index 0. This recopy overwrites
                                ' whatever the copy just before it produced from the same Message,
                                ' so DecVeri and HexVeri start cleanly at the head of this reply.
                                For h = 0 To bytesRec
                                    DecVeri(j) = Message(h)
                                    HexVeri(j) = Hex(Message(h))
                                    j = j + 1
                                Next
                                ' HexVeri(1) is padded to two digits so it forms the low byte
                                ' after HexVeri(2) is placed in front of it. For example, byte 1 =
                                ' 0x05 and byte 2 = 0x01 give "1" & "05" = "105", which is hex
                                ' 0x105 = 261. Without padding, "1" & "5" would read as 0x15 = 21.
                                ' HexVeri(2) is the leading part and needs no padding.
                                If HexVeri(1) = "0" Then
                                    HexVeri(1) = "00"
                                End If
                                If Len(HexVeri(1)) = "1" Then
                                    HexVeri(1) = "0" & HexVeri(1)
                                End If
                                Reggsmgecikme = HexVeri(2) & HexVeri(1)
                                ' Convert.ToInt32 with base 16 returns an Integer, which is stored
                                ' as decimal text in the String Reggsmgecikme. The comparisons
                                ' with GelenByte below then convert that text back to a number
                                ' implicitly.
                                Reggsmgecikme = Convert.ToInt32(Reggsmgecikme, 16)
                                ' When more bytes have arrived than the announced length, the
                                ' reply is taken as complete and the counter is cleared. Otherwise
                                ' the code waits 300 ms and reads the next chunk.
                                If GelenByte > Reggsmgecikme Then
                                    GelenByte = 0
                                Else
                                    h = 0
                                    ' GelenByte is restarted at the size of the chunk already
                                    ' held. The next chunk's size is then added to it, so the test
                                    ' after the read covers these two chunks.
                                    GelenByte = bytesRec
                                    Threading.Thread.Sleep(300)
                                    bytesRec = sender.Receive(Message)
                                    ' Stepping j back by one overwrites the extra slot that the
                                    ' inclusive copy wrote past the last real byte, so the next
                                    ' chunk begins right after the real data. For example, after a
                                    ' 10-byte chunk j is 11, and the next chunk is written from
                                    ' index 10.
                                    j = j - 1
                                    StVeri = System.Text.Encoding.ASCII.GetString(Message, 0, bytesRec)
                                    For h = 0 To bytesRec
                                        DecVeri(j) = Message(h)
                                        HexVeri(j) = Hex(Message(h))
                                        j = j + 1
                                    Next
                                    GelenByte = GelenByte + bytesRec
                                    ' This is the second and last length check. If the reply is
                                    ' still short after this third read, it is processed with
                                    ' whatever has arrived, because no further reads are made
                                    ' here.
                                    If GelenByte > Reggsmgecikme Then
                                        GelenByte = 0
                                    Else
                                        h = 0
                                        GelenByte = bytesRec
                                        Threading.Thread.Sleep(300)
                                        bytesRec = sender.Receive(Message)
                                        j = j - 1
                                        StVeri = System.Text.Encoding.ASCII.GetString(Message, 0, bytesRec)
                                        For h = 0 To bytesRec
                                            DecVeri(j) = Message(h)
                                            HexVeri(j) = Hex(Message(h))
                                            j = j + 1
                                        Next
                                        GelenByte = GelenByte + bytesRec
                                    End If
                                End If
                            End If

                        End If
                        ' A reply whose byte 2 is 68 is checked against the count in byte 3. If
                        ' not enough bytes have arrived, the code waits 300 ms and leaves the
                        ' receive loop. The outer loop then clears GelenByte and j and starts a
                        ' fresh read, so the partial reply is not processed.
                        If DecVeri(2) = 68 Then
                            If GelenByte > DecVeri(3) Then
                                GelenByte = 0
                                j = 0
                                h = 0
                            Else
                                h = 0
                                Threading.Thread.Sleep(300)
                                j = j - 1
                                Exit Do
                            End If
                        End If
                        ' Outside a transfer, the write positions are reset. The next reply
                        ' handled in the same receive loop then lands at index 0 of DecVeri and
                        ' HexVeri.
                        If VeriAktaracak = False Then
                            j = 0
                            h = 0
                        End If
                        ' Once a transfer is under way, every reply is treated as either a data
                        ' block or the end marker. Each block is acknowledged with "CA", and each
                        ' pass through here ends the receive loop.
                        If VeriAktaracak = True Then

                            ' veriokut is cleared here so that a later "IA" reply no longer
                            ' triggers the "D" & Chr(0) start command in the "IA" dispatch below.
                            GelenByte = 0
                            veriokut = False
                            Try
                                Dim deger5 As Boolean = False
                                ' The end marker is a reply whose first three bytes are 68, 0 and
                                ' 0, compared here as text. It finishes the transfer in this
                                ' order: an "S" is stored, "CA" is sent, the timers are stopped,
                                ' the bar is set to Maximum, DosyaOl is called with the collected
                                ' Dosyaveri, and the counters, flags and controls are reset for
                                ' the next transfer.
                                If DecVeri(0) = "68" And DecVeri(1) = "0" And DecVeri(2) = "0" Then
                                    ' Dosyaheceadedi points at the last slot the previous block
                                    ' wrote, because each block steps back by one after copying.
                                    ' The "S" therefore replaces that block's final copied value,
                                    ' just as the next block's first value would have.
                                    Dosyaveri(Dosyaheceadedi) = "S"
                                    Dosyaheceadedi = Dosyaheceadedi + 1
                                    msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                    Gonder()
                                    Time.Enabled = False
                                    ZamanAsimi.Enabled = False
                                    Bag = False

                                    VeriBarSet(Veribar.Maximum)
                                    DosyaOl()
                                    Dosyaheceadedi = 0
                                    datahece = 0
                                    Disable()
                                    AktarDurdurVisSet(False)
                                    VeriOkuEnabSet(True)

                                    VeriAktaracak = False

                                    ' The loop empties Dosyaveri(0) through Dosyaveri(999999), one
                                    ' million entries, so the next transfer starts from blank
                                    ' slots. This relies on Dosyaveri having at least that many
                                    ' elements. A smaller array throws inside the Try and ends in
                                    ' the HATA06 handler instead.
                                    s4 = 0
                                    Do
                                        Dosyaveri(s4) = ""
                                        s4 = s4 + 1
                                    Loop Until s4 > 999999
                                    ' The clear loop has already finished at its Loop Until, so
                                    ' this Exit Do leaves the receive loop. The outer loop then
                                    ' waits for the next reply.
                                    Exit Do
                                Else
                                    ' The timeout is paused while the block is processed. It is
                                    ' re-armed after the "CA" acknowledgement, so the timeout
                                    ' covers only the wait for the next block.
                                    ZamanAsimi.Enabled = False

                                    If HexVeri(1) = "0" Then
                                        HexVeri(1) = "00"
                                    End If
                                    If Len(HexVeri(1)) = "1" Then
                                        HexVeri(1) = "0" & HexVeri(1)
                                    End If
                                    ' The block length is taken from bytes 1 and 2 in the same
                                    ' low-byte/high-byte way as above. For example, HexVeri(1) =
                                    ' "20" and HexVeri(2) = "0" give "020", which is hex 0x20 = 32
                                    ' entries.
                                    blokdeger = HexVeri(2) & HexVeri(1)
                                    blokdeger = Convert.ToInt32(blokdeger, 16)

                                    datahece = blokdeger

                                    ' Datasayisi adds up the announced lengths of all blocks. It
                                    ' is not cleared at the end marker here, so any reset of it
                                    ' happens elsewhere.
                                    Datasayisi = Datasayisi + datahece
                                    Try

                                        ' VeriBardeger is the running sum of block lengths that
                                        ' drives the progress bar through VeriBarSet. Any
                                        ' exception from this update is swallowed, so a
                                        ' progress-bar problem does not stop the block from being
                                        ' stored.
                                        VeriBardeger = Val(blokdeger) + Val(VeriBardeger)
                                        VeriBarSet(Val(VeriBardeger))
                                    Catch ex As Exception
                                    End Try
                                    ' Data starts at byte index 3, after byte 0 and the two length
                                    ' bytes. a is a five-slot scratch array of which only a(0) is
                                    ' used. Kayitdeger counts the blocks received in this
                                    ' transfer.
                                    s4 = 3
                                    a = New String(4) {}
                                    Kayitdeger = 1 + Kayitdeger

                                    ' For s3 = 0 To datahece copies datahece + 1 values, starting
                                    ' at DecVeri(3). With datahece = 4 and Dosyaheceadedi = 20,
                                    ' DecVeri(3) through DecVeri(7) go into Dosyaveri(20) through
                                    ' Dosyaveri(24).
                                    For s3 = 0 To datahece
                                        Dosyaveri(Dosyaheceadedi) = DecVeri(s4)
                                        blokdeger = DecVeri(s4)
                                        a(0) = Dosyaveri(Dosyaheceadedi)
                                        datatfark = Len(Dosyaveri(Dosyaheceadedi))
                                        ' Each value is stored as three-character text: 7 becomes
                                        ' "007", 45 becomes "045", and 200 stays "200". Text that
                                        ' is already three characters is written back unchanged.
                                        ' Longer text is left as copied.
                                        If datatfark = 3 Then
                                            Dosyaveri(Dosyaheceadedi) = a(0)
                                        End If
                                        If datatfark = 2 Then
                                            Dosyaveri(Dosyaheceadedi) = "0" & a(0)
                                        End If
                                        If datatfark = 1 Then
                                            Dosyaveri(Dosyaheceadedi) = "00" & a(0)
                                        End If
                                        s4 = s4 + 1
                                        Dosyaheceadedi = Dosyaheceadedi + 1
                                    Next
                                    ' The step back by one makes the next block or the end marker
                                    ' overwrite the last copied value. Each block therefore keeps
                                    ' only datahece entries. In the example above, Dosyaheceadedi
                                    ' becomes 24, and the next block writes from slot 24.
                                    Dosyaheceadedi = Dosyaheceadedi - 1
                                    StVeri = Nothing

                                    ' "CA" acknowledges the block. Bag is cleared, the timeout is
                                    ' re-armed for the next block, and the block label shows the
                                    ' count before BlokSay is incremented through Val.
                                    msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                    Gonder()
                                    Time.Enabled = False
                                    Bag = False
                                    ZamanAsimi.Enabled = True
                                    BlokSet(BlokSay & ". Blok")
                                    BlokSay = Val(BlokSay) + 1
                                    ' The first seven entries of DecVeri and HexVeri are zeroed.
                                    ' This way, a following reply shorter than seven bytes is not
                                    ' judged on this block's header values by the byte 2 = 68
                                    ' check or the end-marker check.
                                    DecVeri(0) = 0
                                    DecVeri(1) = 0
                                    DecVeri(2) = 0
                                    DecVeri(3) = 0
                                    DecVeri(4) = 0
                                    DecVeri(5) = 0
                                    DecVeri(6) = 0
                                    HexVeri(0) = 0
                                    HexVeri(1) = 0
                                    HexVeri(2) = 0
                                    HexVeri(3) = 0
                                    HexVeri(4) = 0
                                    HexVeri(5) = 0
                                    HexVeri(6) = 0
                                    ' A 100 ms pause follows before the outer loop starts the next
                                    ' read. j and h are cleared for the same reason as in the
                                    ' non-transfer case.
                                    Threading.Thread.Sleep(100)
                                    j = 0
                                    h = 0
                                End If
                            Catch ex As Exception
                                ' Any exception while handling a block or the end marker stops
                                ' transfer mode, stops the timeout, calls Disable and shows the
                                ' HATA06 message. No acknowledgement is sent on this path.
                                VeriAktaracak = False
                                ZamanAsimi.Enabled = False '----- ZammanAsimi kapama
                                Bag = False
                                Disable()
                                MsgBox("#HATA06#  Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information)
                            End Try
                            ' Whatever happened in the Try, the receive loop ends here, so each
                            ' transfer reply is handled exactly once per outer pass.
                            Exit Do

                        Else

                            ' Non-transfer replies are matched against the flags in a fixed order:
                            ' new password, device reset, setup upload, "CA", "IA", then the
                            ' binary identity, setup and data-start replies. The first handler
                            ' that matches ends the receive loop. Any exception, such as a failed
                            ' Hex or Byte conversion, ends in the HATA05 handler.
                            Try
                                ' While SifYeni1 is set, replies belong to the password-change
                                ' dialogue. The first "CA" sends the new password, and the second
                                ' "CA" confirms it.
                                If SifYeni1 = True Then
                                    ' "IN" rejects the password. The dialogue flags are cleared
                                    ' and the password fields are hidden and emptied, so the
                                    ' change has to be started again.
                                    If StVeri = "IN" Then
                                        AlarmResetle = False
                                        ZamanAsimi.Enabled = False
                                        SifYeni1 = False
                                        ResSifreSet(Nothing)
                                        YeniSifSet(Nothing)
                                        YeniSifLblVisSet(False)
                                        YeniSifVisSet(False)
                                        ResLabelVisSet(False)
                                        ResSifreVisSet(False)
                                        Degistir = False

                                        MsgBox("Şifre Yanlış Şifreyi Kontrol Etdikten Sonra Tekrar Yükleyin.", MsgBoxStyle.Information)
                                        Exit Do
                                    ElseIf StVeri = "CA" Then
                                        ' Degistir tells apart the two "CA" replies of the
                                        ' password change. When it is already true, the new
                                        ' password has been sent and this "CA" confirms it.
                                        If Degistir = True Then
                                            AlarmResetle = False
                                            ZamanAsimi.Enabled = False
                                            Bag = False
                                            SifYeni1 = False
                                            Disable()
                                            Degistir = False
                                            ResSifreSet(Nothing)
                                            YeniSifSet(Nothing)
                                            YeniSifLblVisSet(False)
                                            YeniSifVisSet(False)
                                            ResLabelVisSet(False)
                                            ResSifreVisSet(False)
                                            MsgBox("Limnigraf Cihazı Şifresi Yenisi ile Değişmiştir.", MsgBoxStyle.Information)
                                            Exit Do
                                        Else
                                            ' Degistir is set before the packet is sent, so the
                                            ' device's next "CA" is handled as the confirmation
                                            ' branch above.
                                            Degistir = True
                                            ' Hex of the text box converts it to a number and
                                            ' returns hex digits. For example, "300" becomes
                                            ' "12C". When the box has no text, the integer &H7A is
                                            ' stored in the String top as its decimal digits, and
                                            ' the split below works on those digits.
                                            If YeniSif.Text = Nothing Then
                                                top = &H7A
                                            Else
                                                top = Hex(YeniSif.Text)
                                            End If
                                            ' The hex text is split into a two-digit high part var
                                            ' and a two-digit low part var2. Four digits split in
                                            ' the middle, three digits get "0" before the first
                                            ' digit, and one or two digits get "00" as the high
                                            ' part. "12C" gives var2 = "2C" and var = "01". With
                                            ' more than four digits, no branch assigns, and var
                                            ' and var2 keep their earlier values.
                                            If Len(top) = 4 Then
                                                var2 = Mid(top, 3, 2)
                                                var = Mid(top, 1, 2)
                                            End If
                                            If Len(top) = 3 Then
                                                var2 = Mid(top, 2, 2)
                                                var = "0" & Mid(top, 1, 1)
                                            End If
                                            If Len(top) = 2 Then
                                                var2 = Mid(top, 1, 2)
                                                var = "00"
                                            End If
                                            If Len(top) = 1 Then
                                                var2 = "0" & Mid(top, 1, 1)
                                                var = "00"
                                            End If
                                            ' Each one-element byte array is filled from "&h" plus
                                            ' two hex digits. VB's String-to-Byte conversion reads
                                            ' the &h prefix as hex, so "&h2C" becomes 44.
                                            Dim byte0 As [Byte]()
                                            byte0 = New [Byte]((0) + (0)) {}
                                            byte0(0) = "&h" & var2
                                            Dim byte01 As [Byte]()
                                            byte01 = New [Byte]((0) + (0)) {}
                                            byte01(0) = "&h" & var
                                            Dim byte19 As [Byte]()
                                            byte19 = New [Byte]((0) + (0)) {}
                                            byte19(0) = &H81
                                            Dim byte18 As [Byte]()
                                            byte18 = New [Byte]((0) + (0)) {}
                                            byte18(0) = &H18
                                            Dim byte20 As [Byte]()
                                            byte20 = New [Byte]((0) + (0)) {}
                                            byte20(0) = &H19
                                            Dim byte21 As [Byte]()
                                            byte21 = New [Byte]((0) + (0)) {}
                                            byte21(0) = &H19
                                            ' Res ends as two hex digits chosen by RSDeger and
                                            ' RSBirim. Within each group, an RSBirim of "mm" or
                                            ' "2mm" replaces the group's default, and any other
                                            ' RSBirim keeps that default.
                                            If RSDeger = "Kapalı" Then
                                                Res = &H5D
                                                If RSBirim = "mm" Then
                                                    Res = "90"
                                                End If
                                                If RSBirim = "2mm" Then
                                                    Res = "94"
                                                End If
                                            Else
                                                Res = "B3"
                                                If RSBirim = "mm" Then
                                                    Res = "B0"
                                                End If
                                                If RSBirim = "2mm" Then
                                                    Res = "B4"
                                                End If

                                            End If

                                            Dim byte25 As [Byte]()
                                            byte25 = New [Byte]((0) + (0)) {}
                                            byte25(0) = "&H" & Res

                                            ' The password inputs are emptied and hidden once
                                            ' their text has been converted, before anything is
                                            ' sent, so the typed values do not stay in the form.
                                            ResSifreSet(Nothing)
                                            YeniSifSet(Nothing)
                                            YeniSifLblVisSet(False)
                                            YeniSifVisSet(False)
                                            ResLabelVisSet(False)
                                            ResSifreVisSet(False)


                                            Dim byte01a As [Byte]()
                                            byte01a = New [Byte]((0) + (0)) {}
                                            byte01a(0) = &H7

                                            ' Gonder sends whatever msg holds, so the order of
                                            ' these assignments is the order on the wire. The
                                            ' sequence is: "D", 0x07, the low then high byte of
                                            ' the new password, 0x19, 0x19, 0x18, 0x81 and the Res
                                            ' byte, each sent by its own Gonder call.
                                            msg = System.Text.Encoding.ASCII.GetBytes("D")
                                            Gonder()
                                            msg = byte01a
                                            Gonder()

                                            msg = byte0
                                            Gonder()
                                            msg = byte01
                                            Gonder()
                                            msg = byte21
                                            Gonder()
                                            msg = byte20
                                            Gonder()

                                            msg = byte18
                                            Gonder()

                                            msg = byte19
                                            Gonder()
                                            msg = byte25
                                            Gonder()

                                            Exit Do
                                        End If
                                    Else
                                        ' Any other reply code checked here during the password
                                        ' change sends the current password from ResSifre. The
                                        ' high byte goes first and the low byte second, which is
                                        ' the reverse of the new-password packet.
                                        If StVeri = "Ip" Or StVeri = "IN" Then
                                            If ResSifre.Text = Nothing Then
                                                satir = &H7A
                                            Else
                                                satir = Hex(ResSifre.Text)
                                            End If
                                            ' This is the same split as for the new password.
                                            ' "12C" gives the low part satirdeger = "2C" and the
                                            ' high part Deger2 = "01".
                                            If Len(satir) = 4 Then
                                                satirdeger = Mid(satir, 3, 2)
                                                Deger2 = Mid(satir, 1, 2)
                                            End If
                                            If Len(satir) = 3 Then
                                                satirdeger = Mid(satir, 2, 2)
                                                Deger2 = "0" & Mid(satir, 1, 1)
                                            End If
                                            If Len(satir) = 2 Then
                                                satirdeger = Mid(satir, 1, 2)
                                                Deger2 = "00"
                                            End If
                                            If Len(satir) = 1 Then
                                                satirdeger = "0" & Mid(satir, 1, 1)
                                                Deger2 = "00"
                                            End If

                                            Dim byte3 As [Byte]()
                                            byte3 = New [Byte]((0) + (0)) {}
                                            byte3(0) = "&h" & satirdeger


                                            Dim byte31 As [Byte]()
                                            byte31 = New [Byte]((0) + (0)) {}
                                            byte31(0) = "&h" & Deger2

                                            ' ResSifre is emptied after its value has been
                                            ' converted, before the two bytes are sent.
                                            ResSifreSet(Nothing)


                                            msg = byte31
                                            Gonder()
                                            msg = byte3
                                            Gonder()

                                            Exit Do

                                        End If


                                    End If
                                End If
                                ' AlarmResetle together with CihazResetle runs the device-reset
                                ' dialogue. Its final Exit Do runs whatever the reply was, so
                                ' while both flags are set, none of the handlers further down see
                                ' the reply.
                                If AlarmResetle = True Then
                                    If CihazResetle = True Then

                                        ' When SetupKuruldu is false, "IN" rejects the reset
                                        ' password and "CA" confirms the reset. Each of these ends
                                        ' the dialogue, clears the flags and shows its message.
                                        If SetupKuruldu = False Then
                                            If StVeri = "IN" Then
                                                AlarmResetle = False
                                                ZamanAsimi.Enabled = False
                                                CihazResetle = False
                                                ResBasla = False

                                                MsgBox("Şifre Yanlış Şifreyi Kontrol Etdikten Sonra Tekrar Yükleyin.", MsgBoxStyle.Information)
                                                Exit Do
                                            ElseIf StVeri = "CA" Then
                                                AlarmResetle = False
                                                CihazResetle = False

                                                YukleVisSet(False)
                                                SifreSet("")
                                                ResBasla = False
                                                MsgBox("Limnigraf Cihazı Resetlenmiştir.", MsgBoxStyle.Information)
                                                Exit Do
                                            End If
                                        End If
                                        ' These reply codes ask for the password. ResSifre is sent
                                        ' high byte first, and CihazResetle stays set so the
                                        ' device's answer returns to this dialogue. With
                                        ' SetupKuruldu true, an "IN" also lands here and sends the
                                        ' password again.
                                        If StVeri = "Ir" Or StVeri = "IN" Or StVeri = "Ip" Then
                                            If ResSifre.Text = Nothing Then
                                                satir2 = &H7A
                                            Else
                                                satir2 = Hex(ResSifre.Text)
                                            End If
                                            ' This is the same split into a high part sat1 and a
                                            ' low part sat2. For example, "7D0" gives sat1 = "07"
                                            ' and sat2 = "D0".
                                            If Len(satir2) = 4 Then
                                                sat2 = Mid(satir2, 3, 2)
                                                sat1 = Mid(satir2, 1, 2)
                                            End If
                                            If Len(satir2) = 3 Then
                                                sat2 = Mid(satir2, 2, 2)
                                                sat1 = "0" & Mid(satir2, 1, 1)
                                            End If
                                            If Len(satir2) = 2 Then
                                                sat2 = Mid(satir2, 1, 2)
                                                sat1 = "00"
                                            End If
                                            If Len(satir2) = 1 Then
                                                sat2 = "0" & Mid(satir2, 1, 1)
                                                sat1 = "00"
                                            End If

                                            Dim byte34 As [Byte]()
                                            byte34 = New [Byte]((0) + (0)) {}
                                            byte34(0) = "&h" & sat2

                                            Dim byte35 As [Byte]()
                                            byte35 = New [Byte]((0) + (0)) {}
                                            byte35(0) = "&h" & sat1


                                            ResSifreSet(Nothing)


                                            msg = byte35
                                            Gonder()
                                            msg = byte34
                                            Gonder()
                                            CihazResetle = True
                                        End If
                                        Exit Do
                                    End If
                                End If

                                ' SetupKuruldu routes replies to the setup-upload dialogue. The
                                ' sequence is: "IA" sends "S" & Chr(0), the device answers "IS",
                                ' the password is sent and SifreKur is set, the first "CA" runs
                                ' Limnigrafkur, and the next "CA" reports success. The setup
                                ' fields are made read-only first, whichever reply arrives.
                                If SetupKuruldu = True Then
                                    HizliAlarmReadSet(True)
                                    AltAlarmReadSet(True)
                                    UstAlarmReadSet(True)
                                    EselReadSet(True)
                                    AralikReadSet(True)
                                    OrtUrtReadSet(True)
                                    IstasyomReadSet(True)
                                    HavzaReadSet(True)
                                    BolgeReadSet(True)
                                    RS485EnabSet(False)
                                    BolenReadSet(True)
                                    BirimEnabSet(False)

                                    ' "IN" rejects the setup password. SetupKur is cleared so the
                                    ' next "IA" does not start another upload, and the upload
                                    ' button is hidden.
                                    If StVeri = "IN" Then
                                        SetupKur = False
                                        ZamanAsimi.Enabled = False
                                        YukleVisSet(False)
                                        SifreSet("")
                                        MsgBox("Şifre Yanlış Şifreyi Kontrol Etdikten Sonra Tekrar Yükleyin.", MsgBoxStyle.Information)
                                        Exit Do
                                    ElseIf StVeri = "CA" Then
                                        ' SifreKur tells apart the two "CA" replies. The first
                                        ' follows the password and calls Limnigrafkur with
                                        ' SifreKur cleared. The second confirms the upload.
                                        If SifreKur = True Then
                                            Limnigrafkur()
                                            SifreKur = False
                                            SifreSet("")
                                            Exit Do
                                        Else
                                            SetupKur = False
                                            YukleVisSet(False)
                                            SifreSet("")
                                            MsgBox("Kurulum Başarıyla Yapılmıştır.", MsgBoxStyle.Information)
                                            Exit Do
                                        End If
                                    ElseIf StVeri = "IS" Then
                                        HizliAlarmReadSet(True)
                                        AltAlarmReadSet(True)
                                        UstAlarmReadSet(True)
                                        EselReadSet(True)
                                        AralikReadSet(True)
                                        OrtUrtReadSet(True)
                                        IstasyomReadSet(True)
                                        HavzaReadSet(True)
                                        BolgeReadSet(True)
                                        RS485EnabSet(False)
                                        BolenReadSet(True)
                                        BirimEnabSet(False)


                                        ' The setup password from Sifre is split and sent high
                                        ' byte first, the same way as ResSifre above. SifreKur is
                                        ' then set so the coming "CA" calls Limnigrafkur.
                                        If Sifre.Text = "" Then
                                            top2 = &H7A
                                        Else
                                            top2 = Hex(Sifre.Text)
                                        End If
                                        If Len(top2) = 4 Then
                                            var4 = Mid(top2, 3, 2)
                                            var3 = Mid(top2, 1, 2)
                                        End If
                                        If Len(top2) = 3 Then
                                            var4 = Mid(top2, 2, 2)
                                            var3 = "0" & Mid(top2, 1, 1)
                                        End If
                                        If Len(top2) = 2 Then
                                            var4 = Mid(top2, 1, 2)
                                            var3 = "00"
                                        End If
                                        If Len(top2) = 1 Then
                                            var4 = "0" & Mid(top2, 1, 1)
                                            var3 = "00"
                                        End If

                                        Dim byte50 As [Byte]()
                                        byte50 = New [Byte]((0) + (0)) {}
                                        byte50(0) = "&h" & var4

                                        Dim byte51 As [Byte]()
                                        byte51 = New [Byte]((0) + (0)) {}
                                        byte51(0) = "&h" & var3


                                        msg = byte51
                                        Gonder()
                                        msg = byte50
                                        Gonder()
                                        SifreKur = True
                                        SifreSet("")
                                        Exit Do
                                    End If
                                End If


                                ' "CA" with only AlarmResetle set confirms an alarm reset. Any
                                ' other "CA" that reaches this point still ends the receive loop
                                ' without further action.
                                If StVeri = "CA" Then
                                    If AlarmResetle = True Then

                                        AlarmResetle = False
                                        ZamanAsimi.Enabled = False '----- ZammanAsimi kapama
                                        Disable()
                                        Bag = False
                                        AlarmSet("")
                                        AlarmresSet(False)
                                        MsgBox("Alarm Resetlendi", MsgBoxStyle.Exclamation)
                                    End If
                                    Exit Do

                                ElseIf StVeri = "IA" Then
                                    ' For "IA", the first flag that is set wins, in this order:
                                    ' SifYeni1, ResBasla, AlarmResetle, SetupKur, setupokut,
                                    ' ResetButon, veriokut. Each sends its own command. Only
                                    ' setupokut is cleared here; the other flags are cleared by
                                    ' later replies.
                                    If SifYeni1 = True Then
                                        msg = System.Text.Encoding.ASCII.GetBytes("p1")
                                        Gonder()
                                        Exit Do
                                    ElseIf ResBasla = True Then
                                        msg = System.Text.Encoding.ASCII.GetBytes("r3")
                                        Gonder()

                                        ' After "r3", both reset flags are set, so the device's
                                        ' next reply is handled by the device-reset dialogue
                                        ' above.
                                        AlarmResetle = True
                                        CihazResetle = True

                                        Exit Do
                                    Else
                                        If AlarmResetle = True Then
                                            ' The command is chosen by AlarmTipi. For any value
                                            ' other than the three tested, nothing is sent, but
                                            ' the receive loop still ends.
                                            If AlarmTipi = "Yuksek" Then
                                                msg = System.Text.Encoding.ASCII.GetBytes("RH")
                                                Gonder()
                                            End If
                                            If AlarmTipi = "Dusuk" Then
                                                msg = System.Text.Encoding.ASCII.GetBytes("RL")
                                                Gonder()
                                            End If
                                            If AlarmTipi = "Hizli" Then
                                                msg = System.Text.Encoding.ASCII.GetBytes("RR")
                                                Gonder()
                                            End If

                                            Exit Do
                                        End If
                                        If SetupKur = True Then
                                            ' SetupKuruldu is set before "S" & Chr(0) goes out, so
                                            ' the "IS" and "CA" replies that follow are routed to
                                            ' the setup-upload handler.
                                            SetupKuruldu = True

                                            msg = System.Text.Encoding.ASCII.GetBytes("S" & Chr(0))
                                            Gonder()
                                            Exit Do
                                        End If
                                        If setupokut = True Then
                                            ' setupokut is cleared before sending "TA", so a
                                            ' repeated "IA" falls through to the next flag. The
                                            ' 800 ms sleep comes before the send.
                                            setupokut = False
                                            msg = System.Text.Encoding.ASCII.GetBytes("TA")
                                            Threading.Thread.Sleep(800)
                                            Gonder()
                                            Exit Do
                                        End If

                                        If ResetButon = True Then
                                            msg = System.Text.Encoding.ASCII.GetBytes("T4")
                                            Gonder()
                                            Threading.Thread.Sleep(800)
                                            Exit Do
                                        End If
                                        If veriokut = True Then
                                            ' "D" & Chr(0) starts a data read. The 2100 ms pause
                                            ' gives the device time before the next read. veriokut
                                            ' is cleared only when the first block is handled in
                                            ' transfer mode.
                                            msg = System.Text.Encoding.ASCII.GetBytes("D" & Chr(0))
                                            Gonder()
                                            Threading.Thread.Sleep(2100)
                                            Exit Do
                                        End If
                                    End If


                                    ' An "IA" with none of the flags set sends nothing and ends
                                    ' the receive loop.
                                    Exit Do

                                Else
                                    ' This byte pattern marks the identity reply of a device that
                                    ' has no setup yet. Its serial number comes from bytes 5 and
                                    ' 6. For example, 0x2C and 0x01 give "1" & "2C", which is
                                    ' 0x12C = 300. The form is then filled with default setup
                                    ' values, and the user is asked to upload them.
                                    If DecVeri(0) = 73 And DecVeri(1) = 78 And DecVeri(2) = 68 And DecVeri(3) = 3 Then
                                        If Len(HexVeri(5)) = 1 Then
                                            HexVeri(5) = "0" & HexVeri(5)
                                        End If
                                        Limnidata = HexVeri(6) & HexVeri(5)
                                        Limnidata = Convert.ToInt32(Limnidata, 16)
                                        ' Byte 7 picks the text added after the serial number. For
                                        ' any other value, SeriNoSet is not called.
                                        If DecVeri(7) = "17" Or DecVeri(7) = "11" Then
                                            SeriNoSet(Limnidata & "   Optik Kodlu Limnigraf")
                                        End If
                                        If DecVeri(7) = "33" Then
                                            SeriNoSet(Limnidata & "   Basınc Sensörlü Limnigraf")
                                        End If
                                        ' BilgiYukle records that the form now holds defaults for
                                        ' a new device. While it is set, the setup-read handlers
                                        ' below reopen the fields for editing instead of reporting
                                        ' "received".
                                        BilgiYukle = True

                                        SifYeni1 = False
                                        YeniSifLblVisSet(False)
                                        YeniSifVisSet(False)
                                        ResLabelVisSet(False)
                                        ResSifreVisSet(False)
                                        ResButon1Set(True)
                                        ResetButon = False
                                        SetupKuruldu = False
                                        AktarDurdurVisSet(False)
                                        VeriOkuEnabSet(True)
                                        Kayitdeger = 0
                                        ResBasla = False
                                        Deger = False
                                        setupokut = True
                                        BlokVisSet(False)
                                        VeriBarSet(0)
                                        YukleVisSet(True)
                                        YukleEnabSet(False)

                                        SifreVisSet(True)
                                        SifreLblVisSet(True)


                                        UstCheckSet(True)
                                        AltCheckSet(True)
                                        HizliCheckSet(True)
                                        RS485EnabSet(True)
                                        BolenReadSet(False)
                                        BirimEnabSet(True)


                                        ' Havza and Istasyon come from SeriNoTipi. A text of
                                        ' "0512" gives Havza "05" and Istasyon "9912". Mid on a
                                        ' shorter text returns fewer characters.
                                        BolgeSet("128")
                                        HavzaSet(Mid(SeriNoTipi.Text, 1, 2))
                                        IstasyonSet("99" & Mid(SeriNoTipi.Text, 3, 2))

                                        OrtUrtSet("1")
                                        AralikSet("1")
                                        EselSet("5465")
                                        UstAlarmSet("2500")
                                        AltAlarmSet("500")
                                        HizAlarmSet("1000")

                                        Bolge.ReadOnly = False
                                        RS485Set("Kapalı")
                                        BolenSet(1)

                                        HizliAlarmReadSet(False)
                                        AltAlarmReadSet(False)
                                        UstAlarmReadSet(False)
                                        EselReadSet(False)
                                        AralikReadSet(False)
                                        OrtUrtReadSet(False)
                                        IstasyomReadSet(False)
                                        HavzaReadSet(False)
                                        BolgeReadSet(False)
                                        YukleVisSet(True)
                                        YukleEnabSet(True)
                                        ' A fixed default password is placed into Sifre, and
                                        ' BilgiOkuEnabSet(False) disables the read button while
                                        ' the defaults wait to be uploaded.
                                        SifreSet("1923")
                                        BilgiOkuEnabSet(False)
                                        ' "CA" closes this exchange with the device. Both timers
                                        ' are stopped and Disable is called before the message
                                        ' box.
                                        msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                        Gonder()
                                        Time.Enabled = False
                                        ZamanAsimi.Enabled = False
                                        Disable()
                                        Bag = False
                                        MsgBox("Yeni bir Cihaz Lütfen Setup değerlerini Yükleyiniz.", MsgBoxStyle.Information)
                                        Exit Do
                                    End If

                                    ' This pattern also matches the broader test after it, so it
                                    ' has to come first. Otherwise RResetSetupOku would handle
                                    ' these replies in place of ResetSetupOku.
                                    If DecVeri(0) = 73 And DecVeri(1) = 116 And DecVeri(3) = 161 Then
                                        StVeri = Nothing
                                        ResetSetupOku()
                                        ' With BilgiYukle set, the setup values just read replace
                                        ' the defaults, and the fields are reopened for editing
                                        ' without a message. Otherwise the read is only reported.
                                        ' Both paths send "CA" and stop the timers.
                                        If BilgiYukle = True Then
                                            BilgiYukle = False
                                            setupokut = False
                                            msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                            Gonder()
                                            ZamanAsimi.Enabled = False
                                            Disable()
                                            Bag = False
                                            Time.Enabled = False
                                            VeriBarSet(0)

                                            YukleVisSet(True)
                                            YukleEnabSet(False)
                                            SifreVisSet(True)
                                            SifreLblVisSet(True)
                                            UstCheckSet(True)
                                            AltCheckSet(True)
                                            HizliCheckSet(True)

                                            RS485EnabSet(True)
                                            BolenReadSet(False)
                                            BirimEnabSet(True)

                                            HizliAlarmReadSet(False)
                                            AltAlarmReadSet(False)
                                            UstAlarmReadSet(False)
                                            EselReadSet(False)
                                            AralikReadSet(False)
                                            OrtUrtReadSet(False)
                                            IstasyomReadSet(False)
                                            HavzaReadSet(False)
                                            BolgeReadSet(False)

                                            YukleVisSet(True)
                                            YukleEnabSet(False)

                                            Exit Do
                                        Else
                                            setupokut = False
                                            msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                            Gonder()
                                            Time.Enabled = False
                                            ZamanAsimi.Enabled = False
                                            Disable()
                                            Bag = False
                                            MsgBox("Limnigrafdan Kurulum Değeri Alındı", MsgBoxStyle.Information)
                                            Exit Do
                                        End If
                                    End If

                                    ' This handles the remaining replies with the same first two
                                    ' bytes but a different byte 3. RResetSetupOku reads them, and
                                    ' the BilgiYukle split is the same as above.
                                    If DecVeri(0) = 73 And DecVeri(1) = 116 Then
                                        StVeri = Nothing
                                        RResetSetupOku()
                                        If BilgiYukle = True Then
                                            BilgiYukle = False
                                            setupokut = False
                                            msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                            Gonder()
                                            ZamanAsimi.Enabled = False
                                            Disable()
                                            Bag = False
                                            VeriBarSet(0)
                                            YukleVisSet(True)
                                            YukleEnabSet(False)
                                            SifreVisSet(True)
                                            SifreLblVisSet(True)
                                            UstCheckSet(True)
                                            AltCheckSet(True)
                                            HizliCheckSet(True)

                                            UstCheckSet(True)
                                            AltCheckSet(True)
                                            HizliCheckSet(True)

                                            RS485EnabSet(True)
                                            BolenReadSet(False)
                                            BirimEnabSet(True)

                                            HizliAlarmReadSet(False)
                                            AltAlarmReadSet(False)
                                            UstAlarmReadSet(False)
                                            EselReadSet(False)
                                            AralikReadSet(False)
                                            OrtUrtReadSet(False)
                                            IstasyomReadSet(False)

                                            HavzaReadSet(False)
                                            BolgeReadSet(False)
                                            YukleVisSet(True)
                                            YukleEnabSet(False)

                                            Exit Do
                                        Else
                                            setupokut = False
                                            msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                            Gonder()
                                            Time.Enabled = False
                                            ZamanAsimi.Enabled = False
                                            Disable()
                                            Bag = False
                                            MsgBox("Limnigrafdan Kurulum Değeri Alındı", MsgBoxStyle.Information)
                                            Exit Do
                                        End If
                                    End If


                                    ' Replies with a different byte 1 are read through
                                    ' ResetSetupOku, with the same BilgiYukle split. In this path,
                                    ' the BilgiYukle branch also stops Time, and the other branch
                                    ' leaves it running.
                                    If DecVeri(0) = 73 And DecVeri(1) = 115 Then
                                        StVeri = Nothing
                                        ResetSetupOku()
                                        If BilgiYukle = True Then
                                            BilgiYukle = False
                                            setupokut = False
                                            msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                            Gonder()
                                            ZamanAsimi.Enabled = False
                                            Bag = False
                                            Disable()
                                            Time.Enabled = False
                                            VeriBarSet(0)
                                            YukleVisSet(True)
                                            YukleEnabSet(False)
                                            SifreVisSet(True)
                                            SifreLblVisSet(True)


                                            UstCheckSet(True)
                                            AltCheckSet(True)
                                            HizliCheckSet(True)

                                            UstCheckSet(True)
                                            AltCheckSet(True)
                                            HizliCheckSet(True)

                                            RS485EnabSet(True)
                                            BolenReadSet(False)

                                            BirimEnabSet(True)
                                            HizliAlarmReadSet(False)
                                            AltAlarmReadSet(False)
                                            UstAlarmReadSet(False)
                                            EselReadSet(False)
                                            AralikReadSet(False)
                                            OrtUrtReadSet(False)
                                            IstasyomReadSet(False)
                                            HavzaReadSet(False)
                                            BolgeReadSet(False)
                                            YukleVisSet(True)
                                            YukleEnabSet(False)

                                            Exit Do
                                        Else
                                            setupokut = False
                                            msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                            Gonder()
                                            ZamanAsimi.Enabled = False
                                            Disable()
                                            Bag = False
                                            MsgBox("Limnigrafdan Kurulum Değeri Alındı", MsgBoxStyle.Information)
                                            Exit Do
                                        End If
                                    End If


                                    ' With ResetButon set, this reply prepares a device reset
                                    ' instead of a setup read. LimnigrafBilgi's byte 156 is passed
                                    ' through LongToBinary, the reset password field is shown, and
                                    ' ResBasla is set so the next "IA" sends "r3".
                                    If DecVeri(0) = 73 And DecVeri(1) = 83 Then

                                        If ResetButon = True Then
                                            YuzBin1 = DecVeri(156)
                                            YuzBin1 = LongToBinary(YuzBin1, True)

                                            ResetButon = False
                                            ResLabelVisSet(True)
                                            ResSifreVisSet(True)
                                            ResButonSet("Resetle")
                                            ResBasla = True
                                            msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                            Gonder()
                                            ZamanAsimi.Enabled = False
                                            Exit Do
                                        End If
                                        ' The BilgiYukle path reopens the fields as in the
                                        ' handlers above. Otherwise SetupOku reads the values and
                                        ' the user is told they were received. That path neither
                                        ' calls Disable nor stops Time.
                                        If BilgiYukle = True Then
                                            BilgiYukle = False
                                            setupokut = False
                                            msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                            Gonder()
                                            ZamanAsimi.Enabled = False
                                            Bag = False
                                            Disable()
                                            VeriBarSet(0)
                                            YukleVisSet(True)
                                            YukleEnabSet(False)
                                            SifreVisSet(True)
                                            SifreLblVisSet(True)

                                            RS485EnabSet(True)
                                            BolenReadSet(False)
                                            BirimEnabSet(True)

                                            HizliAlarmReadSet(False)
                                            AltAlarmReadSet(False)
                                            UstAlarmReadSet(False)
                                            EselReadSet(False)
                                            AralikReadSet(False)
                                            OrtUrtReadSet(False)
                                            IstasyomReadSet(False)
                                            HavzaReadSet(False)
                                            BolgeReadSet(False)
                                            YukleVisSet(True)
                                            YukleEnabSet(False)
                                            Exit Do
                                        End If

                                        StVeri = Nothing
                                        SetupOku()
                                        setupokut = False
                                        msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                        Gonder()

                                        ZamanAsimi.Enabled = False

                                        Bag = False
                                        MsgBox("Limnigrafdan Kurulum Değeri Alındı", MsgBoxStyle.Information)
                                        Exit Do

                                    End If

                                    ' Verim is cleared before the data-start tests. One test sets
                                    ' Verim directly. Two others set it only to divert processing
                                    ' to the later block that checks for Verim being false.
                                    Verim = False
                                    ' This data-start form is handled in one step. RResetVeriSetup
                                    ' runs, a header of 13 Dosyaveri entries is written, the
                                    ' device bytes are copied, "CA" is sent and the receive loop
                                    ' ends.
                                    If DecVeri(0) = 73 And DecVeri(1) = 68 And DecVeri(2) = 73 And DecVeri(3) = 116 And DecVeri(5) = 164 Then
                                        StVeri = Nothing
                                        RResetVeriSetup()
                                        ' Header layout: entry 0 is "VER4", entry 1 is "000",
                                        ' entry 2 is the first three characters of byte 5's text,
                                        ' entry 3 is "001", entries 4 to 11 are "000", and entry
                                        ' 12 is byte 7 padded to three digits. For example, byte 7
                                        ' = 9 gives "009".
                                        Dosyaveri(0) = "VER4"
                                        Dosyaveri(1) = "000"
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

                                        If Len(DecVeri(7)) = 1 Then
                                            Dosyaveri(12) = "00" & DecVeri(7)
                                        End If
                                        If Len(DecVeri(7)) = 2 Then
                                            Dosyaveri(12) = "0" & DecVeri(7)
                                        End If
                                        If Len(DecVeri(7)) = 3 Then
                                            Dosyaveri(12) = DecVeri(7)
                                        End If

                                        ' The loop runs with the counter from 0 to 25, so it makes
                                        ' 26 passes. It copies DecVeri(8) through DecVeri(33) into
                                        ' Dosyaveri(13) through Dosyaveri(38), each padded to
                                        ' three digits.
                                        Dosyaheceadedi = 13
                                        Hafizalen = 8

                                        Dim byte44 As String()
                                        byte44 = New String(4) {}
                                        Dim hafizeleman2 As Integer = 0

                                        Do
                                            Dosyaveri(Dosyaheceadedi) = DecVeri(Hafizalen)
                                            byte44(0) = Dosyaveri(Dosyaheceadedi)

                                            hecelen = Len(Dosyaveri(Dosyaheceadedi))

                                            If hecelen = 3 Then
                                                ' Mid(…, 1, 3) of a three-character text returns the
                                                ' same text. The two shorter cases pad to three
                                                ' characters in the same way as the block copy
                                                ' above.
                                                Dosyaveri(Dosyaheceadedi) = Mid(byte44(0), 1, 3)
                                            End If
                                            If hecelen = 2 Then
                                                Dosyaveri(Dosyaheceadedi) = "0" & Mid(byte44(0), 1, 2)
                                            End If
                                            If hecelen = 1 Then
                                                Dosyaveri(Dosyaheceadedi) = "00" & Mid(byte44(0), 1, 1)
                                            End If

                                            Hafizalen = Hafizalen + 1

                                            Dosyaheceadedi = Dosyaheceadedi + 1
                                            hafizeleman2 = hafizeleman2 + 1
                                        Loop Until hafizeleman2 > 25

                                        ' RingKaydet and DataKaydet run after the first group is
                                        ' copied and before the second group, so they see
                                        ' Dosyaveri(0) through Dosyaveri(38) already filled.
                                        RingKaydet()
                                        DataKaydet()

                                        ' Bytes 94 to 105 go one to one into Dosyaveri(102)
                                        ' through Dosyaveri(113), each padded to three digits. For
                                        ' example, 5 becomes "005". Text longer than three
                                        ' characters is not written, and the slot keeps its
                                        ' earlier content.
                                        If Len(DecVeri(94)) = 1 Then
                                            Dosyaveri(102) = "00" & DecVeri(94)
                                        End If
                                        If Len(DecVeri(94)) = 2 Then
                                            Dosyaveri(102) = "0" & DecVeri(94)
                                        End If
                                        If Len(DecVeri(94)) = 3 Then
                                            Dosyaveri(102) = DecVeri(94)
                                        End If

                                        If Len(DecVeri(95)) = 1 Then
                                            Dosyaveri(103) = "00" & DecVeri(95)
                                        End If
                                        If Len(DecVeri(95)) = 2 Then
                                            Dosyaveri(103) = "0" & DecVeri(95)
                                        End If
                                        If Len(DecVeri(95)) = 3 Then
                                            Dosyaveri(103) = DecVeri(95)
                                        End If

                                        If Len(DecVeri(96)) = 1 Then
                                            Dosyaveri(104) = "00" & DecVeri(96)
                                        End If
                                        If Len(DecVeri(96)) = 2 Then
                                            Dosyaveri(104) = "0" & DecVeri(96)
                                        End If
                                        If Len(DecVeri(96)) = 3 Then
                                            Dosyaveri(104) = DecVeri(96)
                                        End If

                                        If Len(DecVeri(97)) = 1 Then
                                            Dosyaveri(105) = "00" & DecVeri(97)
                                        End If
                                        If Len(DecVeri(97)) = 2 Then
                                            Dosyaveri(105) = "0" & DecVeri(97)
                                        End If
                                        If Len(DecVeri(97)) = 3 Then
                                            Dosyaveri(105) = DecVeri(97)
                                        End If

                                        If Len(DecVeri(98)) = 1 Then
                                            Dosyaveri(106) = "00" & DecVeri(98)
                                        End If
                                        If Len(DecVeri(98)) = 2 Then
                                            Dosyaveri(106) = "0" & DecVeri(98)
                                        End If
                                        If Len(DecVeri(98)) = 3 Then
                                            Dosyaveri(106) = DecVeri(98)
                                        End If

                                        If Len(DecVeri(99)) = 1 Then
                                            Dosyaveri(107) = "00" & DecVeri(99)
                                        End If
                                        If Len(DecVeri(99)) = 2 Then
                                            Dosyaveri(107) = "0" & DecVeri(99)
                                        End If
                                        If Len(DecVeri(99)) = 3 Then
                                            Dosyaveri(107) = DecVeri(99)
                                        End If

                                        If Len(DecVeri(100)) = 1 Then
                                            Dosyaveri(108) = "00" & DecVeri(100)
                                        End If
                                        If Len(DecVeri(100)) = 2 Then
                                            Dosyaveri(108) = "0" & DecVeri(100)
                                        End If
                                        If Len(DecVeri(100)) = 3 Then
                                            Dosyaveri(108) = DecVeri(100)
                                        End If

                                        If Len(DecVeri(101)) = 1 Then
                                            Dosyaveri(109) = "00" & DecVeri(101)
                                        End If
                                        If Len(DecVeri(101)) = 2 Then
                                            Dosyaveri(109) = "0" & DecVeri(101)
                                        End If
                                        If Len(DecVeri(101)) = 3 Then
                                            Dosyaveri(109) = DecVeri(101)
                                        End If

                                        If Len(DecVeri(102)) = 1 Then
                                            Dosyaveri(110) = "00" & DecVeri(102)
                                        End If
                                        If Len(DecVeri(102)) = 2 Then
                                            Dosyaveri(110) = "0" & DecVeri(102)
                                        End If
                                        If Len(DecVeri(102)) = 3 Then
                                            Dosyaveri(110) = DecVeri(102)
                                        End If

                                        If Len(DecVeri(103)) = 1 Then
                                            Dosyaveri(111) = "00" & DecVeri(103)
                                        End If
                                        If Len(DecVeri(103)) = 2 Then
                                            Dosyaveri(111) = "0" & DecVeri(103)
                                        End If
                                        If Len(DecVeri(103)) = 3 Then
                                            Dosyaveri(111) = DecVeri(103)
                                        End If

                                        If Len(DecVeri(104)) = 1 Then
                                            Dosyaveri(112) = "00" & DecVeri(104)
                                        End If
                                        If Len(DecVeri(104)) = 2 Then
                                            Dosyaveri(112) = "0" & DecVeri(104)
                                        End If
                                        If Len(DecVeri(104)) = 3 Then
                                            Dosyaveri(112) = DecVeri(104)
                                        End If

                                        If Len(DecVeri(105)) = 1 Then
                                            Dosyaveri(113) = "00" & DecVeri(105)
                                        End If
                                        If Len(DecVeri(105)) = 2 Then
                                            Dosyaveri(113) = "0" & DecVeri(105)
                                        End If
                                        If Len(DecVeri(105)) = 3 Then
                                            Dosyaveri(113) = DecVeri(105)
                                        End If

                                        ' The second loop makes 59 passes, with the counter from 0
                                        ' to 58. It copies DecVeri(106) through DecVeri(164) into
                                        ' Dosyaveri(114) through Dosyaveri(172).
                                        Dosyaheceadedi = 114

                                        Hafizalen = 106

                                        Dim hafizeleman4 As Integer = 0
                                        Do
                                            Dosyaveri(Dosyaheceadedi) = DecVeri(Hafizalen)
                                            byte44(0) = Dosyaveri(Dosyaheceadedi)

                                            hecelen = Len(Dosyaveri(Dosyaheceadedi))

                                            If hecelen = 3 Then
                                                Dosyaveri(Dosyaheceadedi) = byte44(0)
                                            End If
                                            If hecelen = 2 Then
                                                Dosyaveri(Dosyaheceadedi) = "0" & byte44(0)
                                            End If
                                            If hecelen = 1 Then
                                                Dosyaveri(Dosyaheceadedi) = "00" & byte44(0)
                                            End If

                                            Hafizalen = Hafizalen + 1

                                            Dosyaheceadedi = Dosyaheceadedi + 1
                                            hafizeleman4 = hafizeleman4 + 1
                                        Loop Until hafizeleman4 > 58

                                        ' "CA" acknowledges the data-start reply, and the timeout
                                        ' is stopped. Further replies are not treated as blocks
                                        ' unless VeriAktaracak is set elsewhere, because this path
                                        ' does not set it.
                                        msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                        Gonder()
                                        ZamanAsimi.Enabled = False
                                        Exit Do

                                    End If

                                    ' These two data-start forms run ResetVeriSetup and set both
                                    ' Verim and VeriAktaracak. The Verim test below then clears
                                    ' Verim again, so their Dosyaveri layout is built by the final
                                    ' data-start block, not by the one that tests Verim = True.
                                    If DecVeri(0) = 73 And DecVeri(1) = 68 And DecVeri(2) = 73 And DecVeri(3) = 115 And DecVeri(5) = 161 Then

                                        StVeri = Nothing
                                        ResetVeriSetup()
                                        Verim = True
                                        VeriAktaracak = True

                                    End If

                                    If DecVeri(0) = 73 And DecVeri(1) = 68 And DecVeri(2) = 73 And DecVeri(3) = 116 And DecVeri(5) = 161 Then

                                        StVeri = Nothing
                                        ResetVeriSetup()
                                        Verim = True
                                        VeriAktaracak = True

                                    End If

                                    ' Verim is tested twice here. If it is still false, any other
                                    ' reply with this first byte pair runs VeriSetup and sets
                                    ' Verim, which selects the 10-entry layout below. If it was
                                    ' set above, it is cleared, so the final block with the
                                    ' 13-entry layout handles the reply instead.
                                    If Verim = False Then
                                        If DecVeri(0) = 73 And DecVeri(1) = 68 Then

                                            StVeri = Nothing
                                            VeriSetup()
                                            Verim = True
                                            VeriAktaracak = True

                                        End If
                                    Else
                                        Verim = False
                                        VeriAktaracak = True
                                    End If

                                    If Verim = True Then

                                        ' This layout is shorter: "VER4", "000", the first three
                                        ' characters of byte 5, "001", five entries of "000", and
                                        ' byte 7 padded into Dosyaveri(9). The copies then start
                                        ' at Dosyaveri(10).
                                        Dosyaveri(0) = "VER4"
                                        Dosyaveri(1) = "000"
                                        Dosyaveri(2) = Mid(DecVeri(5), 1, 3)
                                        Dosyaveri(3) = "001"
                                        Dosyaveri(4) = "000"
                                        Dosyaveri(5) = "000"
                                        Dosyaveri(6) = "000"
                                        Dosyaveri(7) = "000"
                                        Dosyaveri(8) = "000"

                                        If Len(DecVeri(7)) = 1 Then
                                            Dosyaveri(9) = "00" & DecVeri(7)
                                        End If
                                        If Len(DecVeri(7)) = 2 Then
                                            Dosyaveri(9) = "0" & DecVeri(7)
                                        End If
                                        If Len(DecVeri(7)) = 3 Then
                                            Dosyaveri(9) = DecVeri(7)
                                        End If


                                        ' The loop makes 26 passes, copying DecVeri(8) through
                                        ' DecVeri(33) into Dosyaveri(10) through Dosyaveri(35).
                                        ' VRingKaydet and VDataKaydet then run on that content.
                                        Dosyaheceadedi = 10

                                        Hafizalen = 8

                                        Dim byte44 As String()
                                        byte44 = New String(4) {}
                                        Dim hafizeleman3 As Integer = 0
                                        Do
                                            Dosyaveri(Dosyaheceadedi) = DecVeri(Hafizalen)
                                            byte44(0) = Dosyaveri(Dosyaheceadedi)

                                            hecelen = Len(Dosyaveri(Dosyaheceadedi))

                                            If hecelen = 3 Then
                                                Dosyaveri(Dosyaheceadedi) = Mid(byte44(0), 1, 3)
                                            End If
                                            If hecelen = 2 Then
                                                Dosyaveri(Dosyaheceadedi) = "0" & Mid(byte44(0), 1, 2)
                                            End If
                                            If hecelen = 1 Then
                                                Dosyaveri(Dosyaheceadedi) = "00" & Mid(byte44(0), 1, 1)
                                            End If

                                            Hafizalen = Hafizalen + 1

                                            Dosyaheceadedi = Dosyaheceadedi + 1
                                            hafizeleman3 = hafizeleman3 + 1
                                        Loop Until hafizeleman3 > 25
                                        VRingKaydet()
                                        VDataKaydet()


                                        ' Bytes 94 to 105 go into Dosyaveri(96) through
                                        ' Dosyaveri(107). This is six slots lower than in the
                                        ' 13-entry layout, matching its shorter header.
                                        If Len(DecVeri(94)) = 1 Then
                                            Dosyaveri(96) = "00" & DecVeri(94)
                                        End If
                                        If Len(DecVeri(94)) = 2 Then
                                            Dosyaveri(96) = "0" & DecVeri(94)
                                        End If
                                        If Len(DecVeri(94)) = 3 Then
                                            Dosyaveri(96) = DecVeri(94)
                                        End If

                                        If Len(DecVeri(95)) = 1 Then
                                            Dosyaveri(97) = "00" & DecVeri(95)
                                        End If
                                        If Len(DecVeri(95)) = 2 Then
                                            Dosyaveri(97) = "0" & DecVeri(95)
                                        End If
                                        If Len(DecVeri(95)) = 3 Then
                                            Dosyaveri(97) = DecVeri(95)
                                        End If

                                        If Len(DecVeri(96)) = 1 Then
                                            Dosyaveri(98) = "00" & DecVeri(96)
                                        End If
                                        If Len(DecVeri(96)) = 2 Then
                                            Dosyaveri(98) = "0" & DecVeri(96)
                                        End If
                                        If Len(DecVeri(96)) = 3 Then
                                            Dosyaveri(98) = DecVeri(96)
                                        End If

                                        If Len(DecVeri(97)) = 1 Then
                                            Dosyaveri(99) = "00" & DecVeri(97)
                                        End If
                                        If Len(DecVeri(97)) = 2 Then
                                            Dosyaveri(99) = "0" & DecVeri(97)
                                        End If
                                        If Len(DecVeri(97)) = 3 Then
                                            Dosyaveri(99) = DecVeri(97)
                                        End If

                                        If Len(DecVeri(98)) = 1 Then
                                            Dosyaveri(100) = "00" & DecVeri(98)
                                        End If
                                        If Len(DecVeri(98)) = 2 Then
                                            Dosyaveri(100) = "0" & DecVeri(98)
                                        End If
                                        If Len(DecVeri(98)) = 3 Then
                                            Dosyaveri(100) = DecVeri(98)
                                        End If

                                        If Len(DecVeri(99)) = 1 Then
                                            Dosyaveri(101) = "00" & DecVeri(99)
                                        End If
                                        If Len(DecVeri(99)) = 2 Then
                                            Dosyaveri(101) = "0" & DecVeri(99)
                                        End If
                                        If Len(DecVeri(99)) = 3 Then
                                            Dosyaveri(101) = DecVeri(99)
                                        End If

                                        If Len(DecVeri(100)) = 1 Then
                                            Dosyaveri(102) = "00" & DecVeri(100)
                                        End If
                                        If Len(DecVeri(100)) = 2 Then
                                            Dosyaveri(102) = "0" & DecVeri(100)
                                        End If
                                        If Len(DecVeri(100)) = 3 Then
                                            Dosyaveri(102) = DecVeri(100)
                                        End If

                                        If Len(DecVeri(101)) = 1 Then
                                            Dosyaveri(103) = "00" & DecVeri(101)
                                        End If
                                        If Len(DecVeri(101)) = 2 Then
                                            Dosyaveri(103) = "0" & DecVeri(101)
                                        End If
                                        If Len(DecVeri(101)) = 3 Then
                                            Dosyaveri(103) = DecVeri(101)
                                        End If

                                        If Len(DecVeri(102)) = 1 Then
                                            Dosyaveri(104) = "00" & DecVeri(102)
                                        End If
                                        If Len(DecVeri(102)) = 2 Then
                                            Dosyaveri(104) = "0" & DecVeri(102)
                                        End If
                                        If Len(DecVeri(102)) = 3 Then
                                            Dosyaveri(104) = DecVeri(102)
                                        End If

                                        If Len(DecVeri(103)) = 1 Then
                                            Dosyaveri(105) = "00" & DecVeri(103)
                                        End If
                                        If Len(DecVeri(103)) = 2 Then
                                            Dosyaveri(105) = "0" & DecVeri(103)
                                        End If
                                        If Len(DecVeri(103)) = 3 Then
                                            Dosyaveri(105) = DecVeri(103)
                                        End If

                                        If Len(DecVeri(104)) = 1 Then
                                            Dosyaveri(106) = "00" & DecVeri(104)
                                        End If
                                        If Len(DecVeri(104)) = 2 Then
                                            Dosyaveri(106) = "0" & DecVeri(104)
                                        End If
                                        If Len(DecVeri(104)) = 3 Then
                                            Dosyaveri(106) = DecVeri(104)
                                        End If

                                        If Len(DecVeri(105)) = 1 Then
                                            Dosyaveri(107) = "00" & DecVeri(105)
                                        End If
                                        If Len(DecVeri(105)) = 2 Then
                                            Dosyaveri(107) = "0" & DecVeri(105)
                                        End If
                                        If Len(DecVeri(105)) = 3 Then
                                            Dosyaveri(107) = DecVeri(105)
                                        End If

                                        ' The final loop makes 67 passes, with the counter from 0
                                        ' to 66. It copies DecVeri(106) through DecVeri(172) into
                                        ' Dosyaveri(108) through Dosyaveri(174).
                                        Dosyaheceadedi = 108

                                        Hafizalen = 106

                                        Dim hafizeleman4 As Integer = 0

                                        Do
                                            Dosyaveri(Dosyaheceadedi) = DecVeri(Hafizalen)
                                            byte44(0) = Dosyaveri(Dosyaheceadedi)

                                            hecelen = Len(Dosyaveri(Dosyaheceadedi))

                                            If hecelen = 3 Then
                                                Dosyaveri(Dosyaheceadedi) = byte44(0)
                                            End If
                                            If hecelen = 2 Then
                                                Dosyaveri(Dosyaheceadedi) = "0" & byte44(0)
                                            End If
                                            If hecelen = 1 Then
                                                Dosyaveri(Dosyaheceadedi) = "00" & byte44(0)
                                            End If

                                            Hafizalen = Hafizalen + 1

                                            Dosyaheceadedi = Dosyaheceadedi + 1
                                            hafizeleman4 = hafizeleman4 + 1
                                        Loop Until hafizeleman4 > 66

                                        ' After "CA", the 1100 ms pause comes before the timeout
                                        ' is stopped and Bag is cleared. VeriAktaracak stays set,
                                        ' so the next replies are handled as data blocks.
                                        msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                        Gonder()
                                        Threading.Thread.Sleep(1100)
                                        ZamanAsimi.Enabled = False

                                        Bag = False
                                        Exit Do
                                    End If


                                    ' This block is reached only for the two forms flagged above,
                                    ' now with Verim cleared again. It builds the same 13-entry
                                    ' layout and copies as the first data-start handler, and
                                    ' VeriAktaracak stays set for the blocks that follow.
                                    If Verim = False And DecVeri(0) = 73 And DecVeri(1) = 68 And DecVeri(2) = 73 And (DecVeri(3) = 115 Or DecVeri(3) = 116) And DecVeri(5) = 161 Then
                                        Dosyaveri(0) = "VER4"
                                        Dosyaveri(1) = "000"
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

                                        If Len(DecVeri(7)) = 1 Then
                                            Dosyaveri(12) = "00" & DecVeri(7)
                                        End If
                                        If Len(DecVeri(7)) = 2 Then
                                            Dosyaveri(12) = "0" & DecVeri(7)
                                        End If
                                        If Len(DecVeri(7)) = 3 Then
                                            Dosyaveri(12) = DecVeri(7)
                                        End If

                                        Dosyaheceadedi = 13

                                        Hafizalen = 8

                                        Dim byte44 As String()
                                        byte44 = New String(4) {}
                                        Dim hafizeleman As Integer = 0
                                        Do
                                            Dosyaveri(Dosyaheceadedi) = DecVeri(Hafizalen)
                                            byte44(0) = Dosyaveri(Dosyaheceadedi)

                                            hecelen = Len(Dosyaveri(Dosyaheceadedi))

                                            If hecelen = 3 Then
                                                Dosyaveri(Dosyaheceadedi) = Mid(byte44(0), 1, 3)
                                            End If
                                            If hecelen = 2 Then
                                                Dosyaveri(Dosyaheceadedi) = "0" & Mid(byte44(0), 1, 2)
                                            End If
                                            If hecelen = 1 Then
                                                Dosyaveri(Dosyaheceadedi) = "00" & Mid(byte44(0), 1, 1)
                                            End If

                                            Hafizalen = Hafizalen + 1

                                            Dosyaheceadedi = Dosyaheceadedi + 1
                                            hafizeleman = hafizeleman + 1
                                        Loop Until hafizeleman > 25
                                        ' RingKaydet and DataKaydet run after the first 26 values
                                        ' are in Dosyaveri(13) through Dosyaveri(38). Bytes 94 to
                                        ' 105 then follow from Dosyaveri(102).
                                        RingKaydet()
                                        DataKaydet()
                                        If Len(DecVeri(94)) = 1 Then
                                            Dosyaveri(102) = "00" & DecVeri(94)
                                        End If
                                        If Len(DecVeri(94)) = 2 Then
                                            Dosyaveri(102) = "0" & DecVeri(94)
                                        End If
                                        If Len(DecVeri(94)) = 3 Then
                                            Dosyaveri(102) = DecVeri(94)
                                        End If

                                        If Len(DecVeri(95)) = 1 Then
                                            Dosyaveri(103) = "00" & DecVeri(95)
                                        End If
                                        If Len(DecVeri(95)) = 2 Then
                                            Dosyaveri(103) = "0" & DecVeri(95)
                                        End If
                                        If Len(DecVeri(95)) = 3 Then
                                            Dosyaveri(103) = DecVeri(95)
                                        End If

                                        If Len(DecVeri(96)) = 1 Then
                                            Dosyaveri(104) = "00" & DecVeri(96)
                                        End If
                                        If Len(DecVeri(96)) = 2 Then
                                            Dosyaveri(104) = "0" & DecVeri(96)
                                        End If
                                        If Len(DecVeri(96)) = 3 Then
                                            Dosyaveri(104) = DecVeri(96)
                                        End If

                                        If Len(DecVeri(97)) = 1 Then
                                            Dosyaveri(105) = "00" & DecVeri(97)
                                        End If
                                        If Len(DecVeri(97)) = 2 Then
                                            Dosyaveri(105) = "0" & DecVeri(97)
                                        End If
                                        If Len(DecVeri(97)) = 3 Then
                                            Dosyaveri(105) = DecVeri(97)
                                        End If

                                        If Len(DecVeri(98)) = 1 Then
                                            Dosyaveri(106) = "00" & DecVeri(98)
                                        End If
                                        If Len(DecVeri(98)) = 2 Then
                                            Dosyaveri(106) = "0" & DecVeri(98)
                                        End If
                                        If Len(DecVeri(98)) = 3 Then
                                            Dosyaveri(106) = DecVeri(98)
                                        End If

                                        If Len(DecVeri(99)) = 1 Then
                                            Dosyaveri(107) = "00" & DecVeri(99)
                                        End If
                                        If Len(DecVeri(99)) = 2 Then
                                            Dosyaveri(107) = "0" & DecVeri(99)
                                        End If
                                        If Len(DecVeri(99)) = 3 Then
                                            Dosyaveri(107) = DecVeri(99)
                                        End If

                                        If Len(DecVeri(100)) = 1 Then
                                            Dosyaveri(108) = "00" & DecVeri(100)
                                        End If
                                        If Len(DecVeri(100)) = 2 Then
                                            Dosyaveri(108) = "0" & DecVeri(100)
                                        End If
                                        If Len(DecVeri(100)) = 3 Then
                                            Dosyaveri(108) = DecVeri(100)
                                        End If

                                        If Len(DecVeri(101)) = 1 Then
                                            Dosyaveri(109) = "00" & DecVeri(101)
                                        End If
                                        If Len(DecVeri(101)) = 2 Then
                                            Dosyaveri(109) = "0" & DecVeri(101)
                                        End If
                                        If Len(DecVeri(101)) = 3 Then
                                            Dosyaveri(109) = DecVeri(101)
                                        End If

                                        If Len(DecVeri(102)) = 1 Then
                                            Dosyaveri(110) = "00" & DecVeri(102)
                                        End If
                                        If Len(DecVeri(102)) = 2 Then
                                            Dosyaveri(110) = "0" & DecVeri(102)
                                        End If
                                        If Len(DecVeri(102)) = 3 Then
                                            Dosyaveri(110) = DecVeri(102)
                                        End If

                                        If Len(DecVeri(103)) = 1 Then
                                            Dosyaveri(111) = "00" & DecVeri(103)
                                        End If
                                        If Len(DecVeri(103)) = 2 Then
                                            Dosyaveri(111) = "0" & DecVeri(103)
                                        End If
                                        If Len(DecVeri(103)) = 3 Then
                                            Dosyaveri(111) = DecVeri(103)
                                        End If

                                        If Len(DecVeri(104)) = 1 Then
                                            Dosyaveri(112) = "00" & DecVeri(104)
                                        End If
                                        If Len(DecVeri(104)) = 2 Then
                                            Dosyaveri(112) = "0" & DecVeri(104)
                                        End If
                                        If Len(DecVeri(104)) = 3 Then
                                            Dosyaveri(112) = DecVeri(104)
                                        End If

                                        If Len(DecVeri(105)) = 1 Then
                                            Dosyaveri(113) = "00" & DecVeri(105)
                                        End If
                                        If Len(DecVeri(105)) = 2 Then
                                            Dosyaveri(113) = "0" & DecVeri(105)
                                        End If
                                        If Len(DecVeri(105)) = 3 Then
                                            Dosyaveri(113) = DecVeri(105)
                                        End If

                                        ' The 59 values DecVeri(106) through DecVeri(164) go into
                                        ' Dosyaveri(114) through Dosyaveri(172), padded to three
                                        ' digits.
                                        Dosyaheceadedi = 114

                                        Hafizalen = 106

                                        Dim hafizeleman2 As Integer = 0
                                        Do
                                            Dosyaveri(Dosyaheceadedi) = DecVeri(Hafizalen)
                                            byte44(0) = Dosyaveri(Dosyaheceadedi)

                                            hecelen = Len(Dosyaveri(Dosyaheceadedi))

                                            If hecelen = 3 Then
                                                Dosyaveri(Dosyaheceadedi) = byte44(0)
                                            End If
                                            If hecelen = 2 Then
                                                Dosyaveri(Dosyaheceadedi) = "0" & byte44(0)
                                            End If
                                            If hecelen = 1 Then
                                                Dosyaveri(Dosyaheceadedi) = "00" & byte44(0)
                                            End If

                                            Hafizalen = Hafizalen + 1

                                            Dosyaheceadedi = Dosyaheceadedi + 1
                                            hafizeleman2 = hafizeleman2 + 1
                                        Loop Until hafizeleman2 > 58
                                        msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                        Gonder()
                                        ZamanAsimi.Enabled = False

                                        Bag = False
                                        Exit Do
                                    End If
                                End If
                            Catch ex As Exception
                                ' Any exception in the non-transfer handlers stops the timeout,
                                ' calls Disable, clears Bag and shows the HATA05 message. The
                                ' device receives no "CA" on this path.
                                ZamanAsimi.Enabled = False '----- ZammanAsimi kapama
                                Disable()
                                Bag = False
                                MsgBox("#HATA05# Limnigrafdan Bilgi Eksik Geldi", MsgBoxStyle.Information)

                                Exit Do
                            End Try


                            ' A reply that matches none of the handlers still ends the receive
                            ' loop, so the outer loop reads the next reply.
                            Exit Do
                        End If
                    End If
                    ' This path runs only when LimnigrafBilgi is false. It works on row RowDeger
                    ' of the Liste grid. StVeri is decoded again here from the bytes read at the
                    ' top of this pass.
                    StVeri = System.Text.Encoding.ASCII.GetString(Message, 0, bytesRec)
                    BirdahaGirme = False

                    ' When IlkDegerGir is false, none of this runs. The reply is dropped at the
                    ' final Exit Do, and the loop reads again.
                    If IlkDegerGir = True Then
                        If AlarmRes = True Then
                            ' While AlarmRes is set, "IA" sends "R" followed by the text of
                            ' AlarmDurRes. The device's "CA" then marks the row as reset and
                            ' closes the connection through ModemKapat.
                            If StVeri = "IA" Then
                                setupokut = False
                                msg = System.Text.Encoding.ASCII.GetBytes("R" & AlarmDurRes)
                                Gonder()
                                Exit Do
                            ElseIf StVeri = "CA" Then
                                Liste.Rows(RowDeger).Cells("C16").Value = "Alarm Resetlendi"
                                Liste.Rows(RowDeger).Cells("C23").Value = "Yok"
                                AlarmRes = False
                                ModemKapat()
                                Exit Do
                            End If
                        End If


                        ' Without an online transfer, "IA" sends "T4", and the counters
                        ' ZamanAsimis and ZamanDeger are restarted. The reply of more than 163
                        ' bytes that follows is handled below.
                        If OnlineDatatrans = False Then
                            If StVeri = "IA" Then
                                setupokut = True
                                ZamanAsimis = True
                                ZamanDeger = 0

                                msg = System.Text.Encoding.ASCII.GetBytes("T4")
                                Gonder()
                                Exit Do
                            End If
                        Else
                            If StVeri = "IA" Then
                                ' The third line of the file HafizaDosyaAdi supplies a number. The
                                ' first 30 and last 5 characters are dropped. For example, a
                                ' 40-character line keeps characters 31 to 35. A missing third
                                ' line or one shorter than 35 characters gives a negative length,
                                ' and Mid then throws.
                                If IO.File.Exists(HafizaDosyaAdi) = True Then
                                    reader2 = New StreamReader(HafizaDosyaAdi)
                                    Hafiza = reader2.ReadLine()
                                    Hafiza = reader2.ReadLine()
                                    Hafiza = reader2.ReadLine()
                                    reader2.Close()

                                    HafizaUzunluk = Len(Hafiza) - 35
                                    Hafiza = Mid(Hafiza, 31, HafizaUzunluk)
                                    ' The number is divided by 1024 and cut at the first "," or
                                    ' "." separator, whichever the current culture writes. For
                                    ' example, 3000 gives 2.9296875, which becomes "2". 5120 gives
                                    ' 5, which has no separator and stays whole.
                                    GeciciHafiza = Val(Hafiza) / Val(1024)
                                    Hafizab = 1

                                    For Hafizab = 1 To Len(GeciciHafiza)
                                        If Mid(GeciciHafiza, Hafizab, 1) = "," Or Mid(GeciciHafiza, Hafizab, 1) = "." Then
                                            Hafizab = Hafizab - 1
                                            GeciciHafiza = Mid(GeciciHafiza, 1, Hafizab)
                                            Exit For
                                        End If
                                    Next
                                Else
                                    ' Without the file, the value sent is 0.
                                    GeciciHafiza = 0


                                End If
                                ZamanAsimis = True
                                ZamanDeger = 0

                                ' After a 500 ms wait, "D" is sent, followed by one byte made from
                                ' Hexecevir's result. Hexecevir reads HexDosya and leaves its
                                ' result in HexDosya1. That text must read as a hex value from 0
                                ' to FF, or the Byte conversion throws outside any Try.
                                Threading.Thread.Sleep(500)
                                msg = System.Text.Encoding.ASCII.GetBytes("D")
                                Gonder()


                                HexDosya = GeciciHafiza
                                Hexecevir()
                                GeciciHafiza = HexDosya1
                                Dim bytehafiza As [Byte]()
                                bytehafiza = New [Byte]((0) + (0)) {}
                                bytehafiza(0) = "&h" & GeciciHafiza
                                msg = bytehafiza
                                Gonder()
                                Threading.Thread.Sleep(2300)
                                Exit Do
                            End If
                        End If
                        ' Before GPRSVeriAktaracak is set, only a reply of more than 163 bytes is
                        ' processed; anything shorter ends the receive loop unread. The reply is
                        ' copied into DecVeri and HexVeri from index j, which is 0 after the outer
                        ' reset.
                        If GPRSVeriAktaracak = False Then
                            If bytesRec > 163 Then
                                For h = 0 To bytesRec
                                    DecVeri(j) = Message(h)
                                    HexVeri(j) = Hex(Message(h))
                                    j = j + 1
                                Next
                                j = 0
                                h = 0
                                ' Without an online transfer, the reply is setup data. The row
                                ' shows "Degerler Okundu", "CA" is sent and SetupOku reads the
                                ' values. The read time is then written to column C14.
                                If OnlineDatatrans = False Then
                                    Liste.Rows(RowDeger).Cells("C16").Value = "Degerler Okundu"
                                    msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                    Gonder()
                                    ZamanAsimi.Enabled = False
                                    SetupOku()
                                    ZamanAsimis = True
                                    ZamanDeger = 0
                                Else
                                    ' With an online transfer, DosyaVeriDeger processes the reply
                                    ' and "CA" is sent. A failure marks the row as "Veri
                                    ' Aktarilamadi", calls Tekrar and ends Receive. On success,
                                    ' GPRSVeriAktaracak is set after a 2100 ms pause, so later
                                    ' replies take the block path.
                                    IslemYapma = True
                                    ZamanAsimis = True
                                    ZamanDeger = 0
                                    Liste.Rows(RowDeger).Cells("C16").Value = "Veri Aktariliyor ..."
                                    Try

                                        DosyaVeriDeger()
                                        msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                        Gonder()
                                    Catch ex As Exception
                                        Liste.Rows(RowDeger).Cells("C16").Value = "Veri Aktarilamadi"
                                        Tekrar()
                                        Exit Sub
                                    End Try
                                    Threading.Thread.Sleep(2100)
                                    StVeri = Nothing
                                    h = 0
                                    ZamanDeger = 0
                                    GPRSVeriAktaracak = True
                                    Exit Do
                                End If
                                ' These flags are cleared so a further "IA" in this session does
                                ' not start another setup or data read.
                                setupokut = False
                                veriokut = False
                                '--------------------------------------------------
                                Dim ayDeger, gunDeger, dakikaDeger, SaatDeger As String
                                ' Month, day, hour and minute are each taken from a separate call
                                ' to Now and padded to two digits. For example, 5 March at 9:07 is
                                ' written as "05/03 (09:07)".
                                Dim tarih As DateTime
                                tarih = Now
                                ayDeger = tarih.Month
                                tarih = Now
                                gunDeger = tarih.Day
                                tarih = Now
                                dakikaDeger = tarih.Minute
                                tarih = Now
                                SaatDeger = tarih.Hour

                                If Len(ayDeger) = 1 Then
                                    ayDeger = "0" & ayDeger
                                End If
                                If Len(gunDeger) = 1 Then
                                    gunDeger = "0" & gunDeger
                                End If

                                If Len(dakikaDeger) = 1 Then
                                    dakikaDeger = "0" & dakikaDeger
                                End If
                                If Len(SaatDeger) = 1 Then
                                    SaatDeger = "0" & SaatDeger
                                End If
                                '----------------------------------------------------

                                Liste.Rows(RowDeger).Cells("C14").Value = gunDeger & "/" & ayDeger & " (" & SaatDeger & ":" & dakikaDeger & ")"

                                Exit Do
                            Else
                                Exit Do

                            End If
                        Else
                            ' During a GPRS transfer, each reply is decoded and copied again from
                            ' index 0 before the length checks below.
                            StVeri = System.Text.Encoding.ASCII.GetString(Message, 0, bytesRec)

                            j = 0
                            h = 0
                            For h = 0 To bytesRec
                                DecVeri(j) = Message(h)
                                HexVeri(j) = Hex(Message(h))
                                j = j + 1
                            Next
                        End If

                        ' This is the same split-reply handling as in the direct path. The reply
                        ' starting with "D" gives its length in bytes 1 and 2, and up to two more
                        ' reads follow after 300 ms waits. Here the extra reads are guarded: a
                        ' failure calls Tekrar and ends Receive.
                        If GPRSVeriAktaracak = True Then
                            If Mid(StVeri, 1, 1) = "D" Then
                                StVeri = Nothing
                                j = 0
                                h = 0
                                For h = 0 To bytesRec
                                    DecVeri(j) = Message(h)
                                    HexVeri(j) = Hex(Message(h))
                                    j = j + 1
                                Next

                                If HexVeri(1) = "0" Then
                                    HexVeri(1) = "00"
                                End If
                                If Len(HexVeri(1)) = "1" Then
                                    HexVeri(1) = "0" & HexVeri(1)
                                End If
                                Reggsmgecikme = HexVeri(2) & HexVeri(1)
                                Reggsmgecikme = Convert.ToInt32(Reggsmgecikme, 16)
                                If GelenByte > Reggsmgecikme Then
                                    GelenByte = 0
                                Else
                                    h = 0
                                    Threading.Thread.Sleep(300)
                                    GelenByte = bytesRec
                                    Try
                                        bytesRec = sender.Receive(Message)
                                    Catch ex As Exception
                                        Tekrar()
                                        Exit Sub
                                    End Try
                                    ' j steps back over the extra slot written by the inclusive
                                    ' copy, so the next chunk follows the last real byte directly.
                                    j = j - 1
                                    StVeri = System.Text.Encoding.ASCII.GetString(Message, 0, bytesRec)
                                    For h = 0 To bytesRec
                                        DecVeri(j) = Message(h)
                                        HexVeri(j) = Hex(Message(h))
                                        j = j + 1
                                    Next
                                    GelenByte = GelenByte + bytesRec
                                    If GelenByte > Reggsmgecikme Then
                                        GelenByte = 0
                                    Else
                                        h = 0
                                        Threading.Thread.Sleep(300)
                                        GelenByte = bytesRec
                                        Try
                                            bytesRec = sender.Receive(Message)
                                        Catch ex As Exception
                                            Tekrar()
                                            Exit Sub
                                        End Try
                                        j = j - 1
                                        StVeri = System.Text.Encoding.ASCII.GetString(Message, 0, bytesRec)
                                        For h = 0 To bytesRec
                                            DecVeri(j) = Message(h)
                                            HexVeri(j) = Hex(Message(h))
                                            j = j + 1
                                        Next
                                        GelenByte = GelenByte + bytesRec
                                    End If
                                End If

                            End If

                        End If

                        ' A reply with byte 2 = 68 that has fewer bytes than byte 3 announces is
                        ' dropped after 300 ms. The outer loop then starts a fresh read with the
                        ' counters cleared.
                        If DecVeri(2) = 68 Then
                            If GelenByte > DecVeri(3) Then
                                GelenByte = 0
                                j = 0
                                h = 0
                            Else
                                h = 0
                                Threading.Thread.Sleep(300)
                                j = j - 1
                                Exit Do
                            End If
                        End If

                        ' Each GPRS block is stored in Dosyaveri the same way as a direct transfer
                        ' block, then acknowledged with "CA". The end marker writes the file
                        ' through GPRSDosyaOl and restarts the cycle through Tekrar.
                        If GPRSVeriAktaracak = True Then

                            GelenByte = 0
                            veriokut = False

                            Try
                                ' At the end marker, "S" replaces the final slot of the last
                                ' block. IslemYapma is set around the GPRSDosyaOl call. Dosyaveri
                                ' is then emptied, for which the array needs at least 1,000,000
                                ' entries. The transfer flags are cleared before Tekrar and Exit
                                ' Sub.
                                If DecVeri(0) = "68" And DecVeri(1) = "0" And DecVeri(2) = "0" Then


                                    ZamanAsimis = True
                                    ZamanDeger = 0
                                    Dosyaveri(Dosyaheceadedi) = "S"
                                    Dosyaheceadedi = Dosyaheceadedi + 1
                                    msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                    Gonder()
                                    OnlineDatatrans = False
                                    Liste.Rows(RowDeger).Cells("C16").Value = "Veri Aktarildi"
                                    ZamanAsimi.Enabled = False
                                    ZamanAsimis = False
                                    ZamanDeger = 0
                                    IslemYapma = True
                                    GPRSDosyaOl()
                                    IslemYapma = False
                                    Dosyaheceadedi = 0
                                    datahece = 0
                                    s4 = 0
                                    Do
                                        Dosyaveri(s4) = ""
                                        s4 = s4 + 1
                                    Loop Until s4 > 999999
                                    GPRSVeriAktaracak = False
                                    Tekrar()
                                    Exit Sub
                                Else
                                    ' HexVeri(0) holds hex text, so a match means the first byte
                                    ' was 0x44, which is 68, the same value the end-marker test
                                    ' checks. Any other first byte leads to another read through
                                    ' Continue Do, without the outer reset of Message and
                                    ' GelenByte.
                                    If HexVeri(0) = 44 Then
                                        j = 0
                                        h = 0
                                    Else
                                        h = 0
                                        Threading.Thread.Sleep(300)
                                        j = j - 1
                                        Continue Do
                                    End If
                                    If HexVeri(1) = "0" Then
                                        HexVeri(1) = "00"
                                    End If
                                    If Len(HexVeri(1)) = "1" Then
                                        HexVeri(1) = "0" & HexVeri(1)
                                    End If
                                    ' The block length comes from bytes 1 and 2 as before. For
                                    ' example, "40" and "1" give "140", which is 0x140 = 320
                                    ' entries. The running total is added to Datasayisi.
                                    Limnihafizadeger = HexVeri(2) & HexVeri(1)
                                    Limnihafizadeger = Convert.ToInt32(Limnihafizadeger, 16)

                                    datahece = Limnihafizadeger

                                    Datasayisi = Datasayisi + datahece

                                    s4 = 3
                                    Dim Datakopyaları As String()
                                    Datakopyaları = New String(4) {}
                                    Kayitdeger = 1 + Kayitdeger

                                    ' datahece + 1 values are copied from DecVeri(3), each padded
                                    ' to three digits. The step back by one afterwards lets the
                                    ' next block or the "S" overwrite the last of them, so each
                                    ' block keeps datahece entries.
                                    For s3 = 0 To datahece

                                        Dosyaveri(Dosyaheceadedi) = DecVeri(s4)
                                        Limnihafizadeger = DecVeri(s4)

                                        Datakopyaları(0) = Dosyaveri(Dosyaheceadedi)
                                        datatfark = Len(Dosyaveri(Dosyaheceadedi))
                                        If datatfark = 3 Then
                                            Dosyaveri(Dosyaheceadedi) = Datakopyaları(0)
                                        End If
                                        If datatfark = 2 Then
                                            Dosyaveri(Dosyaheceadedi) = "0" & Datakopyaları(0)
                                        End If
                                        If datatfark = 1 Then
                                            Dosyaveri(Dosyaheceadedi) = "00" & Datakopyaları(0)
                                        End If

                                        s4 = s4 + 1
                                        Dosyaheceadedi = Dosyaheceadedi + 1
                                    Next
                                    Dosyaheceadedi = Dosyaheceadedi - 1

                                    ' The counters are restarted and IslemYapma stays set after
                                    ' each block. It is cleared only when the end marker is
                                    ' handled or when an error occurs.
                                    ZamanAsimis = True
                                    ZamanDeger = 0
                                    IslemYapma = True
                                    StVeri = Nothing
                                    msg = System.Text.Encoding.ASCII.GetBytes("CA")
                                    Gonder()
                                    ' The header entries are zeroed so that a short next reply is
                                    ' not judged on this block's values. The 1900 ms pause then
                                    ' comes before the next read.
                                    DecVeri(0) = 0
                                    DecVeri(1) = 0
                                    DecVeri(2) = 0
                                    DecVeri(3) = 0
                                    DecVeri(4) = 0
                                    DecVeri(5) = 0
                                    DecVeri(6) = 0
                                    HexVeri(0) = 0
                                    HexVeri(1) = 0
                                    HexVeri(2) = 0
                                    HexVeri(3) = 0
                                    HexVeri(4) = 0
                                    HexVeri(5) = 0
                                    HexVeri(6) = 0

                                    Threading.Thread.Sleep(1900)
                                    j = 0
                                    h = 0

                                End If
                            Catch ex As Exception
                                ' Any exception while handling a GPRS block clears IslemYapma,
                                ' calls Tekrar and ends Receive. The collected Dosyaveri is kept
                                ' and not written to a file.
                                IslemYapma = False
                                Tekrar()
                                Exit Sub
                            End Try
                            Exit Do

                        Else
                            ' Outside a GPRS transfer, a reply that reaches this point ends the
                            ' receive loop without further action.
                            Exit Do
                        End If
                    End If
                    ' This is the last step of the receive loop. A reply that fell through every
                    ' handler is dropped, and the outer loop waits for the next one.
                    Exit Do
                Loop

            Loop
        End If
    End Sub

End Class
