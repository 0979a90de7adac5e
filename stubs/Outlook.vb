' Stand-in for Microsoft Outlook (its interop library and the host program): the store is the folder that
' OUTLOOK_STORE names; each of its subfolders is a store, their subfolders are mail folders, a mail is an .eml file.
Namespace Microsoft.Office.Interop.Outlook

    Public Class Application
        ' The mail that the shell's "open" (System.Diagnostics.Process.Start) opened last, until it is closed.
        Friend Shared Geöffnet As Inspector

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Session As New [NameSpace]

        Public Function ActiveInspector() As Inspector
            Return Geöffnet
        End Function
    End Class

    Public Class [NameSpace]
        Public ReadOnly Property Folders As Folders
            Get
                Return New Folders(Environment.GetEnvironmentVariable("OUTLOOK_STORE"))
            End Get
        End Property
    End Class

    Public Class Folders
        Implements IEnumerable
        Private ReadOnly Ordner As New List(Of Folder)

        Friend Sub New(Verzeichnis As String)
            For Each Pfad In Directory.GetDirectories(Verzeichnis).OrderBy(Function(p) p)
                Ordner.Add(New Folder(Pfad))
            Next
        End Sub

        Public Function Item(Index As Object) As Folder
            Return Ordner.First(Function(f) f.Name = Index)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Ordner.GetEnumerator()
        End Function
    End Class

    Public Class Folder
        Implements MAPIFolder
        Private Pfad As String

        Friend Sub New(Pfad As String)
            Me.Pfad = Pfad
        End Sub

        Public ReadOnly Property EntryID As String Implements MAPIFolder.EntryID
            Get
                Return Pfad
            End Get
        End Property

        Public ReadOnly Property Folders As Folders Implements MAPIFolder.Folders
            Get
                Return New Folders(Pfad)
            End Get
        End Property

        Public Property Name As String Implements MAPIFolder.Name
            Get
                Return Path.GetFileName(Pfad)
            End Get
            Set(value As String)
                Dim Neu = Path.Combine(Path.GetDirectoryName(Pfad), value)
                Directory.Move(Pfad, Neu)
                Pfad = Neu
            End Set
        End Property
    End Class

    Public Class Inspector
        Public ReadOnly Property CurrentItem As MailItem

        Friend Sub New(Mail As MailItem)
            CurrentItem = Mail
        End Sub

        Public Sub Close(SaveMode As OlInspectorClose)
            If Application.Geöffnet Is Me Then Application.Geöffnet = Nothing
        End Sub
    End Class

    Public Class MailItem
        Private ReadOnly Nachricht As Byte()

        Friend Sub New(Nachricht As Byte())
            Me.Nachricht = Nachricht
        End Sub

        Public Function Copy() As MailItem
            Return New MailItem(Nachricht)
        End Function

        ' Writes the message unchanged into the folder's directory, under a new name so that no mail is overwritten.
        Public Function Move(DestFldr As MAPIFolder) As MailItem
            File.WriteAllBytes(Path.Combine(DestFldr.EntryID, Guid.NewGuid().ToString() & ".eml"), Nachricht)
            Return Me
        End Function
    End Class

End Namespace
