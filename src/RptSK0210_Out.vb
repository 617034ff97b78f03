' Prints an ActiveReports listing from the shared table gDBTableM, one record per FetchData call,
' with header and footer bands grouped on the TENPO, DENP and JAN values. DataInitialize runs
' first. It sets page-number and cost-column visibility from global settings, fills the condition
' and column-title labels in GrpHead from global arrays, registers every unbound field and sets
' the progress maximum. FetchData then walks gDBTableM with the counter mintI, turning codes into
' names through primary-key lookups on shared master tables and formatting numbers and dates as
' text. Detail_Format and the three group footers share the counter i, which shades alternate
' detail rows and restarts after each group.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports clsBUMON
Imports clsTENPO
Imports clsDBNRI
Imports clsCLASS
Imports cls共通処理
Imports clsCommDB
Imports clsSYSTM
Imports clsSIIRE
Imports clsMAKER
Imports clsTANTO
Imports clsBAINM
Imports clsTOKNM
Imports clsSNAME
Imports clsMIXMT
Imports clsKIKAK
Imports clsKMF
Imports clsREGMF
Imports clsHINBAN
Imports clsBUNRI


Public Class RptSK0210_Out
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Cursor into gDBTableM. FetchData reads the row at this index and then increments it. It
    ''' signals end of data once the index reaches mintDitailMax.
    ''' </summary>
    Dim mintI As Integer = 0
    ''' <summary>
    ''' Banding counter shared by Detail_Format and the group footers. Detail_Format shades the row
    ''' when the value is even and then increments it. The footers set it back to 0, and
    ''' DataInitialize also sets it to 0 before the first row is formatted.
    ''' </summary>
    Private i As Integer = 1
    Dim mintGyo As Integer '行数カウンタ
    Dim mintDataMax As Integer '商品マスタ件数取得
    ''' <summary>
    ''' Read from gDBTableM when the report object is constructed, because field initializers run
    ''' before the body of New. The table must therefore already be filled when the report is
    ''' created, and later row count changes are not seen. FetchData stops at this count, and
    ''' DataInitialize uses it as the progress-bar maximum.
    ''' </summary>
    Dim mintDitailMax As Integer = gDBTableM.Rows.Count '明細データ件数取得
    Dim mintMaxPage As Integer '総ページ数
    Dim mintPage As Integer
    Dim mbln1LinePrint As Boolean
    ''' <summary>
    ''' The gDBTableM row currently being copied into fields. It is set at the start of each
    ''' FetchData call that delivers data, and every lookup key in that call is taken from it.
    ''' </summary>
    Dim Row_M As DataRow

    Public Sub New()
        ' The ActiveReport base must be constructed before InitializeReport loads the layout and
        ' resolves section and control references against it.
        MyBase.New()
        '初期設定
        InitializeReport()
    End Sub

#Region "ActiveReports Designer で生成されたコード "

    ''' <summary>
    ''' Section references are assigned by name in InitializeReport. Because they are declared
    ''' WithEvents, the Format handlers for Detail, GrpFJAN, GrpFDENP and GrpFTENPO attach as soon
    ''' as these are assigned.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents GrpHead As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents GrpHTENPO As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents GrpHDENP As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents GrpHJAN As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents GrpFJAN As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents GrpFDENP As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents GrpFTENPO As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    ''' <summary>
    ''' Control references are filled by position in InitializeReport. Only a few are read or
    ''' changed in code: txtPage, txtTotalPage, Label5, Label6, the lblH titles, the lbl condition
    ''' slots, txtDKIN, txtGENKA, txtPRES, txtS_DATE and txtDENP. The rest only take part through
    ''' the layout.
    ''' </summary>
    Private txtHead As DataDynamics.ActiveReports.TextBox
    Private lblDATE As DataDynamics.ActiveReports.Label
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private txtPGMID As DataDynamics.ActiveReports.TextBox
    Private txtVer As DataDynamics.ActiveReports.TextBox
    Private txtSEQ As DataDynamics.ActiveReports.TextBox
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private txtTotalPage As DataDynamics.ActiveReports.TextBox
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private Label19 As DataDynamics.ActiveReports.Label
    Private lblH_TENPO_CD As DataDynamics.ActiveReports.Label
    Private lblH_TENPO_NM As DataDynamics.ActiveReports.Label
    Private lblH1 As DataDynamics.ActiveReports.Label
    Private lblH2 As DataDynamics.ActiveReports.Label
    Private lblH3 As DataDynamics.ActiveReports.Label
    Private lblH4 As DataDynamics.ActiveReports.Label
    Private lblH5 As DataDynamics.ActiveReports.Label
    Private lblH6 As DataDynamics.ActiveReports.Label
    Private lblH7 As DataDynamics.ActiveReports.Label
    Private lblH8 As DataDynamics.ActiveReports.Label
    Private lblH9 As DataDynamics.ActiveReports.Label
    Private lblH10 As DataDynamics.ActiveReports.Label
    Private lblH11 As DataDynamics.ActiveReports.Label
    Private lblH12 As DataDynamics.ActiveReports.Label
    Private lblH13 As DataDynamics.ActiveReports.Label
    Private lblH14 As DataDynamics.ActiveReports.Label
    Private lblH15 As DataDynamics.ActiveReports.Label
    Private lblH16 As DataDynamics.ActiveReports.Label
    Private lblH17 As DataDynamics.ActiveReports.Label
    Private lblH18 As DataDynamics.ActiveReports.Label
    Private lblH19 As DataDynamics.ActiveReports.Label
    Private lblH20 As DataDynamics.ActiveReports.Label
    Private lblH21 As DataDynamics.ActiveReports.Label
    Private lblH22 As DataDynamics.ActiveReports.Label
    Private lblH23 As DataDynamics.ActiveReports.Label
    Private lblH24 As DataDynamics.ActiveReports.Label
    Private lblH25 As DataDynamics.ActiveReports.Label
    Private lblH26 As DataDynamics.ActiveReports.Label
    Private lblH27 As DataDynamics.ActiveReports.Label
    Private lblH28 As DataDynamics.ActiveReports.Label
    Private lblH29 As DataDynamics.ActiveReports.Label
    Private lblH30 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Condition slots 1 to 10 follow one pattern per slot n. lbln shows the condition name and
    ''' lblnFrom the lower value. lblnKara and lblnTo are made visible only together, when an upper
    ''' value is shown. sub検索条件設定処理 fills and reveals them.
    ''' </summary>
    Private lbl1 As DataDynamics.ActiveReports.Label
    Private lbl2 As DataDynamics.ActiveReports.Label
    Private lbl3 As DataDynamics.ActiveReports.Label
    Private lbl4 As DataDynamics.ActiveReports.Label
    Private lbl5 As DataDynamics.ActiveReports.Label
    Private lbl6 As DataDynamics.ActiveReports.Label
    Private lbl1Kara As DataDynamics.ActiveReports.Label
    Private lbl2Kara As DataDynamics.ActiveReports.Label
    Private lbl4Kara As DataDynamics.ActiveReports.Label
    Private lbl3Kara As DataDynamics.ActiveReports.Label
    Private lbl1From As DataDynamics.ActiveReports.Label
    Private lbl1To As DataDynamics.ActiveReports.Label
    Private lbl2From As DataDynamics.ActiveReports.Label
    Private lbl2To As DataDynamics.ActiveReports.Label
    Private lbl3From As DataDynamics.ActiveReports.Label
    Private lbl4From As DataDynamics.ActiveReports.Label
    Private lbl3To As DataDynamics.ActiveReports.Label
    Private lbl4To As DataDynamics.ActiveReports.Label
    Private lbl5Kara As DataDynamics.ActiveReports.Label
    Private lbl6Kara As DataDynamics.ActiveReports.Label
    Private lbl5From As DataDynamics.ActiveReports.Label
    Private lbl6From As DataDynamics.ActiveReports.Label
    Private lbl5To As DataDynamics.ActiveReports.Label
    Private lbl6To As DataDynamics.ActiveReports.Label
    Private lbl7 As DataDynamics.ActiveReports.Label
    Private lbl8 As DataDynamics.ActiveReports.Label
    Private lbl7Kara As DataDynamics.ActiveReports.Label
    Private lbl8Kara As DataDynamics.ActiveReports.Label
    Private lbl7From As DataDynamics.ActiveReports.Label
    Private lbl8From As DataDynamics.ActiveReports.Label
    Private lbl7To As DataDynamics.ActiveReports.Label
    Private lbl8To As DataDynamics.ActiveReports.Label
    Private lbl9 As DataDynamics.ActiveReports.Label
    Private lbl10 As DataDynamics.ActiveReports.Label
    Private lbl9Kara As DataDynamics.ActiveReports.Label
    Private lbl9From As DataDynamics.ActiveReports.Label
    Private lbl10From As DataDynamics.ActiveReports.Label
    Private lbl9To As DataDynamics.ActiveReports.Label
    Private lbl10To As DataDynamics.ActiveReports.Label
    Private lbl10Kara As DataDynamics.ActiveReports.Label
    Private LineHead As DataDynamics.ActiveReports.Line
    Private lbl12 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' lbl11 shows the chosen radio-button group text. lblH31 and lblH32 take their titles from the
    ''' second header entry rather than the first.
    ''' </summary>
    Private lbl11 As DataDynamics.ActiveReports.Label
    Private lblH31 As DataDynamics.ActiveReports.Label
    Private lblH32 As DataDynamics.ActiveReports.Label
    Private txtS_DATE As DataDynamics.ActiveReports.TextBox
    Private txtDENP As DataDynamics.ActiveReports.TextBox
    Private txtTENPO_NM As DataDynamics.ActiveReports.TextBox
    Private txtMAKER As DataDynamics.ActiveReports.TextBox
    Private txtMAKER_NM As DataDynamics.ActiveReports.TextBox
    Private txtTANTO As DataDynamics.ActiveReports.TextBox
    Private txtTANTO_NM As DataDynamics.ActiveReports.TextBox
    Private txtMEMO1 As DataDynamics.ActiveReports.TextBox
    Private txtTENPO As DataDynamics.ActiveReports.TextBox
    Private txtGYO As DataDynamics.ActiveReports.TextBox
    Private txtHINBAN As DataDynamics.ActiveReports.TextBox
    Private txtHINBAN_NM As DataDynamics.ActiveReports.TextBox
    Private txtBUMON As DataDynamics.ActiveReports.TextBox
    Private txtBUMON_NM As DataDynamics.ActiveReports.TextBox
    Private txtHINKUBN_NM As DataDynamics.ActiveReports.TextBox
    Private txtKISETU_NM As DataDynamics.ActiveReports.TextBox
    Private txtITAK_NM As DataDynamics.ActiveReports.TextBox
    Private txtNDATE As DataDynamics.ActiveReports.TextBox
    Private txtNDATE1 As DataDynamics.ActiveReports.TextBox
    Private txtUKIN As DataDynamics.ActiveReports.TextBox
    Private txtDKIN As DataDynamics.ActiveReports.TextBox
    Private txtGENKA As DataDynamics.ActiveReports.TextBox
    Private txtPRES As DataDynamics.ActiveReports.TextBox
    Private txtKIKAK_NM1 As DataDynamics.ActiveReports.TextBox
    Private txtKIKAK_NM2 As DataDynamics.ActiveReports.TextBox
    Private txtKIKAK_NM3 As DataDynamics.ActiveReports.TextBox
    Private txtKIKAK_NM4 As DataDynamics.ActiveReports.TextBox
    Private txtKIKAK_NM5 As DataDynamics.ActiveReports.TextBox
    Private txtKIKAK_NM6 As DataDynamics.ActiveReports.TextBox
    Private txtJAN As DataDynamics.ActiveReports.TextBox
    Private txtSIZENO As DataDynamics.ActiveReports.TextBox
    Private txtCOLONO As DataDynamics.ActiveReports.TextBox
    Private txtSIZE_NM As DataDynamics.ActiveReports.TextBox
    Private txtCOLO_NM As DataDynamics.ActiveReports.TextBox
    Private txtSIKOSU As DataDynamics.ActiveReports.TextBox
    Private txtSIDATE As DataDynamics.ActiveReports.TextBox
    Private txtCOMPLETE As DataDynamics.ActiveReports.TextBox
    Private txtTENPO_KEY As DataDynamics.ActiveReports.TextBox
    Private txtDENP_KEY As DataDynamics.ActiveReports.TextBox
    Private txtJAN_KEY As DataDynamics.ActiveReports.TextBox
    Private txtMGYO_KEY As DataDynamics.ActiveReports.TextBox
    Private txtDETAIL_KOSU As DataDynamics.ActiveReports.TextBox
    Private txtDETAIL_SIKOSU As DataDynamics.ActiveReports.TextBox
    Private TextBox As DataDynamics.ActiveReports.TextBox
    Private txtJAN_SIKOSU As DataDynamics.ActiveReports.TextBox
    Private txtJAN_KOSU As DataDynamics.ActiveReports.TextBox
    Private Label As DataDynamics.ActiveReports.Label
    Private Line3 As DataDynamics.ActiveReports.Line
    Private txtDENP_SIKOSU As DataDynamics.ActiveReports.TextBox
    Private txtDENP_KOSU As DataDynamics.ActiveReports.TextBox
    Private Label33 As DataDynamics.ActiveReports.Label
    Private Line As DataDynamics.ActiveReports.Line
    Private txtTENPO_SIKOSU As DataDynamics.ActiveReports.TextBox
    Private txtTENPO_KOSU As DataDynamics.ActiveReports.TextBox
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Line2 As DataDynamics.ActiveReports.Line
    '警告: 次のプロシージャは ActiveReports デザイナで必要です。
    'ActiveReports デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    Public Sub InitializeReport()
        ' Loads the layout from the embedded resource with this name, found in the assembly of
        ' this type. Every assignment below resolves against the loaded layout, so this call must
        ' come first.
        Me.LoadLayout(Me.GetType, "SK0210.RptSK0210_Out.rpx")
        ' Sections are found by name, so the layout must keep exactly these section names for the
        ' references and their WithEvents handlers to connect.
        Me.ReportHeader = CType(Me.Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.GrpHead = CType(Me.Sections("GrpHead"), DataDynamics.ActiveReports.GroupHeader)
        Me.GrpHTENPO = CType(Me.Sections("GrpHTENPO"), DataDynamics.ActiveReports.GroupHeader)
        Me.GrpHDENP = CType(Me.Sections("GrpHDENP"), DataDynamics.ActiveReports.GroupHeader)
        Me.GrpHJAN = CType(Me.Sections("GrpHJAN"), DataDynamics.ActiveReports.GroupHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.GrpFJAN = CType(Me.Sections("GrpFJAN"), DataDynamics.ActiveReports.GroupFooter)
        Me.GrpFDENP = CType(Me.Sections("GrpFDENP"), DataDynamics.ActiveReports.GroupFooter)
        Me.GrpFTENPO = CType(Me.Sections("GrpFTENPO"), DataDynamics.ActiveReports.GroupFooter)
        Me.GroupFooter1 = CType(Me.Sections("GroupFooter1"), DataDynamics.ActiveReports.GroupFooter)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.ReportFooter = CType(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)
        ' Controls are taken by position inside each section, not by name. The control order in
        ' the layout must therefore match these indexes. If controls are reordered in the
        ' designer, these fields point at different controls, and a mismatch between control kinds
        ' makes the CType conversion throw.
        Me.txtHead = CType(Me.GrpHead.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.lblDATE = CType(Me.GrpHead.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label1 = CType(Me.GrpHead.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.GrpHead.Controls(3), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.GrpHead.Controls(4), DataDynamics.ActiveReports.Label)
        Me.txtPGMID = CType(Me.GrpHead.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtVer = CType(Me.GrpHead.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtSEQ = CType(Me.GrpHead.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.txtPage = CType(Me.GrpHead.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalPage = CType(Me.GrpHead.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.Label5 = CType(Me.GrpHead.Controls(10), DataDynamics.ActiveReports.Label)
        Me.Label6 = CType(Me.GrpHead.Controls(11), DataDynamics.ActiveReports.Label)
        Me.Line1 = CType(Me.GrpHead.Controls(12), DataDynamics.ActiveReports.Line)
        Me.Label19 = CType(Me.GrpHead.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lblH_TENPO_CD = CType(Me.GrpHead.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lblH_TENPO_NM = CType(Me.GrpHead.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lblH1 = CType(Me.GrpHead.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lblH2 = CType(Me.GrpHead.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lblH3 = CType(Me.GrpHead.Controls(18), DataDynamics.ActiveReports.Label)
        Me.lblH4 = CType(Me.GrpHead.Controls(19), DataDynamics.ActiveReports.Label)
        Me.lblH5 = CType(Me.GrpHead.Controls(20), DataDynamics.ActiveReports.Label)
        Me.lblH6 = CType(Me.GrpHead.Controls(21), DataDynamics.ActiveReports.Label)
        Me.lblH7 = CType(Me.GrpHead.Controls(22), DataDynamics.ActiveReports.Label)
        Me.lblH8 = CType(Me.GrpHead.Controls(23), DataDynamics.ActiveReports.Label)
        Me.lblH9 = CType(Me.GrpHead.Controls(24), DataDynamics.ActiveReports.Label)
        Me.lblH10 = CType(Me.GrpHead.Controls(25), DataDynamics.ActiveReports.Label)
        Me.lblH11 = CType(Me.GrpHead.Controls(26), DataDynamics.ActiveReports.Label)
        Me.lblH12 = CType(Me.GrpHead.Controls(27), DataDynamics.ActiveReports.Label)
        Me.lblH13 = CType(Me.GrpHead.Controls(28), DataDynamics.ActiveReports.Label)
        Me.lblH14 = CType(Me.GrpHead.Controls(29), DataDynamics.ActiveReports.Label)
        Me.lblH15 = CType(Me.GrpHead.Controls(30), DataDynamics.ActiveReports.Label)
        Me.lblH16 = CType(Me.GrpHead.Controls(31), DataDynamics.ActiveReports.Label)
        Me.lblH17 = CType(Me.GrpHead.Controls(32), DataDynamics.ActiveReports.Label)
        Me.lblH18 = CType(Me.GrpHead.Controls(33), DataDynamics.ActiveReports.Label)
        Me.lblH19 = CType(Me.GrpHead.Controls(34), DataDynamics.ActiveReports.Label)
        Me.lblH20 = CType(Me.GrpHead.Controls(35), DataDynamics.ActiveReports.Label)
        Me.lblH21 = CType(Me.GrpHead.Controls(36), DataDynamics.ActiveReports.Label)
        Me.lblH22 = CType(Me.GrpHead.Controls(37), DataDynamics.ActiveReports.Label)
        Me.lblH23 = CType(Me.GrpHead.Controls(38), DataDynamics.ActiveReports.Label)
        Me.lblH24 = CType(Me.GrpHead.Controls(39), DataDynamics.ActiveReports.Label)
        Me.lblH25 = CType(Me.GrpHead.Controls(40), DataDynamics.ActiveReports.Label)
        Me.lblH26 = CType(Me.GrpHead.Controls(41), DataDynamics.ActiveReports.Label)
        Me.lblH27 = CType(Me.GrpHead.Controls(42), DataDynamics.ActiveReports.Label)
        Me.lblH28 = CType(Me.GrpHead.Controls(43), DataDynamics.ActiveReports.Label)
        Me.lblH29 = CType(Me.GrpHead.Controls(44), DataDynamics.ActiveReports.Label)
        Me.lblH30 = CType(Me.GrpHead.Controls(45), DataDynamics.ActiveReports.Label)
        Me.lbl1 = CType(Me.GrpHead.Controls(46), DataDynamics.ActiveReports.Label)
        Me.lbl2 = CType(Me.GrpHead.Controls(47), DataDynamics.ActiveReports.Label)
        Me.lbl3 = CType(Me.GrpHead.Controls(48), DataDynamics.ActiveReports.Label)
        Me.lbl4 = CType(Me.GrpHead.Controls(49), DataDynamics.ActiveReports.Label)
        Me.lbl5 = CType(Me.GrpHead.Controls(50), DataDynamics.ActiveReports.Label)
        Me.lbl6 = CType(Me.GrpHead.Controls(51), DataDynamics.ActiveReports.Label)
        Me.lbl1Kara = CType(Me.GrpHead.Controls(52), DataDynamics.ActiveReports.Label)
        Me.lbl2Kara = CType(Me.GrpHead.Controls(53), DataDynamics.ActiveReports.Label)
        Me.lbl4Kara = CType(Me.GrpHead.Controls(54), DataDynamics.ActiveReports.Label)
        Me.lbl3Kara = CType(Me.GrpHead.Controls(55), DataDynamics.ActiveReports.Label)
        Me.lbl1From = CType(Me.GrpHead.Controls(56), DataDynamics.ActiveReports.Label)
        Me.lbl1To = CType(Me.GrpHead.Controls(57), DataDynamics.ActiveReports.Label)
        Me.lbl2From = CType(Me.GrpHead.Controls(58), DataDynamics.ActiveReports.Label)
        Me.lbl2To = CType(Me.GrpHead.Controls(59), DataDynamics.ActiveReports.Label)
        Me.lbl3From = CType(Me.GrpHead.Controls(60), DataDynamics.ActiveReports.Label)
        Me.lbl4From = CType(Me.GrpHead.Controls(61), DataDynamics.ActiveReports.Label)
        Me.lbl3To = CType(Me.GrpHead.Controls(62), DataDynamics.ActiveReports.Label)
        Me.lbl4To = CType(Me.GrpHead.Controls(63), DataDynamics.ActiveReports.Label)
        Me.lbl5Kara = CType(Me.GrpHead.Controls(64), DataDynamics.ActiveReports.Label)
        Me.lbl6Kara = CType(Me.GrpHead.Controls(65), DataDynamics.ActiveReports.Label)
        Me.lbl5From = CType(Me.GrpHead.Controls(66), DataDynamics.ActiveReports.Label)
        Me.lbl6From = CType(Me.GrpHead.Controls(67), DataDynamics.ActiveReports.Label)
        Me.lbl5To = CType(Me.GrpHead.Controls(68), DataDynamics.ActiveReports.Label)
        Me.lbl6To = CType(Me.GrpHead.Controls(69), DataDynamics.ActiveReports.Label)
        Me.lbl7 = CType(Me.GrpHead.Controls(70), DataDynamics.ActiveReports.Label)
        Me.lbl8 = CType(Me.GrpHead.Controls(71), DataDynamics.ActiveReports.Label)
        Me.lbl7Kara = CType(Me.GrpHead.Controls(72), DataDynamics.ActiveReports.Label)
        Me.lbl8Kara = CType(Me.GrpHead.Controls(73), DataDynamics.ActiveReports.Label)
        Me.lbl7From = CType(Me.GrpHead.Controls(74), DataDynamics.ActiveReports.Label)
        Me.lbl8From = CType(Me.GrpHead.Controls(75), DataDynamics.ActiveReports.Label)
        Me.lbl7To = CType(Me.GrpHead.Controls(76), DataDynamics.ActiveReports.Label)
        Me.lbl8To = CType(Me.GrpHead.Controls(77), DataDynamics.ActiveReports.Label)
        Me.lbl9 = CType(Me.GrpHead.Controls(78), DataDynamics.ActiveReports.Label)
        Me.lbl10 = CType(Me.GrpHead.Controls(79), DataDynamics.ActiveReports.Label)
        Me.lbl9Kara = CType(Me.GrpHead.Controls(80), DataDynamics.ActiveReports.Label)
        Me.lbl9From = CType(Me.GrpHead.Controls(81), DataDynamics.ActiveReports.Label)
        Me.lbl10From = CType(Me.GrpHead.Controls(82), DataDynamics.ActiveReports.Label)
        Me.lbl9To = CType(Me.GrpHead.Controls(83), DataDynamics.ActiveReports.Label)
        Me.lbl10To = CType(Me.GrpHead.Controls(84), DataDynamics.ActiveReports.Label)
        Me.lbl10Kara = CType(Me.GrpHead.Controls(85), DataDynamics.ActiveReports.Label)
        Me.LineHead = CType(Me.GrpHead.Controls(86), DataDynamics.ActiveReports.Line)
        Me.lbl12 = CType(Me.GrpHead.Controls(87), DataDynamics.ActiveReports.Label)
        Me.lbl11 = CType(Me.GrpHead.Controls(88), DataDynamics.ActiveReports.Label)
        Me.lblH31 = CType(Me.GrpHead.Controls(89), DataDynamics.ActiveReports.Label)
        Me.lblH32 = CType(Me.GrpHead.Controls(90), DataDynamics.ActiveReports.Label)
        ' Indexes restart at 0 for each section, because every section keeps its own control list.
        ' GrpHDENP contributes indexes 0 to 8 and GrpHJAN indexes 0 to 19.
        Me.txtS_DATE = CType(Me.GrpHDENP.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtDENP = CType(Me.GrpHDENP.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtTENPO_NM = CType(Me.GrpHDENP.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.txtMAKER = CType(Me.GrpHDENP.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtMAKER_NM = CType(Me.GrpHDENP.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.txtTANTO = CType(Me.GrpHDENP.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtTANTO_NM = CType(Me.GrpHDENP.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtMEMO1 = CType(Me.GrpHDENP.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.txtTENPO = CType(Me.GrpHDENP.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.txtGYO = CType(Me.GrpHJAN.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtHINBAN = CType(Me.GrpHJAN.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtHINBAN_NM = CType(Me.GrpHJAN.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.txtBUMON = CType(Me.GrpHJAN.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtBUMON_NM = CType(Me.GrpHJAN.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.txtHINKUBN_NM = CType(Me.GrpHJAN.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtKISETU_NM = CType(Me.GrpHJAN.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtITAK_NM = CType(Me.GrpHJAN.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.txtNDATE = CType(Me.GrpHJAN.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.txtNDATE1 = CType(Me.GrpHJAN.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.txtUKIN = CType(Me.GrpHJAN.Controls(10), DataDynamics.ActiveReports.TextBox)
        Me.txtDKIN = CType(Me.GrpHJAN.Controls(11), DataDynamics.ActiveReports.TextBox)
        Me.txtGENKA = CType(Me.GrpHJAN.Controls(12), DataDynamics.ActiveReports.TextBox)
        Me.txtPRES = CType(Me.GrpHJAN.Controls(13), DataDynamics.ActiveReports.TextBox)
        Me.txtKIKAK_NM1 = CType(Me.GrpHJAN.Controls(14), DataDynamics.ActiveReports.TextBox)
        Me.txtKIKAK_NM2 = CType(Me.GrpHJAN.Controls(15), DataDynamics.ActiveReports.TextBox)
        Me.txtKIKAK_NM3 = CType(Me.GrpHJAN.Controls(16), DataDynamics.ActiveReports.TextBox)
        Me.txtKIKAK_NM4 = CType(Me.GrpHJAN.Controls(17), DataDynamics.ActiveReports.TextBox)
        Me.txtKIKAK_NM5 = CType(Me.GrpHJAN.Controls(18), DataDynamics.ActiveReports.TextBox)
        Me.txtKIKAK_NM6 = CType(Me.GrpHJAN.Controls(19), DataDynamics.ActiveReports.TextBox)
        ' Detail holds the indexes 0 to 14. They include text boxes named after the TENPO_KEY,
        ' DENP_KEY, JAN_KEY and MGYO_KEY fields and the raw quantity fields that FetchData fills
        ' for every row.
        Me.txtJAN = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtSIZENO = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtCOLONO = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.txtSIZE_NM = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtCOLO_NM = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.txtSIKOSU = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtSIDATE = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtCOMPLETE = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.txtTENPO_KEY = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.txtDENP_KEY = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.txtJAN_KEY = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.TextBox)
        Me.txtMGYO_KEY = CType(Me.Detail.Controls(11), DataDynamics.ActiveReports.TextBox)
        Me.txtDETAIL_KOSU = CType(Me.Detail.Controls(12), DataDynamics.ActiveReports.TextBox)
        Me.txtDETAIL_SIKOSU = CType(Me.Detail.Controls(13), DataDynamics.ActiveReports.TextBox)
        Me.TextBox = CType(Me.Detail.Controls(14), DataDynamics.ActiveReports.TextBox)
        ' Each of the three group footers is read as two text boxes, a label and a line at indexes
        ' 0 to 3. GroupFooter1 has no controls referenced here.
        Me.txtJAN_SIKOSU = CType(Me.GrpFJAN.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtJAN_KOSU = CType(Me.GrpFJAN.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.Label = CType(Me.GrpFJAN.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Line3 = CType(Me.GrpFJAN.Controls(3), DataDynamics.ActiveReports.Line)
        Me.txtDENP_SIKOSU = CType(Me.GrpFDENP.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtDENP_KOSU = CType(Me.GrpFDENP.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.Label33 = CType(Me.GrpFDENP.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Line = CType(Me.GrpFDENP.Controls(3), DataDynamics.ActiveReports.Line)
        Me.txtTENPO_SIKOSU = CType(Me.GrpFTENPO.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtTENPO_KOSU = CType(Me.GrpFTENPO.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.Label2 = CType(Me.GrpFTENPO.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Line2 = CType(Me.GrpFTENPO.Controls(3), DataDynamics.ActiveReports.Line)
    End Sub

#End Region

#Region "ActiveReportsイベント"

    ''' <summary>
    ''' Runs once before the first FetchData call. It prepares everything later events depend on:
    ''' visibility choices, header and condition texts, field registration, counters and the
    ''' progress maximum.
    ''' </summary>
    Private Sub RptSk0210_Out_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) _
                        Handles MyBase.DataInitialize

        ' When gintIniTotalPage is 1, the current-page box and its label are hidden and Label6
        ' moves to a fixed left offset. SummaryRunning.All makes the summary in txtTotalPage run
        ' across the whole report instead of restarting per group or page.
        If gintIniTotalPage = 1 Then
            Label6.Left = 9.66
            txtTotalPage.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
            txtPage.Visible = False
            Label5.Visible = False
        End If

        ' The condition labels are filled before the column titles. Both routines read only global
        ' arrays and write to separate controls, but both must finish here, before any section is
        ' formatted.
        Call sub検索条件設定処理() '検索条件項目セット処理

        Call subヘッダー項目設定処理() 'ヘッダー項目セット処理

        ' When gintChkFlag is anything other than 1, the Detail band is hidden and its height is
        ' set to 0 so it reserves no space. FetchData still supplies every row, so the group bands
        ' keep receiving data.
        If gintChkFlag = 1 Then
            Me.Detail.Visible = True
        Else
            Me.Detail.Visible = False
            Me.Detail.Height = 0
        End If


        ' The footers are made visible here in code, whatever visibility the layout gives them.
        Me.GrpFJAN.Visible = True

        ' When gintIni下代表示 is 0, the titles lblH17 to lblH19 and the DKIN, GENKA and PRES boxes
        ' are hidden together. FetchData still fills those fields, so only what is displayed
        ' changes.
        If gintIni下代表示 = 0 Then
            Me.lblH17.Visible = False
            Me.lblH18.Visible = False
            Me.lblH19.Visible = False
            Me.txtDKIN.Visible = False
            Me.txtGENKA.Visible = False
            Me.txtPRES.Visible = False
        End If

        ' The DENP and TENPO footers are forced visible in the same way as the JAN footer above.
        Me.GrpFDENP.Visible = True
        Me.GrpFTENPO.Visible = True

        ' Registers the unbound fields. FetchData writes to these names for every row, and the
        ' constants below are written here once. Any name assigned through Fields elsewhere must
        ' appear in this list. The _KEY and DETAIL_ names keep raw column values, while most other
        ' names receive formatted strings.
        Fields.Add("PGMID")
        Fields.Add("VER")
        Fields.Add("SEQ")
        Fields.Add("DATE")
        Fields.Add("TITLE")
        Fields.Add("H_TENPO_CD")
        Fields.Add("H_TENPO_NM")
        Fields.Add("TENPO_KEY")
        Fields.Add("DENP_KEY")
        Fields.Add("JAN_KEY")
        Fields.Add("MGYO_KEY")
        Fields.Add("DETAIL_KOSU")
        Fields.Add("DETAIL_SIKOSU")
        Fields.Add("S_DATE")
        Fields.Add("DENP")
        Fields.Add("TENPO")
        Fields.Add("TENPO_NM")
        Fields.Add("MAKER")
        Fields.Add("MAKER_NM")
        Fields.Add("TANTO")
        Fields.Add("TANTO_NM")
        Fields.Add("MEMO1")
        Fields.Add("GYO")
        Fields.Add("HINBAN")
        Fields.Add("HINBAN_NM")
        Fields.Add("BUMON")
        Fields.Add("BUMON_NM")
        Fields.Add("HINKUBN_NM")
        Fields.Add("KISETU_NM")
        Fields.Add("ITAK_NM")
        Fields.Add("NDATE")
        Fields.Add("NDATE1")
        Fields.Add("UKIN")
        Fields.Add("DKIN")
        Fields.Add("GENKA")
        Fields.Add("PRES")
        Fields.Add("KIKAK_NM1")
        Fields.Add("KIKAK_NM2")
        Fields.Add("KIKAK_NM3")
        Fields.Add("KIKAK_NM4")
        Fields.Add("KIKAK_NM5")
        Fields.Add("KIKAK_NM6")
        Fields.Add("JAN")
        Fields.Add("SIZENO")
        Fields.Add("SIZE_NM")
        Fields.Add("COLONO")
        Fields.Add("COLO_NM")
        Fields.Add("KOSU")
        Fields.Add("SIKOSU")
        Fields.Add("SIDATE")
        Fields.Add("COMPLETE")


        'ページ・伝票番号プレビュー処理
        Me.i = 0
        mintPage = 0
        mintGyo = 0
        mbln1LinePrint = True

        ' Program id, version, sequence and print time are set once, not per row, so every page
        ' shows the same values taken at this moment.
        Fields("PGMID").Value = gstrPGMID
        Fields("VER").Value = gstrVER
        ' The "#######0" pattern prints the sequence without padding or separators. For example,
        ' 42 prints "42" and 0 prints "0".
        Fields("SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        ' In this pattern the Japanese prefix and the 年, 月 and 日 markers pass through as literal
        ' text. yyyy, MM, dd, HH, mm and ss take the current time in 24-hour form.
        Fields("DATE").Value = Format(Now, "印字日時 : yyyy年MM月dd日 HH:mm:ss")

        '進行状況更新(最大値設定)
        gcntFP.mcntFPintPbar(0) = mintDitailMax

    End Sub

    ''' <summary>
    ''' ActiveReports calls this repeatedly until EOF is True. Each call copies the gDBTableM row at
    ''' mintI into the fields and advances mintI, so rows print in the table's existing order.
    ''' Groups break when a value changes, so rows with equal TENPO, DENP and JAN must already be
    ''' adjacent.
    ''' </summary>
    Private Sub RptSk0210_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData

        ' Reused for every master lookup below. Each Find overwrites it, and Nothing means the key
        ' had no match.
        Dim FoundRows As DataRow
        ' Each key array matches the primary key of its lookup table. Store, maker, tanto and
        ' bumon use one column. Hinban uses two: maker, then hinban. Kikak uses three: bumon, slot
        ' number, then code. Rows.Find expects the values in key-column order and requires the
        ' table to have a primary key.
        Dim key(0) As Object
        Dim keyMaker(0) As Object
        Dim keyTanto(0) As Object
        Dim keyHinban(1) As Object
        Dim KeyBumon(0) As Object
        Dim keyKikak(2) As Object

        ' For example, with 3 rows the calls at mintI 0, 1 and 2 deliver data. The fourth call
        ' sees 3 > 2, sets EOF and returns without touching the fields. If the table is empty, the
        ' first call ends the report.
        If mintI > mintDitailMax - 1 Then eArgs.EOF = True : Exit Sub

        ' Only this row is read during the call. Every value below comes from it, so a missing
        ' column name throws here rather than later.
        Row_M = gDBTableM.Rows(mintI)

        '条件に応じてタイトル変更
        Fields("TITLE").Value = gHeaderTitle

        ' The raw column values go into the _KEY fields without formatting. They stay apart from
        ' the formatted display fields set later in this call.
        Fields("TENPO_KEY").Value = Row_M("TENPO")
        Fields("DENP_KEY").Value = Row_M("DENP")
        Fields("JAN_KEY").Value = Row_M("JAN")
        Fields("MGYO_KEY").Value = Row_M("MGYO")

        ' Quantities are stored here as raw values. Comma-formatted strings of the same columns go
        ' into KOSU and SIKOSU near the end of this call.
        Fields("DETAIL_KOSU").Value = Row_M("KOSU")
        Fields("DETAIL_SIKOSU").Value = Row_M("SIKOSU")

        ' The "####0" pattern drops leading zeros but keeps at least one digit. For example, a
        ' TENPO of 7 prints "7" and 0 prints "0".
        Fields("H_TENPO_CD").Value = Format(Row_M("TENPO"), "####0")
        ' CInt converts the column to Integer to match the key type of gdtbTenpo. A DBNull TENPO
        ' makes this conversion throw.
        key(0) = CInt(Row_M("TENPO"))
        FoundRows = gdtbTenpo.Rows.Find(key)
        ' When the store is missing, the name comes from FncGET_MSG, which leaves its text in
        ' mstrMsg_1. The name is assigned only when that call returns True.
        If FoundRows Is Nothing Then
            With gobjCommDB
                If .FncGET_MSG(87, 87) = True Then '87	該当データがありません。
                    Fields("H_TENPO_NM").Value = .mstrMsg_1
                End If
            End With
        Else
            Fields("H_TENPO_NM").Value = FoundRows("NM")
        End If

        ' The "0000/00/00" pattern pads to at least eight digits and inserts slashes. For example,
        ' 12345678 prints "1234/56/78" and 1234567 prints "0123/45/67".
        Fields("S_DATE").Value = Format(Row_M("S_DATE"), "0000/00/00")
        ' DENP prints without leading zeros or separators. For example, 1205 prints "1205".
        Fields("DENP").Value = Format(Row_M("DENP"), "#######0")

        ' Repeats the H_TENPO lookup with the same TENPO value, so TENPO and TENPO_NM always equal
        ' H_TENPO_CD and H_TENPO_NM for the same row.
        Fields("TENPO").Value = Format(Row_M("TENPO"), "####0")
        key(0) = CInt(Row_M("TENPO"))
        FoundRows = gdtbTenpo.Rows.Find(key)
        If FoundRows Is Nothing Then
            With gobjCommDB
                If .FncGET_MSG(87, 87) = True Then '87	該当データがありません。
                    Fields("TENPO_NM").Value = .mstrMsg_1
                End If
            End With
        Else
            Fields("TENPO_NM").Value = FoundRows("NM")
        End If
        ' A maker code prints as up to nine plain digits. The same Integer conversion feeds the
        ' gdtbMaker key, and the NM column supplies the name.
        Fields("MAKER").Value = Format(Row_M("MAKER"), "########0")
        keyMaker(0) = CInt(Row_M("MAKER"))
        FoundRows = gdtbMaker.Rows.Find(keyMaker)
        If FoundRows Is Nothing Then
            With gobjCommDB
                If .FncGET_MSG(87, 87) = True Then '87	該当データがありません。
                    Fields("MAKER_NM").Value = .mstrMsg_1
                End If
            End With
        Else
            Fields("MAKER_NM").Value = FoundRows("NM")
        End If
        ' Tanto follows the same pattern against gdtbTanto. The code prints with "####0", and the
        ' name falls back to the FncGET_MSG text when the code is missing.
        Fields("TANTO").Value = Format(Row_M("TANTO"), "####0")
        keyTanto(0) = CInt(Row_M("TANTO"))
        FoundRows = gdtbTanto.Rows.Find(keyTanto)
        If FoundRows Is Nothing Then
            With gobjCommDB
                If .FncGET_MSG(87, 87) = True Then '87	該当データがありません。
                    Fields("TANTO_NM").Value = .mstrMsg_1
                End If
            End With
        Else
            Fields("TANTO_NM").Value = FoundRows("NM")
        End If
        ' MEMO1 is copied without conversion, so whatever the column holds, including DBNull,
        ' reaches the field unchanged.
        Fields("MEMO1").Value = Row_M("MEMO1")
        ' GYO shows MGYO formatted with "###0", so 3 prints "3". MGYO_KEY above keeps the
        ' unformatted value.
        Fields("GYO").Value = Format(Row_M("MGYO"), "###0")
        Fields("HINBAN").Value = Row_M("HINBAN")
        ' Hinban names are keyed by maker and hinban together, so the same hinban under two makers
        ' finds two different rows. The Integer and String conversions must match the key column
        ' types, in this order.
        keyHinban(0) = CInt(Row_M("MAKER"))
        keyHinban(1) = CStr(Row_M("HINBAN"))
        FoundRows = gdtbHinban.Rows.Find(keyHinban)
        If FoundRows Is Nothing Then
            With gobjCommDB
                If .FncGET_MSG(87, 87) = True Then '87	該当データがありません。
                    Fields("HINBAN_NM").Value = .mstrMsg_1
                End If
            End With
        Else
            Fields("HINBAN_NM").Value = FoundRows("NM")
        End If
        ' Bumon follows the same single-key pattern against gdtbBumon. The same BUMON value is
        ' reused later as the first part of every kikak key.
        Fields("BUMON").Value = Format(Row_M("BUMON"), "###0")
        KeyBumon(0) = CInt(Row_M("BUMON"))
        FoundRows = gdtbBumon.Rows.Find(KeyBumon)
        If FoundRows Is Nothing Then
            With gobjCommDB
                If .FncGET_MSG(87, 87) = True Then '87	該当データがありません。
                    Fields("BUMON_NM").Value = .mstrMsg_1
                End If
            End With
        Else
            Fields("BUMON_NM").Value = FoundRows("NM")
        End If

        ' Both the category and the code for the HINKUBN name come from the row (HINKUBN1 and
        ' HINKUBN2). The next two calls pass fixed categories, 3 and 11, for KISETU and ITAK.
        Fields("HINKUBN_NM").Value = gfncその他名取得(CInt(Row_M("HINKUBN1")), CLng(Row_M("HINKUBN2")))
        Fields("KISETU_NM").Value = gfncその他名取得(3, CLng(Row_M("KISETU")))
        Fields("ITAK_NM").Value = gfncその他名取得(11, CLng(Row_M("ITAK")))
        ' NDATE and NDATE1 use the same eight-digit slash pattern as S_DATE.
        Fields("NDATE").Value = Format(Row_M("NDATE"), "0000/00/00")
        Fields("NDATE1").Value = Format(Row_M("NDATE1"), "0000/00/00")


        ' TAXKUBN chooses the price columns. Values 0 and 2 read UKIN and DKIN, and value 1 reads
        ' UKINS and DKINS. Both are shown with thousands separators, so 1234567 prints
        ' "1,234,567".
        Select Case CInt(Row_M("TAXKUBN"))
            Case 0, 2
                Fields("UKIN").Value = Format(Row_M("UKIN"), "###,###,##0")
                Fields("DKIN").Value = Format(Row_M("DKIN"), "###,###,##0")
            Case 1
                Fields("UKIN").Value = Format(Row_M("UKINS"), "###,###,##0")
                Fields("DKIN").Value = Format(Row_M("DKINS"), "###,###,##0")
        End Select

        ' GENKA and PRES always come from their own columns, whatever TAXKUBN is. They are filled
        ' even when DataInitialize has hidden their text boxes.
        Fields("GENKA").Value = Format(Row_M("GENKA"), "###,###,##0")
        Fields("PRES").Value = Format(Row_M("PRES"), "###,###,##0")
        ' A code of 0 in any of the six KIKAKCD slots means no entry. The name becomes an empty
        ' string and no lookup is made, so the not-found message cannot appear for that slot.
        If CInt(Row_M("KIKAKCD1")) = 0 Then
            Fields("KIKAK_NM1").Value = ""
        Else
            ' Kikak names are keyed by bumon, slot number and code, so one code can resolve
            ' differently per slot or bumon. For example, BUMON 10 with KIKAKCD1 5 looks up the
            ' key (10, 1, 5).
            keyKikak(0) = CInt(Row_M("BUMON"))
            keyKikak(1) = 1
            keyKikak(2) = CInt(Row_M("KIKAKCD1"))
            FoundRows = gdtbKikak.Rows.Find(keyKikak)
            If FoundRows Is Nothing Then
                With gobjCommDB
                    If .FncGET_MSG(87, 87) = True Then '87	該当データがありません。
                        Fields("KIKAK_NM1").Value = .mstrMsg_1
                    End If
                End With
            Else
                Fields("KIKAK_NM1").Value = FoundRows("NM")
            End If
        End If
        ' Slot 2 repeats the slot 1 logic, with 2 in the middle key position and KIKAKCD2 as the
        ' code.
        If CInt(Row_M("KIKAKCD2")) = 0 Then
            Fields("KIKAK_NM2").Value = ""
        Else
            ' keyKikak is reused across slots. All three positions are rewritten before each Find,
            ' so no value carries over from the previous slot.
            keyKikak(0) = CInt(Row_M("BUMON"))
            keyKikak(1) = 2
            keyKikak(2) = CInt(Row_M("KIKAKCD2"))
            FoundRows = gdtbKikak.Rows.Find(keyKikak)
            If FoundRows Is Nothing Then
                With gobjCommDB
                    If .FncGET_MSG(87, 87) = True Then '87	該当データがありません。
                        Fields("KIKAK_NM2").Value = .mstrMsg_1
                    End If
                End With
            Else
                Fields("KIKAK_NM2").Value = FoundRows("NM")
            End If
        End If

        ' Slot 3 follows the same logic: key (BUMON, 3, KIKAKCD3), and an empty name when the code
        ' is 0.
        If CInt(Row_M("KIKAKCD3")) = 0 Then
            Fields("KIKAK_NM3").Value = ""
        Else
            keyKikak(0) = CInt(Row_M("BUMON"))
            keyKikak(1) = 3
            keyKikak(2) = CInt(Row_M("KIKAKCD3"))
            FoundRows = gdtbKikak.Rows.Find(keyKikak)
            If FoundRows Is Nothing Then
                With gobjCommDB
                    If .FncGET_MSG(87, 87) = True Then '87	該当データがありません。
                        Fields("KIKAK_NM3").Value = .mstrMsg_1
                    End If
                End With
            Else
                Fields("KIKAK_NM3").Value = FoundRows("NM")
            End If
        End If
        ' Slot 4 uses key (BUMON, 4, KIKAKCD4). The not-found text again comes from FncGET_MSG.
        If CInt(Row_M("KIKAKCD4")) = 0 Then
            Fields("KIKAK_NM4").Value = ""
        Else
            keyKikak(0) = CInt(Row_M("BUMON"))
            keyKikak(1) = 4
            keyKikak(2) = CInt(Row_M("KIKAKCD4"))
            FoundRows = gdtbKikak.Rows.Find(keyKikak)
            If FoundRows Is Nothing Then
                With gobjCommDB
                    If .FncGET_MSG(87, 87) = True Then '87	該当データがありません。
                        Fields("KIKAK_NM4").Value = .mstrMsg_1
                    End If
                End With
            Else
                Fields("KIKAK_NM4").Value = FoundRows("NM")
            End If
        End If
        ' Slot 5 uses key (BUMON, 5, KIKAKCD5).
        If CInt(Row_M("KIKAKCD5")) = 0 Then
            Fields("KIKAK_NM5").Value = ""
        Else
            keyKikak(0) = CInt(Row_M("BUMON"))
            keyKikak(1) = 5
            keyKikak(2) = CInt(Row_M("KIKAKCD5"))
            FoundRows = gdtbKikak.Rows.Find(keyKikak)
            If FoundRows Is Nothing Then
                With gobjCommDB
                    If .FncGET_MSG(87, 87) = True Then '87	該当データがありません。
                        Fields("KIKAK_NM5").Value = .mstrMsg_1
                    End If
                End With
            Else
                Fields("KIKAK_NM5").Value = FoundRows("NM")
            End If
        End If
        ' Slot 6 uses key (BUMON, 6, KIKAKCD6). It is the last name slot filled before the JAN and
        ' color/size values.
        If CInt(Row_M("KIKAKCD6")) = 0 Then
            Fields("KIKAK_NM6").Value = ""
        Else
            keyKikak(0) = CInt(Row_M("BUMON"))
            keyKikak(1) = 6
            keyKikak(2) = CInt(Row_M("KIKAKCD6"))
            FoundRows = gdtbKikak.Rows.Find(keyKikak)
            If FoundRows Is Nothing Then
                With gobjCommDB
                    If .FncGET_MSG(87, 87) = True Then '87	該当データがありません。
                        Fields("KIKAK_NM6").Value = .mstrMsg_1
                    End If
                End With
            Else
                Fields("KIKAK_NM6").Value = FoundRows("NM")
            End If
        End If
        ' JAN prints as up to thirteen plain digits, with no separators or leading zeros.
        Fields("JAN").Value = Format(Row_M("JAN"), "############0")
        '色追加による修正 20050706
        If gintColor_Select = 0 Then
            ' When gintColor_Select is 0, the numeric COLONO is printed and its name comes from
            ' gfncその他名取得 with category 8. Otherwise COLONO is left blank and the name is the COLOR
            ' column text as it is.
            Fields("COLONO").Value = Format(Row_M("COLONO"), "###0")
            Fields("COLO_NM").Value = gfncその他名取得(8, CLng(Row_M("COLONO")))
        Else
            Fields("COLONO").Value = ""
            Fields("COLO_NM").Value = CStr(Row_M("COLOR"))
        End If
        'サイズ追加による修正 2012.03.27
        If gintSize_Select = 0 Then
            ' Size follows the same switch on gintSize_Select. Value 0 prints SIZENO and looks up
            ' its name with category 6. Any other value leaves SIZENO blank and uses the SSIZE
            ' column text.
            Fields("SIZENO").Value = Format(Row_M("SIZENO"), "###0")
            Fields("SIZE_NM").Value = gfncその他名取得(6, CLng(Row_M("SIZENO")))
        Else
            Fields("SIZENO").Value = ""
            Fields("SIZE_NM").Value = CStr(Row_M("SSIZE"))
        End If
        ' KOSU and SIKOSU get comma-separated strings of the same values stored raw in DETAIL_KOSU
        ' and DETAIL_SIKOSU. SIDATE uses the eight-digit slash pattern.
        Fields("KOSU").Value = Format(Row_M("KOSU"), "###,###,##0")
        Fields("SIKOSU").Value = Format(Row_M("SIKOSU"), "###,###,##0")
        Fields("SIDATE").Value = Format(Row_M("SIDATE"), "0000/00/00")

        ' Any positive SIENDDATE marks the line "完", and zero or a negative value gives "未完". CInt
        ' requires the column to hold a numeric value.
        If CInt(Row_M("SIENDDATE")) > 0 Then
            Fields("COMPLETE").Value = "完"
        Else
            Fields("COMPLETE").Value = "未完"
        End If

        ' The cursor advances only after every field is set, so an exception in the lookups above
        ' leaves mintI on the same row.
        mintI = mintI + 1

        '進行状況更新(処理中件数)
        gcntFP.mcntFPintPbar(1) = mintI
        ' Refreshes the progress display using the count just stored, against the maximum set in
        ' DataInitialize. For example, the third delivered row shows 3 of mintDitailMax.
        gcntFP.cntsubFP_Disp(6)

        ' Setting EOF to False tells ActiveReports that the fields now hold a new record and that
        ' it should call FetchData again.
        eArgs.EOF = False
    End Sub


    ''' <summary>
    ''' Runs as each detail row is formatted. It adds a navigation bookmark and picks the row
    ''' background from the shared counter i.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        ' Builds the bookmark from the current text of the store labels in GrpHead and the date
        ' and number boxes in GrpHDENP. The backslash splits it into two levels: the store part
        ' becomes the parent and the date and number part its child in the bookmark tree.
        Detail.AddBookmark("(店舗：" & lblH_TENPO_CD.Text & ")" & lblH_TENPO_NM.Text & _
        "\(発注日付：" & txtS_DATE.Text & ")" & _
        "(伝票番号：" & txtDENP.Text & ")")

        '行縞
        If i Mod 2 = 0 Then
            ' Even counts get Gainsboro and odd counts Color.Empty, which means no fill. Because
            ' the footers reset i to 0, the first row of each group is shaded: i of 0 is shaded, 1
            ' is plain and 2 is shaded.
            Detail.BackColor = System.Drawing.Color.Gainsboro
        Else
            Detail.BackColor = System.Drawing.Color.Empty
        End If

        ' Incremented after the color is chosen, so the next detail row gets the opposite shade.
        i = i + 1

    End Sub


    ''' <summary>
    ''' Copies the column titles from gudt帳票ヘッダー項目Data into the lblH labels. Entries 1 and 2 of that
    ''' array must exist before DataInitialize runs.
    ''' </summary>
    Private Sub subヘッダー項目設定処理()

        Dim i_D As Integer '項目データテーブルカウンタ

        ' Entry 1 fills lblH1 to lblH30 in order from mstrHeaderNm1 to mstrHeaderNm30.
        i_D = 1
        lblH1.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm1
        lblH2.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm2
        lblH3.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm3
        lblH4.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm4
        lblH5.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm5
        lblH6.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm6
        lblH7.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm7
        lblH8.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm8
        lblH9.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm9
        lblH10.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm10
        lblH11.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm11
        lblH12.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm12
        lblH13.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm13
        lblH14.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm14
        lblH15.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm15
        lblH16.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm16
        lblH17.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm17
        lblH18.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm18
        lblH19.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm19
        lblH20.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm20
        lblH21.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm21
        lblH22.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm22
        lblH23.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm23
        lblH24.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm24
        lblH25.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm25
        lblH26.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm26
        lblH27.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm27
        lblH28.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm28
        lblH29.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm29
        lblH30.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm30

        ' Entry 2 continues the titles. Its first two names go to lblH31 and lblH32, so the 31st
        ' title is stored in entry 2's mstrHeaderNm1.
        i_D = 2
        lblH31.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm1
        lblH32.Text = gudt帳票ヘッダー項目Data(i_D).mstrHeaderNm2

    End Sub


    ''' <summary>
    ''' Shows the search conditions in the ten label slots of GrpHead, then the radio-button choice
    ''' in lbl11. All values come from the global arrays gudt項目Data, gPara基本 and gudtラジオボタン項目Data.
    ''' </summary>
    Private Sub sub検索条件設定処理()

        Dim i_K As Integer '項目カウンタ

        ' Each entry's mintIndex picks a slot. Odd values 1 to 19 map to slots 1 to 10, by the
        ' rule (mintIndex + 1) / 2, so mintIndex 7 fills lbl4. Even values and values above 19
        ' show nothing. When two entries map to the same slot, the later one overwrites the text.
        For i_K = 1 To 30
            With gudt項目Data(i_K)
                ' mintKey redirects the lookup. The flags and name are read from
                ' gudt項目Data(mintKey), and the range values from gPara基本(mintKey), rather than
                ' from the entry being looped over.
                Select Case .mintIndex
                    Case 1
                        ' mintFlag 1 shows the name and lower value. mintToTxtFlag 1 also shows
                        ' lblnKara and the upper value. Labels are only ever made visible here,
                        ' never hidden, so unmatched slots keep their layout visibility.
                        If gudt項目Data(.mintKey).mintFlag = 1 Then
                            If gudt項目Data(.mintKey).mintToTxtFlag = 1 Then
                                lbl1Kara.Visible = True
                                lbl1To.Visible = True
                                ' Formatting depends on mintKey. Key 1 prints an eight-digit
                                ' slashed number. Key 2 uses "00:00", so 930 prints "09:30". Any
                                ' other key prints the plain number converted to text.
                                If .mintKey = 1 Then
                                    lbl1To.Text = Format(gPara基本(.mintKey).lngTo, "0000/00/00")
                                ElseIf .mintKey = 2 Then
                                    lbl1To.Text = Format(gPara基本(.mintKey).lngTo, "00:00")
                                Else
                                    lbl1To.Text = gPara基本(.mintKey).lngTo
                                End If
                            End If
                            lbl1.Visible = True
                            lbl1From.Visible = True
                            ' Each "*" in the condition name is replaced by a space before
                            ' display, so "A*B" prints "A B".
                            lbl1.Text = Replace(gudt項目Data(.mintKey).mstrName, "*", " ")
                            If .mintKey = 1 Then
                                lbl1From.Text = Format(gPara基本(.mintKey).lngFrom, "0000/00/00")
                            ElseIf .mintKey = 2 Then
                                lbl1From.Text = Format(gPara基本(.mintKey).lngFrom, "00:00")
                            Else
                                lbl1From.Text = gPara基本(.mintKey).lngFrom
                            End If
                        End If
                    ' Slot 2 applies the same rules, except that mintKey 26 also formats as a
                    ' slashed eight-digit number.
                    Case 3
                        If gudt項目Data(.mintKey).mintFlag = 1 Then
                            If gudt項目Data(.mintKey).mintToTxtFlag = 1 Then
                                lbl2Kara.Visible = True
                                lbl2To.Visible = True
                                ' Both bounds of slot 2 test the same key list, so the lower and
                                ' upper values always share one format.
                                If .mintKey = 1 Or .mintKey = 26 Then
                                    lbl2To.Text = Format(gPara基本(.mintKey).lngTo, "0000/00/00")
                                ElseIf .mintKey = 2 Then
                                    lbl2To.Text = Format(gPara基本(.mintKey).lngTo, "00:00")
                                Else
                                    lbl2To.Text = gPara基本(.mintKey).lngTo
                                End If
                            End If
                            lbl2.Visible = True
                            lbl2From.Visible = True
                            lbl2.Text = Replace(gudt項目Data(.mintKey).mstrName, "*", " ")
                            If .mintKey = 1 Or .mintKey = 26 Then
                                lbl2From.Text = Format(gPara基本(.mintKey).lngFrom, "0000/00/00")
                            ElseIf .mintKey = 2 Then
                                lbl2From.Text = Format(gPara基本(.mintKey).lngFrom, "00:00")
                            Else
                                lbl2From.Text = gPara基本(.mintKey).lngFrom
                            End If
                        End If
                    ' Slot 3 formats mintKey 1, 26 and 27 as slashed eight-digit numbers and
                    ' mintKey 2 as "00:00".
                    Case 5
                        If gudt項目Data(.mintKey).mintFlag = 1 Then
                            If gudt項目Data(.mintKey).mintToTxtFlag = 1 Then
                                lbl3Kara.Visible = True
                                lbl3To.Visible = True
                                ' The same three-key test appears again for the lower bound below.
                                ' Both copies must change together to keep the bounds consistent.
                                If .mintKey = 1 Or .mintKey = 26 Or .mintKey = 27 Then
                                    lbl3To.Text = Format(gPara基本(.mintKey).lngTo, "0000/00/00")
                                ElseIf .mintKey = 2 Then
                                    lbl3To.Text = Format(gPara基本(.mintKey).lngTo, "00:00")
                                Else
                                    lbl3To.Text = gPara基本(.mintKey).lngTo
                                End If
                            End If
                            lbl3.Visible = True
                            lbl3From.Visible = True
                            lbl3.Text = Replace(gudt項目Data(.mintKey).mstrName, "*", " ")
                            If .mintKey = 1 Or .mintKey = 26 Or .mintKey = 27 Then
                                lbl3From.Text = Format(gPara基本(.mintKey).lngFrom, "0000/00/00")
                            ElseIf .mintKey = 2 Then
                                lbl3From.Text = Format(gPara基本(.mintKey).lngFrom, "00:00")
                            Else
                                lbl3From.Text = gPara基本(.mintKey).lngFrom
                            End If
                        End If
                    ' Slot 4 treats only mintKey 1 as a slashed number and mintKey 2 as a time.
                    ' Every other key prints the raw value.
                    Case 7 '締め日付追加 2002.10.25 END
                        If gudt項目Data(.mintKey).mintFlag = 1 Then
                            If gudt項目Data(.mintKey).mintToTxtFlag = 1 Then
                                lbl4Kara.Visible = True
                                lbl4To.Visible = True
                                If .mintKey = 1 Then
                                    lbl4To.Text = Format(gPara基本(.mintKey).lngTo, "0000/00/00")
                                ElseIf .mintKey = 2 Then
                                    lbl4To.Text = Format(gPara基本(.mintKey).lngTo, "00:00")
                                Else
                                    lbl4To.Text = gPara基本(.mintKey).lngTo
                                End If
                            End If
                            lbl4.Visible = True
                            lbl4From.Visible = True
                            lbl4.Text = Replace(gudt項目Data(.mintKey).mstrName, "*", " ")
                            If .mintKey = 1 Then
                                lbl4From.Text = Format(gPara基本(.mintKey).lngFrom, "0000/00/00")
                            ElseIf .mintKey = 2 Then
                                lbl4From.Text = Format(gPara基本(.mintKey).lngFrom, "00:00")
                            Else
                                lbl4From.Text = gPara基本(.mintKey).lngFrom
                            End If
                        End If
                        '停止日付 2002.12.06
                    Case 9
                        ' Slot 5 uses the same date, time and plain rules as slot 4, writing to
                        ' lbl5, lbl5From, lbl5Kara and lbl5To.
                        If gudt項目Data(.mintKey).mintFlag = 1 Then
                            If gudt項目Data(.mintKey).mintToTxtFlag = 1 Then
                                lbl5Kara.Visible = True
                                lbl5To.Visible = True
                                If .mintKey = 1 Then
                                    lbl5To.Text = Format(gPara基本(.mintKey).lngTo, "0000/00/00")
                                ElseIf .mintKey = 2 Then
                                    lbl5To.Text = Format(gPara基本(.mintKey).lngTo, "00:00")
                                Else
                                    lbl5To.Text = gPara基本(.mintKey).lngTo
                                End If
                            End If
                            lbl5.Visible = True
                            lbl5From.Visible = True
                            lbl5.Text = Replace(gudt項目Data(.mintKey).mstrName, "*", " ")
                            If .mintKey = 1 Then
                                lbl5From.Text = Format(gPara基本(.mintKey).lngFrom, "0000/00/00")
                            ElseIf .mintKey = 2 Then
                                lbl5From.Text = Format(gPara基本(.mintKey).lngFrom, "00:00")
                            Else
                                lbl5From.Text = gPara基本(.mintKey).lngFrom
                            End If
                        End If
                        '増減日付 2003.01.14
                    Case 11
                        ' Slot 6 follows the same rules, writing to the lbl6 label group.
                        If gudt項目Data(.mintKey).mintFlag = 1 Then
                            If gudt項目Data(.mintKey).mintToTxtFlag = 1 Then
                                lbl6Kara.Visible = True
                                lbl6To.Visible = True
                                If .mintKey = 1 Then
                                    lbl6To.Text = Format(gPara基本(.mintKey).lngTo, "0000/00/00")
                                ElseIf .mintKey = 2 Then
                                    lbl6To.Text = Format(gPara基本(.mintKey).lngTo, "00:00")
                                Else
                                    lbl6To.Text = gPara基本(.mintKey).lngTo
                                End If
                            End If
                            lbl6.Visible = True
                            lbl6From.Visible = True
                            lbl6.Text = Replace(gudt項目Data(.mintKey).mstrName, "*", " ")
                            If .mintKey = 1 Then
                                lbl6From.Text = Format(gPara基本(.mintKey).lngFrom, "0000/00/00")
                            ElseIf .mintKey = 2 Then
                                lbl6From.Text = Format(gPara基本(.mintKey).lngFrom, "00:00")
                            Else
                                lbl6From.Text = gPara基本(.mintKey).lngFrom
                            End If
                        End If
                    Case 13
                        ' Slot 7 follows the same rules, writing to the lbl7 label group.
                        If gudt項目Data(.mintKey).mintFlag = 1 Then
                            If gudt項目Data(.mintKey).mintToTxtFlag = 1 Then
                                lbl7Kara.Visible = True
                                lbl7To.Visible = True
                                If .mintKey = 1 Then
                                    lbl7To.Text = Format(gPara基本(.mintKey).lngTo, "0000/00/00")
                                ElseIf .mintKey = 2 Then
                                    lbl7To.Text = Format(gPara基本(.mintKey).lngTo, "00:00")
                                Else
                                    lbl7To.Text = gPara基本(.mintKey).lngTo
                                End If
                            End If
                            lbl7.Visible = True
                            lbl7From.Visible = True
                            lbl7.Text = Replace(gudt項目Data(.mintKey).mstrName, "*", " ")
                            If .mintKey = 1 Then
                                lbl7From.Text = Format(gPara基本(.mintKey).lngFrom, "0000/00/00")
                            ElseIf .mintKey = 2 Then
                                lbl7From.Text = Format(gPara基本(.mintKey).lngFrom, "00:00")
                            Else
                                lbl7From.Text = gPara基本(.mintKey).lngFrom
                            End If
                        End If
                    Case 15
                        ' Slot 8 follows the same rules, writing to the lbl8 label group.
                        If gudt項目Data(.mintKey).mintFlag = 1 Then
                            If gudt項目Data(.mintKey).mintToTxtFlag = 1 Then
                                lbl8Kara.Visible = True
                                lbl8To.Visible = True
                                If .mintKey = 1 Then
                                    lbl8To.Text = Format(gPara基本(.mintKey).lngTo, "0000/00/00")
                                ElseIf .mintKey = 2 Then
                                    lbl8To.Text = Format(gPara基本(.mintKey).lngTo, "00:00")
                                Else
                                    lbl8To.Text = gPara基本(.mintKey).lngTo
                                End If
                            End If
                            lbl8.Visible = True
                            lbl8From.Visible = True
                            lbl8.Text = Replace(gudt項目Data(.mintKey).mstrName, "*", " ")
                            If .mintKey = 1 Then
                                lbl8From.Text = Format(gPara基本(.mintKey).lngFrom, "0000/00/00")
                            ElseIf .mintKey = 2 Then
                                lbl8From.Text = Format(gPara基本(.mintKey).lngFrom, "00:00")
                            Else
                                lbl8From.Text = gPara基本(.mintKey).lngFrom
                            End If
                        End If
                    Case 17
                        ' Slot 9 follows the same rules, writing to the lbl9 label group.
                        If gudt項目Data(.mintKey).mintFlag = 1 Then
                            If gudt項目Data(.mintKey).mintToTxtFlag = 1 Then
                                lbl9Kara.Visible = True
                                lbl9To.Visible = True
                                If .mintKey = 1 Then
                                    lbl9To.Text = Format(gPara基本(.mintKey).lngTo, "0000/00/00")
                                ElseIf .mintKey = 2 Then
                                    lbl9To.Text = Format(gPara基本(.mintKey).lngTo, "00:00")
                                Else
                                    lbl9To.Text = gPara基本(.mintKey).lngTo
                                End If
                            End If
                            lbl9.Visible = True
                            lbl9From.Visible = True
                            lbl9.Text = Replace(gudt項目Data(.mintKey).mstrName, "*", " ")
                            If .mintKey = 1 Then
                                lbl9From.Text = Format(gPara基本(.mintKey).lngFrom, "0000/00/00")
                            ElseIf .mintKey = 2 Then
                                lbl9From.Text = Format(gPara基本(.mintKey).lngFrom, "00:00")
                            Else
                                lbl9From.Text = gPara基本(.mintKey).lngFrom
                            End If
                        End If
                    Case 19
                        ' Slot 10 is the last slot reachable from mintIndex 19. It uses the same
                        ' date, time and plain rules.
                        If gudt項目Data(.mintKey).mintFlag = 1 Then
                            If gudt項目Data(.mintKey).mintToTxtFlag = 1 Then
                                lbl10Kara.Visible = True
                                lbl10To.Visible = True
                                If .mintKey = 1 Then
                                    lbl10To.Text = Format(gPara基本(.mintKey).lngTo, "0000/00/00")
                                ElseIf .mintKey = 2 Then
                                    lbl10To.Text = Format(gPara基本(.mintKey).lngTo, "00:00")
                                Else
                                    lbl10To.Text = gPara基本(.mintKey).lngTo
                                End If
                            End If
                            lbl10.Visible = True
                            lbl10From.Visible = True
                            lbl10.Text = Replace(gudt項目Data(.mintKey).mstrName, "*", " ")
                            If .mintKey = 1 Then
                                lbl10From.Text = Format(gPara基本(.mintKey).lngFrom, "0000/00/00")
                            ElseIf .mintKey = 2 Then
                                lbl10From.Text = Format(gPara基本(.mintKey).lngFrom, "00:00")
                            Else
                                lbl10From.Text = gPara基本(.mintKey).lngFrom
                            End If
                        End If
                End Select
            End With
        Next

        Dim i_G As Integer

        ' Loops over two radio-button groups, but only group 1 affects the output, through lbl11.
        For i_G = 1 To 2
            Select Case i_G
                Case 1
                    With gudtラジオボタン項目Data(i_G)
                        ' lbl11 is shown only when group 1's mintFlag is 1. Its text is the group
                        ' name, two spaces, and the button name chosen by gintRbnFlag.
                        If .mintFlag = 1 Then
                            lbl11.Visible = True
                            ' gintRbnFlag values 1 to 4 pick mstrRbnNm1 to mstrRbnNm4. Any other
                            ' value leaves lbl11 visible with the text it had in the layout.
                            Select Case gintRbnFlag
                                Case 1
                                    lbl11.Text = .mstrGbxNm & Space(2) & .mstrRbnNm1
                                Case 2
                                    lbl11.Text = .mstrGbxNm & Space(2) & .mstrRbnNm2
                                Case 3
                                    lbl11.Text = .mstrGbxNm & Space(2) & .mstrRbnNm3
                                Case 4
                                    lbl11.Text = .mstrGbxNm & Space(2) & .mstrRbnNm4
                            End Select
                        End If
                    End With

                Case 2
            End Select
        Next
    End Sub


#End Region

    ''' <summary>
    ''' Each group footer resets the banding counter, so shading restarts with a shaded row after
    ''' every TENPO, DENP or JAN group ends. All three set the same value, so their order does not
    ''' matter.
    ''' </summary>
    Private Sub GrpFTENPO_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrpFTENPO.Format
        i = 0
    End Sub

    ''' <summary>
    ''' When a DENP group ends, the JAN footer has normally formatted as well. Both reset i to the
    ''' same value, which keeps the outcome the same.
    ''' </summary>
    Private Sub GrpFDENP_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrpFDENP.Format
        i = 0
    End Sub

    ''' <summary>
    ''' The JAN footer is the innermost reset, so every JAN group's first detail row starts shaded.
    ''' </summary>
    Private Sub GrpFJAN_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrpFJAN.Format
        i = 0
    End Sub
End Class
