' Builds the DataTables behind the estimate screens from one working table of estimate rows.
' BindMitumori chooses and renumbers the rows to display: either all heading rows, or the rows of
' one KID in a stored or supplied order. retViewDT turns detail rows into priced view rows,
' computing VIEWTANKA through GetViewTanka or GetTuikaTanka_Mitumori and adding labour rows for
' each KID. Ret_KoujiTanka totals that view for one KID, and retViewDT calls it back for ROOTNO
' "800" rows, so the two recurse through YOBI1. BindMitumori and retViewDT write VIEWNO, ROWNO or
' VIEWTANKA into the source rows before copying them.
Imports PTSClass2005
Imports PTSClass2005.PTSClass
Partial Module pubModule

#Region "見積り用汎用Table用"
    ''' <summary>
    ''' Returns a table with dtMitu's columns holding the rows to display. isViewChg is set True
    ''' only when KID rows missing from the order list were appended. Rows of dtMitu are renumbered
    ''' in place, and in the ordered path they are also removed from dtMitu, so a table supplied by
    ''' the caller is changed.
    ''' </summary>
    Public Function BindMitumori(ByVal KENMEIID As String, ByVal KENMEIEDA As String, Optional ByVal KID As String = Nothing, _
                                 Optional ByVal aryJUNJO As ArrayList = Nothing, _
                                 Optional ByVal dtMitu As DataTable = Nothing, _
                               Optional ByRef isViewChg As Boolean = False) As DataTable
        Dim retDT As New DataTable
        Dim dtKK As New DataTable
        Dim dtToolDesign As New DataTable
        Dim strSQL As String = ""
        Dim rowCnt As Integer
        Dim strWHERE As String = ""
        ' When no table is passed, the estimate data is loaded for the KENMEIID and KENMEIEDA
        ' pair.
        If dtMitu Is Nothing Then dtMitu = GetMainData(AddMode.MITUMORI, KENMEIID, KENMEIEDA, Nothing)
        Dim i As Integer
        Dim drMitu() As DataRow
        Dim strAry() As String
        If KID Is Nothing Then
            'KIDにかかわらず表示
            i = 1
            retDT = dtMitu.Clone
            'viewnoの順で見出行（見出行の合計行）を先に表示
            drMitu = dtMitu.Select("HOJOMODE<>'KK' AND HOJOMODE<>'HS'", "VIEWNO")
            For rowCnt = 0 To drMitu.Length - 1
                ' A ROWNO of "99999" is kept so the row still marks the order-list row; every
                ' other row gets a ROWNO equal to its new VIEWNO.
                If drMitu(rowCnt)("ROWNO").ToString <> "99999" Then
                    drMitu(rowCnt)("ROWNO") = i
                End If
                drMitu(rowCnt)("VIEWNO") = i

                retDT.ImportRow(drMitu(rowCnt))

                i = i + 1
            Next
        Else
            Try
                ''KIDで絞込みして仮画面分を上に表示
                retDT = dtMitu.Clone

                ' The order list comes from aryJUNJO when it is given. Otherwise it comes from the
                ' NAMAE of this KID's ROWNO "99999" row, split on commas. Each entry is an AUTONO.
                If Not aryJUNJO Is Nothing Then
                    ' An empty aryJUNJO gives a zero-length array, which later takes the unordered
                    ' branch.
                    ReDim strAry(aryJUNJO.Count - 1)

                    For rowCnt = 0 To aryJUNJO.Count - 1
                        strAry(rowCnt) = aryJUNJO.Item(rowCnt)
                    Next
                    'JUNJOの長さをあわせる
                    ReDim Preserve strAry(rowCnt - 1)

                ElseIf dtMitu.Rows.Count = 0 Then
                    strAry = Nothing
                Else
                    Dim strNAMAE As String
                    Dim drs() As DataRow
                    Try
                        ' A failed Select is logged and treated as if there were no order list.
                        drs = dtMitu.Select("KID='" & KID & "' AND ROWNO='99999'")
                        If drs.Length > 0 Then
                            strNAMAE = drs(0)("NAMAE").ToString()
                            strAry = strNAMAE.Split(","c)
                        Else
                            strAry = Nothing
                        End If
                    Catch ex As Exception
                        PTS.SaveLog(ex.ToString)
                        strAry = Nothing
                    End Try
                End If
                Dim drKids() As DataRow
                Dim dr99999() As DataRow
                'KIDが違うrowNOを99999で見分けて上に表示
                'それ以外の行はKID,ROWNOで表示

                Dim bolViewChg As Boolean = False
                ' Worked case: the list "3,,1,99999" skips the blank entry and "99999". AUTONO 3
                ' gets VIEWNO and ROWNO 1, AUTONO 1 gets 2, and any other live KID rows follow as
                ' 3, 4 and so on.
                If Not (strAry Is Nothing OrElse strAry.Length <= 0) Then
                    Dim AutoNo As Integer = 1
                    For rowCnt = 0 To strAry.Length - 1
                        Dim dstr As String
                        dstr = strAry(rowCnt)
                        If dstr = "" Or dstr = "99999" Then
                            Continue For
                        End If
                        Dim strKidWhere As String = ""

                        ' AUTONO is compared without quotes, so each entry must be numeric for the
                        ' filter to parse. A non-numeric entry makes Select throw, and the outer
                        ' Catch logs and shows the error.
                        strKidWhere = "KID='" & KID & "' AND AUTONO=" & dstr
                        ' Rows with a non-empty DELMARK are never shown, even when they are
                        ' listed; only the first match for each AUTONO is used.
                        drKids = dtMitu.Select(strKidWhere & " AND (DELMARK IS NULL OR DELMARK='')")
                        If drKids.Length > 0 Then
                            '追加したい明細
                            drKids(0)("VIEWNO") = AutoNo
                            drKids(0)("ROWNO") = AutoNo
                            retDT.ImportRow(drKids(0))

                            ' Removing the placed row keeps it out of the remaining-rows Select
                            ' below, so it is not imported twice.
                            dtMitu.Rows.Remove(drKids(0))

                            AutoNo = AutoNo + 1
                        End If

                    Next
                    'ROWNO=99999以外の残りの行を表示
                    dr99999 = dtMitu.Select("KID='" & KID & "' AND (DELMARK IS NULL OR DELMARK='') AND ROWNO<>'99999'")
                    For rowCnt = 0 To dr99999.Length - 1
                        dr99999(rowCnt)("VIEWNO") = AutoNo
                        dr99999(rowCnt)("ROWNO") = AutoNo
                        retDT.ImportRow(dr99999(rowCnt))
                        AutoNo = AutoNo + 1
                        isViewChg = True
                    Next
                Else
                    Dim dr2() As DataRow
                    ' Without an order list, the live KID rows are numbered from 1 in the order
                    ' Select returns them, skipping the "99999" row.
                    dr2 = dtMitu.Select("KID='" & KID & "' AND (DELMARK IS NULL OR DELMARK='')")
                    Dim x As Integer = 1
                    For rowCnt = 0 To dr2.Length - 1
                        If dr2(rowCnt)("ROWNO").ToString = "99999" Then
                            Continue For
                        End If

                        dr2(rowCnt)("VIEWNO") = x
                        dr2(rowCnt)("ROWNO") = x
                        x = x + 1
                        retDT.ImportRow(dr2(rowCnt))


                    Next
                End If
            Catch ex As Exception
                ' The error is logged and shown, and any rows already imported are still returned.
                PTS.SaveLog(ex.ToString)
                PTS.ShowMsg(MsgType.OKOnly, ex.Message, "", "", "")
            End Try

        End If
        Return retDT
    End Function
