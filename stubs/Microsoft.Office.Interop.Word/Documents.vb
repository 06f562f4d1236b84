' Stand-in for Microsoft Word's Documents collection: Word does not run here.
Public Class Documents
    Implements IEnumerable

    Private ReadOnly app As Application
    Friend ReadOnly Items As New List(Of Document)

    Friend Sub New(app As Application)
        Me.app = app
    End Sub

    ''' <summary>Reads the .docx and shows its text in the window.</summary>
    Public Function Open(FileName As String) As Document
        Dim doc As New Document(app, FileName)
        Items.Add(doc)
        Return doc
    End Function

    ''' <summary>Walks a copy, so a document may close itself inside the loop.</summary>
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Items.ToArray().GetEnumerator()
    End Function
End Class
