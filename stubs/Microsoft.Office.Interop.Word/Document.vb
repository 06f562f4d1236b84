' Stand-in for Microsoft Word's Document: Word does not run here. It holds the text of a .docx,
' a line per paragraph (w:p) made of the paragraph's w:t runs, and writes it back the same way.
' Lines end in vbLf, which the TextBox shows as a line break and counts as one position, as Word
' counts its paragraph mark.
Public Class Document
    Private Shared ReadOnly W As XNamespace = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"
    Private ReadOnly app As Application
    Private ReadOnly path As String
    Public Property Saved As Boolean

    Friend Sub New(app As Application, path As String)
        Me.app = app
        Me.path = path
        Using zip = ZipFile.OpenRead(path), stream = zip.GetEntry("word/document.xml").Open()
            app.Box.Text = String.Join(vbLf, From p In XDocument.Load(stream).Descendants(W + "p")
                                             Select String.Concat(From t In p.Descendants(W + "t") Select t.Value))
        End Using
    End Sub

    ''' <summary>Overwrites the file's paragraphs with the window's lines.</summary>
    Public Sub Save()
        Using zip = ZipFile.Open(path, ZipArchiveMode.Update), stream = zip.GetEntry("word/document.xml").Open()
            Dim xml = XDocument.Load(stream)
            Dim body = xml.Root.Element(W + "body")
            body.Elements(W + "p").Remove()
            body.AddFirst(From line In app.Box.Text.Split({vbCrLf, vbCr, vbLf}, StringSplitOptions.None)
                          Select New XElement(W + "p", New XElement(W + "r", New XElement(W + "t", New XAttribute(XNamespace.Xml + "space", "preserve"), line))))
            stream.SetLength(0)
            xml.Save(stream)
        End Using
    End Sub

    Public Sub Close(Optional SaveChanges As Boolean = False)
        If SaveChanges Then Save()
        If app.Documents.Items.Remove(Me) Then app.Box.Clear()
    End Sub
End Class
