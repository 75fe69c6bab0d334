' Declares the mode enumerations and column and row structures used around estimate data, and
' reads one project's estimate table into DataTables. GetMainData and GetMainDT build the table
' name from a project ID and branch and select rows that are not deleted. When the select reports
' ERR051, the MITUMORI branch and GetMainDT send a CREATE statement with a fixed column list and
' select again. GetMainData either queries or reuses a caller-supplied table, then splits rows by
' KID: ordinary lines as they are, KK rows reshaped into KOUJI columns, and HS rows reshaped into
' header fields. MainData holds one row of that layout as strings, and ColData describes a grid
' column and formats it as a comma-separated spec.
Option Strict Off
Option Explicit On
Imports System
Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Strings

Partial Module pubModule

    '最終集計モード
    Public Enum _ShuKeiMode
        ''' <summary>
        ''' Members count up from NO = 0, so BETU = 1, MEISAI = 2, SHUKEI = 3 and LAST = 4; the
        ''' letter aliases below reuse these values, so A and NO (or F and LAST) are the same value
        ''' and no comparison can tell them apart.
        ''' </summary>
        NO = 0
        BETU
        MEISAI
        SHUKEI
        LAST
        'GetShosaiDT's letters: A main rows only, C auxiliaries apart, D all rows, E none, F merged per item
        A = NO
        C = BETU
        D = MEISAI
        E = SHUKEI
        F = LAST
    End Enum

    'データセットの書込みモード
    Public Enum sMode
        ''' <summary>
        ''' Values are implicit (FUKUGO = 0, ROUMU = 1, NOTUSE = 2), so inserting a member before
        ''' the end renumbers the ones after it.
        ''' </summary>
        FUKUGO '複合型モード
        ROUMU  '労務機材モード
        NOTUSE '2011/04/06
    End Enum

    ''' <summary>
    ''' Values are implicit: TEST = 0 through HONBAN = 6, then the four Japanese-named states 7 to
    ''' 10, DAILOG = 11 and MAIN = 12; the two aliases at the end add no new values.
    ''' </summary>
    Public Enum RunMode
        TEST
        MITUMORI
        FULL
        KANCHO
        SERVER
        DEMO
        HONBAN
        標準
        非稼働
        施工中
        移動中
        DAILOG
        MAIN
        体験 = TEST         '試用版: the same trial limits as TEST
        見積り = MITUMORI
    End Enum

    Public Enum HOJOMODE
        ''' <summary>
        ''' GENKA = 0, MOTONE = 1 and URINE = 2; the aliases pair up as GEN = 0, URI and B_Seikyu =
        ''' 1, REN and A_SeikyuMK = 2, so a Select Case on this enum sees only three distinct cases.
        ''' </summary>
        GENKA
        MOTONE
        URINE
        GEN = GENKA         'GENKA x GENKAR
        URI = MOTONE        'TANKA as registered
        REN = URINE         'URINE x URINER
        A_SeikyuMK = URINE
        B_Seikyu = MOTONE
    End Enum

    Public Enum AddMode
        ''' <summary>
        ''' MITUMORI = 0, KOUJI = 1 and HYOUSHI = 2; MainData's constructor matches the raw numbers
        ''' 1 and 2 rather than these names, so reordering members changes which KID it assigns.
        ''' </summary>
        MITUMORI
        KOUJI
        HYOUSHI
    End Enum

    Public Enum CALMODE
        ALL
        ROUMU
    End Enum

    ''' <summary>
    ''' As a value type, setProperty changes only the variable it is called on. A ColData never
    ''' passed through setProperty has colVisible False and HeaderText Nothing, not the visible
    ''' default that setProperty gives.
    ''' </summary>
    Structure ColData
        Dim COLNAME As String
        Dim HeaderText As String
        Dim ColWidth As Integer
        Dim colType As TYPES
        Enum TYPES
            int
            singles
            str
            strRight
        End Enum
        Dim COLID As String
        Dim colNo As Integer
        Dim colReadOnly As Boolean
        Dim colVisible As Boolean
        Dim colAutoWidth As Boolean

        ''' <summary>
        ''' Sets every field except COLID and colNo, which keep whatever the caller assigns; the
        ''' optional flags default to editable, visible and fixed width.
        ''' </summary>
        Public Sub setProperty(ByVal cname As String, _
                                ByVal header As String, _
                                ByVal cwidth As Integer, _
                                ByVal cotype As TYPES, _
                                Optional ByVal isReadOnly As Boolean = False, _
                                Optional ByVal isVisible As Boolean = True, _
                                Optional ByVal isAutoWidth As Boolean = False)
            COLNAME = cname
            HeaderText = header
            ColWidth = cwidth
            colType = cotype
            colReadOnly = isReadOnly
            colVisible = isVisible
            colAutoWidth = isAutoWidth
        End Sub

        ''' <summary>
        ''' Builds header,width,type letter,readOnly,visible,autoWidth with the Booleans written as
        ''' True or False; header "数量", width 80, TYPES.int and the default flags give
        ''' "数量,80,I,False,True,False". COLNAME, COLID and colNo are not part of the text.
        ''' </summary>
        Public Function GetColText() As String
            Dim rtn As String = HeaderText & "," & ColWidth

            Select Case colType
                Case TYPES.strRight
                    rtn &= ",W"
                Case TYPES.int
                    rtn &= ",I"
                Case TYPES.singles
                    rtn &= ",S"
                ' TYPES.str, and any value outside the enum, fall through to M.
                Case Else
                    rtn &= ",M"
            End Select

            rtn &= "," & colReadOnly
            rtn &= "," & colVisible
            rtn &= "," & colAutoWidth
            Return rtn
        End Function
    End Structure


    '見積/動向
    Public Function GetMainData(ByVal AD As AddMode, _
                                ByVal KENMEIID As String, _
                               ByVal KENMEIEDA As String, _
                               ByVal DT_Moto As DataTable) As DataTable

        ' Returns a different layout for each AddMode: MITUMORI keeps the source columns, while
        ' KOUJI and HYOUSHI return new columns filled by copying named fields. When DT_Moto is
        ' supplied nothing is queried and only its rows are filtered.
        Dim rtn As New DataTable
        Dim sql As String = ""
        ' errMsg stays inside this method; the only text it acts on is ERR051, and any other error
        ' leaves rtn as the query returned it.
        Dim errMsg As String = ""

        Dim DT_main As New DataTable
        Dim DT_BASE As New DataTable

        Select Case AD
            Case AddMode.MITUMORI
                If DT_Moto Is Nothing = True Then

                    ' The table name joins both keys, so ID "1234" with branch "01" reads
                    ' MITU_1234-01. Rows with AUTONO 0 or less, a non-empty DELMARK, or KID KK or
                    ' HS (handled by the other modes) are excluded.
                    sql = "SELECT MITU_" & KENMEIID & "-" & KENMEIEDA
                    sql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
                    sql &= " AND (KID<>'KK' AND KID<>'HS')"
                    sql &= " ORDER BY VIEWNO"
                    rtn = QueryDTData(sql, errMsg)
                    ' After the CREATE below, the same SELECT runs again and its result replaces
                    ' rtn, whatever errMsg then holds.
                    If errMsg.IndexOf("ERR051") > -1 Then
                        'テーブル作成
                        sql = "CREATE MITU_" & KENMEIID & "-" & KENMEIEDA
                        sql &= " KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU"
                        sql &= ",HOJOMODE,TMPNO,RITSU"
                        sql &= ",GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR"
                        sql &= ",PLUSTANKA,SHAIN,DELMARK"
                        sql &= ",YOBI1,YOBI2,CHG,INDATE,UDATE"
                        sql &= ",RO,BU,HO,H1,H2,H3,ROWNO"

                        DT_BASE = QueryDTData(sql, errMsg)

                        sql = "SELECT MITU_" & KENMEIID & "-" & KENMEIEDA
                        sql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
                        sql &= " AND (KID<>'KK' AND KID<>'HS')"
                        sql &= " ORDER BY VIEWNO"
                        rtn = QueryDTData(sql, errMsg)
                    End If
                Else
                    ' Clone copies only the schema, then ImportRow copies each matching row with
                    ' its values and row state. This path filters on KID and orders by VIEWNO but
                    ' does not apply the AUTONO and DELMARK conditions the query uses.
                    rtn = DT_Moto.Clone
                    Dim sdr As DataRow() = DT_Moto.Select("KID<>'KK' AND KID<>'HS'", "VIEWNO")
                    For n As Integer = 0 To sdr.Length - 1
                        rtn.ImportRow(sdr(n))
                    Next
                End If

            Case AddMode.HYOUSHI
                ' Columns.Add with only a name creates String columns, so every header field is
                ' text whatever the source type.
                rtn.Columns.Add("AUTONO")
                rtn.Columns.Add("HYOUSHINO")
                rtn.Columns.Add("MDATE")
                rtn.Columns.Add("YUKOKGN")
                rtn.Columns.Add("KOUKIS")
                rtn.Columns.Add("KOUKIE")
                rtn.Columns.Add("KOUMOKUUSE")
                rtn.Columns.Add("KOUMOKU")
                rtn.Columns.Add("MTANTO")
                rtn.Columns.Add("CALPAT")
                rtn.Columns.Add("DECPLACE")
                rtn.Columns.Add("KINGAKU")
                rtn.Columns.Add("NEBIKI")
                rtn.Columns.Add("TSAKICD")
                rtn.Columns.Add("TSAKI")
                rtn.Columns.Add("TSAKITANTO")
                rtn.Columns.Add("CHK1")
                rtn.Columns.Add("CHK2")
                rtn.Columns.Add("CHK3")
                rtn.Columns.Add("CHK4")
                rtn.Columns.Add("CHK5")
                rtn.Columns.Add("CHK6")
                rtn.Columns.Add("CHK7")
                rtn.Columns.Add("CHK8")
                rtn.Columns.Add("CHK9")
                rtn.Columns.Add("CHK10")
                rtn.Columns.Add("IMG1")
                rtn.Columns.Add("IMG2")
                rtn.Columns.Add("SHAIN")
                rtn.Columns.Add("BIKOU1")
                rtn.Columns.Add("BIKOU2")

                Dim sdr() As DataRow

                If DT_Moto Is Nothing = True Then
                    sql = "SELECT MITU_" & KENMEIID & "-" & KENMEIEDA
                    sql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
                    sql &= " AND KID='HS'"
                    DT_main = QueryDTData(sql, errMsg)
                    ' Select("") returns every queried row in no requested order, unlike the
                    ' VIEWNO ordering of the MITUMORI path.
                    sdr = DT_main.Select("")
                Else
                    sdr = DT_Moto.Select("KID='HS'", "")
                End If

                ' With no HS row, the table comes back with its columns but no rows.
                If sdr.Length = 0 Then Exit Select

                For n As Integer = 0 To sdr.Length - 1

                    Dim NEWROW As DataRow = rtn.NewRow

                    ' The header record is stored in the general row layout, so each field is read
                    ' from a reused column, for example the date from VIEWNO and the calculation
                    ' pattern from VIEWTANKA. ToString turns DBNull into an empty string, so
                    ' missing values arrive as "" rather than DBNull.
                    NEWROW("AUTONO") = sdr(n)("AUTONO").ToString
                    NEWROW("HYOUSHINO") = sdr(n)("ZID").ToString
                    NEWROW("MDATE") = sdr(n)("VIEWNO").ToString
                    NEWROW("YUKOKGN") = sdr(n)("TANI").ToString
                    NEWROW("KOUKIS") = sdr(n)("ROOTNO").ToString
                    NEWROW("KOUKIE") = sdr(n)("BUNRUICD").ToString
                    NEWROW("BIKOU1") = sdr(n)("BIKOU").ToString
                    NEWROW("KOUMOKUUSE") = sdr(n)("RITSU").ToString
                    NEWROW("KOUMOKU") = sdr(n)("TMPNO").ToString
                    NEWROW("MTANTO") = sdr(n)("H1").ToString
                    NEWROW("CALPAT") = sdr(n)("VIEWTANKA").ToString
                    NEWROW("DECPLACE") = sdr(n)("VIEWKINGAKU").ToString
                    NEWROW("KINGAKU") = sdr(n)("KINGAKU").ToString
                    NEWROW("NEBIKI") = sdr(n)("TANKA").ToString
                    NEWROW("TSAKICD") = sdr(n)("SURYO").ToString
                    NEWROW("TSAKI") = sdr(n)("NAMAE").ToString
                    NEWROW("TSAKITANTO") = sdr(n)("KIKAKU").ToString
                    NEWROW("CHK1") = sdr(n)("GENKA").ToString
                    NEWROW("CHK2") = sdr(n)("GENKAR").ToString
                    NEWROW("CHK3") = sdr(n)("URINE").ToString
                    NEWROW("CHK4") = sdr(n)("URINER").ToString
                    NEWROW("CHK5") = sdr(n)("SSURYO").ToString
                    NEWROW("CHK6") = sdr(n)("SURYOR").ToString
                    NEWROW("CHK7") = sdr(n)("PLUSTANKA").ToString
                    NEWROW("CHK8") = sdr(n)("RO").ToString
                    NEWROW("CHK9") = sdr(n)("BU").ToString
                    NEWROW("CHK10") = sdr(n)("HO").ToString
                    NEWROW("IMG1") = sdr(n)("YOBI1").ToString
                    NEWROW("IMG2") = sdr(n)("YOBI2").ToString
                    NEWROW("BIKOU2") = sdr(n)("H2").ToString
                    NEWROW("SHAIN") = sdr(n)("SHAIN").ToString

                    rtn.Rows.Add(NEWROW)
                Next

            Case AddMode.KOUJI
                ' These columns are all String, so a VIEWNO copied here sorts as text ("10" before
                ' "9") unless converted.
                rtn.Columns.Add("AUTONO")
                rtn.Columns.Add("IID")
                rtn.Columns.Add("OYAID")
                rtn.Columns.Add("NAMAE")
                rtn.Columns.Add("KINGAKU")
                rtn.Columns.Add("SHAIN")
                rtn.Columns.Add("HOJOKINGAKU")
                rtn.Columns.Add("MODE")
                rtn.Columns.Add("DELMARK")
                rtn.Columns.Add("VIEWNO")
                ' The Excel export reads PRE and NEXT too; no row holds them, so they stay empty.
                rtn.Columns.Add("PRE")
                rtn.Columns.Add("NEXT")

                Dim sdr() As DataRow

                If DT_Moto Is Nothing = True Then
                    sql = "SELECT MITU_" & KENMEIID & "-" & KENMEIEDA
                    sql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
                    sql &= " AND KID='KK'"
                    DT_main = QueryDTData(sql, errMsg)
                    sdr = DT_main.Select("")
                Else
                    sdr = DT_Moto.Select("KID='KK'", "")
                End If

                If sdr.Length = 0 Then Exit Select

                For n As Integer = 0 To sdr.Length - 1

                    Dim NEWROW As DataRow = rtn.NewRow

                    ' ZID becomes IID and ROOTNO the parent OYAID, while TANKA is exposed as
                    ' HOJOKINGAKU and TMPNO as MODE. DELMARK is copied even though the query path
                    ' returns only rows where it is empty.
                    NEWROW("AUTONO") = sdr(n)("AUTONO").ToString
                    NEWROW("IID") = sdr(n)("ZID").ToString
                    NEWROW("OYAID") = sdr(n)("ROOTNO").ToString
                    NEWROW("NAMAE") = sdr(n)("NAMAE").ToString
                    NEWROW("KINGAKU") = sdr(n)("KINGAKU").ToString
                    NEWROW("SHAIN") = sdr(n)("SHAIN").ToString
                    NEWROW("HOJOKINGAKU") = sdr(n)("TANKA").ToString
                    NEWROW("MODE") = sdr(n)("TMPNO").ToString
                    NEWROW("DELMARK") = sdr(n)("DELMARK").ToString
                    NEWROW("VIEWNO") = sdr(n)("VIEWNO").ToString

                    rtn.Rows.Add(NEWROW)
                Next


        End Select


        ' For an AddMode value outside the three cases, the result is an empty table with no
        ' columns.
        Return rtn
    End Function

    ''' <summary>
    ''' Performs the same read as the MITUMORI branch but without the KID filter, so KK and HS rows
    ''' come back mixed with ordinary lines, ordered by VIEWNO.
    ''' </summary>
    Public Function GetMainDT(ByVal KENMEIID As String, _
                           ByVal KENMEIEDA As String) As DataTable

        Dim rtn As New DataTable
        Dim sql As String = ""
        Dim errMsg As String = ""
        Dim DT_BASE As New DataTable

        sql = "SELECT MITU_" & KENMEIID & "-" & KENMEIEDA
        sql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
        sql &= " ORDER BY VIEWNO"
        rtn = QueryDTData(sql, errMsg)
        ' ERR051 triggers the same CREATE and re-query as in GetMainData; changing one column list
        ' without the other gives the two functions different table layouts.
        If errMsg.IndexOf("ERR051") > -1 Then
            'テーブル作成
            sql = "CREATE MITU_" & KENMEIID & "-" & KENMEIEDA
            sql &= " KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU"
            sql &= ",HOJOMODE,TMPNO,RITSU"
            sql &= ",GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR"
            sql &= ",PLUSTANKA,SHAIN,DELMARK"
            sql &= ",YOBI1,YOBI2,CHG,INDATE,UDATE"
            sql &= ",RO,BU,HO,H1,H2,H3,ROWNO"

            DT_BASE = QueryDTData(sql, errMsg)

            sql = "SELECT MITU_" & KENMEIID & "-" & KENMEIEDA
            sql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
            sql &= " ORDER BY VIEWNO"
            rtn = QueryDTData(sql, errMsg)
        End If

        Return rtn
    End Function

    ''' <summary>
    ''' Holds one row of the estimate table as strings, with one field for each column of the CREATE
    ''' list except CHG, plus the two project keys; AUTONO has no field.
    ''' </summary>
    Public Structure MainData
        Dim KENMEIID As String
        Dim KENMEIEDA As String
        Dim KID As String
        Dim ROOTNO As String
        Dim BUNRUICD As String
        Dim ZID As String
        Dim NAMAE As String
        Dim KIKAKU As String
        Dim SURYO As String
        Dim TANI As String
        Dim TANKA As String
        Dim KINGAKU As String
        Dim VIEWNO As String
        Dim BIKOU As String
        Dim HOJOMODE As String
        Dim TMPNO As String
        Dim RITSU As String
        Dim VIEWTANKA As String
        Dim VIEWKINGAKU As String
        Dim GENKA As String
        Dim GENKAR As String
        Dim URINE As String
        Dim URINER As String
        Dim SSURYO As String
        Dim SURYOR As String
        Dim PLUSTANKA As String
        Dim SHAIN As String
        Dim DELMARK As String
        Dim YOBI1 As String
        Dim YOBI2 As String
        Dim RO As String
        Dim BU As String
        Dim HO As String
        Dim H1 As String
        Dim H2 As String
        Dim H3 As String
        Dim ROWNO As String
        Dim INDATE As String
        Dim UDATE As String

        ''' <summary>
        ''' MODE is compared with the raw numbers 1 and 2, which are AddMode.KOUJI and
        ''' AddMode.HYOUSHI. So KOUJI sets KID and HOJOMODE to "KK", HYOUSHI sets them to "HS" and
        ''' MITUMORI to "", matching the KID values GetMainData splits on. HOJOMODE here is the
        ''' string field, not the HOJOMODE enum.
        ''' </summary>
        Public Sub New(ByVal MODE As AddMode, ByVal ID As String, ByVal EDA As String)
            KENMEIID = ID
            KENMEIEDA = EDA

            Select Case MODE
                Case 1
                    KID = "KK"
                    HOJOMODE = "KK"
                Case 2
                    KID = "HS"
                    HOJOMODE = "HS"
                Case Else
                    KID = ""
                    HOJOMODE = ""
            End Select

            ' Every other field starts as "" so callers can concatenate or compare without Nothing
            ' checks; a MainData made with the default parameterless constructor skips this and
            ' leaves them Nothing.
            ROOTNO = ""
            BUNRUICD = ""
            ZID = ""
            NAMAE = ""
            KIKAKU = ""
            SURYO = ""
            TANI = ""
            TANKA = ""
            KINGAKU = ""
            VIEWNO = ""
            BIKOU = ""
            TMPNO = ""
            RITSU = ""
            VIEWTANKA = ""
            VIEWKINGAKU = ""
            GENKA = ""
            GENKAR = ""
            URINE = ""
            URINER = ""
            SSURYO = ""
            SURYOR = ""
            PLUSTANKA = ""
            SHAIN = ""
            DELMARK = ""
            YOBI1 = ""
            YOBI2 = ""
            RO = ""
            BU = ""
            HO = ""
            H1 = ""
            H2 = ""
            H3 = ""
            ROWNO = ""
            INDATE = ""
            UDATE = ""
        End Sub


    End Structure

End Module
