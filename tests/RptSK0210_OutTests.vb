' The tests share the report's globals, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' RptSK0210_Out run on the report-engine stand-in: each test fills the input tables, lets the start
''' set the globals from them, runs the report and reads the printed Document.
''' </summary>
Public Class RptSK0210_OutTests

    ''' <summary>
    ''' The report prints this text, message 87 of the MSG table, in place of any name whose master
    ''' has no row for the code.
    ''' </summary>
    Private Const MSG87 As String = "該当データがありません。"

    ''' <summary>The masters of store 101, maker 300 and product A-100, message 87 and the settings.</summary>
    Private ReadOnly ds As DataSet = fncBaseInput()

    ''' <summary>
    ''' xUnit makes a new class instance for each test, so each test edits its own copy of these
    ''' tables. PARAM gives sequence 12 and the flags that OptionsChangeWhatPrints flips.
    ''' </summary>
    Private Shared Function fncBaseInput() As DataSet
        Dim ds As DataSet = fncスキーマ読込()
        ds.Tables("TENPO").Rows.Add(101, "渋谷店")
        ds.Tables("MAKER").Rows.Add(300, "丸山繊維")
        ds.Tables("TANTO").Rows.Add(7, "佐藤")
        ds.Tables("BUMON").Rows.Add(12, "婦人服")
        ds.Tables("HINBAN").Rows.Add(300, "A-100", "ブラウス")
        ds.Tables("KIKAK").Rows.Add(12, 1, 5, "長袖")
        ds.Tables("KIKAK").Rows.Add(12, 6, 9, "綿")
        ds.Tables("SNAME").Rows.Add(1, 2, "定番")
        ds.Tables("SNAME").Rows.Add(3, 4, "冬物")
        ds.Tables("SNAME").Rows.Add(11, 1, "買取")
        ds.Tables("SNAME").Rows.Add(8, 1, "白")
        ds.Tables("SNAME").Rows.Add(6, 2, "M")
        ds.Tables("MSG").Rows.Add(87, MSG87)
        ds.Tables("PARAM").Rows.Add("SK0210", "1.0.0", "発注進捗一覧表", 12, 1, 0, 0, 1, 0, 0)
        Return ds
    End Function

    ''' <summary>Adds a JAN row of store 101, slip 10001, line 1, with the given column and value pairs.</summary>
    Private Sub subM(ByVal ParamArray pairs() As Object)
        ' Rows.Add takes the values in the table's column order. The pairs then overwrite columns
        ' by name, so a test names only what differs from this base row.
        Dim row As DataRow = ds.Tables("M").Rows.Add(101, 10001, 4901234500011, 1, 10, 4, 20261201, 300, 7, "初回", "A-100", 12, 1, 2, 4, 1,
            20261210, 20261220, 0, 3980, 2000, 4378, 2200, 1800, 49, 5, 0, 0, 0, 0, 9, 1, "ワイン", 2, "F", 20261205, 0)
        ' pairs must alternate column name and value.
        For k = 0 To pairs.Length - 1 Step 2
            row(CStr(pairs(k))) = pairs(k + 1)
        Next
    End Sub

    ''' <summary>
    ''' The globals are set again on every run, so edits made to ds before the call take effect.
    ''' Each new report starts with an empty Document.
    ''' </summary>
    Private Function fncRun() As DataDynamics.ActiveReports.Document
        subグローバル設定(ds)
        Dim rpt As New RptSK0210_Out
        rpt.Run()
        Return rpt.Document
    End Function

    ''' <summary>
    ''' Matching on name plus a space or "*" keeps, for example, "GrpHead" from matching "GrpHDENP".
    ''' The "*" marks a section printed with a BackColor set.
    ''' </summary>
    Private Shared Function fncLines(ByVal doc As DataDynamics.ActiveReports.Document, ByVal name As String) As String()
        Return doc.Lines.Where(Function(l) l.StartsWith(name & " ") OrElse l.StartsWith(name & "*")).ToArray
    End Function

    <Fact>
    Public Sub RowsPrintFormattedValuesAndMasterNames()
        ' With no M rows, nothing at all is printed.
        Assert.Empty(fncRun().Lines)

        subM("KOSU", 1234, "SIENDDATE", 20261206)
        subM("JAN", 4901234500028, "SIDATE", 0)
        ' Codes with no master row show MSG87, but size 5, which has no SNAME row of kind 6,
        ' prints blank, because gfncその他名取得 returns "".
        subM("TENPO", 999, "DENP", 10002, "MAKER", 999, "TANTO", 8, "BUMON", 13, "TAXKUBN", 1, "SIZENO", 5)
        Dim doc = fncRun()

        Assert.Equal({"GrpHDENP | 2026/12/01 | 10001 | 渋谷店 | 300 | 丸山繊維 | 7 | 佐藤 | 初回 | 101",
                      $"GrpHDENP | 2026/12/01 | 10002 | {MSG87} | 999 | {MSG87} | 8 | {MSG87} | 初回 | 999"}, fncLines(doc, "GrpHDENP"))
        ' With TAXKUBN 1 the line shows 4,378 and 2,200 in place of 3,980 and 2,000.
        Assert.Equal({"GrpHJAN | 1 | A-100 | ブラウス | 12 | 婦人服 | 定番 | 冬物 | 買取 | 2026/12/10 | 2026/12/20 | 3,980 | 2,000 | 1,800 | 49 | 長袖 |  |  |  |  | 綿",
                      $"GrpHJAN | 1 | A-100 | {MSG87} | 13 | {MSG87} | 定番 | 冬物 | 買取 | 2026/12/10 | 2026/12/20 | 4,378 | 2,200 | 1,800 | 49 | {MSG87} |  |  |  |  | {MSG87}"},
                     fncLines(doc, "GrpHJAN"))
        ' Only the first row, whose SIENDDATE is set, shows 完. A SIDATE of 0 prints as 0000/00/00,
        ' and KOSU 1234 prints as 1,234.
        Assert.Equal({"Detail* | 4901234500011 | 2 | 1 | M | 白 | 4 | 2026/12/05 | 完 | 1,234",
                      "Detail | 4901234500028 | 2 | 1 | M | 白 | 4 | 0000/00/00 | 未完 | 10",
                      "Detail* | 4901234500011 | 5 | 1 |  | 白 | 4 | 2026/12/05 | 未完 | 10"}, fncLines(doc, "Detail"))
        Assert.Contains($"| 店舗 | 999 | {MSG87} |", fncLines(doc, "GrpHead")(1))
    End Sub

    <Fact>
    Public Sub HeadPrintsConditionsCaptionsAndRadioGroup()
        Dim komoku = ds.Tables("KOMOKU")
        ' The "*" in an item name prints as a space. Slot 7 has FLAG 0, and its name is absent
        ' from the expected line.
        komoku.Rows.Add(1, 1, 1, 1, 1, "発注*日付", 20261201, 20261231)
        komoku.Rows.Add(2, 3, 2, 1, 0, "時刻", 930, 1800)
        komoku.Rows.Add(7, 5, 7, 0, 1, "非表示", 1, 2)
        ds.Tables("HEADER").Rows.Add(1, "発注日付")
        ' Setting only NM1 and NM30 leaves 28 empty captions between them in the printed line.
        ds.Tables("HEADER").Rows(0)("NM30") = "サイズ"
        ds.Tables("HEADER").Rows.Add(2, "カラー", "仕入数")
        ds.Tables("RADIO").Rows.Add(1, 1, "出力順", "店舗順", "伝票順", "", "")
        ' Button 2 of radio group 1 is printed after the group name.
        ds.Tables("PARAM").Rows(0)("RBNFLAG") = 2
        subM()

        Dim head As String = fncLines(fncRun(), "GrpHead").Single

        ' The print time changes on every run, so only its shape is checked.
        Assert.Matches("^GrpHead \| 発注進捗一覧表 \| 印字日時 : \d{4}年\d\d月\d\d日 \d\d:\d\d:\d\d \| PGMID \| VER \| SEQ \| SK0210 \| 1\.0\.0 \| 12 \|", head)
        Assert.EndsWith("| 店舗 | 101 | 渋谷店 | 発注日付 | " & String.Join(" | ", Enumerable.Repeat("", 28)) &
                        " | サイズ | 発注 日付 | 時刻 | ～ | 2026/12/01 | 2026/12/31 | 09:30 |  | 検索条件 | 出力順  伝票順 | カラー | 仕入数", head)
    End Sub

    ''' <summary>Condition slot 7 prints the range of the item that its key names.</summary>
    <Fact>
    Public Sub ConditionSlot7PrintsItsOwnRange()
        Dim komoku = ds.Tables("KOMOKU")
        ' Row 13 carries key 5, and the expected line shows the name and range 3 to 8 of row 5.
        komoku.Rows.Add(13, 13, 5, 0, 0, "", 0, 0)
        komoku.Rows.Add(5, 0, 0, 1, 1, "商品*区分", 3, 8)
        komoku.Rows.Add(30, 0, 0, 0, 0, "", 100, 200)
        subM()

        Assert.Contains("| 商品 区分 | ～ | 3 | 8 |", fncLines(fncRun(), "GrpHead").Single)
    End Sub

    <Fact>
    Public Sub WithoutDetailFlagFootersStillPrintTheirTotals()
        ' The two rows share a product line, so there is one JAN group. The quantities sum across
        ' both rows: 4 + 1000 = 1,004 and 10 + 1500 = 1,510. Skip(3) passes GrpHead, GrpHDENP and
        ' GrpHJAN.
        ds.Tables("PARAM").Rows(0)("CHKFLAG") = 0
        subM()
        subM("JAN", 4901234500028, "KOSU", 1500, "SIKOSU", 1000)

        Dim doc = fncRun()

        Assert.Empty(fncLines(doc, "Detail"))
        Assert.Equal({"GrpFJAN | 1,004 | 1,510 | 商品計 | ", "GrpFDENP | 1,004 | 1,510 | 伝票計 | ", "GrpFTENPO | 1,004 | 1,510 | 店舗計 | "},
                     doc.Lines.Skip(3))
    End Sub

    <Theory>
    <InlineData("GEDAI", "GrpHJAN", "| 2026/12/20 | 3,980 | 長袖 |")>
    <InlineData("TOTALPAGE", "GrpHead", "| 12 |  | 総頁 |")>
    <InlineData("COLOR_SELECT", "Detail", "| 2 |  | M | ワイン |")>
    <InlineData("SIZE_SELECT", "Detail", "|  | 1 | F | 白 |")>
    Public Sub OptionsChangeWhatPrints(ByVal column As String, ByVal section As String, ByVal expected As String)
        ' 1 minus the flag turns 0 into 1 and 1 into 0.
        ds.Tables("PARAM").Rows(0)(column) = 1 - ds.Tables("PARAM").Rows(0)(column)
        subM()

        Assert.Contains(expected, fncLines(fncRun(), section).Single)
    End Sub

    <Fact>
    Public Sub StripesRestartAfterEachFooterAndBookmarksNameEachSlip()
        subM()
        subM("JAN", 4901234500028)
        subM("JAN", 4901234500035)
        subM("MGYO", 2)
        subM("DENP", 10002, "S_DATE", 20261203)

        Dim doc = fncRun()

        Assert.Equal({"GrpHead", "GrpHDENP", "GrpHJAN", "Detail*", "Detail", "Detail*", "GrpFJAN", "GrpHJAN", "Detail*", "GrpFJAN", "GrpFDENP",
                      "GrpHDENP", "GrpHJAN", "Detail*", "GrpFJAN", "GrpFDENP", "GrpFTENPO"}, doc.Lines.Select(Function(l) l.Split(" | ")(0)))
        ' AddBookmark keeps each text once, so slip 10001's rows yield one bookmark.
        Assert.Equal({"(店舗：101)渋谷店\(発注日付：2026/12/01)(伝票番号：10001)", "(店舗：101)渋谷店\(発注日付：2026/12/03)(伝票番号：10002)"},
                     doc.Bookmarks)
    End Sub

    <Fact>
    Public Sub ProgressCountReachesTheRowCount()
        subM()
        subM("MGYO", 2)

        fncRun()

        ' Both the maximum and the count equal the two M rows.
        Assert.Equal({2, 2}, gcntFP.mcntFPintPbar)
    End Sub

    <Fact>
    Public Sub MainPrintsTheSampleReport()
        Dim writer As New IO.StringWriter
        Dim stdout = Console.Out
        ' Main writes to Console.Out, so its output is captured here. The Finally puts the stream
        ' back even when Main throws.
        Console.SetOut(writer)
        Try
            ' The path is resolved against the working directory.
            Main({"SK0210.xml"})
        Finally
            Console.SetOut(stdout)
        End Try

        Dim lines = writer.ToString.Split(Environment.NewLine)
        Assert.Contains("Detail* | 4901234500011 | 2 | 1 | M | 白 | 10 | 2026/12/05 | 完 | 10", lines)
        Assert.Contains("GrpFTENPO | 36 | 52 | 店舗計 | ", lines)
        Assert.Contains("(店舗：205)横浜店\(発注日付：2026/12/02)(伝票番号：20001)", lines)
    End Sub
End Class
