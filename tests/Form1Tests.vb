<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Checks the main window's start state, the version window, and how opening a good or a bad file
''' switches the buttons; the assembly attribute above runs the tests one at a time because they all
''' share Application.OpenForms.
''' </summary>
Public Class Form1Tests

    <Fact>
    Public Sub StartShowsTheMainWindowReadyToOpen()
        Using user As New User()
            Assert.True(user.Main.Visible)
            Assert.Empty(user.Messages)
            Assert.True(user.Find(Of Button)("BT_WordOpen").Enabled)
            Assert.True(user.Find(Of Button)("BT_End").Enabled)
            Assert.False(user.Find(Of Button)("BT_WordIVSSearch").Enabled)
            Assert.False(user.Find(Of Button)("BT_WordClose").Enabled)
            ' Before any search the glyph panel holds help text, and its first control begins with
            ' the start-up heading.
            Assert.StartsWith("■ 操作手順 (起動)", user.Find(Of FlowLayoutPanel)("FlowLayoutPanelA").Controls(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub VersionLinkOpensTheVersionWindowAndItsCloseClosesIt()
        Using user As New User()
            Dim link = user.Find(Of LinkLabel)("LLB_Version")
            ' LinkLabel offers no public click, so its protected handler is invoked by reflection
            ' with the label's first link.
            User.Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
            ' Single fails if the link opened no version window or more than one.
            Dim version = Application.OpenForms.OfType(Of FrmVersion)().Single()
            Assert.True(version.Visible)
            CType(version.Controls.Find("BT_Close", False)(0), Button).PerformClick()
            Assert.Empty(Application.OpenForms.OfType(Of FrmVersion)())
        End Using
    End Sub

    <Fact>
    Public Sub OpenShowsTheDocumentAndSwitchesTheButtons()
        Using user As New User()
            user.Open(User.MakeDocx("一行目", "葛城"))
            ' The document's two paragraphs arrive as two lines split by vbLf, not vbCrLf.
            Assert.Equal("一行目" & vbLf & "葛城", user.Word.Text)
            ' With a document open, open and end are disabled and search and close enabled, the
            ' reverse of the start state.
            Assert.False(user.Find(Of Button)("BT_WordOpen").Enabled)
            Assert.False(user.Find(Of Button)("BT_End").Enabled)
            Assert.True(user.Find(Of Button)("BT_WordIVSSearch").Enabled)
            Assert.True(user.Find(Of Button)("BT_WordClose").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub OpenOfAFileThatIsNotADocxShowsTheErrorAndKeepsTheButtons()
        Using user As New User()
            Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".docx")
            ' The file has a .docx name but holds plain text, not a zip archive, so reading it
            ' fails.
            File.WriteAllText(path, "plain text")
            user.Open(path)
            ' Exactly one message reports the failure, and the buttons keep their start state.
            Assert.Single(user.Messages)
            Assert.True(user.Find(Of Button)("BT_WordOpen").Enabled)
            Assert.False(user.Find(Of Button)("BT_WordIVSSearch").Enabled)
        End Using
    End Sub
End Class
