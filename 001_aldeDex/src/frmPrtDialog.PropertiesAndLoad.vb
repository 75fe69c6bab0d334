' Holds the print-settings dialog's inputs, and restores and saves its choices between sessions.
' Callers push tables, key strings and the display mode through write-only properties before the
' form loads. On load, the cover table's first row sets the rounding modes. The saved "PRT"
' parameters then restore the checkboxes, combo and radio groups, or Init applies defaults if none
' were ever saved. FormClosing writes the same parameters back, except in mode "M", so the load
' and save paths must keep matching keys and codes.
Imports PTSClass2005.PTSClass
Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form

#Region "プロパティ"

    ''' <summary>明細データ</summary>
    Public WriteOnly Property dtShosai() As DataTable
        Set(ByVal Value As DataTable)
            ' Setter only; the value is kept in a private field for use elsewhere in the class.
            Me._dtShosai = Value
        End Set
    End Property

    ''' <summary>表紙データ</summary>
    Public WriteOnly Property dtHYOUSHI() As DataTable
        Set(ByVal Value As DataTable)
            ' frmPrtDialog_Load reads row 0 of this table for the rounding modes, and an empty or
            ' unset table disables the cover checkbox.
            Me._dtHyoushi = Value
        End Set
    End Property

    ''' <summary>工事工目データ</summary>
    Public WriteOnly Property dtKoujiKoumoku() As DataTable
        Set(ByVal Value As DataTable)
            Me._dtKoujiKoumoku = Value
        End Set
    End Property

    ''' <summary>提出先文字列</summary>
    Public WriteOnly Property TEISHUTUSAKI() As String
        Set(ByVal Value As String)
            Me._TeishutuSaki = Value
        End Set
    End Property

    ''' <summary>現在選択されている工事データのkeyを渡されます</summary>
    Public WriteOnly Property KENMEIID() As String
        Set(ByVal Value As String)
            Me._KENMEIID = Value
        End Set
    End Property

    ''' <summary>現在選択されている工事データのkeyを渡されます</summary>
    Public WriteOnly Property EDA() As String
        Set(ByVal Value As String)
            Me._EDA = Value
        End Set
    End Property

    ''' <summary>現在選択されている工事データのkeyを渡されます</summary>
    Public WriteOnly Property KENMEINAME() As String
        Set(ByVal Value As String)
            Me._KENMEINAME = Value
        End Set
    End Property

    ''' <summary>現在の表示モードです。　”N=通常 Z=前回発注 M=メール編集”N以外が指定された場合は使用できません</summary>
    Public WriteOnly Property VIEWMODE() As String
        Set(ByVal Value As String)
            ' Only "M" is tested in this class; it skips restoring and saving settings and locks
            ' several controls on load.
            Me._View_Mode = Value
        End Set
    End Property

    ''' <summary>
    ''' The load handler resets this field to SURYOU3 and may replace it from the cover table, so a
    ''' value set here before loading does not survive.
    ''' </summary>
    Public WriteOnly Property SURYO_KETA() As PTSClass2005.PTSClass.MARUMEKETA
        Set(ByVal Value As PTSClass2005.PTSClass.MARUMEKETA)
            Me._SURYOKETA = Value
        End Set
    End Property


    ''' <summary>
    ''' Reset on load to KINGAKU2 and possibly replaced from the cover table, like SURYO_KETA.
    ''' </summary>
    Public WriteOnly Property TANKA_KETA() As PTSClass2005.PTSClass.MARUMEKETA
        Set(ByVal Value As PTSClass2005.PTSClass.MARUMEKETA)
            Me._TANKAKETA = Value
        End Set
    End Property


#End Region

    Private Sub frmPrtDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim WK As String
        Dim WK1 As String

        ' In mode "M" the controls were forced off on load, so saving them would overwrite the
        ' user's normal settings.
        If _View_Mode = "M" Then Exit Sub

        PTS.SetPARAM("PRT", "CHK12", chkSHOHIZEI.Checked, "")
        PTS.SetPARAM("PRT", "CHK13", chkKAGAMI.Checked, "")
        PTS.SetPARAM("PRT", "KK1", cmbKKNo.SelectedIndex, "")
        PTS.SetPARAM("PRT", "KK2", chkKoujiPage.Checked, "")

        ' Each radio group is saved as a code, which the load handler decodes with the same table,
        ' for example rbBETSU gives "4". If no button is checked, an empty string is saved.
        WK = ""
        If rbNo.Checked Then
            WK = "1"
        ElseIf rbMEISAI.Checked Then
            WK = "2"
        ElseIf rbLastKadd.Checked Then
            WK = "3"
        ElseIf rbBETSU.Checked Then
            WK = "4"
        End If
        PTS.SetPARAM("PRT", "CHK20", WK, "")

        WK1 = ""
        If rbTeishutu.Checked Then
            WK1 = "1"
        ElseIf rbNormal.Checked Then
            WK1 = "2"
        ElseIf rbGenka.Checked Then
            WK1 = "3"
        End If
        PTS.SetPARAM("PRT", "CHK30", WK1, "")
    End Sub

    ''' <summary>
    ''' Used on first run, when CHK12 has never been saved, and after any error while restoring. It
    ''' must set a state that stays valid even though a later close saves it.
    ''' </summary>
    Private Sub Init()
        '初期値
        chkSHOHIZEI.Checked = False
        chkKAGAMI.Checked = False

        cmbKKNo.SelectedIndex = 0
        chkKoujiPage.Checked = False

        rbNo.Checked = False
        rbMEISAI.Checked = False
        rbLastKadd.Checked = True
        rbBETSU.Checked = False

        rbTeishutu.Checked = False
        rbNormal.Checked = True
        rbGenka.Checked = False
        ' Loaded here as well as in the normal load path, because the load handler exits early on
        ' the Init route.
        _dtRC = LoadExcelRC(Me.ExcelRC_File)

        '自社情報取得

        Dim aDr() As DataRow = _dtJISHA.Select("IID='001'")

        ' Fields are only filled when a company row with IID '001' exists; otherwise jisha keeps
        ' its previous values.
        If aDr.Length > 0 Then
            Me.jisha.Sonota1 = aDr(0).Item("BIKOU1").ToString
            Me.jisha.Name1 = aDr(0).Item("NAMAE").ToString
            Me.jisha.Daihyou = aDr(0).Item("DAIHYO").ToString
            Me.jisha.yuubin = aDr(0).Item("YUBIN").ToString
            Me.jisha.address = aDr(0).Item("JUSHO").ToString
            Me.jisha.tel = aDr(0).Item("TEL").ToString
            Me.jisha.Sonota2 = aDr(0).Item("BIKOU2").ToString
            Me.jisha.ginkou = aDr(0).Item("BIKOU2").ToString
        End If

    End Sub

    Private Sub frmPrtDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim DrKOUJI() As DataRow
        Dim ItemID As Integer
        Dim KK1 As String
        Dim KK2 As String

        ' Button1 is disabled only when the form runs as a dialog; MAIN and any other mode enable
        ' it.
        Select Case _Run_mode
            Case RunMode.DAILOG
                Button1.Enabled = False
            Case RunMode.MAIN
                Button1.Enabled = True
            Case Else
                Button1.Enabled = True
        End Select

        ' Defaults apply when there is no cover data or its codes are not recognised.
        _TANKAKETA = MARUMEKETA.KINGAKU2
        _SURYOKETA = MARUMEKETA.SURYOU3
        Try
            If _View_Mode = "M" Then

                chkHYOSHI.Checked = False
                chkKAGAMI.Checked = False
                CHKKOUJI.Checked = False
                chkSHOHIZEI.Checked = False
                GroupBox1.Enabled = False
                GroupBox5.Enabled = False
                chkHYOSHI.Enabled = False
                chkKAGAMI.Enabled = False
                CHKKOUJI.Enabled = False
                chkSHOHIZEI.Enabled = False

            Else
                If _dtHyoushi Is Nothing OrElse _dtHyoushi.Rows.Count = 0 Then
                    chkHYOSHI.Checked = False
                    chkHYOSHI.Enabled = False
                Else
                    chkHYOSHI.Checked = True
                    chkHYOSHI.Enabled = True
                End If
            End If
            If _dtHyoushi IsNot Nothing AndAlso _dtHyoushi.Rows.Count > 0 Then
                ' Any TANKAKETA other than "NORMAL" gives KINGAKU2.
                If _dtHyoushi.Rows(0)("TANKAKETA").ToString = "NORMAL" Then
                    _TANKAKETA = MARUMEKETA.KINGAKU
                Else
                    _TANKAKETA = MARUMEKETA.KINGAKU2
                End If

                ' Unlisted codes keep the SURYOU3 default. For example, "S2" gives SURYOU2 and "X"
                ' stays SURYOU3.
                Select Case _dtHyoushi.Rows(0)("SURYOKETA").ToString
                    Case "NORMAL"
                        _SURYOKETA = MARUMEKETA.SURYOU
                    Case "S1"
                        _SURYOKETA = MARUMEKETA.SURYOU1
                    Case "S2"
                        _SURYOKETA = MARUMEKETA.SURYOU2
                    Case "S3"
                        _SURYOKETA = MARUMEKETA.SURYOU3
                End Select
            End If


            ' An empty CHK12 means nothing was saved yet, so defaults are applied and restoring
            ' stops here.
            If PTS.GetPARAM("PRT", "CHK12", "") = "" Then
                Init()
                Exit Sub
            End If
            If _View_Mode <> "M" Then
                ' GetPARAM's result is converted to Boolean implicitly. A value that cannot
                ' convert throws and lands in the Catch, which resets everything.
                chkSHOHIZEI.Checked = PTS.GetPARAM("PRT", "CHK12", "")
                chkKAGAMI.Checked = PTS.GetPARAM("PRT", "CHK13", "")
            End If

            ' A non-numeric or out-of-range index throws here, which also falls through to the
            ' Catch and Init.
            ItemID = PTS.GetPARAM("PRT", "KK1", "")
            cmbKKNo.SelectedIndex = ItemID
            chkKoujiPage.Checked = PTS.GetPARAM("PRT", "KK2", "")

            KK1 = PTS.GetPARAM("PRT", "CHK20", "")
            ' Only the matching button is set True, so an unknown code leaves the group as the
            ' designer left it.
            Select Case KK1
                Case "1"
                    rbNo.Checked = True
                Case "2"
                    rbMEISAI.Checked = True
                Case "3"
                    rbLastKadd.Checked = True
                Case "4"
                    rbBETSU.Checked = True
            End Select

            KK2 = PTS.GetPARAM("PRT", "CHK30", "")
            Select Case KK2
                Case "1"
                    rbTeishutu.Checked = True
                Case "2"
                    rbNormal.Checked = True
                Case "3"
                    rbGenka.Checked = True
            End Select
            _dtRC = LoadExcelRC(Me.ExcelRC_File)

            '自社情報取得

            DrKOUJI = _dtJISHA.Select("IID='001'")

            If DrKOUJI.Length > 0 Then
                Me.jisha.Sonota1 = DrKOUJI(0).Item("BIKOU1").ToString
                Me.jisha.Name1 = DrKOUJI(0).Item("NAMAE").ToString
                Me.jisha.Daihyou = DrKOUJI(0).Item("DAIHYO").ToString
                Me.jisha.yuubin = DrKOUJI(0).Item("YUBIN").ToString
                Me.jisha.address = DrKOUJI(0).Item("JUSHO").ToString
                Me.jisha.tel = DrKOUJI(0).Item("TEL").ToString
                Me.jisha.Sonota2 = DrKOUJI(0).Item("BIKOU2").ToString
                Me.jisha.ginkou = DrKOUJI(0).Item("BIKOU2").ToString
            End If
        Catch ex As Exception

            ' After the message, defaults are applied. The next close then saves those defaults,
            ' replacing the unreadable settings.
            PTS.ShowMsg(MsgType.EXCL, "印刷設定読み込みエラーです。初期状態に戻します。", "設定読み込みエラー", "", "")

            Init()
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing raises FormClosing, which persists the current choices.
        Me.Close()
    End Sub

End Class