#Region "見積書用"

    ''' <summary>
    ''' Returns the line amount for an added row. The quantity comes from the row whose TMPNO equals
    ''' this row's ZID, and the unit price comes from this row, scaled by RITSU when RITSU is a
    ''' positive number. Returns "0" when the unit price is not numeric.
    ''' </summary>
    Public Function GetTuikaTanka_Mitumori(ByVal MainDT As DataTable, ByVal dr As DataRow, ByVal useHMode As HOJOMODE, ByVal SURYOKETA As MARUMEKETA, ByVal TANKAKETA As MARUMEKETA) As String
        Dim addZID As String = dr("ZID").ToString
        Dim viewSURYO As String
        viewSURYO = dr("SURYO").ToString
        Dim drViews() As DataRow
        drViews = MainDT.Select("TMPNO='" & addZID & "' AND (DELMARK IS NULL OR DELMARK='')")
        If drViews.Length > 0 Then
            ' Only the ByRef quantity matters here: GetViewTanka replaces viewSURYO with the
            ' parent row's SURYO adjusted by its SURYOR, and the returned price is discarded.
            ' Without a parent row, this row's own SURYO stays.
            GetViewTanka(drViews(0), "", viewSURYO, sMode.NOTUSE, useHMode, SURYOKETA, TANKAKETA)
        End If
        Dim retTanka As String = "0"
        ' NOTUSE mode uses the plain TANKA times the mode's rate, not the GetCalTanka composite.
        Dim addTanka As String = GetViewTanka(dr, "", "", sMode.NOTUSE, useHMode, SURYOKETA, TANKAKETA)
        If IsNumeric(addTanka) Then
            Dim decRITSU As Decimal
            If IsNumeric(dr("RITSU").ToString()) AndAlso CDec(dr("RITSU").ToString()) > 0 Then
                '率がある場合
                decRITSU = 0
                ' For example, a unit price of 1000 and a RITSU of 0.5 give 500, which is then
                ' passed with the quantity to CKanmaDEC.
                decRITSU = CDec(addTanka) * CDec(dr("RITSU").ToString())
                retTanka = PTS.CKanmaDEC(viewSURYO, decRITSU, TANKAKETA, PTSClass2005.PTSClass.MARUME.ROUND)
            Else
                retTanka = PTS.CKanmaDEC(viewSURYO, CDec(addTanka), TANKAKETA, PTSClass2005.PTSClass.MARUME.ROUND)

            End If
        Else
            retTanka = "0"
        End If
        Return retTanka
    End Function
    ''' <summary>
    ''' Returns the display unit price for one row. Through ByRef it also returns the labour figure
    ''' derived from BU and RO and the quantity adjusted by SURYOR. Rows whose BUNRUICD and ROOTNO
    ''' both begin with 90 or 99 return the stored TANKA, GENKA or URINE for the mode and set
    ''' neither ByRef output.
    ''' </summary>
    Public Function GetViewTanka(ByVal dr As DataRow, ByRef retRoumu As String, ByRef retSURYO As String, ByVal useMode As sMode, ByVal useHMode As HOJOMODE, ByVal SURYO_KETA As MARUMEKETA, ByVal TANKA_KETA As MARUMEKETA) As String
        Dim H1 As String
        Dim H2 As String
        Dim H3 As String
        Dim BUNRUICD As String = dr("BUNRUICD").ToString
        Dim ROOT As String = dr("ROOTNO").ToString
        Dim retString As String = ""
        Dim RO As String
        Dim BU As String
        Dim iROU As Decimal
        ' A BUNRUICD shorter than two characters gives "0", because the Substring below needs two
        ' characters.
        If BUNRUICD.Length < 2 Then
            Return 0
        End If

        If (BUNRUICD.Substring(0, 2) = "90" Or BUNRUICD.Substring(0, 2) = "99") And (ROOT.StartsWith("90", StringComparison.Ordinal) Or ROOT.StartsWith("99", StringComparison.Ordinal)) Then
            ' A useHMode other than URI, GEN or REN returns an empty string here.
            Select Case useHMode
                Case HOJOMODE.URI
                    retString = PTS.CKanmaDEC(dr("TANKA").ToString(), "", TANKA_KETA, MARUME.ROUND)
                Case HOJOMODE.GEN
                    retString = PTS.CKanmaDEC(dr("GENKA").ToString(), "", TANKA_KETA, MARUME.ROUND)
                Case HOJOMODE.REN
                    retString = PTS.CKanmaDEC(dr("URINE").ToString(), "", TANKA_KETA, MARUME.ROUND)
            End Select
            Return retString
        Else

            Dim gentanka_r As Decimal = 1
            Dim sko_r As Decimal = 1

            ' GEN and REN take their rate from GENKAR and URINER when those are numeric;
            ' otherwise, and always for URI, the rate stays 1.
            Select Case useHMode
                Case HOJOMODE.URI
                    gentanka_r = 1
                Case HOJOMODE.GEN
                    If IsNumeric(dr("GENKAR").ToString()) Then
                        gentanka_r = CDec(dr("GENKAR").ToString())
                    End If
                Case HOJOMODE.REN
                    If IsNumeric(dr("URINER").ToString()) Then
                        gentanka_r = CDec(dr("URINER").ToString())
                    End If
            End Select
            If IsNumeric(dr("SURYOR").ToString()) Then
                sko_r = CDec(dr("SURYOR").ToString())
            End If
            Dim SURYO As String = dr("SURYO").ToString()
            Dim TANKA2 As String = dr("TANKA").ToString()
            BU = dr("BU").ToString()
            RO = dr("RO").ToString()
            H1 = dr("H1").ToString()
            H2 = dr("H2").ToString()
            H3 = dr("H3").ToString()
            Dim CalTanka As Decimal = 0
            iROU = 0
            ' The labour figure is computed only when both BU and RO are numeric; otherwise it
            ' stays 0.
            If IsNumeric(BU) And IsNumeric(RO) Then
                iROU = PTS.CKanmaDEC(BU, RO, TANKA_KETA, MARUME.ROUND)
            End If
            If Not IsNumeric(TANKA2) Then
                TANKA2 = "0"
            End If
            If Not IsNumeric(H1) Then
                H1 = "0"
            End If
            If Not IsNumeric(H2) Then
                H2 = "0"
            End If
            If Not IsNumeric(H3) Then
                H3 = "0"
            End If

            ' A non-numeric SURYO leaves the returned price empty and makes the reported quantity
            ' derive from "0.0".
            If Not IsNumeric(SURYO) Then
                SURYO = "0.0"
            Else
                ' FUKUGO combines TANKA with the labour figure and H1 to H3 through GetCalTanka;
                ' the other modes use TANKA alone with TANKA_KETA.
                If useMode = sMode.FUKUGO Then
                    CalTanka = GetCalTanka(CDec(TANKA2), iROU, CDec(H3), CDec(H1), CDec(H2))
                    retString = PTS.CKanmaDEC(CalTanka, gentanka_r, MARUMEKETA.ROUND, MARUME.ROUND)
                Else
                    CalTanka = CDec(TANKA2)
                    retString = PTS.CKanmaDEC(CalTanka, gentanka_r, TANKA_KETA, MARUME.ROUND)
                End If
            End If
            ' retRoumu is set from iROU on every path through this branch, including when SURYO is
            ' not numeric.
            retRoumu = iROU
            retSURYO = PTS.CKanmaDEC(SURYO, sko_r, SURYO_KETA, MARUME.ROUND)

            Return retString
        End If
    End Function

    ''' <summary>
    ''' Returns the total for one KID and sets HTotal to the part that comes from rows whose
    ''' HOJOMODE is not "M". If the KID's dtKK MODE is "BETU" and dtMain has no rows for that KID,
    ''' the stored KINGAKU is returned and HTotal is left untouched.
    ''' </summary>
    Public Function Ret_KoujiTanka(ByVal dtMain As DataTable, ByVal dtKK As DataTable, ByVal KID As String, ByRef HTotal As String, _
                                   ByVal HMode As HOJOMODE, ByVal SURYOKETA As MARUMEKETA, ByVal TANKAKETA As MARUMEKETA) As String
        Dim drKK() As DataRow
        Dim decBETU, decKANGOU As Decimal
        drKK = dtKK.Select("IID='" & KID & "'")
        If drKK.Length > 0 Then
            If drKK(0)("MODE").ToString() = "BETU" Then
                ' When dtMain is Nothing this shortcut is skipped; retViewDT then returns Nothing
                ' and both totals come out as 0.
                If dtMain IsNot Nothing AndAlso (dtMain.Rows.Count = 0 OrElse dtMain.Select("KID='" & KID & "'").Length = 0) Then
                    Return drKK(0)("KINGAKU").ToString()
                Else
                    'Thru
                End If
            End If
        End If
        decBETU = 0
        decKANGOU = 0
        Dim dtView As DataTable = New DataTable
        ' The view is built with rows merged per KID, so labour rows and added rows arrive as one
        ' line per name.
        dtView = retViewDT(dtMain, dtKK, HMode, True, SURYOKETA, TANKAKETA, KID)
        If dtView Is Nothing OrElse dtView.Rows.Count <= 0 Then
        Else
            Dim dataKMeisai() As DataRow
            dataKMeisai = dtView.Select("KID='" & KID & "'")
            Dim mCnt As Integer
            Dim HID, HTanka, SURYO As String

            For mCnt = 0 To dataKMeisai.Length - 1
                HID = dataKMeisai(mCnt)("HOJOMODE").ToString
                HTanka = dataKMeisai(mCnt)("VIEWTANKA").ToString
                SURYO = dataKMeisai(mCnt)("SURYO").ToString

                If IsNumeric(SURYO) And IsNumeric(HTanka) Then
                    ' "M" rows go to decBETU; every other HOJOMODE, including the "R" labour rows
                    ' built by retViewDT, goes to decKANGOU.
                    If HID = "M" Then
                        decBETU = decBETU + PTS.CKanmaDEC(SURYO, HTanka, TANKAKETA, MARUME.ROUND)
                    Else
                        decKANGOU = decKANGOU + PTS.CKanmaDEC(SURYO, HTanka, TANKAKETA, MARUME.ROUND)
                    End If

                End If
            Next
        End If
        HTotal = PTS.CKanmaDEC(decKANGOU, "", TANKAKETA, MARUME.ROUND)
        Return PTS.CKanmaDEC(decBETU + decKANGOU, "", TANKAKETA, MARUME.ROUND)
    End Function
    ''' <summary>
    ''' Returns a priced copy of the live detail rows, optionally for one KID only. It returns
    ''' Nothing when dtMain is missing or has no columns, or when any step fails. With isMatome,
    ''' labour rows and added rows are merged into one line per KID and name; without it, each
    ''' source row yields its own line.
    ''' </summary>
    Public Function retViewDT(ByVal dtMain As DataTable, ByVal dtKK As DataTable, Optional ByVal HMode As HOJOMODE = HOJOMODE.MOTONE, Optional ByVal isMatome As Boolean = True, _
                              Optional ByVal SURYOKETA As MARUMEKETA = MARUMEKETA.ROUND, Optional ByVal TANKAKETA As MARUMEKETA = MARUMEKETA.ROUND, Optional ByVal exprKID As String = Nothing) As DataTable
        Dim dataKMeisai() As DataRow = Nothing
        Dim mCnt As Integer
        Dim UseMode As sMode
        Dim tBU As String = ""
        Dim retDT As DataTable = New DataTable
        retDT.Clear()
        If dtMain Is Nothing OrElse dtMain.Columns.Count = 0 Then Return Nothing
        Try
            retDT = dtMain.Clone
            Dim decRoumuTotal As Decimal
            decRoumuTotal = 0

            If exprKID Is Nothing Then
                ' ROWNO "99999" rows hold order lists rather than details, so they are left out
                ' along with deleted rows.
                dataKMeisai = dtMain.Select("ROWNO<>'99999' AND (DELMARK IS NULL OR DELMARK='')", "KID,ROWNO,AUTONO")
            Else
                dataKMeisai = dtMain.Select("KID='" & exprKID & "' AND ROWNO<>'99999' AND (DELMARK IS NULL OR DELMARK='')", "KID,ROWNO,AUTONO")
            End If

            For mCnt = 0 To dataKMeisai.Length - 1
                decRoumuTotal = 0
                Dim sKid As String = ""
                sKid = dataKMeisai(mCnt)("KID").ToString
                UseMode = sMode.ROUMU
                Dim drKID() As DataRow
                drKID = dtKK.Select("IID='" & sKid & "'")
                ' A dtKK MODE of "A" selects FUKUGO, "B" selects ROUMU, and any other value
                ' selects NOTUSE; a KID missing from dtKK keeps ROUMU.
                If drKID.Length > 0 Then
                    Select Case drKID(0)("MODE").ToString()
                        Case "A"
                            UseMode = sMode.FUKUGO
                        Case "B"
                            UseMode = sMode.ROUMU
                        Case Else
                            UseMode = sMode.NOTUSE

                    End Select

                End If
                Dim HID As String = dataKMeisai(mCnt)("HOJOMODE").ToString()
                Dim NAMAE As String = dataKMeisai(mCnt)("NAMAE").ToString
                Dim BUNRUICD As String = ""
                ' Only the first two characters of BUNRUICD are compared, so "9012" counts as
                ' "90"; shorter codes are used as they are.
                If dataKMeisai(mCnt)("BUNRUICD").ToString.Length > 2 Then
                    BUNRUICD = dataKMeisai(mCnt)("BUNRUICD").ToString.Substring(0, 2)
                Else
                    BUNRUICD = dataKMeisai(mCnt)("BUNRUICD").ToString
                End If
                Dim ROOTNO As String = dataKMeisai(mCnt)("ROOTNO").ToString
                If HID = "M" And BUNRUICD <> "99" And BUNRUICD <> "90" Then
                    Dim SURYO As String = ""
                    Dim viewTankaRoumuCalc As String = ""
                    Dim retViewTanka As String = ""

                    ' A ROOTNO "800" row is priced as the full total of the KID stored in YOBI1,
                    ' by calling Ret_KoujiTanka, which calls this function again for that KID.
                    ' This path fills neither the labour figure nor the quantity, so the row adds
                    ' 0 to labour.
                    If ROOTNO = "800" Then
                        Dim YOBI1 As String = dataKMeisai(mCnt)("YOBI1").ToString
                        retViewTanka = Ret_KoujiTanka(dtMain, dtKK, YOBI1, Nothing, HMode, SURYOKETA, TANKAKETA)
                    Else
                        retViewTanka = GetViewTanka(dataKMeisai(mCnt), viewTankaRoumuCalc, SURYO, UseMode, HMode, SURYOKETA, TANKAKETA)
                    End If
                    ' VIEWTANKA is written into the source row of dtMain before the row is
                    ' imported.
                    dataKMeisai(mCnt)("VIEWTANKA") = retViewTanka
                    retDT.ImportRow(dataKMeisai(mCnt))
                    If UseMode = sMode.ROUMU Then
                        If IsNumeric(viewTankaRoumuCalc) And IsNumeric(SURYO) Then
                            ' decRoumuTotal is reset for each row, so it holds only this row's
                            ' labour amount.
                            decRoumuTotal = PTS.CKanmaDEC(viewTankaRoumuCalc, SURYO, TANKAKETA, MARUME.ROUND)
                        End If
                        If isMatome Then
                            Dim dr As DataRow
                            ' With isMatome, the first labour row of a KID is created, and later
                            ' rows of that KID add their amount to it.
                            drKID = retDT.Select("NAMAE='" & "労務費" & "' AND KID='" & sKid & "'")
                            If drKID.Length > 0 Then
                                drKID(0)("VIEWTANKA") = PTS.CKanmaDEC(CDec(drKID(0)("VIEWTANKA")) + decRoumuTotal, "", CType(3, MARUMEKETA), MARUME.ROUND)
                            Else
                                dr = retDT.NewRow
                                dr.ItemArray = dataKMeisai(mCnt).ItemArray()
                                ' The labour row is a copy of the detail row with AUTONO set to
                                ' 9800 plus the source AUTONO (12 gives 9812), ROOTNO and BUNRUICD
                                ' set to "8000", and HOJOMODE set to "R", so Ret_KoujiTanka counts
                                ' it outside decBETU.
                                dr("AUTONO") = 9800 + CInt(dataKMeisai(mCnt)("AUTONO").ToString)
                                dr("ROOTNO") = "8000"
                                dr("BUNRUICD") = "8000"
                                dr("HOJOMODE") = "R"
                                ' Every merged labour row gets the same fixed VIEWNO of 98900.
                                dr("VIEWNO") = "98900"
                                dr("NAMAE") = "労務費"
                                dr("KIKAKU") = ""
                                dr("SURYO") = "1.0"
                                dr("TANI") = "式"
                                dr("BIKOU") = ""
                                dr("VIEWTANKA") = PTS.CKanmaDEC(decRoumuTotal, "", CType(3, MARUMEKETA), MARUME.ROUND)
                                retDT.Rows.Add(dr)
                            End If
                        Else
                            ' Without isMatome, each detail row gets its own labour row, which
                            ' keeps the source VIEWNO.
                            Dim dr2 As DataRow
                            dr2 = retDT.NewRow
                            dr2.ItemArray = dataKMeisai(mCnt).ItemArray()
                            dr2("AUTONO") = 9800 + CInt(dataKMeisai(mCnt)("AUTONO").ToString)
                            dr2("ROOTNO") = "8000"
                            dr2("BUNRUICD") = "8000"
                            dr2("HOJOMODE") = "R"
                            dr2("NAMAE") = "労務費"
                            dr2("KIKAKU") = ""
                            dr2("BIKOU") = ""
                            dr2("SURYO") = "1.0"
                            dr2("TANI") = "式"
                            dr2("VIEWTANKA") = PTS.CKanmaDEC(decRoumuTotal, "", CType(3, MARUMEKETA), MARUME.ROUND)
                            retDT.Rows.Add(dr2)
                        End If
                    End If

                Else
                    Dim ViewTankaCalc As String
                    ' Rows that are not "M", or whose BUNRUICD starts with 90 or 99, are priced as
                    ' added rows.
                    ViewTankaCalc = GetTuikaTanka_Mitumori(dtMain, dataKMeisai(mCnt), HMode, SURYOKETA, TANKAKETA)
                    ViewTankaCalc = PTS.CKanmaDEC(ViewTankaCalc, "", TANKAKETA, MARUME.ROUND)
                    If isMatome Then
                        ' Quotes in NAMAE are doubled so the name can sit inside the filter
                        ' string. Rows of one KID with the same NAMAE are summed into one line.
                        drKID = retDT.Select("NAMAE='" & NAMAE.Replace("'", "''") & "' AND KID='" & sKid & "'")
                        If drKID.Length > 0 Then
                            drKID(0)("VIEWTANKA") = CDec(drKID(0)("VIEWTANKA")) + CDec(ViewTankaCalc)
                        Else
                            Dim dr2 As DataRow
                            dr2 = retDT.NewRow
                            dr2.ItemArray = dataKMeisai(mCnt).ItemArray()
                            ' The merged line gets a fixed VIEWNO of 98000, lower than the labour
                            ' row's 98900.
                            dr2("VIEWNO") = "98000"
                            dr2("VIEWTANKA") = ViewTankaCalc
                            dr2("BIKOU") = ""
                            retDT.Rows.Add(dr2)
                        End If

                    Else
                        Dim dataBUNRUI() As DataRow
                        ' Without isMatome, an added row is kept only if some dtMain row has a
                        ' TMPNO equal to its ZID. The row then takes that row's VIEWNO so it is
                        ' shown beside it.
                        dataBUNRUI = dtMain.Select("TMPNO='" & dataKMeisai(mCnt)("ZID").ToString & "'")
                        If dataBUNRUI.Length > 0 Then
                            Dim dr3 As DataRow
                            dr3 = retDT.NewRow
                            dr3.ItemArray = dataKMeisai(mCnt).ItemArray()
                            dr3("VIEWNO") = dataBUNRUI(0)("VIEWNO").ToString
                            dr3("VIEWTANKA") = ViewTankaCalc
                            dr3("BIKOU") = ""
                            retDT.Rows.Add(dr3)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any error shows a message, is logged, and makes the function return Nothing,
            ' dropping the rows already built.
            PTS.ShowMsg(MsgType.OKOnly, ex.Message, "データー取得エラーです", "", "")
            PTS.SaveLog(ex.ToString)
            retDT = Nothing
        End Try
        Return retDT

    End Function
#End Region
#End Region

End Module
