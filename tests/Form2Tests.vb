''' <summary>
''' Checks Form2, the licence order that opens when Form1's start question is answered Yes. The
''' browser recorder is set up before the form opens, so anything handed to xdg-open lands in the
''' file Adresse. Dispose closes every open form.
''' </summary>
Public Class Form2Tests
    Implements IDisposable

    Private ReadOnly Adresse As String = Bediener.BrowserAufzeichnen()
    Private ReadOnly Bestellung As Form2

    Public Sub New()
        Bediener.Starten(DialogResult.Yes)
        Bestellung = Application.OpenForms.OfType(Of Form2)().Single()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Offen In Application.OpenForms.Cast(Of Form)().ToArray()
            Offen.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub Bestellung_prüft_Name_Adresse_und_Email_der_Reihe_nach()
        ' Each click marks only the first empty field, in order: it turns red and gets the focus,
        ' while the earlier fields stay white.
        Dim Felder = {Bestellung.TextBoxName, Bestellung.TextBoxAdresse, Bestellung.TextBoxEmail}
        For Each Feld In Felder
            Bestellung.Button1.PerformClick()
            Assert.Equal(Color.Red, Feld.BackColor)
            Assert.Same(Feld, Bestellung.ActiveControl)
            Assert.All(Felder.TakeWhile(Function(f) f IsNot Feld), Sub(f) Assert.Equal(Color.White, f.BackColor))
            Feld.Text = {"Müller, Max", "Hauptstr. 1 & 2", "max@example.org"}(Array.IndexOf(Felder, Feld))
        Next
        ' No mail is handed over while any field is empty.
        Assert.False(File.Exists(Adresse))

        Bestellung.Button1.PerformClick()
        Dim Bestellmail = Bediener.Aufgerufen(Adresse)
        Assert.StartsWith("mailto:lizenz@softwarehaus.example?CC=max%40example.org&Subject=Lizenzanforderung", Bestellmail)
        Assert.Contains("BIOS-ID " & Uri.EscapeDataString(Bestellung.TextBoxID.Text) & ".", Bestellmail)
        ' Values are percent-encoded as UTF-8, so ü becomes %C3%BC, a comma %2C, a space %20 and &
        ' %26. %0A is the line break before name and address.
        Assert.EndsWith("%0A" & "M%C3%BCller%2C%20Max, Hauptstr.%201%20%26%202. ", Bestellmail)
        Assert.Equal(Color.White, Bestellung.TextBoxEmail.BackColor)
    End Sub

    <Fact>
    Public Sub Herstellerseite_öffnet_den_Browser()
        Bediener.Auslösen(Bestellung.PictureBox1, "OnMouseHover", EventArgs.Empty)
        Assert.Equal(Cursors.Hand, Cursor.Current)
        Bediener.Auslösen(Bestellung.PictureBox1, "OnClick", EventArgs.Empty)
        Assert.Equal("http://www.herstellerseite.example/index.php?id=249", Bediener.Aufgerufen(Adresse))
    End Sub
End Class
