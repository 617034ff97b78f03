' The globals of the system's shared modules that SK0210 reads. Each namespace is the one that the
' report's Imports line names; the start fills them from the input file.

Namespace Global.clsTENPO
    Public Module modTENPO
        ''' <summary>Store master: primary key CD (Integer), name NM.</summary>
        Public gdtbTenpo As DataTable
    End Module
End Namespace

Namespace Global.clsMAKER
    Public Module modMAKER
        ''' <summary>Maker master: primary key CD (Integer), name NM.</summary>
        Public gdtbMaker As DataTable
    End Module
End Namespace

Namespace Global.clsTANTO
    Public Module modTANTO
        ''' <summary>Buyer master: primary key CD (Integer), name NM.</summary>
        Public gdtbTanto As DataTable
    End Module
End Namespace

Namespace Global.clsBUMON
    Public Module modBUMON
        ''' <summary>Department master: primary key CD (Integer), name NM.</summary>
        Public gdtbBumon As DataTable
    End Module
End Namespace

Namespace Global.clsHINBAN
    Public Module modHINBAN
        ''' <summary>Product master: primary key MAKER (Integer), HINBAN (String); name NM.</summary>
        Public gdtbHinban As DataTable
    End Module
End Namespace

Namespace Global.clsKIKAK
    Public Module modKIKAK
        ''' <summary>Spec master: primary key BUMON, NO (slot 1–6), CD (Integer); name NM.</summary>
        Public gdtbKikak As DataTable
    End Module
End Namespace

Namespace Global.clsSNAME
    Public Module modSNAME
        ''' <summary>Misc-name table: primary key KBN (Integer, the kind), CD (Long); name NM.</summary>
        Public gdtbSname As DataTable

        ''' <summary>Returns the name of code lngCD of kind intKBN, or "" when there is none.</summary>
        Public Function gfncその他名取得(ByVal intKBN As Integer, ByVal lngCD As Long) As String
            Dim row As DataRow = gdtbSname.Rows.Find(New Object() {intKBN, lngCD})
            If row Is Nothing Then Return ""
            Return CStr(row("NM"))
        End Function
    End Module
End Namespace

Namespace Global.clsCommDB
    ''' <summary>The common database object: print sequence number and message lookup.</summary>
    Public Class CommDB
        Public mintPrintSEQ_999 As Integer
        Public mstrMsg_1 As String
        ''' <summary>Message table: primary key NO (Integer), text MSG.</summary>
        Public mdtbMsg As DataTable

        ''' <summary>
        ''' Puts the text of message intNo1 into mstrMsg_1 and returns True, or returns False when
        ''' there is no such message.
        ''' </summary>
        Public Function FncGET_MSG(ByVal intNo1 As Integer, ByVal intNo2 As Integer) As Boolean
            Dim row As DataRow = mdtbMsg.Rows.Find(intNo1)
            If row Is Nothing Then Return False
            mstrMsg_1 = CStr(row("MSG"))
            Return True
        End Function
    End Class

    Public Module modCommDB
        Public gobjCommDB As New CommDB
    End Module
End Namespace

Namespace Global.cls共通処理
    ''' <summary>A search-condition item: its label slot (mintIndex), the item it prints (mintKey).</summary>
    Public Structure udt項目Data
        Public mintIndex As Integer
        Public mintKey As Integer
        Public mintFlag As Integer
        Public mintToTxtFlag As Integer
        Public mstrName As String
    End Structure

    ''' <summary>The from and to values of a search-condition item.</summary>
    Public Structure udtPara基本
        Public lngFrom As Long
        Public lngTo As Long
    End Structure

    ''' <summary>The column captions of the report.</summary>
    Public Structure udt帳票ヘッダー項目Data
        Public mstrHeaderNm1, mstrHeaderNm2, mstrHeaderNm3, mstrHeaderNm4, mstrHeaderNm5 As String
        Public mstrHeaderNm6, mstrHeaderNm7, mstrHeaderNm8, mstrHeaderNm9, mstrHeaderNm10 As String
        Public mstrHeaderNm11, mstrHeaderNm12, mstrHeaderNm13, mstrHeaderNm14, mstrHeaderNm15 As String
        Public mstrHeaderNm16, mstrHeaderNm17, mstrHeaderNm18, mstrHeaderNm19, mstrHeaderNm20 As String
        Public mstrHeaderNm21, mstrHeaderNm22, mstrHeaderNm23, mstrHeaderNm24, mstrHeaderNm25 As String
        Public mstrHeaderNm26, mstrHeaderNm27, mstrHeaderNm28, mstrHeaderNm29, mstrHeaderNm30 As String
    End Structure

    ''' <summary>A radio group of the condition screen: its name and its buttons' names.</summary>
    Public Structure udtラジオボタン項目Data
        Public mintFlag As Integer
        Public mstrGbxNm As String
        Public mstrRbnNm1, mstrRbnNm2, mstrRbnNm3, mstrRbnNm4 As String
    End Structure

    ''' <summary>
    ''' The progress display: mcntFPintPbar(0) is the maximum, (1) the count done.
    ''' </summary>
    Public Class cntFP
        Public mcntFPintPbar(1) As Integer

        ''' <summary>Shows the count and the maximum on standard error.</summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Console.Error.WriteLine(mcntFPintPbar(1) & "/" & mcntFPintPbar(0))
        End Sub
    End Class

    Public Module mod共通処理
        Public gudt項目Data(30) As udt項目Data
        Public gPara基本(30) As udtPara基本
        Public gudt帳票ヘッダー項目Data(2) As udt帳票ヘッダー項目Data
        Public gudtラジオボタン項目Data(2) As udtラジオボタン項目Data
        ''' <summary>The rows of the report, one per JAN of a product line of a slip.</summary>
        Public gDBTableM As DataTable
        Public gHeaderTitle As String
        Public gstrPGMID As String
        Public gstrVER As String
        ''' <summary>1 prints the JAN, size and colour detail lines.</summary>
        Public gintChkFlag As Integer
        ''' <summary>The chosen button (1–4) of radio group 1.</summary>
        Public gintRbnFlag As Integer
        Public gintIniTotalPage As Integer
        ''' <summary>0 hides the cost columns.</summary>
        Public gintIni下代表示 As Integer
        ''' <summary>1 prints the free colour text in place of the colour code and name.</summary>
        Public gintColor_Select As Integer
        ''' <summary>1 prints the free size text in place of the size code and name.</summary>
        Public gintSize_Select As Integer
        Public gcntFP As New cntFP
    End Module
End Namespace
