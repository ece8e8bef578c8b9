' Written messages between users (mdiMain: System > message), kept in tblIMS_Msg through clsMsg.
Public Class frmMsg
    Inherits Form

    Friend lstMsg As New ListBox With {.Dock = DockStyle.Fill}
    Friend cmbUser As New ComboBox With {.Dock = DockStyle.Bottom, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend txtDateAz As New TextBox With {.Dock = DockStyle.Bottom}
    Friend txtDateTa As New TextBox With {.Dock = DockStyle.Bottom}
    Friend txtDes As New TextBox With {.Dock = DockStyle.Bottom, .Multiline = True, .Height = 60}
    Friend chkOnly1 As New CheckBox With {.Dock = DockStyle.Bottom, .Text = "فقط یک بار"}
    Friend WithEvents btnSend As New Button With {.Dock = DockStyle.Bottom, .Text = "ارسال"}
    Private sToday As String

    Public Sub New()
        Text = "پیام" : RightToLeft = RightToLeft.Yes : ClientSize = New Size(420, 380)
        Controls.AddRange(New Control() {lstMsg, cmbUser, txtDateAz, txtDateTa, txtDes, chkOnly1, btnSend})
    End Sub

    Private Sub frmMsg_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        sToday = New DalteZa.clsSQL().SQLDateP(iUserId, sConnect)
        txtDateAz.Text = sToday : txtDateTa.Text = sToday
        cmbUser.Items.Clear()
        Dim sRes As String = New DalteZa.clsGenaral().GeneralQuery_asM(iUserId, sConnect, "select U.Id M1, C.chName + ' ' + C.chPFName M2 from [User] U inner join tblIMS_CompanyPerson C on C.iId=U.Id", 2)
        For Each sUser As String In Split(sRes, "~")
            If InStr(sUser, "|") > 0 Then cmbUser.Items.Add(sUser)
        Next
        If cmbUser.Items.Count > 0 Then cmbUser.SelectedIndex = 0
        lstMsg.Items.Clear()
        sRes = New clsMsg().Load(sToday, iUserId, 0)
        For Each sMsg As String In Split(sRes, "~")
            Dim s() As String = Split(sMsg, "|")
            If UBound(s) >= 3 Then lstMsg.Items.Add(s(1) & " : " & s(3))
        Next
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
        If cmbUser.SelectedItem Is Nothing Or Trim(txtDes.Text) = "" Then Exit Sub
        Dim iTo As Integer = Val(Split(cmbUser.SelectedItem, "|")(0))
        If New clsMsg().Save(iUserId, sConnect, txtDateAz.Text, txtDateTa.Text, txtDes.Text, iUserId, iTo, IIf(chkOnly1.Checked, 1, 0)) = "Z" Then
            txtDes.Text = ""
            frmMsg_Load(Nothing, Nothing)
        End If
    End Sub
End Class
