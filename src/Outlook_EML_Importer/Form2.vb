' Checks three required text boxes and then opens a prefilled license request mail; clicking the
' picture box opens a web page.
Namespace Outlook_EML_Importer
Public Class Form2

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Fields are checked in the order name, address, email. The first empty one turns red,
        ' gets focus and ends the click, and each field that passes is reset to white.
        If TextBoxName.Text = "" Then
            Beep()
            TextBoxName.BackColor = Color.Red
            TextBoxName.Focus()
            Exit Sub
        End If
        TextBoxName.BackColor = Color.White

        If TextBoxAdresse.Text = "" Then
            Beep()
            TextBoxAdresse.BackColor = Color.Red
            TextBoxAdresse.Focus()
            Exit Sub
        End If
        TextBoxAdresse.BackColor = Color.White

        If TextBoxEmail.Text = "" Then
            Beep()
            TextBoxEmail.BackColor = Color.Red
            TextBoxEmail.Focus()
            Exit Sub
        End If
        TextBoxEmail.BackColor = Color.White

        ' User values are escaped with Uri.EscapeDataString so spaces or ampersands cannot break
        ' the query, while %0A in the fixed text marks line breaks. TextBoxID is not checked and
        ' may be empty.
        Dim express_order As String = "mailto:lizenz@softwarehaus.example?CC=" & Uri.EscapeDataString(TextBoxEmail.Text) & "&Subject=Lizenzanforderung für Outlook-EML-Importer&body=Hiermit bestelle ich verbindlich eine Lizenz für Netto 10,- € zzgl. MwSt. %0A %0A" & "Innerhalb von 1-2 Werktagen erhalten Sie unsere Rechnung per Email. Bitte überweisen Sie den Gesamtbetrag unter Angabe der Auftrags- und Rechnungsnummer. %0A" & "Nach Zahlungseingang erhalten Sie die Lizenz zu der BIOS-ID " & Uri.EscapeDataString(TextBoxID.Text) & ". %0A" & "Rechnungsadresse: %0A" & Uri.EscapeDataString(TextBoxName.Text) & ", " & Uri.EscapeDataString(TextBoxAdresse.Text) & ". "
        ' Starting a mailto URI hands it to the default mail handler.
        System.Diagnostics.Process.Start(express_order)
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        System.Diagnostics.Process.Start("http://www.herstellerseite.example/index.php?id=249")
    End Sub

    Private Sub PictureBox1_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        Cursor.Current = Cursors.Hand
    End Sub

    Private Sub TextBoxAdresse_TextChanged(sender As Object, e As EventArgs) Handles TextBoxAdresse.TextChanged

    End Sub
End Class
End Namespace
