' Imports .eml files into an Outlook folder by driving Outlook through its COM interop. The user
' picks a source directory and then one of its subdirectories, whose .eml files fill Dateiliste.
' Separately, three cascading lists walk the Outlook session folders down to a target folder. The
' import opens each file through its shell association, waits for Outlook to show it, copies the
' open item and moves the copy into the target. Handlers share state through the form's public
' fields, notably Ziel, Dateien and the Abbrechen flag that the cancel button sets and the import
' loop polls, while the BIOS serial read via WMI on load decides whether the file list is capped
' as a trial.
Imports Scripting
Imports System.IO
Imports Outlook = Microsoft.Office.Interop.Outlook

Namespace Outlook_EML_Importer
Public Class Form1

    Public TT As New System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Set only in Form1_Load; when False, the file list is cut off after the first ten directory
    ''' entries.
    ''' </summary>
    Public LicenseActive As Boolean = False
    Public OL_ordner() As Scripting.Folder
    Public Quellverzeichnis, Unterverzeichnis As Object
    Public Unterverzeichnisse() As Object
    Public Datei As Object
    Public Dateien() As Object
    ''' <summary>
    ''' Created with the form and used to read the folder tree and resolve Ziel, while the import
    ''' loop makes its own Application on each pass.
    ''' </summary>
    Public objApp As New Microsoft.Office.Interop.Outlook.Application
    Public objItem As Microsoft.Office.Interop.Outlook.MailItem
    ''' <summary>
    ''' Target of Move for every imported copy; resolved at the start of ButtonImport_Click from the
    ''' deepest selected folder list.
    ''' </summary>
    Public Ziel As Microsoft.Office.Interop.Outlook.MAPIFolder
    ''' <summary>
    ''' Set by ButtonAbbrechen_Click and read in the import loop after each file; reset to False
    ''' when the user declines or the import ends.
    ''' </summary>
    Public Abbrechen As Boolean = False

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shown before the WMI query so the form is already visible behind the trial message box.
        Me.Show()
        TT.SetToolTip(Me.ButtonQuellverzeichnisWählen, "Hauptverzeichnis des exportierten Postfachs auswählen; es müssen sich Unterordner (Posteingang, Gesendete Element, etc. darin befinden!")
        TT.SetToolTip(Me.ButtonLoadOutlookFolders, "Ordnerstruktur aus Outlook einlesen; Bitte erstellen Sie die gewünschte Ordnerstruktur in Outlook selbst!")
        TT.SetToolTip(Me.TextBoxPausenzeit, "Pausenzeit für Stapelverarbeitung; langsamer PC: 1000ms / Standard: 500ms / schneller PC: 200ms")
        TT.SetToolTip(Me.Unterverzeichnisliste, "Unterverzeichnisse, z. B. Posteingang, Gesendete Elemente, etc.")
        TT.SetToolTip(Me.Dateiliste, "Dateiliste (*.EML) aus dem links gewählten Unterverzeichnis")
        TT.SetToolTip(Me.OutlookOrdner, "in Outlook vorhandene Archive, z. B. lokale PST- oder Exchange-Archive")
        TT.SetToolTip(Me.OutlookUnterordner, "Unterordner in links ausgewähltem Outlook-Archiv")
        TT.SetToolTip(Me.OutlookUnterordner1, "weitere Unterordner in links ausgewähltem Outlook-Unterordner")
        TT.SetToolTip(Me.ButtonImport, "Obige Dateiliste ab markierter Position in unten gewähltes Outlook-Archiv importieren")
        TT.SetToolTip(Me.ButtonAbbrechen, "Import anhalten")

        'Prüfen, ob die BIOS-ID lizenziert ist
        Dim objWMIBIOS = GetObject("winmgmts://localhost/root/cimv2:Win32_BIOS")
        ' One pass per Win32_BIOS instance; the label and title are written on each pass, and the
        ' serial is compared with two fixed values to set LicenseActive.
        For Each objBIOS In objWMIBIOS.Instances_
            LabelID.Text = "BIOS-ID: " & objBIOS.SerialNumber
            If (objBIOS.serialnumber = "'CZC6448LW9" Or objBIOS.serialnumber = "XXX") Then
                LicenseActive = True
                Me.Text = Me.Text & " (Lizenz aktiv: )"
            Else
                LicenseActive = False
                Me.Text = Me.Text & " (TRIAL)"
                Beep()

                If vbYes = MsgBox("Sie nutzen zur Zeit die Testversion mit max. 10 möglichen Import-Dateien. Möchten Sie eine kostenpflichtige Lizenz erwerben?", vbYesNo) Then
                    ' Form2's default instance gets the serial, so the purchase form opens
                    ' prefilled.
                    Form2.TextBoxID.Text = objBIOS.serialnumber
                    Form2.TextBoxEmail.Focus()
                    Me.BeginInvoke(New MethodInvoker(AddressOf Me.Hide)) 'after Load, which would show the form again
                    Form2.Show()
                    Form2.TextBoxEmail.Focus()
                End If

            End If
        Next
    End Sub

    Public Sub ButtonQuellverzeichnisWählen_Click(sender As Object, e As EventArgs) Handles ButtonQuellverzeichnisWählen.Click
        ' Cancelling keeps the previous source and lists unchanged.
        If DialogResult.Cancel = FolderBrowserDialog1.ShowDialog() Then Exit Sub
        Quellverzeichnis = FolderBrowserDialog1.SelectedPath
        LabelQuellvz.Text = Quellverzeichnis
        Unterverzeichnisse = Nothing 'avoid duplicates in "Unterverzeichnisse"-array
        Unterverzeichnisliste.Items.Clear()
        ' Only immediate subdirectories, as full paths; the list was cleared first so a new pick
        ' replaces the old one.
        Unterverzeichnisse = Directory.GetDirectories(Quellverzeichnis) 'sub-dirs in selected
        Dim x As Integer = (From n In Unterverzeichnisse).Count
        For i As Integer = 1 To x
            Unterverzeichnisliste.Items.Add(Unterverzeichnisse(i - 1))
        Next i
        Beep()
        MsgBox("Bitte prüfen Sie nach Auswahl des Unterverzeichnisses zuerst, ob EML-Dateien mit Outlook geöffnet werden, indem Sie auf den ersten Eintag der Dateiliste doppelt klicken! Sollte dies nicht der Fall sein, verknüpfen Sie die Dateiendung 'EML' mit Outlook!")
    End Sub

    Private Sub Unterverzeichnisliste_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Unterverzeichnisliste.SelectedIndexChanged
        LabelLastImportIndex.Text = ""
        Cursor.Current = Cursors.WaitCursor
        Unterverzeichnis = Unterverzeichnisliste.SelectedItem
        Dateien = Nothing 'avoid duplicates in dateien-array
        Dateiliste.Items.Clear()
        ' All files of the subdirectory; only names ending in .eml, in any case, reach the list.
        Dateien = Directory.GetFiles(Unterverzeichnis) 'file in subdir
        Dateiliste.BeginUpdate()
        Dim x As Integer = (From n In Dateien).Count


        For i As Integer = 1 To x
            If Dateien(i - 1).ToString.EndsWith(".eml", StringComparison.OrdinalIgnoreCase) Then
                Dateiliste.Items.Add(Dateien(i - 1).ToString)
            End If
            LabelDateiZähler.Text = Dateiliste.Items.Count 'dateizähler

            ' i counts every file, not only .eml ones, so a trial stops after ten directory
            ' entries: if three of the first ten are not .eml, the list holds seven.
            If LicenseActive = False And i >= 10 Then
                Exit For
            End If
        Next i
        Dateiliste.EndUpdate()
        ' In trial mode the label adds the total number of files of any type in the subdirectory,
        ' e.g. "7 (40 verfügbar)".
        If LicenseActive = False Then LabelDateiZähler.Text = LabelDateiZähler.Text & " (" & (From n In Dateien).Count & " verfügbar)"

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ButtonLoadOutlookFolders_Click(sender As Object, e As EventArgs) Handles ButtonLoadOutlookFolders.Click
        Dim objFolder As Microsoft.Office.Interop.Outlook.Folder

        OutlookOrdner.Items.Clear()
        ' Top level of the session, such as mailbox or PST stores; the list holds display names,
        ' which the next handlers use as keys for Folders.Item.
        For Each objFolder In objApp.Application.Session.Folders
            OutlookOrdner.ValueMember = objFolder.EntryID
            OutlookOrdner.Items.Add(objFolder.Name)
        Next

    End Sub

    Private Sub OutlookOrdner_SelectedIndexChanged(sender As Object, e As EventArgs) Handles OutlookOrdner.SelectedIndexChanged
        Dim objFolder As Microsoft.Office.Interop.Outlook.Folder
        OutlookUnterordner.Items.Clear()
        OutlookUnterordner1.Items.Clear()

        ' Looks the store up by its displayed name and lists its direct child folders; the third
        ' list is cleared so it cannot show children of an earlier choice.
        For Each objFolder In objApp.Application.Session.Folders.Item(Me.OutlookOrdner.SelectedItem).Folders
            OutlookUnterordner.ValueMember = objFolder.EntryID
            OutlookUnterordner.Items.Add(objFolder.Name)
        Next

    End Sub

    Private Sub OutlookUnterordner_SelectedIndexChanged(sender As Object, e As EventArgs) Handles OutlookUnterordner.SelectedIndexChanged
        Dim objFolder As Microsoft.Office.Interop.Outlook.Folder
        OutlookUnterordner1.Items.Clear()

        ' Second lookup level: store by name, then child folder by name, listing that folder's
        ' children.
        For Each objFolder In objApp.Application.Session.Folders.Item(Me.OutlookOrdner.SelectedItem).Folders.Item(Me.OutlookUnterordner.SelectedItem).Folders
            OutlookUnterordner1.ValueMember = objFolder.EntryID
            OutlookUnterordner1.Items.Add(objFolder.Name)
        Next

    End Sub

    Private Sub ButtonImport_Click(sender As Object, e As EventArgs) Handles ButtonImport.Click
        ' An error stops the import at the file in hand with a message; LabelLastImportIndex keeps
        ' the last file imported.
        On Error GoTo Fehler
        'Checks
        If Dateiliste.Items.Count < 1 Then Beep() : Exit Sub
        ' Any answer other than Yes aborts before anything changes.
        If Not vbYes = MsgBox("Achtung: Bitte aktivieren Sie unbedingt vor dem Import den OFFLINE-MODUS in Outlook! Fertig?", vbYesNo) Then Beep() : Exit Sub

        LabelLastImportIndex.Text = ""

        'Import dateien
        Cursor.Current = Cursors.WaitCursor
        If Nothing = OutlookOrdner.SelectedItem Then Beep() : Exit Sub


        ' The deepest selected level wins: the third list if set, else the second; a store alone
        ' is refused as a target.
        If Not Nothing = OutlookUnterordner1.SelectedItem Then
            Ziel = objApp.Application.Session.Folders.Item(Me.OutlookOrdner.SelectedItem).Folders.Item(Me.OutlookUnterordner.SelectedItem).Folders.Item(Me.OutlookUnterordner1.SelectedItem) 'Parent folder in Outlook
        ElseIf Not Nothing = OutlookUnterordner.SelectedItem Then
            Ziel = objApp.Application.Session.Folders.Item(Me.OutlookOrdner.SelectedItem).Folders.Item(Me.OutlookUnterordner.SelectedItem) 'Parent folder in Outlook
        Else
            Beep()
            MsgBox("Bitte zuerst einen Outlook-Zielordner auswählen!")
            Exit Sub
        End If

        'Disable buttons for working
        Me.ButtonQuellverzeichnisWählen.Enabled = False
        Me.ButtonImport.Enabled = False
        Me.ButtonAbbrechen.Visible = True
        Me.Dateiliste.Enabled = False
        Me.Unterverzeichnisliste.Enabled = False
        Me.OutlookOrdner.Enabled = False
        Me.OutlookUnterordner.Enabled = False
        Me.OutlookUnterordner1.Enabled = False

        'Bars for Batch perfomens
        Dim startdatei As Integer = 0
        ' SelectedIndex is -1 with no selection, which maps to 0, so the import starts at the
        ' marked file or at the first one.
        If Dateiliste.SelectedIndex > 0 Then
            startdatei = Dateiliste.SelectedIndex
        Else
            startdatei = 0
        End If
        Dim batch As Integer = 50
        Dim counter As Integer = 0

        For i = startdatei To Dateiliste.Items.Count - 1 'For eache file...

            ' A fresh Application on each pass, used only to ask for the inspector Outlook has in
            ' front after the file has opened.
            Dim ol As New Microsoft.Office.Interop.Outlook.Application
            Dim o As Microsoft.Office.Interop.Outlook.Inspector = Nothing

            'Open email
            Dateiliste.SelectedItem = Dateiliste.Items.Item(i)
            LabelDateiZähler.Text = Me.Dateiliste.SelectedIndex + 1 & " / " & Dateiliste.Items.Count 'dateizähler
            Datei = Dateiliste.Items.Item(i)
            ' Opens the file through the .eml shell association; the import only works if that
            ' association points to Outlook.
            Process.Start(Datei)
            Threading.Thread.Sleep(100)
            ' Counter runs 0..50 and resets, so the long wait falls on the first file and then on
            ' every 51st file. With 500 ms that is 5000 ms, otherwise 500 ms. The mail window is read
            ' after the pause, once Outlook has opened it.
            If i = startdatei Or counter = 0 Then
                Threading.Thread.Sleep(CInt(Me.TextBoxPausenzeit.Text) * 10)
            Else
                Threading.Thread.Sleep(CInt(Me.TextBoxPausenzeit.Text))
            End If
            o = ol.ActiveInspector()

            Dim mail As Microsoft.Office.Interop.Outlook.MailItem
            Dim mailcopy As Microsoft.Office.Interop.Outlook.MailItem
            Dim mailmove As Microsoft.Office.Interop.Outlook.MailItem
            ' The item shown in the inspector is copied and the copy moved to Ziel; the opened
            ' item is then closed with olDiscard, dropping any changes to it.
            mail = o.CurrentItem
            Threading.Thread.Sleep(100)
            mailcopy = mail.Copy
            Threading.Thread.Sleep(100)
            mailmove = mailcopy.Move(Ziel)
            Threading.Thread.Sleep(100)
            o.Close(Outlook.OlInspectorClose.olDiscard)
            Threading.Thread.Sleep(100)
            mail = Nothing : mailcopy = Nothing : mailmove = Nothing

            'Batch-Recounter
            If counter >= batch Then
                counter = 0
            Else
                counter = counter + 1
            End If
            LabelRecounter.Text = counter.ToString & "/" & batch
            ' 1-based number of the last imported file, which tells where to mark a restart after
            ' an error or stop.
            LabelLastImportIndex.Text = i + 1
            ' Lets pending UI events run, so a click on ButtonAbbrechen can set Abbrechen before
            ' the check below.
            My.Application.DoEvents()

            'Break-Stop-Button
            If Abbrechen = True Then
                If vbYes = MsgBox("Soll der Vorgang wirklich angehalten werden?", vbYesNo) Then
                    Exit For
                Else
                    Abbrechen = False
                End If
            End If
        Next
