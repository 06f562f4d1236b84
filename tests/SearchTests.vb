''' <summary>
''' Runs the IVS search on a one-line document that SearchAfter builds from 前 and the code points
''' under test, then checks the code label, the MJ number, the variant rows, the glyph panel and the
''' document's selection. A search that cannot read a character must give exactly one message and
''' leave ListBox1 and the glyph panel empty. Clicking a glyph highlights it and shows its row;
''' double-clicking writes that variant into the document.
''' </summary>
Public Class SearchTests

    ''' <summary>Opens a document holding the given code points and searches with the cursor after them.</summary>
    Private Shared Function SearchAfter(codes As String, Optional cursorAtStart As Boolean = False) As User
        Dim user As New User()
        ' Codes are space-separated hex code points, so "845B E0102" becomes two characters, the
        ' second a surrogate pair because it lies above U+FFFF; the prefix keeps the characters
        ' under test from starting the text.
        user.Open(User.MakeDocx("前" & String.Concat(codes.Split(" "c).Select(Function(c) Char.ConvertFromUtf32(Convert.ToInt32(c, 16))))))
        ' A zero-length selection at TextLength puts the cursor after the last character, while
        ' cursorAtStart puts it at 0 with nothing to its left.
        user.Word.Select(If(cursorAtStart, 0, user.Word.TextLength), 0)
        user.Click("BT_WordIVSSearch")
        Return user
    End Function

    <Theory>
    <InlineData("4E00", "MJ006294", 1)>
    <InlineData("845B E0102", "MJ022335", 7)>
    <InlineData("20B9F", "MJ032108", 1)>
    <InlineData("20B9F E0100", "MJ999999", 1)>
    <InlineData("304B 309A", "MJ999999", 2)>
    <InlineData("1B002 3099", "MJ999999", 2)>
    <InlineData("100000", "MJ999999", 1)>
    Public Sub SearchListsTheVariantsOfTheCharacterBeforeTheCursor(codes As String, mj As String, rows As Integer)
        Using user = SearchAfter(codes)
            Assert.Empty(user.Messages)
            ' The label names every code point of the sequence, so "845B E0102" is expected as
            ' "U+845B U+E0102".
            Assert.Equal("U+" & codes.Replace(" ", " U+"), user.Find(Of Label)("LB_CharUnicode").Text)
            Assert.Equal(mj, user.Find(Of TextBox)("TB_MJNumber").Text)
            Assert.Equal(1, user.Find(Of ListBox)("ListBox1").Items.Count)
            Dim found = user.Find(Of ListBox)("ListBox2").Items.Cast(Of String)().ToList()
            Assert.Equal(rows, found.Count)
            Dim base = codes.Split(" "c)(0)
            ' Rows are tab-separated, and each hit must have the base code point in column 3 or a
            ' column 4 key that begins with the base and an underscore.
            Assert.True(found.All(Function(row) row.Split(vbTab(0))(3) = "U+" & base OrElse row.Split(vbTab(0))(4).StartsWith(base & "_")))
            ' Rows must already be in order of column 4.
            Assert.Equal(found.OrderBy(Function(row) row.Split(vbTab(0))(4)), found)
            Dim labels = user.Find(Of FlowLayoutPanel)("FlowLayoutPanelA").Controls.Cast(Of Label)().ToList()
            ' The panel holds two labels per hit: the glyph at an even index and its caption at
            ' the odd index after it.
            Assert.Equal(rows * 2, labels.Count)
            For hit = 0 To rows - 1
                ' A glyph is yellow exactly when its caption begins with the found MJ number and a
                ' line break.
                Assert.Equal(labels(hit * 2 + 1).Text.StartsWith(mj & vbCrLf), labels(hit * 2).BackColor = Color.Yellow)
            Next
            ' The search leaves the whole tested sequence selected, which is the text minus its
            ' one-unit prefix.
            Assert.Equal(user.Word.Text.Substring(1), user.Word.SelectedText)
        End Using
    End Sub

    ''' <summary>
    ''' Covers two failures: a base followed by two selectors, and a cursor at 0 with no character
    ''' before it.
    ''' </summary>
    <Theory>
    <InlineData("845B E0102 E0102", False, "IVSが重なっているため修正が必要です。")>
    <InlineData("4E00", True, "カーソルは文字の右側に置きます。")>
    Public Sub SearchThatCannotReadACharacterSaysWhy(codes As String, cursorAtStart As Boolean, message As String)
        Using user = SearchAfter(codes, cursorAtStart)
            Assert.Equal({message}, user.Messages)
            Assert.Empty(user.Find(Of ListBox)("ListBox1").Items)
            Assert.Empty(user.Find(Of FlowLayoutPanel)("FlowLayoutPanelA").Controls)
        End Using
    End Sub

    <Fact>
    Public Sub ClickingAGlyphHighlightsItAndShowsItsRow()
        Using user = SearchAfter("845B E0102")
            Dim labels = user.Find(Of FlowLayoutPanel)("FlowLayoutPanelA").Controls
            ' Index 2 is the second hit's glyph, because glyphs sit at even indexes.
            User.Raise(labels(2), "OnClick", EventArgs.Empty)
            Assert.Equal(Color.Yellow, labels(2).BackColor)
            Assert.NotEqual(Color.Yellow, labels(0).BackColor)
            ' The info box then shows that second hit's row, whose key is 845B_E0103.
            Assert.Contains(vbCrLf & "MJ022336" & vbCrLf & "U+845B" & vbCrLf & "845B_E0103", user.Find(Of TextBox)("TB_CharacterInfo_A1").Text)
            Assert.StartsWith("Label2" & vbCrLf & "1" & vbCrLf, user.Find(Of TextBox)("TB_CharacterInfo_A2").Text)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickingAGlyphPutsThatVariantInTheDocument()
        Using user = SearchAfter("845B E0102")
            ' Index 6 is the fourth hit's glyph; double-clicking it replaces the searched
            ' sequence, so the text ends with that variant's selector.
            User.Raise(user.Find(Of FlowLayoutPanel)("FlowLayoutPanelA").Controls(6), "OnDoubleClick", EventArgs.Empty)
            Assert.Empty(user.Messages)
            Assert.Equal("前葛" & Char.ConvertFromUtf32(&HE0105), user.Word.Text)
        End Using
    End Sub
End Class
