Imports System.Data.SqlClient
''' <summary>
''' What the cartable form lacked: its constructor and Load (the fields, the tree, the parent
''' lists), the joining of its handlers, the editor filled from the selected cartable, Add (save a
''' new cartable or the edits of the selected one) and the automatic creation from a fixed list.
''' </summary>
Partial Public Class frmCartabl

    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String)
        sConnect = ConnectionString : iUserId = UserId : sUserAccess = UserAccess
        Connect = New DalteZa.clsConnectDB : bug = New DalteZa.clsBug : msg = New DalteZa.clsConvertButton
        a = New DalteZa.clsIMS_Module : G = New DalteZa.clsGenaral : cn = New SqlConnection
        sFilePath = ""
        InitializeComponent()
        txtName.Tag = 0
        AddHandler btnDelete.Click, AddressOf btnDelete_Click
        AddHandler btnNew.Click, AddressOf btnNew_Click
        AddHandler btnRoot.Click, AddressOf btnRoot_Click
        AddHandler btnUpdate.Click, AddressOf btnUpdate_Click
        AddHandler txtDTMF.GotFocus, AddressOf txtDTMF_GotFocus
        AddHandler txtDTMF.KeyPress, AddressOf txtDTMF_KeyPress
        AddHandler txtName.GotFocus, AddressOf txtName_GotFocus
        AddHandler txtName.KeyPress, AddressOf txtName_KeyPress
        AddHandler btnClearPath.Click, AddressOf btnClearPath_Click
        AddHandler cmbAtach.SelectedIndexChanged, AddressOf cmbAtach_SelectedIndexChanged
        AddHandler cmbAtachCd.SelectedIndexChanged, AddressOf cmbAtachCd_SelectedIndexChanged
        AddHandler btnClearColor.Click, AddressOf btnClearColor_Click
        AddHandler btnAtachFile.Click, AddressOf btnAtachFile_Click
        AddHandler grpButton.Enter, AddressOf grpButton_Enter
        AddHandler btnRe2.Click, AddressOf btnRe2_Click
        AddHandler btnSearch.Click, AddressOf btnSearch_Click
        AddHandler dgSearch.CellContentClick, AddressOf dgSearch_CellContentClick
        AddHandler dgSearch.DoubleClick, AddressOf dgSearch_DoubleClick
        AddHandler btnRefreshAtach.Click, AddressOf btnRefreshAtach_Click
        AddHandler grpAutoCartabl.Enter, AddressOf grpCreateAutoCartabl_Enter
        AddHandler cmbPName.SelectedIndexChanged, AddressOf cmbPName_SelectedIndexChanged
        AddHandler btnAutoCreateCartabl.Click, AddressOf btnAutoCreateCartabl_Click
        AddHandler btnReturn.Click, AddressOf btnReturn_Click
        AddHandler chk1.CheckedChanged, AddressOf chk1_CheckedChanged
    End Sub

    Private Sub IsNo(ByVal iCd As Integer, ByVal e As KeyPressEventArgs)
        a.IsNo(iCd, e)
    End Sub

    Private Sub frmCartabl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        iFarsiDate = Val(Replace(New DalteZa.clsSQL().SQLDateP(iUserId, sConnect), "/", ""))
        Fill_Tree()
        btnRefreshAtach_Click(Nothing, Nothing)
        btnDelete.Enabled = False : btnUpdate.Enabled = False
    End Sub

    Private Sub Fill_Tree()
        Dim c As New DalteZa.clsCartabl
        c.Fill_tvCartabl(CInt(IIf(InStr(sUserAccess, "~bFullAccess|3") = 0, iUserId, -1)), sConnect, tvCartabl)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        Fill_Tree()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click, btnClose.Click
        Close()
    End Sub

    Private Sub btnExpand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExpand.Click
        tvCartabl.ExpandAll()
    End Sub

    Private Sub btnColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnColor.Click
        Using d As New ColorDialog With {.Color = lblColor.BackColor}
            If d.ShowDialog() = DialogResult.OK Then lblColor.BackColor = d.Color
        End Using
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Add(True, 0, 0)
    End Sub

    Private Sub tvCartabl_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tvCartabl.AfterSelect
        Dim s As String = G.GeneralQuery_asM(iUserId, sConnect, "select chName M1,chNote M2,chColor M3,chDTMFCode M4,chVoice M5,iParentId M6,bWebShow M7,chIP M8 from tblIMS_Cartabl where iId=" & Val(e.Node.Tag), 8)
        If s = "Z1" Or s = "Error" Then Exit Sub
        Dim v() As String = Split(s, "|")
        txtName.Tag = CInt(e.Node.Tag) : txtCartablId.Text = e.Node.Tag
        txtName.Text = v(0) : txtNote.Text = v(1) : txtDTMF.Text = v(3) : lblA.Text = v(4)
        Dim c() As String = Split(v(2), ";")
        lblColor.BackColor = If(UBound(c) = 2, Color.FromArgb(Val(c(0)), Val(c(1)), Val(c(2))), Color.Black)
        cmbAtachCd.SelectedItem = v(5)
        chkWeb.Checked = (v(6) = "True" Or v(6) = "1")
        mskIP.Text = v(7)
        lblPath.Text = e.Node.FullPath
        btnDelete.Enabled = True : btnUpdate.Enabled = True
    End Sub

    ''' <summary>
    ''' Saves the editor as a new cartable (bNew, under the parent chosen in cmbAtach; iFixCartablCd
    ''' and iFId name the fixed-list row it was made from) or as the edits of the selected one.
    ''' </summary>
    Private Sub Add(ByVal bNew As Boolean, ByVal iFixCartablCd As Integer, ByVal iFId As Integer)
        If Trim(txtName.Text) = "" Then
            msg.ShowMessage(0, ".لطفاً نام کارتابل را وارد نمائید", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        If New DalteZa.clsPersonnelAccess().AccessType(sUserAccess, Name, 2) = False Then Exit Sub
        Dim chColor As String = IIf(lblColor.BackColor.ToArgb = Color.Black.ToArgb, "0", lblColor.BackColor.R & ";" & lblColor.BackColor.G & ";" & lblColor.BackColor.B)
        Dim iParentId As Integer = Val(cmbAtachCd.Text)
        Dim iId As Integer = Val(txtName.Tag)
        If bNew Then
            sResult = New DalteZa.clsCartabl().Save(iUserId, sConnect, Trim(txtName.Text), iParentId, txtNote.Text, chColor, txtDTMF.Text, lblA.Text, iFarsiDate, iFixCartablCd, iFId, IIf(chkWeb.Checked, 1, 0), mskIP.Text)
            If sResult <> "Error" Then iId = sResult
        Else
            If iParentId = iId Then iParentId = 0
            Try
                Using c As New SqlConnection(sConnect)
                    c.Open()
                    Dim k As New SqlCommand("update tblIMS_Cartabl set chName=@chName,iParentId=@iParentId,chNote=@chNote,chColor=@chColor,chDTMFCode=@chDTMFCode,chVoice=@chVoice,bWebShow=@bWebShow,chIP=@chIP where iId=@iId", c)
                    k.Parameters.AddWithValue("@chName", Trim(txtName.Text))
                    k.Parameters.AddWithValue("@iParentId", iParentId)
                    k.Parameters.AddWithValue("@chNote", txtNote.Text)
                    k.Parameters.AddWithValue("@chColor", chColor)
                    k.Parameters.AddWithValue("@chDTMFCode", txtDTMF.Text)
                    k.Parameters.AddWithValue("@chVoice", lblA.Text)
                    k.Parameters.AddWithValue("@bWebShow", chkWeb.Checked)
                    k.Parameters.AddWithValue("@chIP", mskIP.Text)
                    k.Parameters.AddWithValue("@iId", iId)
                    k.ExecuteNonQuery()
                End Using
                sResult = "Z"
            Catch ex As Exception
                bug.Save(iUserId, sConnect, My.User.Name, Text & "\Add", "iId:" & iId, "", 7, 1, ex.Message, True, 0)
                sResult = "Error"
            End Try
        End If
        If sResult = "Error" Then
            msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Exit Sub
        End If
        If iFId <> 0 Then Exit Sub
        Fill_Tree()
        btnRefreshAtach_Click(Nothing, Nothing)
        Dim tn As TreeNode = SearchTreeNode(tvCartabl, CStr(iId), True)
        If tn IsNot Nothing Then tvCartabl.SelectedNode = tn
    End Sub

    Private Sub btnAuto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAuto.Click
        If cmbInfo.SelectedIndex = -1 Then Exit Sub
        Dim iFixCartablCd As Integer = Val(Split(cmbInfo.SelectedItem, ",")(0))
        dg5.EndEdit()
        For Each r As DataGridViewRow In dg5.Rows
            If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(0).Value = True Then
                txtName.Text = Trim(String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Skip(IIf(dg5.ColumnCount > 2, 2, 1)).Select(Function(c) c.Value.ToString)))
                Add(True, iFixCartablCd, r.Cells(1).Value)
            End If
        Next
        txtName.Text = ""
        cmbPName_SelectedIndexChanged(Nothing, Nothing)
        Fill_Tree()
        btnRefreshAtach_Click(Nothing, Nothing)
    End Sub
End Class
