' Stand-in for the shell's "open" (System.Diagnostics.Process.Start), which fails under Mono here: an .eml file is
' opened in the Outlook stand-in, anything else (a web address, a mailto: order) is handed to xdg-open.
Namespace System.Diagnostics

    Friend Class Process
        Public Shared Sub Start(fileName As String)
            If fileName.EndsWith(".eml", StringComparison.OrdinalIgnoreCase) AndAlso File.Exists(fileName) Then
                ' The shell returns at once; the mail window opens a moment later, as Outlook's does.
                Dim Fenster = New Global.Microsoft.Office.Interop.Outlook.Inspector(New Global.Microsoft.Office.Interop.Outlook.MailItem(File.ReadAllBytes(fileName)))
                Threading.Tasks.Task.Delay(200).ContinueWith(Sub(t) Global.Microsoft.Office.Interop.Outlook.Application.Geöffnet = Fenster)
            Else
                ' Started through the framework's own Process, which this type hides from the project's code.
                Dim Aufruf = New ProcessStartInfo("xdg-open", """" & fileName & """") With {.UseShellExecute = False}
                GetType(ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process").GetMethod("Start", {GetType(ProcessStartInfo)}).Invoke(Nothing, {Aufruf})
            End If
        End Sub
    End Class

End Namespace
