Imports System.Data.SqlClient
Imports System.Globalization
Imports DalteZa

''' <summary>
''' The sale invoices of one employee (the invoice's requester) in one solar month, opened from
''' the pay slip (EvlaNix btnFactor) or by clsTeltaRol.Main: number, date, buyer, total,
''' discount, seller and the month's total. iPDate is the year followed by the month number,
''' e.g. 14023 or 140210.
''' </summary>
Public Class frmStrapFacture
    Inherits System.Windows.Forms.Form

    Friend WithEvents dg1 As New DataGridView With {.Name = "dg1", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RightToLeft = RightToLeft.Yes}
    Friend WithEvents lblSum As New Label With {.Name = "lblSum", .Dock = DockStyle.Bottom, .Height = 24, .TextAlign = ContentAlignment.MiddleRight}
    Friend WithEvents btnExit As New Button With {.Name = "btnExit", .Dock = DockStyle.Bottom, .Text = "خروج Esc"}
    Dim sConnect, sUserAccess As String
    Dim iUserId, iPId, iPDate As Integer
    Dim bug As New clsBug

    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String, ByVal PId As Integer, ByVal PDate As Integer)
        sConnect = ConnectionString : iUserId = UserId : sUserAccess = UserAccess : iPId = PId : iPDate = PDate
        Text = "گزارش فروش"
        RightToLeft = RightToLeft.Yes
        Size = New Size(760, 420)
        CancelButton = btnExit
        Controls.Add(dg1) : Controls.Add(lblSum) : Controls.Add(btnExit)
    End Sub

    Private Sub frmStrapFacture_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim v As New NorvivexShowVerion.Version
        Text = Text & " نسخه :" & v.VersionCaption("TeltaRo")
        Fill_dg1()
    End Sub

    Sub Fill_dg1()
        Try
            Dim pc As New PersianCalendar
            Dim dFrom As Date = pc.ToDateTime(CInt(Strings.Left(CStr(iPDate), 4)), CInt(Mid(CStr(iPDate), 5)), 1, 0, 0, 0, 0)
            Dim t As New DataTable
            Using cn As New SqlConnection(sConnect)
                Dim cmd As New SqlCommand("select b.FactureNO 'شماره',b.FormDate,C.chName + ' ' + C.chPFName 'خریدار',b.TotalPrice 'مبلغ',b.Discount 'تخفیف',b.SellerName 'فروشنده' " & _
                    "from tblSTORE_SellFacture b inner join tblIMS_CompanyPerson C on C.iId=b.PurchaserCPID " & _
                    "where b.IsDeleted=0 and b.IsPre=0 and b.Title=@Title and b.RequesterID=@PId and b.FormDate>=@From and b.FormDate<@To order by b.FactureNO", cn)
                cmd.Parameters.AddWithValue("@Title", "فاکتور فروش")
                cmd.Parameters.AddWithValue("@PId", iPId)
                cmd.Parameters.AddWithValue("@From", dFrom)
                cmd.Parameters.AddWithValue("@To", pc.AddMonths(dFrom, 1))
                Call New SqlDataAdapter(cmd).Fill(t)
            End Using
            t.Columns.Add("تاریخ", GetType(String)).SetOrdinal(1)
            Dim dSum As Decimal = 0
            For Each r As DataRow In t.Rows
                Dim d As Date = r("FormDate")
                r("تاریخ") = pc.GetYear(d) & "/" & pc.GetMonth(d).ToString("00") & "/" & pc.GetDayOfMonth(d).ToString("00")
                dSum += r("مبلغ")
            Next
            t.Columns.Remove("FormDate")
            dg1.DataSource = t
            lblSum.Text = "تعداد : " & t.Rows.Count & "   جمع : " & dSum.ToString("#,##0")
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_dg1", "", "", 7)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Close()
    End Sub

End Class
