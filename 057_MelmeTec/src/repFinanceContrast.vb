' Lists finance forms joined to the sell factures they relate to, in a grid that is loaded off the
' UI thread. Choosing either radio button stores a query in sSQL3 and calls the refresh handler.
' That handler clears the grid, shows the wait panel and starts bwDetails. The worker runs the
' stored query and hands back the first table, and its completion handler binds, colours and
' freezes the grid. On load a licence check decides whether the form stays open; when it passes,
' checking rbConstract runs the first query.
Imports DalteZa
Public Class repFinanceContrast

    Dim cn As New SqlClient.SqlConnection
    Private Connect As New clsConnectDB
    Dim bug As New clsBug
    Dim cmd As SqlClient.SqlCommand
    ''' <summary>
    ''' Query text shared between the radio handlers and the worker; it must be set before
    ''' RunWorkerAsync is called.
    ''' </summary>
    Dim sSQL3 As String
    Private iUserId As Integer
    Private sConnect As String
    Private sUserAccess As String

#Region "Load"
    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UserAccess As String)
        iUserId = UserId
        sConnect = ConnectionString
        sUserAccess = UserAccess

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region
    Private Sub frmStoreContrast_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Show information about the version 
        If TFLicenceGeneralTools.clsCheck.CheckIMS3(sConnect, True) = True Then

            ' Setting this fires rbConstract_CheckedChanged, which performs the initial load.
            rbConstract.Checked = True

            Dim v As New NorvivexShowVerion.Version
            Me.Text = Me.Text & " نسخه :" & v.VersionCaption("MelmeTec")

        Else
            ' Defers the close until the Load handler has returned, instead of closing in the
            ' middle of it.
            Me.BeginInvoke(New MethodInvoker(AddressOf CloseMe))
        End If
    End Sub
    Private Sub CloseMe()
        Me.Close()
    End Sub
    Private Sub bwDetails_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwDetails.DoWork
        Try
            cn = Connect.ConnectDB(sConnect)
            cmd = New SqlClient.SqlCommand(sSQL3, cn)
            Dim ds As New DataSet
            Dim da As New SqlClient.SqlDataAdapter
            da.SelectCommand = cmd
            da.Fill(ds, "tbl1")

            ' On any error the Catch logs it and e.Result stays Nothing.
            e.Result = ds.Tables(0)

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwDetails_DoWork", "", "", 7, 0, "", True, 0)
        Finally
            cn.Close()
        End Try
    End Sub
    Private Sub bwDetails_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwDetails.RunWorkerCompleted
        Try
            dg.DataSource = e.Result
            ' The cursor and wait panel are reset before the column work, so they recover even
            ' when an empty result makes dg.Columns(0) throw.
            Me.Cursor = Cursors.Default
            grpWait.Visible = False
            lblRecNo.Text = " تعداد  : " & dg.Rows.Count
            ' Colours follow the select list: columns 0 to 2 and 5 to 29 come from f, while 3, 4
            ' and 30 onward come from s; the split at 30 assumes f.* spans 25 columns.
            dg.Columns(0).DefaultCellStyle.BackColor = Color.LemonChiffon
            dg.Columns(1).DefaultCellStyle.BackColor = Color.LemonChiffon
            dg.Columns(2).DefaultCellStyle.BackColor = Color.LemonChiffon
            dg.Columns(3).DefaultCellStyle.BackColor = Color.LightBlue
            dg.Columns(4).DefaultCellStyle.BackColor = Color.LightBlue
            For i = 5 To 29
                dg.Columns(i).DefaultCellStyle.BackColor = Color.LemonChiffon
            Next
            For i = 30 To dg.Columns.Count - 1
                dg.Columns(i).DefaultCellStyle.BackColor = Color.LightBlue
            Next
            dg.Columns(0).Frozen = True
            dg.Columns(1).Frozen = True
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwDetails_RunWorkerCompleted", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            grpWait.Visible = True
            grpWait.Width = Me.Width
            dg.DataSource = Nothing
            dg.Rows.Clear()
            ' Throws if the worker is still busy, which the Catch logs.
            bwDetails.RunWorkerAsync()
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\frmStoreContrast_Load", "", "", 7, 0, "", True, 0)
        End Try


    End Sub

    Private Sub rbConstract_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbConstract.CheckedChanged
        If rbConstract.Checked Then

            ' Keeps only finance forms whose CPID differs from the facture's PurchaserCPID.
            sSQL3 = "SELECT f.FactureNo 'ش/سند مالی',f.CPName,f.CPID,s.PurchaserCPID, s.FactureNO 'ش/فاکتور',f.*,s.* FROM tblSTORE_FinanceForm f INNER JOIN  tblSTORE_SellFacture s ON s.FactureNO = f.RelatedID AND f.CPID <> s.PurchaserCPID and f.IsDeleted=0 "
            btnRefresh_Click(sender, e)
        End If
    End Sub

    Private Sub rbGeneral_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGeneral.CheckedChanged
        If rbGeneral.Checked Then

            ' Same join as the contrast query without the CPID comparison, so every non-deleted
            ' matched pair is listed.
            sSQL3 = "SELECT f.FactureNo 'ش/سند مالی',f.CPName, f.CPID,s.PurchaserCPID , s.FactureNO 'ش/فاکتور',f.*,s.* FROM tblSTORE_FinanceForm f INNER JOIN  tblSTORE_SellFacture s ON s.FactureNO = f.RelatedID  and f.IsDeleted=0 "
            btnRefresh_Click(sender, e)
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
