''' <summary>
''' The start of SK0210: reads one input file (a DataSet XML file of src/SK0210.xsd), fills the
''' globals from it, runs RptSK0210_Out and writes its printed lines, then its bookmarks.
''' </summary>
Public Module modSK0210

    ''' <summary>
    ''' Order matters here: the schema is loaded before the data so that the typed columns and keys
    ''' exist, and the globals are set before New RptSK0210_Out, which reads gDBTableM. args(0) is
    ''' the path of the input file.
    ''' </summary>
    Public Sub Main(ByVal args() As String)
        Dim ds As DataSet = fncスキーマ読込()
        ' With IgnoreSchema any inline schema in the file is ignored, and data that does not fit
        ' the tables of SK0210.xsd is dropped rather than added as new tables or columns.
        ds.ReadXml(args(0), XmlReadMode.IgnoreSchema)
        subグローバル設定(ds)
        Dim rpt As New RptSK0210_Out
        rpt.Run()
        ' All printed lines come out first, then the bookmarks, each on a line of its own.
        rpt.Document.Lines.ForEach(AddressOf Console.WriteLine)
        rpt.Document.Bookmarks.ForEach(AddressOf Console.WriteLine)
    End Sub

    ''' <summary>An empty input: the tables of SK0210.xsd, with their column types and keys.</summary>
    Public Function fncスキーマ読込() As DataSet
        Dim ds As New DataSet
        Using stream = GetType(modSK0210).Assembly.GetManifestResourceStream("SK0210.SK0210.xsd")
            ' The primary keys in this schema are what let Rows.Find work in gfncその他名取得 and
            ' FncGET_MSG; without a key, Find throws MissingPrimaryKeyException.
            ds.ReadXmlSchema(stream)
        End Using
        Return ds
    End Function

    ''' <summary>
    ''' Sets the tables, conditions, captions and settings that the report reads. gDBTableM must
    ''' hold its rows before New RptSK0210_Out.
    ''' </summary>
    Public Sub subグローバル設定(ByVal ds As DataSet)
        ' The globals point at the DataSet's own tables, so rows added to ds later are seen
        ' through them.
        gDBTableM = ds.Tables("M")
        gdtbTenpo = ds.Tables("TENPO")
        gdtbMaker = ds.Tables("MAKER")
        gdtbTanto = ds.Tables("TANTO")
        gdtbBumon = ds.Tables("BUMON")
        gdtbHinban = ds.Tables("HINBAN")
        gdtbKikak = ds.Tables("KIKAK")
        gdtbSname = ds.Tables("SNAME")
        gobjCommDB.mdtbMsg = ds.Tables("MSG")

        ' ReDim clears what an earlier call left, so every call starts from empty slots 0 to 30 (0
        ' to 2 for captions and radio groups). A slot that no input row names keeps zeros and
        ' Nothing.
        ReDim gudt項目Data(30), gPara基本(30), gudt帳票ヘッダー項目Data(2), gudtラジオボタン項目Data(2)
        For Each row As DataRow In ds.Tables("KOMOKU").Rows
            ' NO is the slot index; a NO outside 0–30 throws IndexOutOfRangeException, and a
            ' duplicate NO overwrites the earlier row. With on an array element of a structure
            ' writes into the stored element itself.
            With gudt項目Data(row("NO"))
                .mintIndex = row("INDEX")
                .mintKey = row("KEY")
                .mintFlag = row("FLAG")
                .mintToTxtFlag = row("TOTXTFLAG")
                .mstrName = row("NAME")
            End With
            ' FROM and TO go into the same slot as the item, so the item and its range stay paired
            ' by NO.
            gPara基本(row("NO")).lngFrom = row("FROM")
            gPara基本(row("NO")).lngTo = row("TO")
        Next
        For Each row As DataRow In ds.Tables("HEADER").Rows
            With gudt帳票ヘッダー項目Data(row("NO"))
                .mstrHeaderNm1 = row("NM1")
                .mstrHeaderNm2 = row("NM2")
                .mstrHeaderNm3 = row("NM3")
                .mstrHeaderNm4 = row("NM4")
                .mstrHeaderNm5 = row("NM5")
                .mstrHeaderNm6 = row("NM6")
                .mstrHeaderNm7 = row("NM7")
                .mstrHeaderNm8 = row("NM8")
                .mstrHeaderNm9 = row("NM9")
                .mstrHeaderNm10 = row("NM10")
                .mstrHeaderNm11 = row("NM11")
                .mstrHeaderNm12 = row("NM12")
                .mstrHeaderNm13 = row("NM13")
                .mstrHeaderNm14 = row("NM14")
                .mstrHeaderNm15 = row("NM15")
                .mstrHeaderNm16 = row("NM16")
                .mstrHeaderNm17 = row("NM17")
                .mstrHeaderNm18 = row("NM18")
                .mstrHeaderNm19 = row("NM19")
                .mstrHeaderNm20 = row("NM20")
                .mstrHeaderNm21 = row("NM21")
                .mstrHeaderNm22 = row("NM22")
                .mstrHeaderNm23 = row("NM23")
                .mstrHeaderNm24 = row("NM24")
                .mstrHeaderNm25 = row("NM25")
                .mstrHeaderNm26 = row("NM26")
                .mstrHeaderNm27 = row("NM27")
                .mstrHeaderNm28 = row("NM28")
                .mstrHeaderNm29 = row("NM29")
                .mstrHeaderNm30 = row("NM30")
            End With
        Next
        For Each row As DataRow In ds.Tables("RADIO").Rows
            With gudtラジオボタン項目Data(row("NO"))
                .mintFlag = row("FLAG")
                .mstrGbxNm = row("GBXNM")
                .mstrRbnNm1 = row("RBNNM1")
                .mstrRbnNm2 = row("RBNNM2")
                .mstrRbnNm3 = row("RBNNM3")
                .mstrRbnNm4 = row("RBNNM4")
            End With
        Next

        ' Only the first PARAM row is read. An empty PARAM table throws IndexOutOfRangeException
        ' here.
        Dim rowParam As DataRow = ds.Tables("PARAM").Rows(0)
        gstrPGMID = rowParam("PGMID")
        gstrVER = rowParam("VER")
        gHeaderTitle = rowParam("TITLE")
        gobjCommDB.mintPrintSEQ_999 = rowParam("SEQ")
        gintChkFlag = rowParam("CHKFLAG")
        gintRbnFlag = rowParam("RBNFLAG")
        gintIniTotalPage = rowParam("TOTALPAGE")
        ' A value of 0 hides the cost columns.
        gintIni下代表示 = rowParam("GEDAI")
        gintColor_Select = rowParam("COLOR_SELECT")
        gintSize_Select = rowParam("SIZE_SELECT")
    End Sub
End Module
