' Shows the transaction history of one serial number and a background-loaded work list, behind a
' user check. The constructor stores the connection, user and password in shared fields. It then
' creates the global g_DatabaseMng and builds the controls only if the credentials pass. Load runs
' clsCheck.CheckIMS3 and closes the form if that check fails. A search from the button or the
' Enter key fills DGViewSNHistory, and bwRefresh parses a delimited string into dgWork. Clicking
' column 3 of the history grid opens FormSellFacture.
Imports DalteZa
Imports TFLicenceGeneralTools
Imports ZalreVan
Public Class frmSNHistory
    ''' <summary>
    ''' Shared fields, so each new instance overwrites the values every other instance sees; Con is
    ''' reused by the load check, the worker and the invoice form.
    ''' </summary>
    Public Shared Con As String
    Public Shared User As Integer
    Public Shared Pass As String
    Public Shared globalform As frmSNHistory


    Private Sub frmSNHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On failure the close is posted with BeginInvoke, so it runs only after the Load handler
        ' has returned.
        If (clsCheck.CheckIMS3(Con, True) = True) Then
            Dim version As New NorvivexShowVerion.Version
            Dim version_string As String
            version_string = version.VersionCaption("TalleTor").ToString
            Me.Text = "  " & "وضعیت سریال ها  نسخه: " & version_string

        Else
            Me.BeginInvoke(New MethodInvoker(AddressOf CloseMe))
        End If
    End Sub
    Private Sub CloseMe()
        Me.Close()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        SearchSNHistory()
    End Sub
    Private Sub TxtBoxSN_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TxtBoxSN.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            SearchSNHistory()
        End If
    End Sub
    Private Sub SearchSNHistory()
        ' The grid is emptied first because rows are later addressed by index i, which must match
        ' the dataset row index.
        If Not (DGViewSNHistory.Rows.Count = 0) Then
            DGViewSNHistory.Rows.Clear()
        End If
        Dim dsSNHistory As New DataSet
        Dim RecordCount As Integer
        Dim i As Integer
        ' The fetch sits outside the Try below, so only errors from reading table 0 and its
        ' columns are caught and shown.
        g_DatabaseMng.Get_tblSNHistory(dsSNHistory, TxtBoxSN.Text)
        Try
            RecordCount = dsSNHistory.Tables(0).Rows.Count
            If Not (RecordCount = 0) Then
                For i = 0 To RecordCount - 1
                    DGViewSNHistory.Rows.Add()
                    ' This numbering is provisional; PutSortedID rewrites it after the date sort.
                    DGViewSNHistory.Rows(i).Cells("ColID").Value = i + 1
                    DGViewSNHistory.Rows(i).Cells("ColDate").Value = dsSNHistory.Tables(0).Rows(i).Item("Date")
                    DGViewSNHistory.Rows(i).Cells("ColStuff").Value = dsSNHistory.Tables(0).Rows(i).Item("StuffName")
                    Dim strTransaction As String = ""
                    Dim tio As TIOType = dsSNHistory.Tables(0).Rows(i).Item("IOType")
                    Dim IO As Integer = dsSNHistory.Tables(0).Rows(i).Item("IO")
                    Dim RetCount As Integer = dsSNHistory.Tables(0).Rows(i).Item("StuffRetCount")
                    ' Any IOType value outside these three cases leaves the label empty and the
                    ' row colour unchanged.
                    Select Case tio
                        ' Inbound rows (IO 0) are light blue: RetCount 1 gives the sale/return
                        ' label and RetCount 0 the purchase label. IO 1 is a sale in light green.
                        ' A row with IO 0 and RetCount 2 matches no test and stays unlabelled.
                        Case TIOType.Facture
                            If (IO = 0 And RetCount = 1) Then
                                strTransaction = "فاکتور فروش/مرجوعی"
                                DGViewSNHistory.Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(155, 205, 255)
                            End If
                            If (IO = 0 And RetCount = 0) Then
                                strTransaction = "فاکتور خرید"
                                DGViewSNHistory.Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(155, 205, 255)
                            End If
                            If (IO = 1) Then
                                strTransaction = "فاکتور فروش"
                                DGViewSNHistory.Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(170, 255, 170)
                            End If
                        Case TIOType.IOForm
                            ' The comment cell is filled only for this type, from a lookup keyed
                            ' by the row's IOTypeID.
                            DGViewSNHistory.Rows(i).Cells("ColComment").Value = g_DatabaseMng.Get_tblSTORE_DynamicStoreIO(dsSNHistory.Tables(0).Rows(i).Item("IOTypeID"))
                            If IO = 0 Then
                                strTransaction = "سند ورود"
                                DGViewSNHistory.Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(155, 205, 255)
                            Else
                                strTransaction = "سند خروج"
                                DGViewSNHistory.Rows(i).DefaultCellStyle.BackColor = Color.FromArgb(170, 255, 170)
                            End If
                        Case TIOType.Packing
                            DGViewSNHistory.Rows(i).DefaultCellStyle.BackColor = Color.White
                            If IO = 0 Then
                                strTransaction = "بازگشایی"
                            Else
                                strTransaction = "بسته بندی"
                            End If
                    End Select
                    DGViewSNHistory.Rows(i).Cells("ColTransaction").Value = strTransaction
                    DGViewSNHistory.Rows(i).Cells("ColFormNo").Value = dsSNHistory.Tables(0).Rows(i).Item("FormNo")
                Next
                ' Sorting ascending by date and then renumbering makes ColID follow chronological
                ' order. For example, rows added with IDs 1, 2 and 3 whose dates are late, early
                ' and middle end up numbered 1, 2 and 3 in early, middle and late order.
                Sort("ColDate")
                ' The count is read once when the loop starts, so the loop runs once for each
                ' initially selected row. Each pass unselects whichever row is first in the
                ' shrinking selection.
                For i = 0 To DGViewSNHistory.SelectedRows.Count - 1
                    DGViewSNHistory.SelectedRows(0).Selected = False
                Next
            Else
                MsgBox("از این سریال رکوردی موجود نمی باشد")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub Sort(ByVal strColName As String)
        DGViewSNHistory.Sort(DGViewSNHistory.Columns(strColName), System.ComponentModel.ListSortDirection.Ascending)
        Me.PutSortedID()
    End Sub
    Private Sub PutSortedID()
        ' This holds the last index, so on an empty grid it is -1 and the loop does nothing.
        Dim ReCount As Integer = Me.DGViewSNHistory.Rows.Count - 1
        Dim i As Integer
        For i = 0 To ReCount
            Me.DGViewSNHistory.Rows(i).Cells("ColID").Value = i + 1
        Next
    End Sub
    ''' <summary>
    ''' InitializeComponent runs only after CheckUser succeeds; on failure, Close is called on a
    ''' form whose controls were never built.
    ''' </summary>
    Public Sub New(ByVal Connection As String, ByVal UserID As Integer, ByVal Password As String)
        Con = Connection
        Pass = Password
        User = UserID
        g_DatabaseMng = New clsDatabaseManager
        Dim bl As Boolean = g_DatabaseMng.CheckUser(User, Pass)
        If (bl) Then
            InitializeComponent()
        Else
            MsgBox("Incorrect UserName or Password")
            Me.Close()
        End If
    End Sub
    'bwRefresh 
    Private Sub bwRefresh_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwRefresh.DoWork

        Dim clsWork1 As New clsWork
        ' The returned string reaches RunWorkerCompleted through e.Result.
        e.Result = clsWork1.Load(-1, TxtBoxSN.Text, Con, 1000, -1, "")
    End Sub

    Private Sub bwRefresh_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwRefresh.RunWorkerCompleted

        Dim sT() As String
        Dim strSN() As String
        Dim scNumber As String = ""
        Dim iLoop As Integer
        Dim oldColor As Color = Color.White

        ' Clearing keeps dgWork row index equal to iLoop, which the colour line below relies on.
        dgWork.Rows.Clear()
        Try

            Cursor = Cursors.Default
            Dim strResult As String = e.Result
            ' "Z1" and "" do nothing and "Error" shows a message; they are listed before the
            ' catch-all, so only other non-empty strings are parsed.
            Select Case strResult
                Case "Z1"
                Case "Error"
                    MsgBox("بروز خطا")
                Case Is <> ""
                    Dim strDiv() As String = Split(strResult, "~")
                    Dim strPrevPID As String = ""
                    Dim intImageIndex As Integer = 0
                    ' The loop stops at UBound - 1, so the last "~"-separated piece is skipped.
                    ' For example, "a~b~" splits into three pieces and only a and b are read.
                    For iLoop = 0 To UBound(strDiv) - 1
                        sT = Split(strDiv(iLoop), "|")
                        ' A record whose field 1 is "0" starts a group and stores field 5 as
                        ' strPrevPID. A later record with the same field 5 gets cyan and image 4;
                        ' any other record gets green and image 2.
                        If sT(1) = "0" Then
                            oldColor = Color.FromArgb(150, 200, 255)
                            intImageIndex = 4
                            strPrevPID = sT(5)
                        Else
                            If strPrevPID = sT(5) Then
                                oldColor = Color.FromArgb(100, 250, 255)
                                intImageIndex = 4
                            Else
                                oldColor = Color.FromArgb(192, 255, 192)
                                intImageIndex = 2
                            End If
                        End If
                        sT(4) = Replace(sT(4), " ", "")
                        scNumber = ""
                        If Not (sT(16) = "0") Then
                            Dim childF As Integer = CInt(sT(16))
                        End If
                        ' When field 14 contains a backslash and field 16 is not "0", only the
                        ' text after the last backslash is kept, so "A\B\C" becomes "C".
                        If InStr(sT(14), "\") <> 0 Then
                            If Not (sT(16) = "0") Then
                                strSN = Split(sT(14), "\")
                                sT(14) = strSN(UBound(strSN))
                            End If
                        End If
                        ' Each record needs at least 18 fields. Field 17 is placed before field
                        ' 13, scNumber is always empty here, and field 16 fills the last column.
                        dgWork.Rows.Add(ImageList1.Images(intImageIndex), sT(0), sT(1), sT(2), sT(3), sT(4), sT(5), sT(6), sT(7), sT(8), sT(9), sT(10), sT(11), sT(12), sT(17), sT(13), sT(14), sT(15), scNumber, sT(16))
                        dgWork.Rows(iLoop).DefaultCellStyle.BackColor = oldColor

                    Next
                Case ""

            End Select
            Cursor = Cursors.Default

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally

        End Try
    End Sub
    Private Sub DGViewSNHistory_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGViewSNHistory.CellClick
        ' RowIndex -1 is the header row, so header clicks are ignored; the clicked cell's text is
        ' passed to a new, non-modal FormSellFacture.
        If (e.ColumnIndex = 3 And e.RowIndex >= 0) Then
            Dim f As New FormSellFacture(Con, 1, "", DGViewSNHistory.Rows(e.RowIndex).Cells(3).Value.ToString(), "", FormSellFacture.EFactureType.Facture)
            f.Show()
        End If
    End Sub
End Class
