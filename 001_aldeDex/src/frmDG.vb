Imports PTSClass2005.PTSClass

Public Class frmDG
    ''' <summary>
    ''' Table that backs the grid; cell edits are copied into it, and the Add button hands it back
    ''' to the main form.
    ''' </summary>
    Private dtMain As New DataTable

    Private _KID As String
    Private _KENMEIEDA As String
    Private _KENMEIID As String
    Private _frmMain As frmMITUMORI2
    Private _isOpen As Boolean
    Private _AllView As Boolean
    Private _sMode As sMode
    Private _hMode As HOJOMODE
    Private _SURYOKETA As MARUMEKETA
    Private _TANKAKETA As MARUMEKETA
    ''' <summary>
    ''' Re-entry guard: when True, a cell edit is copied into dtMain; it is cleared only while the
    ''' handler writes the CHG cell itself.
    ''' </summary>
    Private isValueChg As Boolean = True
    Public Property DT As DataTable
        Get
            Return dtMain
        End Get
        Set(ByVal value As DataTable)
            dtMain = value
        End Set
    End Property
    Public Property KID As String
        Get
            Return _KID
        End Get
        Set(ByVal value As String)
            _KID = value
        End Set
    End Property
    Public Property KENMEIEDA As String
        Get
            Return _KENMEIEDA
        End Get
        Set(ByVal value As String)
            _KENMEIEDA = value
        End Set
    End Property
    Public Property KENMEIID As String
        Get
            Return _KENMEIID
        End Get
        Set(ByVal value As String)
            _KENMEIID = value
        End Set
    End Property
    Public Property frmMAIN As frmMITUMORI2
        Get
            Return _frmMain
        End Get
        Set(ByVal value As frmMITUMORI2)
            _frmMain = value
        End Set
    End Property
    ''' <summary>
    ''' Set True on Load and False on FormClosing, so it reflects whether this window is currently
    ''' shown.
    ''' </summary>
    Public Property isOPEN As Boolean
        Get
            Return _isOpen
        End Get
        Set(ByVal value As Boolean)
            _isOpen = value
        End Set
    End Property
    ''' <summary>
    ''' The write-only settings below are stored only so CallRefresh can pass them on to
    ''' SetDG_MITUMORI.
    ''' </summary>
    Public WriteOnly Property SURYOKETA As MARUMEKETA
        Set(ByVal value As MARUMEKETA)
            _SURYOKETA = value
        End Set
    End Property

    Public WriteOnly Property TANKAKETA As MARUMEKETA
        Set(ByVal value As MARUMEKETA)
            _TANKAKETA = value
        End Set
    End Property
    ''' <summary>
    ''' Takes an Integer that is stored in a field of type sMode, relying on implicit conversion.
    ''' </summary>
    Public WriteOnly Property sMode As Integer
        Set(ByVal value As Integer)
            _sMode = value
        End Set
    End Property
    Public WriteOnly Property hMode As Integer
        Set(ByVal value As Integer)
            _hMode = value
        End Set
    End Property
    Public WriteOnly Property AllView As Boolean
        Set(ByVal value As Boolean)
            _AllView = value
        End Set
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _isOpen = False
    End Sub

    Private Sub frmDG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _isOpen = True
    End Sub

    ''' <summary>
    ''' Rebuilds dgMITU from dtMain using the stored key, mode and rounding settings, so they must
    ''' be set before this is called.
    ''' </summary>
    Public Sub CallRefresh()
        Call SetDG_MITUMORI(_KENMEIID, _KENMEIEDA, dtMain, _KID, dgMITU, Nothing, Nothing, _sMode, _hMode, _SURYOKETA, _TANKAKETA, False, _AllView)
    End Sub

    Private Sub btnADD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnADD.Click
        ' Passes the edited table back to the owning form, then confirms the update to the user.
        _frmMain.GetDT(dtMain)
        PTS.ShowMsg(MsgType.動長, "データを更新しました。", "見積り詳細データ更新", "", "")
    End Sub
    Private Sub dgMITU_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMITU.CellValueChanged
        If isValueChg Then
            Dim clmName As String = ""

            Dim drD() As DataRow
            Dim S As String = ""
            clmName = dgMITU.Columns(e.ColumnIndex).Name

            ' Edits to ROWNO are refused before any table lookup, so that column is never written
            ' to dtMain or flagged as changed.
            If clmName = "ROWNO" Then
                PTS.ShowMsg(MsgType.警告, "行番号は編集できません。", "編集エラー", "", "")
                Exit Sub
            End If

            S = CStr(dgMITU.Rows(e.RowIndex).Cells("ROWNO").Value)
            ' Finds the backing row by KID and the grid row's ROWNO. At least one match is
            ' required, and only the first match is updated.
            drD = dtMain.Select("KID='" & _KID & "' AND ROWNO='" & S & "'")
            drD(0).BeginEdit()

            drD(0).Item(clmName) = dgMITU.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            ' Setting CHG to "1" marks the row as edited in the table, alongside the grid's CHG
            ' cell below.
            drD(0).Item("CHG") = "1"
            drD(0).EndEdit()
        End If

        ' Writing the CHG cell raises CellValueChanged again. Clearing the flag first keeps that
        ' nested call from touching dtMain.
        isValueChg = False
        dgMITU.Rows(e.RowIndex).Cells("CHG").Value = "1"
        isValueChg = True
    End Sub
    Private Sub dgMITU_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMITU.CellContentClick
    End Sub
End Class