' Reached both after the loop and via On Error; Err.Number is nonzero only in the error case, so
' the message appears only then.
Fehler:
        If Err.Number <> 0 Then MsgBox("Import abgebrochen: " & Err.Description)

        'Enable buttons
        Me.ButtonQuellverzeichnisWählen.Enabled = True
        Me.Dateiliste.Enabled = True
        Me.Unterverzeichnisliste.Enabled = True
        Me.OutlookOrdner.Enabled = True
        Me.OutlookUnterordner.Enabled = True
        Me.OutlookUnterordner1.Enabled = True
        Me.ButtonImport.Enabled = True
        Me.ButtonAbbrechen.Visible = False
        ' Cleared so a cancel click from this run does not stop the next one.
        Abbrechen = False

        Cursor.Current = Cursors.Default

        Beep()
        MsgBox("Bitte denken Sie daran, den Offline-Modus in Outlook wieder zu deaktivieren!")

    End Sub

    Private Sub Dateiliste_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Dateiliste.SelectedIndexChanged
        ' Shows the 1-based position; with no selection SelectedIndex is -1 and the label reads "0
        ' / n".
        LabelDateiZähler.Text = Me.Dateiliste.SelectedIndex + 1 & " / " & Dateiliste.Items.Count 'dateizähler
    End Sub

    Private Sub ButtonAbbrechen_Click(sender As Object, e As EventArgs) Handles ButtonAbbrechen.Click
        Abbrechen = True
    End Sub

    Private Sub Dateiliste_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Dateiliste.MouseDoubleClick
        If Dateiliste.Items.Count < 1 Then Beep() : Exit Sub
        ' Lets the user check that the .eml association opens Outlook, as the source-folder
        ' message asks.
        Process.Start(Dateiliste.SelectedItem)
    End Sub

    Private Sub TextBoxPausenzeit_TextChanged(sender As Object, e As EventArgs) Handles TextBoxPausenzeit.TextChanged

    End Sub

    Private Sub TextBoxPausenzeit_LostFocus(sender As Object, e As EventArgs) Handles TextBoxPausenzeit.LostFocus
        ' The allowed range is 50-5000 ms; the import stays disabled until the value is in range,
        ' and while one runs. The long wait is ten times this, up to 50 s.
        If Not IsNumeric(Me.TextBoxPausenzeit.Text) OrElse (Me.TextBoxPausenzeit.Text < 50 Or Me.TextBoxPausenzeit.Text > 5000) Then
            Me.TextBoxPausenzeit.BackColor = Color.Red
            Me.ButtonImport.Enabled = False
            MsgBox("Bitte eine Pausenzeit von 50 - 5000ms eintragen!")
            Me.TextBoxPausenzeit.Focus()
        Else
            Me.TextBoxPausenzeit.BackColor = Color.White
            ' Import is re-enabled only while no import is running, since ButtonAbbrechen is
            ' visible just then.
            Me.ButtonImport.Enabled = Not Me.ButtonAbbrechen.Visible
        End If
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        ' Hands the label's text to the shell, which opens whatever it names.
        Process.Start(Me.Label3.Text)
    End Sub

    Private Sub Label3_MouseHover(sender As Object, e As EventArgs) Handles Label3.MouseHover
        ' Sets the cursor only for the moment of hover.
        Cursor.Current = Cursors.Hand
    End Sub
End Class
End Namespace
