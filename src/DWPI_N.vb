''' <summary>
''' DWPI明朝追加文字 (私用領域、MJ番号なし) の見本。全表はここに収めない (README 参照)。
''' 13 項目 (0 ID, 1 MJ番号, 2 UCS, 3 IVS, 4 戸籍統一文字番号, 5 住基統一文字コード, 6 未使用,
''' 7-10 部首, 11 画数, 12 読み) を "," で、レコードを "/" で区切る。改行は入れない。
''' </summary>
Module DWPI_N
    Public ReadOnly TextData As String =
        "DW0001,,U+F0000,,,,,,,,,," &
        "/DW0002,,U+100000,,,,,,,,,,"
End Module
