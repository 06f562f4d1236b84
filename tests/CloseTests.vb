''' <summary>
''' Drives the close and end buttons, and the main window's own close, through User, then reads the
''' .docx back with a fresh User to learn what reached the file. Each case that opens a document
''' appends text first, so the file afterwards tells a saved close from an unsaved one.
''' </summary>
Public Class CloseTests

    ''' <summary>
    ''' Opens the file in a new User and returns the window text, where paragraphs come back joined
    ''' by vbLf; disposing the User closes that window again.
    ''' </summary>
    Private Shared Function ReadBack(path As String) As String
        Using user As New User()
            user.Open(path)
            Return user.Word.Text
        End Using
    End Function

    ''' <summary>
    ''' Mono throws "Value must be a Com object." from Form1's Marshal.ReleaseComObject calls, shown
    ''' and rethrown after the job is done; the asserts check what was done before it.
    ''' </summary>
    <Fact>
    Public Sub CloseAsksToSaveAndCancelNoOrYesDoAsAnswered()
        Dim path = User.MakeDocx("葛城", "一")
        Using user As New User()
            user.Open(path)
            user.Word.AppendText("二")
            ' Cancel must change nothing: the document stays open and the close button stays
            ' enabled, so the same button can be pressed again below.
            user.Answer = DialogResult.Cancel
            user.Click("BT_WordClose")
            Assert.Equal({"保存しますか？"}, user.Messages)
            Assert.NotNull(user.Word)
            Assert.True(user.Find(Of Button)("BT_WordClose").Enabled)

            user.Answer = DialogResult.No
            ' The error is caught so the state left after the job can still be asserted.
            Record.Exception(Sub() user.Click("BT_WordClose"))
            Assert.Null(user.Word)
        End Using
        ' No discards the appended text, so the file still holds its two original paragraphs.
        Assert.Equal("葛城" & vbLf & "一", ReadBack(path))

        Using user As New User()
            user.Open(path)
            user.Word.AppendText("二")
            user.Answer = DialogResult.Yes
            Record.Exception(Sub() user.Click("BT_WordClose"))
            Assert.Null(user.Word)
        End Using
        ' Yes saves, and the appended text lands at the end of the last line.
        Assert.Equal("葛城" & vbLf & "一二", ReadBack(path))
    End Sub

    <Fact>
    Public Sub EndWithNoDocumentOpenEndsTheProgram()
        Using user As New User()
            user.Click("BT_End")
            Assert.False(user.Main.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheMainWindowClosesTheDocumentUnsavedAndQuitsWord()
        Dim path = User.MakeDocx("葛城")
        Using user As New User()
            user.Open(path)
            user.Word.AppendText("二")
            ' Closing the main window must not save, so the file keeps only its first paragraph.
            Record.Exception(Sub() user.Main.Close())
            Assert.Null(user.Word)
        End Using
        Assert.Equal("葛城", ReadBack(path))
    End Sub
End Class
