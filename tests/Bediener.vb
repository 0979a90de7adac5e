Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Acts as the user beside a test: answers the program's own message boxes and dialogs in the given order
''' (a DialogResult clicks the button of that name; unplanned ones get No, Cancel or OK) and in between runs
''' the given steps (a step stays until it returns True). Each message shown is kept in Meldungen. A new one
''' takes over from the one before.
''' </summary>
Friend Class Bediener
    Implements IDisposable
    Private WithEvents Uhr As New Timer With {.Interval = 50}
    Private ReadOnly Schritte As New Queue(Of Object)
    Public ReadOnly Meldungen As New List(Of String)
    Private Shared Aktiv As Bediener

    Public Sub New(ParamArray Schritte As Object())
        Aktiv?.Dispose()
        Aktiv = Me
        For Each Schritt In Schritte
            Me.Schritte.Enqueue(Schritt)
        Next
        Uhr.Start()
    End Sub

    Private Sub Uhr_Tick(sender As Object, e As EventArgs) Handles Uhr.Tick
        Dim Dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
        If Dialog Is Nothing Then
            If Schritte.Count > 0 AndAlso TypeOf Schritte.Peek() Is Func(Of Boolean) AndAlso CType(Schritte.Peek(), Func(Of Boolean))() Then Schritte.Dequeue()
            Return
        End If
        Meldungen.Add(If(Dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(Dialog), Dialog.Text))
        Dim Antwort = ""
        If Schritte.Count > 0 AndAlso TypeOf Schritte.Peek() Is DialogResult Then Antwort = Schritte.Dequeue().ToString()
        Dim Knöpfe = Dialog.Controls.OfType(Of Button)()
        Dim Knopf = If(If(Knöpfe.FirstOrDefault(Function(b) b.Text = Antwort), Knöpfe.FirstOrDefault(Function(b) b.DialogResult = DialogResult.Cancel)), Knöpfe.First())
        Knopf.PerformClick()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Uhr.Dispose()
    End Sub

    ''' <summary>Raises a control's event as the user's mouse or focus would, through its protected On... method.</summary>
    Public Shared Sub Auslösen(Steuerelement As Control, Methode As String, Argumente As EventArgs)
        GetType(Control).GetMethod(Methode, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Steuerelement, {Argumente})
    End Sub

    ''' <summary>Shows Form1 as the program starts it; the licence question gets the given answer.</summary>
    Public Shared Function Starten(Antwort As DialogResult, Optional ByRef Bediener As Bediener = Nothing) As Form1
        Bediener = New Bediener(Antwort)
        Dim Fenster As New Form1
        Fenster.Show()
        Application.DoEvents()
        Return Fenster
    End Function

    ''' <summary>A new empty folder; with Anzahl, that many .eml files in it, each a different message.</summary>
    Public Shared Function Verzeichnis(Optional Anzahl As Integer = 0, Optional Pfad As String = Nothing) As String
        If Pfad Is Nothing Then Pfad = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(Pfad)
        For i = 1 To Anzahl
            File.WriteAllText(Path.Combine(Pfad, "Mail" & i.ToString("00") & ".eml"), "From: a@example.org" & vbCrLf & "Subject: Nachricht " & i & vbCrLf & vbCrLf & "Text " & i & vbCrLf)
        Next
        Return Pfad
    End Function

    ''' <summary>Points xdg-open's BROWSER at a script that writes the address it is handed into the returned file.</summary>
    Public Shared Function BrowserAufzeichnen() As String
        Dim Ordner = Verzeichnis()
        File.WriteAllText(Path.Combine(Ordner, "browser"), "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > """ & Ordner & "/adresse.tmp"" && mv """ & Ordner & "/adresse.tmp"" """ & Ordner & "/adresse""" & vbLf)
        Environment.SetEnvironmentVariable("BROWSER", "sh " & Path.Combine(Ordner, "browser") & " %s")
        Return Path.Combine(Ordner, "adresse")
    End Function

    ''' <summary>What the browser or mail program was handed, waiting for it up to ten seconds.</summary>
    Public Shared Function Aufgerufen(Datei As String) As String
        For i = 1 To 100
            If File.Exists(Datei) Then Return File.ReadAllText(Datei)
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function
End Class
