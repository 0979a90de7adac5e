Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' Drives Form1 through a user's steps under xUnit, with a fresh instance for each test. Each
''' instance builds a temporary mail store that OUTLOOK_STORE points the Outlook classes at, and
''' Bediener answers the form's dialogs in a scripted order. Before ButtonImport is clicked,
''' MitDateien lists a source folder and ZielWählen picks a target, in that order. Mails and
''' Importiert compare the contents of the listed files and the target files after sorting, because
''' moved mails get new random names. Dispose closes every open form, so the next test starts with
''' none.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Created per test instance, so each test gets an empty store of its own.
    ''' </summary>
    Private ReadOnly Speicher As String = Bediener.Verzeichnis()
    ''' <summary>
    ''' Shares its name with its class, so calls such as Bediener.Verzeichnis reach the shared
    ''' members. Each new assignment disposes the previous helper, so only the latest one answers
    ''' dialogs and collects Meldungen.
    ''' </summary>
    Private Bediener As Bediener
    Private Fenster As Form1

    Public Sub New()
        ' The Outlook stand-in's mail store: Archiv with Gesendet and Posteingang\Alt, and a second store.
        Bediener.Verzeichnis(0, Path.Combine(Speicher, "Archiv", "Posteingang", "Alt"))
        Bediener.Verzeichnis(0, Path.Combine(Speicher, "Archiv", "Gesendet"))
        Bediener.Verzeichnis(0, Path.Combine(Speicher, "Zweites"))
        ' Set after the folders exist. Folders reads the variable on every access, so the form
        ' sees this store.
        Environment.SetEnvironmentVariable("OUTLOOK_STORE", Speicher)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A pause time out of range would be asked for again while the window closes.
        If Fenster IsNot Nothing Then Fenster.TextBoxPausenzeit.Text = "500"
        ' ToArray takes a snapshot, because disposing a form removes it from OpenForms during the
        ' loop.
        For Each Offen In Application.OpenForms.Cast(Of Form)().ToArray()
            Offen.Dispose()
        Next
        Bediener?.Dispose()
    End Sub

    ''' <summary>Starts Form1 in trial mode and lists Posteingang with the given number of mails, beside Sonstiges with two mails and a note.</summary>
    Private Sub MitDateien(Anzahl As Integer, ParamArray Schritte As Object())
        ' No to the licence question starts trial mode. The helper that Starten creates is not
        ' kept, and the assignment below disposes it.
        Fenster = Bediener.Starten(DialogResult.No)
        Dim Quelle = Bediener.Verzeichnis()
        Bediener.Verzeichnis(Anzahl, Path.Combine(Quelle, "Posteingang"))
        ' Verzeichnis returns the folder, so the note lands inside Sonstiges, which then holds two
        ' mails and one other file.
        File.WriteAllText(Path.Combine(Bediener.Verzeichnis(2, Path.Combine(Quelle, "Sonstiges")), "Notiz.txt"), "")
        Fenster.FolderBrowserDialog1.SelectedPath = Quelle
        ' Set before the click, because the folder dialog blocks until the helper's timer presses
        ' OK.
        Bediener = New Bediener(DialogResult.OK)
        Fenster.ButtonQuellverzeichnisWählen.PerformClick()
        Fenster.Unterverzeichnisliste.SelectedItem = Path.Combine(Quelle, "Posteingang")
        ' 200 ms lies inside the accepted 50 to 5000 range and keeps imports short.
        Fenster.TextBoxPausenzeit.Text = "200"
        ' The test's own answers come last, so Meldungen holds only the messages from the test
        ' body.
        Bediener = New Bediener(Schritte)
    End Sub

    Private Sub ZielWählen(ParamArray Ordner As String())
        ' Each selection fills the next list, so levels are chosen from the store downward. Fewer
        ' names leave the deeper lists unselected.
        Fenster.ButtonLoadOutlookFolders.PerformClick()
        Dim Listen = {Fenster.OutlookOrdner, Fenster.OutlookUnterordner, Fenster.OutlookUnterordner1}
        For i = 0 To Ordner.Length - 1
            Listen(i).SelectedItem = Ordner(i)
        Next
    End Sub

    Private Function Importiert(ParamArray Ordner As String()) As String()
        ' Compares contents rather than names, because each moved mail gets a new GUID name.
        ' Sorting makes the order of writing irrelevant.
        Return Directory.GetFiles(Path.Combine({Speicher}.Concat(Ordner).ToArray())).Select(Function(d) File.ReadAllText(d)).OrderBy(Function(t) t).ToArray()
    End Function

    Private Function Mails(ParamArray Nummern As Integer()) As String()
        ' Numbers are 1-based positions in Dateiliste, whose items are file paths; for example,
        ' Mails(2) reads Items(1).
        Return Nummern.Select(Function(i) File.ReadAllText(Fenster.Dateiliste.Items(i - 1).ToString())).OrderBy(Function(t) t).ToArray()
    End Function

    <Fact>
    Public Sub Start_ohne_Lizenz_zeigt_BIOS_ID_und_Testversion()
        ' ByRef keeps the helper, so the licence message can be checked.
        Fenster = Bediener.Starten(DialogResult.No, Bediener)
        Assert.Matches("^BIOS-ID: \S+$", Fenster.LabelID.Text)
        Assert.EndsWith(" (TRIAL)", Fenster.Text)
        Assert.False(Fenster.LicenseActive)
        Assert.Contains("Testversion", Bediener.Meldungen.Single())
        Assert.True(Fenster.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of Form2)())
    End Sub

    <Fact>
    Public Sub Lizenz_erwerben_öffnet_Form2_mit_der_BIOS_ID()
        Fenster = Bediener.Starten(DialogResult.Yes)
        Dim Bestellung = Application.OpenForms.OfType(Of Form2)().Single()
        ' Buying a licence hides Form1 and shows Form2 with the same ID.
        Assert.Equal("BIOS-ID: " & Bestellung.TextBoxID.Text, Fenster.LabelID.Text)
        Assert.False(Fenster.Visible)
        Assert.True(Bestellung.Visible)
    End Sub

    <Fact>
    Public Sub Quellverzeichnis_listet_Unterordner_und_Abbrechen_behält_sie()
        Fenster = Bediener.Starten(DialogResult.No)
        Dim Quelle = Bediener.Verzeichnis()
        Bediener.Verzeichnis(0, Path.Combine(Quelle, "Gesendet"))
        Bediener.Verzeichnis(0, Path.Combine(Quelle, "Posteingang"))
        Fenster.FolderBrowserDialog1.SelectedPath = Quelle
        Bediener = New Bediener(DialogResult.OK)
        Fenster.ButtonQuellverzeichnisWählen.PerformClick()
        Assert.Equal(Quelle, Fenster.LabelQuellvz.Text)
        Assert.Equal({Path.Combine(Quelle, "Gesendet"), Path.Combine(Quelle, "Posteingang")}, Fenster.Unterverzeichnisliste.Items.Cast(Of String)().OrderBy(Function(p) p))

        ' Speicher has other subfolders, so accepting it would change both the label and the list;
        ' Cancel must leave them as they are.
        Fenster.FolderBrowserDialog1.SelectedPath = Speicher
        Bediener = New Bediener(DialogResult.Cancel)
        Fenster.ButtonQuellverzeichnisWählen.PerformClick()
        Assert.Equal(Quelle, Fenster.LabelQuellvz.Text)
        Assert.Equal(2, Fenster.Unterverzeichnisliste.Items.Count)
    End Sub

    <Fact>
    Public Sub Unterordner_listet_in_der_Testversion_höchstens_zehn_Einträge()
        MitDateien(12)
        Assert.Equal(10, Fenster.Dateiliste.Items.Count)
        Assert.Equal("10 (12 verfügbar)", Fenster.LabelDateiZähler.Text)

        ' Other files are not listed, but counted as available.
        Fenster.Unterverzeichnisliste.SelectedItem = Path.Combine(Fenster.LabelQuellvz.Text, "Sonstiges")
        Assert.Equal(2, Fenster.Dateiliste.Items.Count)
        Assert.Equal("2 (3 verfügbar)", Fenster.LabelDateiZähler.Text)
    End Sub

    <Fact>
    Public Sub Datei_wählen_zeigt_ihre_Stelle()
        MitDateien(4)
        Fenster.Dateiliste.SelectedIndex = 2
        ' Index 2 is the third of four files, so the position shown is 1-based.
        Assert.Equal("3 / 4", Fenster.LabelDateiZähler.Text)
    End Sub

    <Fact>
    Public Sub Doppelklick_öffnet_die_Datei_in_Outlook()
        MitDateien(3)
        Fenster.Dateiliste.SelectedIndex = 1
        Bediener.Auslösen(Fenster.Dateiliste, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        ' An opened .eml file becomes the active inspector only after 200 ms, so the test waits
        ' 400 ms.
        Threading.Thread.Sleep(400)
        Dim Geöffnet = New Outlook.Application().ActiveInspector()
        Geöffnet.CurrentItem.Copy().Move(New Outlook.Application().Session.Folders.Item("Zweites"))
        ' Close clears the active inspector, so the later Null check shows that the second
        ' double-click opened nothing.
        Geöffnet.Close(Outlook.OlInspectorClose.olDiscard)
        Assert.Equal(Mails(2), Importiert("Zweites"))

        Fenster.Dateiliste.Items.Clear()
        Bediener.Auslösen(Fenster.Dateiliste, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        Assert.Null(New Outlook.Application().ActiveInspector())
    End Sub

    <Fact>
    Public Sub Outlook_Ordner_einlesen_listet_Archive_und_Unterordner()
        Fenster = Bediener.Starten(DialogResult.No, Bediener)
        ZielWählen("Archiv", "Posteingang")
        ' Sorted by name, because Folders orders the directories.
        Assert.Equal({"Archiv", "Zweites"}, Fenster.OutlookOrdner.Items.Cast(Of String)())
        Assert.Equal({"Gesendet", "Posteingang"}, Fenster.OutlookUnterordner.Items.Cast(Of String)())
        Assert.Equal({"Alt"}, Fenster.OutlookUnterordner1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub Import_legt_die_Mails_in_den_gewählten_Ordner()
        ' Yes answers the import confirmation. The second message gets the helper's default
        ' button.
        MitDateien(3, DialogResult.Yes)
        ZielWählen("Archiv", "Posteingang")
        Fenster.ButtonImport.PerformClick()
        Assert.Equal(Mails(1, 2, 3), Importiert("Archiv", "Posteingang"))
        Assert.Equal("3", Fenster.LabelLastImportIndex.Text)
        Assert.Equal("3/50", Fenster.LabelRecounter.Text)
        Assert.Equal("3 / 3", Fenster.LabelDateiZähler.Text)
        Assert.True(Fenster.ButtonImport.Enabled AndAlso Fenster.Dateiliste.Enabled AndAlso Not Fenster.ButtonAbbrechen.Visible)
        ' Cut to 7 characters if the message starts with A and to 12 otherwise, so only the
        ' beginnings of the two prompts are compared.
        Assert.Equal({"Achtung", "Bitte denken"}, Bediener.Meldungen.Select(Function(m) m.Substring(0, If(m.StartsWith("A"), 7, 12))))

        ' A file that cannot be moved stops the import with a message; the last index names the last file imported.
        Dim Löschen As Func(Of Boolean) = Function()
                          ' Returns False until the visible cancel button shows the import
                          ' running, so the step stays queued until then.
                          If Not Fenster.ButtonAbbrechen.Visible Then Return False
                          ' Without the target directory, the next Move fails when it writes its
                          ' file.
                          Directory.Delete(Path.Combine(Speicher, "Archiv", "Posteingang"), True)
                          Return True
                      End Function
        Fenster.Dateiliste.SelectedIndex = 0
        Bediener = New Bediener(DialogResult.Yes, Löschen)
        Fenster.ButtonImport.PerformClick()
        Assert.Equal("1", Fenster.LabelLastImportIndex.Text)
        ' Meldungen(0) is the confirmation and Meldungen(1) the abort message.
        Assert.StartsWith("Import abgebrochen: ", Bediener.Meldungen(1))
    End Sub

    <Fact>
    Public Sub Import_ab_der_markierten_Datei_in_den_tiefsten_Ordner()
        MitDateien(3, DialogResult.Yes)
        ZielWählen("Archiv", "Posteingang", "Alt")
        ' Index 1 starts the import at the second file, so only files 2 and 3 arrive.
        Fenster.Dateiliste.SelectedIndex = 1
        Fenster.ButtonImport.PerformClick()
        Assert.Equal(Mails(2, 3), Importiert("Archiv", "Posteingang", "Alt"))
        Assert.Empty(Directory.GetFiles(Path.Combine(Speicher, "Archiv", "Posteingang")))
        Assert.Equal("3", Fenster.LabelLastImportIndex.Text)
    End Sub

    <Fact>
    Public Sub Import_ohne_Liste_Zusage_oder_Zielordner_importiert_nichts()
        ' With an empty list, the import shows no message at all.
        MitDateien(0)
        ZielWählen("Archiv", "Posteingang")
        Fenster.ButtonImport.PerformClick()
        Assert.Empty(Bediener.Meldungen)

        ' No to the confirmation leaves one message and no import.
        MitDateien(2, DialogResult.No)
        ZielWählen("Archiv", "Posteingang")
        Fenster.ButtonImport.PerformClick()
        Assert.Single(Bediener.Meldungen)

        MitDateien(2, DialogResult.Yes)
        Fenster.ButtonImport.PerformClick()
        Assert.Single(Bediener.Meldungen)

        MitDateien(2, DialogResult.Yes)
        ' A store without a subfolder counts as no target.
        ZielWählen("Archiv")
        Fenster.ButtonImport.PerformClick()
        Assert.Equal("Bitte zuerst einen Outlook-Zielordner auswählen!", Bediener.Meldungen.Last())
        Assert.Empty(Importiert("Archiv", "Posteingang"))
        Assert.True(Fenster.ButtonImport.Enabled)
    End Sub

    <Fact>
    Public Sub Anhalten_beendet_den_Import_nach_der_laufenden_Datei()
        Dim Gesperrt As Boolean
        Dim Anhalten As Func(Of Boolean) = Function()
                           If Not Fenster.ButtonAbbrechen.Visible Then Return False
                           ' While the import runs, the import button, file list, store list and
                           ' source button must all be disabled.
                           Gesperrt = Not (Fenster.ButtonImport.Enabled Or Fenster.Dateiliste.Enabled Or Fenster.OutlookOrdner.Enabled Or Fenster.ButtonQuellverzeichnisWählen.Enabled)
                           Fenster.ButtonAbbrechen.PerformClick()
                           Return True
                       End Function
        ' Confirm with Yes, click Abbrechen once the import runs, then answer Yes to stop.
        MitDateien(3, DialogResult.Yes, Anhalten, DialogResult.Yes)
        ZielWählen("Archiv", "Gesendet")
        Fenster.ButtonImport.PerformClick()
        Assert.True(Gesperrt)
        Assert.Equal(Mails(1), Importiert("Archiv", "Gesendet"))
        Assert.Equal("1", Fenster.LabelLastImportIndex.Text)

        ' No goes on with the next file.
        Bediener = New Bediener(DialogResult.Yes, Anhalten, DialogResult.No)
        Fenster.ButtonImport.PerformClick()
        ' The one mail from the first run plus all three from this one.
        Assert.Equal(4, Importiert("Archiv", "Gesendet").Length)
        Assert.Equal("3", Fenster.LabelLastImportIndex.Text)
    End Sub

    <Fact>
    Public Sub Pausenzeit_außerhalb_50_bis_5000_sperrt_den_Import()
        Fenster = Bediener.Starten(DialogResult.No)
        For Each Wert In {"49", "5001", ""}
            ' A new helper for each value, so Meldungen holds only this round's message.
            Bediener = New Bediener()
            Fenster.TextBoxPausenzeit.Focus()
            Fenster.TextBoxPausenzeit.Text = Wert
            ' Leaving the box runs the check. A bad value shows one message and puts the focus
            ' back in the box.
            Fenster.Dateiliste.Focus()
            Assert.Equal(Color.Red, Fenster.TextBoxPausenzeit.BackColor)
            Assert.False(Fenster.ButtonImport.Enabled)
            Assert.Equal({"Bitte eine Pausenzeit von 50 - 5000ms eintragen!"}, Bediener.Meldungen)
            Assert.True(Fenster.TextBoxPausenzeit.Focused)
        Next
        ' 5000 is accepted, so the upper bound is inclusive.
        Fenster.TextBoxPausenzeit.Text = "5000"
        Fenster.Dateiliste.Focus()
        Assert.Equal(Color.White, Fenster.TextBoxPausenzeit.BackColor)
        Assert.True(Fenster.ButtonImport.Enabled)
    End Sub

    <Fact>
    Public Sub Firmenlink_öffnet_den_Browser()
        ' Process.Start hands any address that is not an .eml file to xdg-open, whose BROWSER now
        ' writes it into this file.
        Dim Adresse = Bediener.BrowserAufzeichnen()
        Fenster = Bediener.Starten(DialogResult.No)
        Bediener.Auslösen(Fenster.Label3, "OnMouseHover", EventArgs.Empty)
        Assert.Equal(Cursors.Hand, Cursor.Current)
        Bediener.Auslösen(Fenster.Label3, "OnClick", EventArgs.Empty)
        Assert.Equal("http://www.beispielfirma.example", Bediener.Aufgerufen(Adresse))
    End Sub
End Class
