''' <summary>
''' Lists personnel internal telephone numbers in a grid. The constructor stores the connection
''' string, user id and access string before InitializeComponent. Load then fills the
''' company-building lists and the grid in that order. Both steps split a result string into records
''' on "~" and into fields on "|". Exceptions are saved through bug.Save rather than rethrown.
''' </summary>
Public Class frmPersonnelInternalTel
  Dim msg As New DalteZa.clsConvertButton
  Dim bug As New DalteZa.clsBug
  Dim sResult As String = ""
  Dim imsModule As New DalteZa.clsIMS_Module
  Dim iUserID As Integer
  Dim sUserAccess As String
  Dim sConnect As String
  Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String)
    MyBase.New()
    iUserID = UserId ' شــماره پـرسنلي عملـيات کننده
    sConnect = ConnectionString
    sUserAccess = UserAccess
    InitializeComponent()
  End Sub
  Private Sub frmInternalTel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
  End Sub

  Private Sub frmInternalTel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    imsModule.Check_Text(e)
  End Sub

  Private Sub frmInternalTel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim VersionCaption As New NorvivexShowVerion.Version
    Me.Text = Me.Text + " نسخه :" & VersionCaption.VersionCaption("QuateZo")
    Call Fill_CompanyBuilding()
    Call Fill_dg1()
  End Sub
  Sub Fill_CompanyBuilding()
    Try
      Dim sResult As String
      Dim General As New DalteZa.clsGenaral
      sResult = General.GeneralQuery_asM(iUserID, sConnect, "select iCd as M1,chName as M2 from tblIMS_CompanyBuilding", 2)
      ' A result of "Z1" leaves without a message, while "Error" shows one first; in both cases
      ' the lists stay unfilled.
      Select Case sResult
        Case "Z1"
          Exit Sub
        Case "Error"
          msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
          Exit Sub
      End Select

      If sResult <> "" Then
        Dim Arr1() As String = Split(sResult, "~")
        Dim Arr2() As String
        Dim col As DataGridViewComboBoxColumn
        Dim i As Integer
        col = dg1.Columns("colCompanyBuilding")
        col.Items.Clear()
        ' The last element after the final "~" is skipped: "1|A~2|B~" splits into three parts, so
        ' two entries are added.
        For i = 0 To UBound(Arr1) - 1
          Arr2 = Split(Arr1(i), "|")
          ' The code list and the two name lists are filled in the same order, so one index refers
          ' to the same building in each.
          cmbCompanyBuildingCd.Items.Add(Arr2(0))
          cmbCompanyBuilding.Items.Add(Arr2(1))
          col.Items.Add(Arr2(1))
        Next
      End If
    Catch ex As Exception
      bug.Save(iUserID, sConnect, My.User.Name, Me.Text + "\" + "Fill_CompanyBuilding", "", "", 7, 0, "", True, 0)
    End Try
  End Sub
  Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
    Me.Close()
  End Sub
  Private Sub Fill_dg1()
    Try
      Dim i As Integer
      lblRecNo.Text = ""

      Dim PersonnelInternalTel = New DalteZa.clsPersonnelInternalTel
      sResult = PersonnelInternalTel.Load(iUserID, sConnect, " order by chTel")

      Select Case sResult
        Case "Error"
          Exit Sub
      End Select

      Dim Arr1() As String = Split(sResult, "~")
      Dim Arr2() As String
      ' After the loop i equals UBound(Arr1), which is the number of rows added. An empty result
      ' splits into one element, so no rows are added and the label shows 0.
      For i = 0 To UBound(Arr1) - 1
        Arr2 = Split(Arr1(i), "|")
        ' Only the first four fields of each record are used, in grid column order.
        Dim Records() As String = {Arr2(0), Arr2(1), Arr2(2), Arr2(3)}
        dg1.Rows.Add(Records)
      Next i
      lblRecNo.Text = "تعدادرکوردها : " + CStr(i)
    Catch ex As Exception
      bug.Save(iUserID, sConnect, My.User.Name, Me.Text + "\" + "Fill_dg1", "", "", 7, 0, "", True, 0)
    End Try
  End Sub

End Class
