Imports Limnigraf2007.My

''' <summary>
''' FlashKart moves a recorder's raw files from a flash card's folder into C:\Limdat.
''' </summary>
Public Class FlashKartTestleri

    <Fact>
    Public Sub Aktar_HamDosyalariLimdataKopyalar()
        Dim kart As String = IO.Path.Combine(IO.Path.GetTempPath(), "flashkart-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(kart)
        IO.File.WriteAllText(IO.Path.Combine(kart, "00100015123.26M"), "VER4")
        IO.File.WriteAllText(IO.Path.Combine(kart, "notlar.txt"), "x")
        Dim form As FlashKart = MyProject.Forms.FlashKart
        Using mesaj As New Mesajlar()
            form.Show()
            form.TxtKlasor.Text = kart
            form.Aktar.PerformClick()
            Assert.True(IO.File.Exists("C:\Limdat\00100015123.26M"))
            Assert.False(IO.File.Exists("C:\Limdat\notlar.txt"))
            Assert.Contains("00100015123.26M", mesaj.Metinler.Single())

            ' An empty folder gets a message and copies nothing.
            form.TxtKlasor.Text = IO.Path.Combine(kart, "yok")
            form.Aktar.PerformClick()
            Assert.Equal(2, mesaj.Metinler.Count)
        End Using
        form.Close()
    End Sub

End Class
