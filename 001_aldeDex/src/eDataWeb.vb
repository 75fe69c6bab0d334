''' <summary>
''' ｅデータWeb接続. The maker's web data service is not part of this project and no address for
''' it is known, so this form only shows the material the caller hands over and says that the
''' service cannot be reached. MDIMain opens it with no material, frmMITUMORI2 with the one on
''' screen.
''' </summary>
Public Class eDataWeb

    Private Z_IID As String = ""
    Private Z_NAMAE As String = ""
    Private Z_KIKAKU As String = ""
    Private Z_BUNRUICD As String = ""
    Private Z_ROOTNO As String = ""
    Private Z_ROOTNONAME As String = ""
    Private Z_BUNRUICDNAME As String = ""

    '///親フォームから受取
    Public WriteOnly Property ZMASTER_ID() As String
        Set(ByVal Value As String)
            Z_IID = Value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_NAME() As String
        Set(ByVal Value As String)
            Z_NAMAE = Value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_KIKAKU() As String
        Set(ByVal Value As String)
            Z_KIKAKU = Value
        End Set
    End Property
    Public WriteOnly Property BUNRUI_CD() As String
        Set(ByVal Value As String)
            Z_BUNRUICD = Value
        End Set
    End Property
    Public WriteOnly Property ROOT_NO() As String
        Set(ByVal Value As String)
            Z_ROOTNO = Value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_RNAME() As String
        Set(ByVal Value As String)
            Z_ROOTNONAME = Value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_BNAME() As String
        Set(ByVal Value As String)
            Z_BUNRUICDNAME = Value
        End Set
    End Property

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtROOT.Text = JoinCode(Z_ROOTNO, Z_ROOTNONAME)
        txtBUNRUI.Text = JoinCode(Z_BUNRUICD, Z_BUNRUICDNAME)
        txtIID.Text = Z_IID
        txtNAME.Text = Z_NAMAE
        txtKIKAKU.Text = Z_KIKAKU
        If Z_IID = "" And Z_NAMAE = "" Then
            lblSTATUS.Text = "材料マスターデータが選択されていません。" & vbCrLf
        Else
            lblSTATUS.Text = ""
        End If
        lblSTATUS.Text &= "ｅデータWebサービスの接続先がないため、Webからのデータ取得はできません。"
    End Sub

    ''' <summary>"code:name" as the combos show it; either part may be missing.</summary>
    Private Shared Function JoinCode(ByVal code As String, ByVal name As String) As String
        If code = "" Then Return name
        If name = "" Then Return code
        Return code & ":" & name
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
