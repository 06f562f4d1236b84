' Reads the character just left of the cursor in a Word document opened through Office interop,
' and works out its Unicode code: a base character, optionally followed by a variation selector or
' a combining kana mark. It then lists the table entries that share that base, and any listed
' character can be double-clicked into the document in its place. At load, four texts are parsed
' into arrayMJGJ, each appended after the last through the shared index. The buttons enforce the
' order open, any number of searches, close, end. A search reads the cursor with
' Word_SelectionStart_Unicode, which also leaves the Word selection over the character it found.
' UnicodeIVSSearch then fills the parallel mj arrays, and IVS_LabelListCreate builds two labels
' per hit whose names lead back to those arrays.
Imports Word = Microsoft.Office.Interop.Word
Imports System.Text

Public Class Form1
    '＊ＷｏｒｄでＩＶＳ文字の検索をする
    '  ・IVSの入っていないMJ文字は、ＵＣＳ(UnicodeのＢａｓｅ番号)で検索する
    '  ・IVSの入っている日本の産業漢字行政漢字を含むMJ文字はＩＶＳで検索する
    '
    Private index As Integer = 0
    ''' <summary>
    ''' Filled in the order MJ602_N, MJIH_N, DAKUTEN_N, DWPI_N; every lookup and search scans it
    ''' from start to end, so that order decides which entry wins when several match.
    ''' </summary>
    Private arrayMJGJ() As MJGJ
    Private arrayBushuKakuYomi() As BushuKakuYomi

    Private wdApp As Word.Application       ' Wordアプリケーション
    Private wdDocs As Word.Documents        ' Word文書
    Private wdDoc, wdDoc1 As Word.Document  ' Word文書
    Private blWdApp As Boolean = False
    ''' <summary>
    ''' Code of the last character read, as "base" or "base_selector" in hex, e.g. "845B_E0100".
    ''' </summary>
    Private CharacterUnicode As String = ""
    ''' <summary>
    ''' MJ number found for that code; IVS_LabelListCreate draws the hit whose mjMJ equals it in
    ''' yellow, and a code with no entry gives "MJ999999".
    ''' </summary>
    Private MJGJNumber As String = ""
    Private arrayCharacter() As String
    Private arrayUnicode() As String
    Private arrayMJUnicode() As String
    Private arrayMJNumber() As String
    ''' <summary>
    ''' For each read, arrayStart holds the cursor position and arrayEnd the position where the
    ''' found character begins; slot 0 of the pair is later used to select that character in Word.
    ''' </summary>
    Private arrayStart() As Integer
    Private arrayEnd() As Integer
    Private intEndPoint As Integer = 0
    ''' <summary>
    ''' Row count for ListBox1; it is reset to 0 on every read, so the list only shows the one
    ''' character just read.
    ''' </summary>
    Private count As Integer = 0
    ''' <summary>
    ''' Number of hits from the last UnicodeIVSSearch; IVS_LabelListCreate makes twice this many
    ''' labels, and it is 0 when no search ran.
    ''' </summary>
    Private intSearchCount As Integer = 0
    ''' <summary>
    ''' The mj arrays are parallel and indexed by hit number in the sorted search result; a label's
    ''' name leads back to the same index.
    ''' </summary>
    Private mjID() As String            'MJ番号：MJ○○○○○
    Private mjUnicode() As String       'IPA MJ 文字情報一覧表Unicode：例）地_:U+52E7 page=20 row=3
    Private mjMJ() As String            'IPA MJ 文字情報一覧表MJ：例）MJ00000
    Private mjKoseki() As String        'IPA MJ 文字情報一覧表戸籍統一文字番号：IPA MJ 文字情報一覧表作成時点案
                                        '日本国戸籍統一文字番号2.0(2014.11.26)
    Private mjJuuki() As String         '住民基本台帳統一文字コード2.0(2012.10.15)  http://www.soumu.go.jp/main_content/000205655.pdf
    Private mjUCS() As String           'Unicode Base Char
    Private mjIVS() As String           'Unicode Ivs Char
    Private mjChar() As String

    Private LA_Index As Integer = 0
    Private LBB_Index As Integer = 0
    Private LChar_Index As Integer = 0
    ''' <summary>
    ''' LA_L is the label currently drawn yellow, so the next click can return it to the panel
    ''' colour; LA_T is the label just clicked.
    ''' </summary>
    Private LA_T, LA_L As Label
    Private LA() As Label                       'LA：Label Character
    Private LB() As Label                       'LB：Label 漢和辞典部首・画数・読み
    Private LBushu() As Label
    Private PNL() As Panel
    Private LT() As TextBox

    ''' <summary>
    ''' One table entry. dicUnicode joins the UCS field, "_:U+" and the IVS field, and is what
    ''' UnicodeIVSSearch matches against.
    ''' </summary>
    Private Class MJGJ
        Public dicID As String
        Public dicMJ As String
        Public dicUnicode As String
        Public dicUCS As String
        Public dicIVS As String
        Public dicKoseki As String
        Public dicJuuki As String

        ''' <summary>
        ''' The loader passes the joined dicUnicode value ready made; the constructor stores every
        ''' argument as given, without trimming or checking.
        ''' </summary>
        Sub New(ByVal id As String, ByVal mj As String, ByVal unicode As String, ByVal ucs As String, ByVal ivs As String, ByVal koseki As String, ByVal juuki As String)
            dicID = id              'ID      MJ00001
            dicMJ = mj              'mj      MJ00001
            dicUnicode = unicode     'unicode 地_:U+52E7 page=20 row=3
            dicUCS = ucs            'ucs     52E7
            dicIVS = ivs            'ivs     52E7_309A
            dicKoseki = koseki      'koseki  5700-0144
            dicJuuki = juuki        'juuki   none
        End Sub
    End Class

    ''' <summary>
    ''' Radical, stroke and reading data for one record, kept at the same index as its MJGJ entry;
    ''' the loaders add underscores at both ends of each group and between its items.
    ''' </summary>
    Private Class BushuKakuYomi
        Public dicID As String
        Public dicMJ As String
        Public dicUCS As String
        Public dicIVS As String
        Public dicBushu As String
        Public dicSoukaku As String
        Public dicYomi As String
        ''' <summary>
        ''' Stroke count as a number; it is 0 when the source field is empty.
        ''' </summary>
        Public dicIntSoukaku As Integer

        Sub New(ByVal id As String, ByVal mj As String, ByVal ucs As String, ByVal ivs As String, ByVal bushu As String, ByVal soukaku As String, ByVal yomi As String, ByVal intkaku As Integer)
            dicID = id              'ID      MJ00001
            dicMJ = mj              'mj      MJ00001
            dicUCS = ucs            'ucs     52E7
            dicIVS = ivs            'ivs     52E7_309A
            dicBushu = bushu        '行・一・四      ＊複数の場合はTrimすること
            dicSoukaku = soukaku    '_5_11_10...._
            dicYomi = yomi          'ぎょう・いち・し....       ＊複数の場合は半角スペースで区切る
            dicIntSoukaku = intkaku 'ＩＶＳ以外の総画数 ：１～
        End Sub
    End Class

    ''' <summary>
    ''' The tables are parsed before any button can be used. The buttons are then put in the closed
    ''' state: only Open and End are enabled, and Search gets a translucent white. LBPCreate then
    ''' adds the instructions label to the results panel.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            MJGJSplit_N()

            BT_WordIVSSearch.BackColor = Color.FromArgb(128, 255, 255, 255)
            BT_WordOpen.Enabled = True
            BT_WordIVSSearch.Enabled = False
            BT_WordClose.Enabled = False
            BT_End.Enabled = True
            LBPCreate()

            Me.BT_WordOpen.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The call order fixes where each table's records sit in arrayMJGJ. MJSplit_N must run first
    ''' because it is the one loader that sizes the arrays without Preserve; the other three only
    ''' grow them. Each loader catches its own errors, so a failing one shows a message and the next
    ''' still runs.
    ''' </summary>
    Private Sub MJGJSplit_N()
        Try
            MJSplit_N()
            KanaSplit_N()
            DakutenSplit_N()
            GJSplit_N()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Records are separated by "/" and fields by ",". Field 0 is the id, 1 the MJ number, 2 and 3
    ''' the UCS and IVS columns, and 4 and 5 go to dicKoseki and dicJuuki. Fields 7 to 10 hold
    ''' radical data, 11 the stroke count and 12 the readings. A record with fewer than 13 fields,
    ''' such as the empty one after a trailing "/", throws and ends this loader with a message.
    ''' </summary>
    Private Sub MJSplit_N()
        Try
            Dim text As String = MJ602_N.TextData
            ' Carriage returns are dropped, so CR LF line breaks in the text do not stay inside
            ' the fields next to them.
            text = text.Replace(vbCr, "")
            Dim arrayRecords = text.Split("/"c)
            ' Sized to the record count without Preserve, which discards anything loaded before;
            ' e.g. 3 records give upper bound 2, and index ends at 3 after the loop.
            ReDim arrayMJGJ(arrayRecords.Length - 1)
            ReDim arrayBushuKakuYomi(arrayRecords.Length - 1)

            For I As Integer = 0 To arrayRecords.Length - 1
                ' Each record becomes one MJGJ whose dicUnicode joins field 2, "_:U+" and field 3,
                ' e.g. "U+845B" and "845B_E0100" give "U+845B_:U+845B_E0100". It also becomes one
                ' BushuKakuYomi with radicals "_f7_f8_f9_f10_".
                Dim arrayData = arrayRecords(I).Split(","c)
                '   arrayMJGJ--->
                '      id, dicMJ, dicUnicode, dicUCS, dicIVS, dicKoseki, dicJuuki
                '5700-0144, -000772-, 0x424e_E0100, 424e, E0100, 5700-0144, none,
                '   arrayBushuKakuYomi--->
                '     0  1    2   3   4    5    6    7      8      9          10
                '     MJ, Uni, IVS-, HEX, PP_, KK_, BBB_, SS_KK_, SS_KK_SS_KK, BBB_YY, BBB・YY
                arrayMJGJ(index) = New MJGJ(arrayData(0), arrayData(1), arrayData(2) & "_:U+" & arrayData(3), arrayData(2), arrayData(3), arrayData(4), arrayData(5))

                'Bushu拡張
                Dim strBushu As String = "_" & arrayData(7) & "_" & arrayData(8) & "_" & arrayData(9) & "_" & arrayData(10) & "_"
                ' Readings separated by "・" get "_" between them and are wrapped in "_" below,
                ' e.g. "a・b" becomes "_a_b_".
                Dim strYomi As String = arrayData(12).Replace("・", "_")
                Dim intKaku As Integer = 0
                ' An empty stroke field is stored as "0", giving the string "_0_" and the integer
                ' 0. Any other text is converted implicitly and throws if it is not a number,
                ' which stops this loader at that record.
                If arrayData(11) = "" Then
                    arrayData(11) = "0"
                    intKaku = 0
                Else
                    intKaku = arrayData(11)
                End If
                arrayBushuKakuYomi(index) = New BushuKakuYomi(arrayData(0), arrayData(1), arrayData(2), arrayData(3), strBushu, "_" & arrayData(11) & "_", "_" & strYomi & "_", intKaku)
                '

                index += 1
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the MJIH_N records after those already loaded, with the same field layout and the
    ''' same per-record steps as MJSplit_N.
    ''' </summary>
    Private Sub KanaSplit_N()
        Try
            Dim text As String = MJIH_N.TextData
            text = text.Replace(vbCr, "")
            Dim arrayRecords = text.Split("/"c)
            '
            ReDim Preserve arrayMJGJ(UBound(arrayMJGJ) + arrayRecords.Length)
            ' UBound plus the record count grows the array by exactly that many slots. E.g. upper
            ' bound 2 plus 2 records gives upper bound 4, and index continues at 3, so slots 3 and
            ' 4 are filled; Preserve keeps slots 0 to 2.
            ReDim Preserve arrayBushuKakuYomi(UBound(arrayBushuKakuYomi) + arrayRecords.Length)
            For I As Integer = 0 To arrayRecords.Length - 1
                Dim arrayData = arrayRecords(I).Split(","c)
                '   arrayMJGJ--->
                '      id, dicMJ, dicUnicode, dicUCS, dicIVS, dicKoseki, dicJuuki
                '5700-0144, -000772-, 0x424e_E0100, 424e, E0100, 5700-0144, none,
                '   arrayBushuKakuYomi--->
                '     0  1    2   3   4    5    6    7      8      9          10
                '     MJ, Uni, IVS-, HEX, PP_, KK_, BBB_, SS_KK_, SS_KK_SS_KK, BBB_YY, BBB・YY
                arrayMJGJ(index) = New MJGJ(arrayData(0), arrayData(1), arrayData(2) & "_:U+" & arrayData(3), arrayData(2), arrayData(3), arrayData(4), arrayData(5))
                'Bushu拡張
                Dim strBushu As String = "_" & arrayData(7) & "_" & arrayData(8) & "_" & arrayData(9) & "_" & arrayData(10) & "_"
                Dim strYomi As String = arrayData(12).Replace("・", "_")
                Dim intKaku As Integer = 0
                If arrayData(11) = "" Then
                    arrayData(11) = "0"
                    intKaku = 0
                Else
                    intKaku = arrayData(11)
                End If
                arrayBushuKakuYomi(index) = New BushuKakuYomi(arrayData(0), arrayData(1), arrayData(2), arrayData(3), strBushu, "_" & arrayData(11) & "_", "_" & strYomi & "_", intKaku)
                '
                index += 1
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the DAKUTEN_N records after the kana records, growing both arrays the same way as
    ''' KanaSplit_N.
    ''' </summary>
    Private Sub DakutenSplit_N()
        Try
            Dim text As String = DAKUTEN_N.TextData
            text = text.Replace(vbCr, "")
            Dim arrayRecords = text.Split("/"c)
            '
            ReDim Preserve arrayMJGJ(UBound(arrayMJGJ) + arrayRecords.Length)
            ' If a record throws, the slots grown here for the remaining records stay Nothing.
            ReDim Preserve arrayBushuKakuYomi(UBound(arrayBushuKakuYomi) + arrayRecords.Length)
            For I As Integer = 0 To arrayRecords.Length - 1
                Dim arrayData = arrayRecords(I).Split(","c)
                '   arrayMJGJ--->
                '      id, dicMJ, dicUnicode, dicUCS, dicIVS, dicKoseki, dicJuuki
                '5700-0144, -000772-, 0x424e_E0100, 424e, E0100, 5700-0144, none,
                '   arrayBushuKakuYomi--->
                '     0  1    2   3   4    5    6    7      8      9          10
                '     MJ, Uni, IVS-, HEX, PP_, KK_, BBB_, SS_KK_, SS_KK_SS_KK, BBB_YY, BBB・YY
                arrayMJGJ(index) = New MJGJ(arrayData(0), arrayData(1), arrayData(2) & "_:U+" & arrayData(3), arrayData(2), arrayData(3), arrayData(4), arrayData(5))
                'Bushu拡張
                Dim strBushu As String = "_" & arrayData(7) & "_" & arrayData(8) & "_" & arrayData(9) & "_" & arrayData(10) & "_"
                Dim strYomi As String = arrayData(12).Replace("・", "_")
                Dim intKaku As Integer = 0
                If arrayData(11) = "" Then
                    arrayData(11) = "0"
                    intKaku = 0
                Else
                    intKaku = arrayData(11)
                End If
                arrayBushuKakuYomi(index) = New BushuKakuYomi(arrayData(0), arrayData(1), arrayData(2), arrayData(3), strBushu, "_" & arrayData(11) & "_", "_" & strYomi & "_", intKaku)
                '
                index += 1
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the DWPI_N records last. If no loader failed, index then equals the total record
    ''' count of all four texts and both arrays are completely filled.
    ''' </summary>
    Private Sub GJSplit_N()
        Try
            Dim text As String = DWPI_N.TextData
            text = text.Replace(vbCr, "")
            Dim arrayRecords = text.Split("/"c)
            '
            ReDim Preserve arrayMJGJ(UBound(arrayMJGJ) + arrayRecords.Length)
            ReDim Preserve arrayBushuKakuYomi(UBound(arrayBushuKakuYomi) + arrayRecords.Length)
            For I As Integer = 0 To arrayRecords.Length - 1
                Dim arrayData = arrayRecords(I).Split(","c)
                '   arrayMJGJ--->
                '      id, dicMJ, dicUnicode, dicUCS, dicIVS, dicKoseki, dicJuuki
                '5700-0144, -000772-, 0x424e_E0100, 424e, E0100, 5700-0144, none,
                '   arrayBushuKakuYomi--->
                '     0  1    2   3   4    5    6    7      8      9          10
                '     MJ, Uni, IVS-, HEX, PP_, KK_, BBB_, SS_KK_, SS_KK_SS_KK, BBB_YY, BBB・YY
                arrayMJGJ(index) = New MJGJ(arrayData(0), arrayData(1), arrayData(2) & "_:U+" & arrayData(3), arrayData(2), arrayData(3), arrayData(4), arrayData(5))
                'Bushu拡張
                Dim strBushu As String = "_" & arrayData(7) & "_" & arrayData(8) & "_" & arrayData(9) & "_" & arrayData(10) & "_"
                Dim strYomi As String = arrayData(12).Replace("・", "_")
                Dim intKaku As Integer = 0
                If arrayData(11) = "" Then
                    arrayData(11) = "0"
                    intKaku = 0
                Else
                    intKaku = arrayData(11)
                End If
                arrayBushuKakuYomi(index) = New BushuKakuYomi(arrayData(0), arrayData(1), arrayData(2), arrayData(3), strBushu, "_" & arrayData(11) & "_", "_" & strYomi & "_", intKaku)
                '
                index += 1
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new visible Word instance for the chosen file and switches the buttons to the open
    ''' state: Open and End disabled, Search and Close enabled. Every search reads wdApp.Selection,
    ''' so a search needs wdApp set here. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub BT_WordOpen_Click(sender As Object, e As EventArgs) Handles BT_WordOpen.Click
        ' OpenFileDialogクラスのインスタンスを作成
        Dim ofd As OpenFileDialog = New OpenFileDialog

        ofd.Filter = "Wordファイル|*.doc;*.docx"
        ofd.Title = "Wordファイルを選択してください"

        ' ダイアログボックスを表示し、戻り値を確認する
        If ofd.ShowDialog() = DialogResult.OK Then
            Try
                wdApp = New Word.Application()
                wdApp.Visible = True

                wdDoc = wdApp.Documents.Open(ofd.FileName)

                ' Search turns a more opaque yellow while a document is open, in contrast to the
                ' white set at load and on close.
                BT_WordIVSSearch.BackColor = Color.FromArgb(200, 255, 255, 128)
                BT_WordOpen.Enabled = False
                BT_WordIVSSearch.Enabled = True
                BT_WordClose.Enabled = True
                BT_End.Enabled = False

                ' Activate brings the Word window forward, while the form's own focus moves to
                ' Search for the next click.
                wdApp.Activate()
                Me.BT_WordIVSSearch.Focus()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
                ' The file did not open, so the Word started for it is quit again.
                If wdDoc Is Nothing AndAlso wdApp IsNot Nothing Then
                    wdApp.Quit()
                    wdApp = Nothing
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Asks whether to save over the file, then closes the document, quits Word, releases both COM
    ''' objects and returns the buttons to the closed state. If a step throws, Finally closes the
    ''' document without saving and quits Word for whichever field is still set. On success both
    ''' fields are already Nothing, so Finally only runs the collection.
    ''' </summary>
    Private Sub BT_WordClose_Click(sender As Object, e As EventArgs) Handles BT_WordClose.Click
        ' Cancel leaves the document open, so Finally must not release it then.
        Dim canceled As Boolean = False
        Try
            If wdDoc IsNot Nothing Then
                ' Wordが開いている場合
                Select Case MessageBox.Show("保存しますか？", "保存の確認(上書き保存)", MessageBoxButtons.YesNoCancel)
                    Case DialogResult.Yes
                        wdDoc.Save()
                        ' Marking the document saved after Save keeps Close from prompting again.
                        wdDoc.Saved = True
                        wdDoc.Close()
                        wdApp.Quit()
                    Case DialogResult.No
                        ' False closes without saving and without a Word prompt, discarding the
                        ' edits.
                        wdDoc.Close(False)
                        wdApp.Quit()
                    Case DialogResult.Cancel
                        canceled = True
                        Exit Sub
                End Select
                ' COMオブジェクトの解放
                System.Runtime.InteropServices.Marshal.ReleaseComObject(wdDoc)
                System.Runtime.InteropServices.Marshal.ReleaseComObject(wdApp)
                wdDoc = Nothing
                wdApp = Nothing
            End If
            BT_WordIVSSearch.BackColor = Color.FromArgb(128, 255, 255, 255)
            BT_WordOpen.Enabled = True
            BT_WordIVSSearch.Enabled = False
            BT_WordClose.Enabled = False
            BT_End.Enabled = True
            BT_End.Focus()            'Endへフォーカス設定
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' すべてのオブジェクトが確実に解放されるようにする
            If wdDoc IsNot Nothing AndAlso Not canceled Then
                wdDoc.Close(False)
                System.Runtime.InteropServices.Marshal.ReleaseComObject(wdDoc)
                wdDoc = Nothing
            End If
            If wdApp IsNot Nothing AndAlso Not canceled Then
                wdApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(wdApp)
                wdApp = Nothing
            End If
            ' Forces a collection and waits for finalizers, so COM wrappers that are no longer
            ' referenced are finalized before the method returns.
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub

    ''' <summary>
    ''' Application.Exit raises FormClosing on this form, which closes the open Word documents and
    ''' quits Word. The Finally here then closes and releases whatever wdDoc and wdApp still hold.
    ''' End is disabled while a document is open, so both fields are normally Nothing by the time it
    ''' can be clicked.
    ''' </summary>
    Private Sub BT_End_Click(sender As Object, e As EventArgs) Handles BT_End.Click
        Try
            Application.Exit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' オブジェクトを解放する
            If wdDoc IsNot Nothing Then
                wdDoc.Close(False)
                System.Runtime.InteropServices.Marshal.ReleaseComObject(wdDoc)
                wdDoc = Nothing
            End If
            If wdApp IsNot Nothing Then
                wdApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(wdApp)
                wdApp = Nothing
            End If
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Sub

    ''' <summary>
    ''' Runs for every way the form closes, the title bar included. It closes every document in
    ''' wdApp without saving, so edits are lost unless Close was used first. Finally releases the
    ''' COM object and clears wdApp even when closing threw.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            'wdApp(アプリケーション)の解放
            If wdApp IsNot Nothing Then
                ' 現在開いているすべての文書を閉じる
                For Each doc As Word.Document In wdApp.Documents
                    doc.Close(SaveChanges:=False)
                Next
                ' Wordアプリケーションを閉じる
                wdApp.Quit()
            End If
        Catch ex As Exception
            MessageBox.Show("Word終了処理中にエラーが発生しました: " & ex.Message)
        Finally
            If wdApp IsNot Nothing Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(wdApp)
                wdApp = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The read writes slot 0 of these arrays and the two text boxes, so each search starts from
    ''' one empty slot and empty boxes.
    ''' </summary>
    Private Sub BT_Word_Character_IVSSearch_Click(sender As Object, e As EventArgs) Handles BT_WordIVSSearch.Click
        Try
            ReDim arrayCharacter(0)
            ReDim arrayUnicode(0)
            ReDim arrayMJUnicode(0)
            ReDim arrayMJNumber(0)
            ReDim arrayStart(0)
            ReDim arrayEnd(0)
            TB_MJUnicode.Text = ""
            TB_BaseUnicode.Text = ""
            ' Fills the two text boxes, slot 0 of the arrays and ListBox1, and leaves the
            ' character it found selected in Word for a later double-click.
            Word_SelectionStart_Unicode()
            '
            LB_CharUnicode.Text = MJUnicodeToCharUnicode(TB_MJUnicode.Text)
            '
            CharacterUnicode = TB_MJUnicode.Text
            ' UnicodeBase is empty when the read stopped early, e.g. with the cursor at position
            ' 0. Then no search runs, intSearchCount stays 0, and the label panel is emptied.
            Dim UnicodeBase As String = TB_BaseUnicode.Text
            ' Looks up the full code, so a selector variant finds its own MJ number, while the
            ' search below lists every entry for its base.
            MJGJNumber = UnicodeToMJGJNumber(CharacterUnicode)
            TB_MJNumber.Text = MJGJNumber
            intSearchCount = 0

            If UnicodeBase <> "" Then
                'ＩＶＳ検索  
                UnicodeIVSSearch(UnicodeBase)
            End If

            'Labelのコントロール追加
            IVS_LabelListCreate()
            wdApp.Activate()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Works out the code of the character just left of the Word cursor by moving the Word
    ''' selection back one UTF-16 unit at a time. Each slice is read as big-endian hex through
    ''' Text2ByteCode. A slice that is a lone surrogate half is encoded as U+FFFD, so "FFFD" tells
    ''' the code that the unit belongs to a pair. A pair starting "DB40DD" is a selector in the
    ''' E01xx range, and 3099 or 309A is a combining kana mark handled like a selector. intWordLen
    ''' counts the units the character spans, 1 to 4, and sets how far back the final selection
    ''' reaches.
    ''' </summary>
    Private Sub Word_SelectionStart_Unicode()
        Try
            ListBox1.Items.Clear()
            Dim CharFullUnicode As String = ""
            Dim CharUnicodeMJ As String = ""
            Dim CharUnicodeBase As String = ""
            Dim CharUnicodeIVS As String = ""
            Dim enc As System.Text.Encoding = System.Text.Encoding.BigEndianUnicode

            Dim selection = wdApp.Selection()

            ' With a bare cursor Start and End are the same position, and every window below
            ' counts back from it.
            Dim intStartPoint As Integer = selection.Start
            Dim intEndPoint As Integer = selection.End
            ' Position 0 has nothing to its left; the method stops with a hint, and the arrays
            ' keep their empty slot 0.
            If intStartPoint = 0 Then
                MessageBox.Show("カーソルは文字の右側に置きます。", "カーソル位置")
                Exit Sub
            Else
                Dim intWordLen As Integer = 0
                count = 0
                ' One unit left of the cursor; "FFFD" means it is the low half of a surrogate
                ' pair.
                selection.Start = intStartPoint - 1
                selection.End = intEndPoint
                Dim UnicodeByte1 As String = selection.Text
                Dim Unicode1 As String = Text2ByteCode(UnicodeByte1, enc)
                If Unicode1 = "FFFD" Then
                    selection.Start = intStartPoint - 2  '２文字目
                    selection.End = intEndPoint - 1
                    Dim UnicodeByte0 As String = selection.Text
                    Dim Unicode0 As String = Text2ByteCode(UnicodeByte0, enc)
                    '
                    selection.Start = intStartPoint - 2  '1文字目のみ
                    selection.End = intEndPoint
                    Dim UnicodeByte10 As String = selection.Text
                    Dim Unicode10 As String = Text2ByteCode(UnicodeByte10, enc)
                    If Unicode10.IndexOf("DB40DD") = 0 Then
                        '1文字目がＩＶＳ（DB40DD)を指す
                        selection.Start = intStartPoint - 3   '3文字目のみ
                        selection.End = intEndPoint - 2
                        Dim UnicodeByte3 As String = selection.Text
                        Dim Unicode3 As String = Text2ByteCode(UnicodeByte3, enc)
                        If Unicode3 = "FFFD" Then
                            selection.Start = intStartPoint - 4
                            selection.End = intEndPoint - 2
                            Dim UnicodeByte31 As String = selection.Text
                            Dim Unicode31 As String = Text2ByteCode(UnicodeByte31, enc)
                            ' A selector directly before another selector leaves no base. The
                            ' marker "00000_00000" makes the method show a notice instead of
                            ' filling the list.
                            If Unicode31.IndexOf("DB40DD") = 0 Then
                                CharUnicodeBase = "00000"
                                CharFullUnicode = "U+00000" & " " & "U+00000"
                                CharUnicodeMJ = CharUnicodeBase & "_" & "00000"
                            Else

                                ' E.g. a base pair "D842DF9F" and a selector "DB40DD00" give
                                ' "20B9F_E0100", four units long.
                                CharUnicodeBase = SPair2Unicode(Unicode31)
                                CharUnicodeIVS = SPair2Unicode(Unicode10)
                                CharFullUnicode = ("U+" & CharUnicodeBase & " " & "U+" & CharUnicodeIVS)
                                CharUnicodeMJ = CharUnicodeBase & "_" & CharUnicodeIVS
                                intWordLen = 4
                            End If
                        Else
                            ' BMP base plus pair selector, e.g. "845B" and "DB40DD00" give
                            ' "845B_E0100", three units.
                            CharUnicodeBase = Unicode3
                            CharUnicodeIVS = SPair2Unicode(Unicode10)
                            CharFullUnicode = ("U+" & CharUnicodeBase & " " & "U+" & CharUnicodeIVS)
                            CharUnicodeMJ = CharUnicodeBase & "_" & CharUnicodeIVS
                            intWordLen = 3
                        End If
                        '
                    Else
                        ' A pair with no selector is a plain supplementary character such as
                        ' "20B9F", two units long.
                        CharUnicodeBase = SPair2Unicode(Unicode10)
                        CharFullUnicode = "U+" & CharUnicodeBase
                        CharUnicodeMJ = CharUnicodeBase
                        intWordLen = 2
                    End If
                ElseIf Unicode1 = "3099" Or Unicode1 = "309A" Then      'IVS付き
                    selection.Start = intStartPoint - 2                 '3099'2文字目
                    selection.End = intEndPoint - 1
                    Dim UnicodeByte21 As String = selection.Text
                    Dim Unicode21 As String = Text2ByteCode(UnicodeByte21, enc)
                    ' The unit before the mark is a low half, so the base is the pair three to one
                    ' units left of the cursor.
                    If Unicode21.IndexOf("FFFD") = 0 Then      'IVSの時
                        selection.Start = intStartPoint - 3
                        selection.End = intEndPoint - 1
                        Dim UnicodeByte30 As String = selection.Text
                        Dim Unicode30 As String = Text2ByteCode(UnicodeByte30, enc)
                        CharUnicodeBase = SPair2Unicode(Unicode30)
                        CharUnicodeIVS = Unicode1
                        CharFullUnicode = ("U+" & CharUnicodeBase & " " & "U+" & CharUnicodeIVS)
                        CharUnicodeMJ = CharUnicodeBase & "_" & CharUnicodeIVS
                        intWordLen = 3
                    Else
                        CharUnicodeBase = Unicode21
                        CharUnicodeIVS = Unicode1
                        'Unicodeget
                        CharFullUnicode = ("U+" & CharUnicodeBase & " " & "U+" & CharUnicodeIVS)
                        CharUnicodeMJ = CharUnicodeBase & "_" & CharUnicodeIVS
                        intWordLen = 2
                    End If
                Else
                    ' Any other unit is a BMP character on its own, one unit long.
                    CharUnicodeBase = Unicode1
                    'Unicodeget
                    CharFullUnicode = ("U+" & CharUnicodeBase)
                    CharUnicodeMJ = CharUnicodeBase
                    intWordLen = 1
                End If
                If CharUnicodeMJ = "00000_00000" Then
                    MessageBox.Show("IVSが重なっているため修正が必要です。", "Word文書の修正")
                    ' Nothing is selected, so the cursor is put back where it was.
                    arrayStart(count) = intStartPoint
                    arrayEnd(count) = intStartPoint
                Else
                    ' The character text is rebuilt from its code, so the list shows it correctly
                    ' even for pairs and selectors.
                    Dim CharX As String = UCSToString(CharUnicodeMJ)
                    Dim GJX As String = UnicodeToMJNumber(CharUnicodeMJ)
                    ' Codes with a kana mark show "????????" in place of the lookup result.
                    If CharUnicodeMJ.Contains("_3099") Or CharUnicodeMJ.Contains("_309A") Then
                        GJX = "????????"
                    End If
                    Dim CharI As Integer = CharUnicodeMJ.Length
                    ' Only codes of at most four hex digits can be control or ASCII characters. CR
                    ' or LF is shown as a full-width space, and codes 32 to 127 get a trailing
                    ' space.
                    If CharI < 5 Then
                        Dim CharY As Integer = Convert.ToInt32(CharUnicodeMJ, 16)
                        If CharY = 10 Or CharY = 13 Then
                            CharX = "　"
                        ElseIf CharY > 31 And CharY < 128 Then
                            CharX = CharX & " "
                        End If
                    End If
                    '
                    TB_MJUnicode.Text = CharUnicodeMJ
                    TB_BaseUnicode.Text = CharUnicodeBase
                    arrayCharacter(count) = CharX
                    arrayUnicode(count) = CharFullUnicode
                    arrayMJUnicode(count) = "U+" & CharUnicodeMJ
                    arrayMJNumber(count) = GJX
                    arrayStart(count) = intStartPoint
                    ' E.g. a cursor at 10 and a four-unit character give arrayStart 10 and
                    ' arrayEnd 6.
                    arrayEnd(count) = intStartPoint - intWordLen

                    'ListBox1へ追加
                    count += 1
                    ' count is 1 here, so this adds one row: number, character, full code, MJ
                    ' number and "start:end".
                    For Z As Integer = 0 To count - 1
                        ListBox1.Items.Add((Z + 1).ToString.PadRight(5) & arrayCharacter(Z) & "　　" & arrayUnicode(Z).PadRight(18) & arrayMJNumber(Z).PadRight(10) & arrayStart(Z).ToString & ":" & arrayEnd(Z).ToString)
                    Next
                End If
            End If
            ' Selects from arrayEnd to arrayStart, i.e. exactly the character just read, so
            ' LA_DoubleClick's Selection.Text replaces that character.
            selection.Start = arrayEnd(0)
            selection.End = arrayStart(0)
            selection = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Encodes strX with enc and returns each byte as two uppercase hex digits. With
    ''' BigEndianUnicode, "A" gives "0041" and a surrogate pair gives eight digits. The byte 5
    ''' becomes "0005", of which the last two characters "05" are kept. A failure returns "".
    ''' </summary>
    Private Function Text2ByteCode(ByVal strX As String, ByVal enc As System.Text.Encoding) As String
        Try
            Dim UnicodeX As String = ""
            Dim strY As String = ""
            Dim teBytes As Byte() = enc.GetBytes(strX)
            For I As Integer = 0 To teBytes.Length - 1
                strY = "000" & Hex(teBytes(I))
                strY = strY.Substring(strY.Length - 2, 2)
                UnicodeX = UnicodeX & strY
            Next
            Return UnicodeX
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Expects at least eight hex digits, high half then low half, as Text2ByteCode produces for a
    ''' pair; shorter input throws in Substring and returns "". Hex gives uppercase digits without
    ''' leading zeros.
    ''' </summary>
    Private Function SPair2Unicode(ByVal strU As String) As String
        Try
            Dim S1 As String = strU.Substring(0, 4)
            Dim S2 As String = strU.Substring(4, 4)
            Dim U1 As Integer = Convert.ToInt32(S1, 16)
            Dim U2 As Integer = Convert.ToInt32(S2, 16)
            ' 55296 is 0xD800 and 56320 is 0xDC00. E.g. "D842DF9F" gives 65536 + 1024 × 0x42 +
            ' 0x39F = 0x20B9F, returned as "20B9F". "DB40DD00" gives "E0100".
            Return Hex(65536 + 1024 * (U1 - 55296) + (U2 - 56320))
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Turns "base" or "base_selector" into text. Each "_"-separated hex part goes through
    ''' UnicodeByteData and is decoded as UTF-16 little-endian, so "845B_E0100" becomes the base
    ''' character followed by its selector. A part that returns Nothing makes GetString throw, and
    ''' the function returns "".
    ''' </summary>
    Private Function UCSToString(ByVal teUCS As String) As String
        Try
            Dim enc As System.Text.Encoding = System.Text.Encoding.Unicode
            Dim s As String = ""
            Dim strTeBytes As Byte()
            Dim arrayUCS As String() = teUCS.Split("_"c)
            For I As Integer = 0 To arrayUCS.Length - 1      ' Unicodeオフセット用の1ループ
                strTeBytes = UnicodeByteData(arrayUCS(I))
                s = s & enc.GetString(strTeBytes)
            Next
            ' Runs only when teUCS is empty and the loop above did not throw; the result is then
            ' replaced by the character coded 3013.
            If teUCS = "" Then
                strTeBytes = UnicodeByteData("3013")
                s = enc.GetString(strTeBytes)
            End If
            Return s
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the UTF-16 little-endian bytes of one code given in hex. Four digits give two bytes,
    ''' low first, e.g. "845B" gives {5B, 84}. Five or six digits give a surrogate pair. For
    ''' "20B9F": 0x20B9F − 65536 = 68511, 68511 \ 1024 = 66 (0x42) and 68511 mod 1024 = 927 (0x39F),
    ''' so the halves are 0xD842 and 0xDF9F and the bytes {42, D8, 9F, DF}. Other lengths return the
    ''' one-byte array declared first, and non-hex input returns Nothing.
    ''' </summary>
    Private Function UnicodeByteData(ByVal strUnicode As String) As Byte()
        Try
            Dim strByteUData(0) As Byte
            Dim intUDec As Integer = Convert.ToInt32(strUnicode, 16)
            Select Case strUnicode.Length
                Case 4              '4桁Unicode
                    Dim intUPage As Integer = Convert.ToInt32(strUnicode.Substring(0, 2), 16)
                    Dim intUCode As Integer = Convert.ToInt32(strUnicode.Substring(2, 2), 16)
                    strByteUData = {Convert.ToByte(intUCode), Convert.ToByte(intUPage)}
                Case 5              '5桁Unicode
                    Dim acVal As Integer = 65536
                    Dim bcVal As Integer = 1024
                    Dim ecVal As Integer = Convert.ToInt32(Math.Floor((intUDec - acVal) / bcVal))
                    Dim ccVal As Integer = (intUDec - acVal) Mod bcVal
                    Dim e1 As Integer = (ecVal + 55296) \ 256
                    Dim e2 As Integer = (ecVal + 55296) Mod 256
                    Dim c1 As Integer = (ccVal + 56320) \ 256
                    Dim c2 As Integer = (ccVal + 56320) Mod 256
                    strByteUData = {Convert.ToByte(e2), Convert.ToByte(e1), Convert.ToByte(c2), Convert.ToByte(c1)}
                Case 6
                    Dim acVal As Integer = 65536
                    Dim bcVal As Integer = 1024
                    Dim ecVal As Integer = Convert.ToInt32(Math.Floor((intUDec - acVal) / bcVal))
                    Dim ccVal As Integer = (intUDec - acVal) Mod bcVal

                    Dim e1 As Integer = (ecVal + 55296) \ 256
                    Dim e2 As Integer = (ecVal + 55296) Mod 256
                    Dim c1 As Integer = (ccVal + 56320) \ 256
                    Dim c2 As Integer = (ccVal + 56320) Mod 256
                    strByteUData = {Convert.ToByte(e2), Convert.ToByte(e1), Convert.ToByte(c2), Convert.ToByte(c1)}
            End Select
            Return strByteUData
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A "_" after the first character marks a selector or mark part, and the whole code is matched
    ''' against dicIVS; otherwise "U+" is added and dicUCS is searched. Any exception returns
    ''' "------".
    ''' </summary>
    Private Function UnicodeToMJNumber(ByVal Unicode As String) As String
        Try
            Dim intMJ As Integer = Unicode.IndexOf("_")

            Dim MJX As String = ""
            If intMJ > 0 Then
                MJX = IVSToMJGJNumberSearch(Unicode)      'MJGJNumberSearch
            Else
                MJX = UCSToMJGJNumberSearch("U+" & Unicode)   'MJGJNumberSearch
            End If
            Return MJX
        Catch ex As Exception
            Return "------"
        End Try
    End Function

    ''' <summary>
    ''' Compares strIVS exactly with dicIVS. When several entries match, the last one in arrayMJGJ
    ''' order wins; none gives "MJ999999", and an exception gives "".
    ''' </summary>
    Private Function IVSToMJGJNumberSearch(ByVal strIVS As String) As String
        Try
            Dim query = From entry In arrayMJGJ
                        Where entry.dicIVS = strIVS
                        Select entry
            Dim MJ As String = ""
            For Each x In query
                MJ = x.dicMJ
            Next
            If MJ = "" Then
                MJ = "MJ999999"
            End If
            Return MJ
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Works like IVSToMJGJNumberSearch but matches dicUCS, which must carry the "U+" prefix that
    ''' the callers add.
    ''' </summary>
    Private Function UCSToMJGJNumberSearch(ByVal strUCS As String) As String
        Try
            Dim query = From entry In arrayMJGJ
                        Where entry.dicUCS = strUCS
                        Select entry
            Dim MJ As String = ""
            For Each x In query
                MJ = x.dicMJ
            Next
            If MJ = "" Then
                MJ = "MJ999999"
            End If
            Return MJ
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Splits at the first "_": "845B_E0100" gives "U+845B U+E0100", a code without "_" gives "U+"
    ''' plus the code, and empty input gives "U+". It also writes LB_CharUnicode itself.
    ''' </summary>
    Private Function MJUnicodeToCharUnicode(ByVal strMJUnicode As String) As String
        Try
            Dim CharUnicode As String = ""
            If strMJUnicode.Contains("_") Then
                Dim intUn As Integer = strMJUnicode.IndexOf("_")
                Dim MjCode As String = strMJUnicode.Substring(0, intUn)
                Dim MjVS As String = strMJUnicode.Substring(intUn + 1)
                CharUnicode = ("U+" & MjCode & " " & "U+" & MjVS)
            Else
                CharUnicode = ("U+" & strMJUnicode)
            End If
            LB_CharUnicode.Text = CharUnicode
            Return CharUnicode
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Decides by length rather than by "_". Codes longer than six characters go to dicIVS, so
    ''' "845B_E0100" (10) and "845B_3099" (9) do. "20B9F" (5) or "0041" (4) go to dicUCS with "U+"
    ''' added.
    ''' </summary>
    Private Function UnicodeToMJGJNumber(ByVal strUnicode As String) As String
        Try
            Dim intLength As Integer = strUnicode.Length
            Dim GetMJNumber As String = ""
            If intLength > 6 Then
                GetMJNumber = IVSToMJGJNumberSearch(strUnicode)     'MJGJNumberSearch
            Else
                GetMJNumber = UCSToMJGJNumberSearch("U+" & strUnicode)  'MJGJNumberSearch
            End If
            Return GetMJNumber
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Lists the entries whose dicUnicode contains "U+base_" as a Like pattern, sorted by dicIVS as
    ''' strings. "_" and "+" have no special meaning to Like. The trailing "_" keeps a shorter code
    ''' from matching a longer one: "U+845B_" does not occur in "U+845B0_:U+845B0_E0100". An entry
    ''' matches through its UCS part ("U+845B_:") or its IVS part ("_:U+845B_E0100"), so the plain
    ''' form and the variants of the base are both listed.
    ''' </summary>
    Private Sub UnicodeIVSSearch(ByVal strUnicode As String)
        Try
            ListBox2.Items.Clear()              'ListBox2   ListBox(検索文字)

            intSearchCount = 0
            strUnicode = "U+" & strUnicode & "_"
            Dim query = From entry In arrayMJGJ
                        Where entry.dicUnicode Like "*" & strUnicode & "*"
                        Order By entry.dicIVS
                        Select entry
            ' Count runs the deferred query again. Every parallel array gets one slot per hit, so
            ' with no hits they become empty, with upper bound −1.
            ReDim mjID(query.Count - 1)
            ReDim mjUnicode(query.Count - 1)
            ReDim mjMJ(query.Count - 1)
            ReDim mjKoseki(query.Count - 1)
            ReDim mjJuuki(query.Count - 1)
            ReDim mjUCS(query.Count - 1)
            ReDim mjIVS(query.Count - 1)
            ReDim mjChar(query.Count - 1)
            Dim intN As Integer = 0
            For Each queryIVS In query
                mjID(intN) = queryIVS.dicID
                mjUnicode(intN) = queryIVS.dicUnicode
                mjMJ(intN) = queryIVS.dicMJ
                mjKoseki(intN) = queryIVS.dicKoseki
                mjJuuki(intN) = queryIVS.dicJuuki
                mjUCS(intN) = queryIVS.dicUCS
                mjIVS(intN) = queryIVS.dicIVS
                Dim strChar As String = ""
                Dim CharUCS As String = ""
                ' A hit with a UCS field gets its character from that field minus its first two
                ' characters ("U+"). A hit with only an IVS field is built from its "_" parts the
                ' same way UCSToString does.
                If mjUCS(intN) <> "" Then
                    strChar = UnicodeToChar(mjUCS(intN).Substring(2))       '"U+"を除く
                ElseIf mjIVS(intN) <> "" Then
                    Dim enc As System.Text.Encoding = System.Text.Encoding.Unicode
                    Dim strTeBytes As Byte()
                    Dim s As String = ""
                    Dim arrayUCS As String() = mjIVS(intN).Split("_"c)
                    For I As Integer = 0 To arrayUCS.Length - 1      ' Unicodeオフセット用の1ループ
                        strTeBytes = UnicodeByteData(arrayUCS(I))
                        s = s & enc.GetString(strTeBytes)
                    Next
                    strChar = s
                Else
                    strChar = ""
                End If
                mjChar(intN) = strChar
                ' Tab-separated row: id, character, MJ number, UCS and IVS.
                ListBox2.Items.Add(mjID(intN) & vbTab & mjChar(intN) & vbTab & mjMJ(intN) & vbTab & mjUCS(intN) & vbTab & mjIVS(intN))
                intN += 1
            Next
            ' intSearchCount drives IVS_LabelListCreate; it stays 0 if anything above throws
            ' before this line.
            intSearchCount = intN
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the characters of the space-separated hex codes in strUCS; UnicodeIVSSearch passes a
    ''' single code, which gives one character. Any failure returns "".
    ''' </summary>
    Private Function UnicodeToChar(ByVal strUCS As String) As String
        Try
            Dim enc As System.Text.Encoding = System.Text.Encoding.Unicode
            Dim strTeBytes As Byte()
            Dim array As String() = strUCS.Split(" "c)
            Dim s As String = ""
            ' ヒットした文字の数でループ
            For I As Integer = 0 To array.Length - 1
                strTeBytes = UnicodeByteData(array(I))
                s = s & enc.GetString(strTeBytes)
            Next
            Return s
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Sub IVS_LabelListCreate()
        Try

            ' Clear also removes the instructions label added by LBPCreate, so it is gone after
            ' the first search.
            FlowLayoutPanelA.Controls.Clear()
            ' Clear only removes the last search's labels, so they and their fonts are disposed.
            If LA IsNot Nothing Then
                For Each OldLabel As Label In LA
                    OldLabel.Font.Dispose()
                    OldLabel.Dispose()
                Next
            End If
            ' Zero hits give ReDim LA(-1), an empty array, and no labels are made.
            ReDim LA(intSearchCount * 2 - 1)
            SuspendLayout()

            Dim intL As Integer = 0
            Dim intJ As Integer = 0
            Dim IntM As Integer = 0
            For I As Integer = 0 To intSearchCount * 2 - 1
                intL = I Mod 2
                If intL = 0 Then
                    If mjMJ(intJ) = MJGJNumber Then
                        LA(I) = New Label With {.Name = "Label" & I.ToString, .Text = mjChar(intJ), .Font = New Font("DWPI明朝", 48, FontStyle.Regular), .Size = New Size(100, 88), .Margin = New Padding(0, 0, 0, 0), .BorderStyle = BorderStyle.FixedSingle, .TextAlign = ContentAlignment.MiddleCenter, .ForeColor = Color.Blue, .BackColor = Color.Yellow, .ContextMenuStrip = ContextMenuStripS}
                        LA_L = LA(I)
                    Else
                        LA(I) = New Label With {.Name = "Label" & I.ToString, .Text = mjChar(intJ), .Font = New Font("DWPI明朝", 48, FontStyle.Regular), .Size = New Size(100, 88), .Margin = New Padding(0, 0, 0, 0), .BorderStyle = BorderStyle.FixedSingle, .TextAlign = ContentAlignment.MiddleCenter, .ForeColor = Color.Blue, .BackColor = FlowLayoutPanelA.BackColor, .ContextMenuStrip = ContextMenuStripS}
                    End If
                    AddHandler LA(I).Click, AddressOf LA_Click
                    AddHandler LA(I).DoubleClick, AddressOf LA_DoubleClick

                    ' IntM keeps this hit's index for the info label built in the next, odd slot.
                    IntM = intJ
                    intJ += 1
                ElseIf intL <> 0 Then
                    LA(I) = New Label With {.Name = "Label" & I.ToString, .Text = mjMJ(IntM) & vbCrLf & mjUCS(IntM) & vbCrLf & mjIVS(IntM), .Font = New Font("メイリオ", 12, FontStyle.Regular), .Size = New Size(272, 88), .Margin = New Padding(0, 0, 0, 0), .BorderStyle = BorderStyle.FixedSingle, .TextAlign = ContentAlignment.TopLeft, .ForeColor = Color.DarkGreen}
                End If
                FlowLayoutPanelA.Controls.AddRange(LA)
            Next
            ResumeLayout(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The slot number after "Label" (five characters), divided by 2, gives the hit index, e.g.
    ''' "Label6" gives 3; only the even character labels have this handler. The previous yellow
    ''' label goes back to the panel colour, and the clicked one turns yellow and becomes LA_L. Both
    ''' text boxes then show the hit's fields.
    ''' </summary>
    Private Sub LA_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If LA_L IsNot Nothing Then LA_L.BackColor = FlowLayoutPanelA.BackColor

            LA_T = CType(sender, Label)
            Dim strNumber As String = LA_T.Name
            Dim intNumberX As Integer = Convert.ToInt32(strNumber.Substring(5))

            If LA_T IsNot Nothing Then
                LA_T.BackColor = Color.Yellow
                LA_L = LA_T
            End If

            intNumberX = intNumberX \ 2     ' Integer division
            TB_CharacterInfo_A1.Text = strNumber & vbCrLf & intNumberX.ToString & vbCrLf & mjChar(intNumberX) & vbCrLf & mjID(intNumberX) & vbCrLf & mjUnicode(intNumberX) & vbCrLf & mjMJ(intNumberX) & vbCrLf & mjUCS(intNumberX) & vbCrLf & mjIVS(intNumberX)
            TB_CharacterInfo_A2.Text = strNumber & vbCrLf & intNumberX.ToString & vbCrLf & mjKoseki(intNumberX) & vbCrLf & mjJuuki(intNumberX)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the same details as LA_Click, then writes the hit's character into Word's current
    ''' selection. After a search that selection spans the character just read, so that character is
    ''' replaced. If the cursor was moved in Word since the search, the text goes wherever the
    ''' selection now is.
    ''' </summary>
    Private Sub LA_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim LAX As String = CType(sender, Label).Name()
            Dim intLAX As Integer = Convert.ToInt32(LAX.Substring(5))
            intLAX = intLAX \ 2           ' Integer division
            TB_CharacterInfo_A1.Text = LAX & vbCrLf & intLAX.ToString & vbCrLf & mjChar(intLAX) & vbCrLf & mjID(intLAX) & vbCrLf & mjUnicode(intLAX) & vbCrLf & mjMJ(intLAX) & vbCrLf & mjUCS(intLAX) & vbCrLf & mjIVS(intLAX)
            TB_CharacterInfo_A2.Text = LAX & vbCrLf & intLAX.ToString & vbCrLf & mjKoseki(intLAX) & vbCrLf & mjJuuki(intLAX)
            wdApp.Activate()
            Dim WordC = wdApp.Selection
            WordC.Text = mjChar(intLAX)
            WordC = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills LB_Manual with the usage steps and notes and places it in FlowLayoutPanelA, where it
    ''' stays until the first search clears the panel.
    ''' </summary>
    Private Sub LBPCreate()
        Try
            With LB_Manual
                .Name = "LabelProcessA"
                .Size = New Size(382, 430)
                .TextAlign = ContentAlignment.TopLeft
                .BackColor = FlowLayoutPanelA.BackColor
                .BorderStyle = BorderStyle.None
                .AutoSize = False
                .Font = New Font("メイリオ", 9, FontStyle.Regular)
                .ForeColor = Color.DarkGreen
                .Text = "■ 操作手順 (起動)" & vbCrLf &
                        " 1. [開く]をクリックしてWord文書を開きます。" & vbCrLf &
                        " 2. Wordの検索対象となる文字の直後にカーソルを置きます。" & vbCrLf &
                        " 3. [検索]をクリックすると異体字が表示されます。" & vbCrLf &
                        " 4. 2と3の操作は、検索する文字を換えて繰り返し実行できます。" & vbCrLf &
                        "■ 検索文字のWordへの入力" & vbCrLf &
                        "・検索結果から入力文字(異体字)上をダブルクリックします。" & vbCrLf &
                        "・Wordの文字が入力文字に置き換わります。" & vbCrLf &
                        "■ Word文書のカーソル前一文字のUnicode" & vbCrLf &
                        "・IVS文字も一文字として[検索]の下にUnicodeが表示されます。" & vbCrLf &
                        "■ 操作手順 (終了)" & vbCrLf &
                        " 1. [閉じる]をクリックしてWord文書を閉じます。" & vbCrLf &
                        " 2. [終了]をクリックします。" & vbCrLf &
                        "■ Word文書の閉じ方" & vbCrLf &
                        "・開いたWord文書は必ず[閉じる]を使って閉じてください。" & vbCrLf &
                        "・保存は上書き保存になります。(注意)" & vbCrLf &
                        "■ フォント --- Readme.txt 参照" & vbCrLf &
                        "・DWPI明朝フォント" & vbCrLf &
                        "・「DWPI明朝追加文字属性辞書（暫定版）」" & vbCrLf & "　https://www.digitalwidearea.org/dwpi_mincho" & vbCrLf &
                        "※ 本アプリケーションは、IPAの下記の著作物を利用しています。" & vbCrLf &
                        "・「MJ文字情報一覧表 Ver.006.02」" & vbCrLf &
                        "・「MJ文字情報一覧表 変体仮名編 Ver.002.01」" & vbCrLf & "　https://moji.or.jp/mojikiban/mjlist/"
                .Cursor = Cursors.Default
                .Enabled = True
            End With
            '
            FlowLayoutPanelA.Controls.Add(LB_Manual)
            ResumeLayout(False)
            PerformLayout()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub LLB_Version_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LLB_Version.LinkClicked
        Try
            ' Show uses the form's default instance, so repeated clicks bring up the same window
            ' while it is open.
            FrmVersion.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
