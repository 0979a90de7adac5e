' Declares a COM interface for an Outlook folder, with properties bound by dispatch IDs, and an
' enum of choices for closing an inspector.
Imports System.Runtime.InteropServices


Namespace Microsoft.Office.Interop.Outlook

    <ComImport()>
    <Guid("00063006-0000-0000-C000-000000000046")>
    Public Interface MAPIFolder

        <DispId(61470)>
        ReadOnly Property EntryID As String


        <DispId(8451)>
        ReadOnly Property Folders As Outlook.Folders

        <DispId(12289)>
        Property Name As String

    End Interface

    Public Enum OlInspectorClose
        olSave = 0
        olDiscard = 1
        olPromptForSave = 2
    End Enum

End Namespace
