' Stand-in for the Microsoft Scripting Runtime (scrrun.dll), a Windows COM library: only the type Form1 declares.
Namespace Scripting

    Public Class Folder
    End Class

End Namespace
