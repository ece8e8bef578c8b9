''' <summary>
''' The account history of one company or person (strQuery holds its id): its sale factures and
''' finance forms by date, each with the balance after it (received money less factures and
''' money paid out), and the final balance in lblTotal.
''' </summary>
Public Class frmAccountHistory
    Inherits Form
    Public Shared Con As String
    Public Shared User As Integer
    Public Shared Pass As String
    Friend dgHistory As New DataGridView With {.Name = "dgHistory", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True}
    Friend lblTotal As New Label With {.Name = "lblTotal", .Dock = DockStyle.Bottom}

    Public Sub New(ByVal Connection As String, ByVal UserID As Integer, ByVal Password As String, ByVal strQuery As String)
        If Not LogIn(Me, Connection, UserID, Password) Then Exit Sub
        Text = "گردش حساب"
        RightToLeft = RightToLeft.Yes
        For Each sCol As String In {"تاریخ", "شرح", "شماره", "بدهکار", "بستانکار", "مانده"}
            dgHistory.Columns.Add(sCol, sCol)
        Next
        Controls.Add(dgHistory)
        Controls.Add(lblTotal)
        Fill_History(CLng(Val(strQuery)))
    End Sub

    ''' <summary>Keeps the connection and user for this part's forms and checks the password; a refused form closes as it loads.</summary>
    Friend Shared Function LogIn(ByVal f As Form, ByVal Connection As String, ByVal UserID As Integer, ByVal Password As String) As Boolean
        Con = Connection
        Pass = Password
        User = UserID
        g_User.iUserID = UserID
        g_User.strPassword = Password
        g_DatabaseMng = New clsDatabaseManager
        If g_DatabaseMng.CheckUser(User, Pass) Then Return True
        MsgBox("Incorrect UserName or Password")
        AddHandler f.Load, Sub() f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
        Return False
    End Function

    Private Sub Fill_History(ByVal lCPID As Long)
        Dim dBalance As Decimal = 0
        For Each a As Object() In History(lCPID)
            dgHistory.Rows.Add(a)
            dBalance = a(5)
        Next
        lblTotal.Text = "مانده حساب : " & dBalance
    End Sub

    ''' <summary>
    ''' The customer's lines by date (date, description, number, debit, credit, balance after it);
    ''' frmTotalAccount takes each customer's last balance from it.
    ''' </summary>
    Friend Shared Function History(ByVal lCPID As Long) As List(Of Object())
        Dim ds As New DataSet
        Dim aRows As New List(Of Object())
        g_DatabaseMng.Get_tblSTORE_SellFacture(ds, lCPID)
        For Each r As DataRow In ds.Tables(0).Rows
            Dim f As New TNeededFactureItems With {.dFactureNO = r("FactureNO"), .dID = r("FormID"), .lCPID = lCPID, .dTotalPrice = If(IsDBNull(r("TotalPrice")), 0, r("TotalPrice")), .strDate = Format(r("FormDate"), "yyyy/MM/dd")}
            aRows.Add({f.strDate, "فاکتور فروش", f.dFactureNO, f.dTotalPrice, 0D})
        Next
        ds = New DataSet
        g_DatabaseMng.Get_tblSTORE_FinanceForm(ds, lCPID)
        For Each r As DataRow In ds.Tables(0).Rows
            Dim f As New TNeededFinanceFormItems With {.dFactureNO = If(IsDBNull(r("FactureNO")), 0, r("FactureNO")), .dID = r("FormID"), .lCPID = lCPID, _
                .fType = If(InStr(r("CallType").ToString, "Output", CompareMethod.Text) > 0, TFinanceType.output, TFinanceType.input), _
                .dTotalCash = r("TotalCash"), .dTotalCheque = r("TotalCheque"), .dTotalTransfer = r("TotalTransfer"), .strDate = Format(r("FormDate"), "yyyy/MM/dd")}
            Dim dSum As Decimal = f.dTotalCash + f.dTotalCheque + f.dTotalTransfer
            If f.fType = TFinanceType.output Then
                aRows.Add({f.strDate, "سند مالی پرداخت", f.dFactureNO, dSum, 0D})
            Else
                aRows.Add({f.strDate, "سند مالی دریافت", f.dFactureNO, 0D, dSum})
            End If
        Next
        Dim dBalance As Decimal = 0
        Dim aLines As New List(Of Object())
        For Each a As Object() In aRows.OrderBy(Function(x) CStr(x(0)))
            dBalance += a(4) - a(3)
            aLines.Add({a(0), a(1), a(2), a(3), a(4), dBalance})
        Next
        Return aLines
    End Function
End Class
