' Fills three grids with the serial numbers of one item, identified by m_lStuffID: packs, serials
' inside the selected pack, and serials outside any pack. On load the form appends m_strStuffname
' to its title, publishes itself in globalFrmSerial, and calls LoadSNs, which fills the pack grid
' and then the without-pack grid. Pack and in-pack rows come from GVal.g_DatabaseMng, while
' Get_tblWithoutPackSNs queries SQL Server directly with m_ElriRixConnection. Any change of
' selection in the pack grid clears the in-pack grid and reloads it for the selected pack.
Imports System.Data.SqlClient
Public Class frmSerialNumbers
    ''' <summary>
    ''' Every query filters on this key, so the caller must set it, and m_strStuffname, before the
    ''' form is shown, because Load reads both.
    ''' </summary>
    Public m_lStuffID As Long
    Public m_strStuffname As String
    ''' <summary>
    ''' Read once when the instance is constructed and passed as a connection string to each
    ''' SqlDataAdapter, which opens and closes its own connection during Fill.
    ''' </summary>
    Public m_ElriRixConnection As String = frmProductMng.Con

    ''' <summary>
    ''' Holds the most recently loaded instance, so other code can reach the open form without a
    ''' reference to it.
    ''' </summary>
    Public Shared globalFrmSerial As frmSerialNumbers
    Private Sub frmSerialNumbers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text + " : " + m_strStuffname
        ' The instance is published before the grids are loaded, so a failure while loading still
        ' leaves it set.
        globalFrmSerial = Me
        LoadSNs()

    End Sub
    ''' <summary>
    ''' The pack grid is filled before the without-pack grid; the two loads share no data, so the
    ''' order affects only which grid is filled first.
    ''' </summary>
    Private Sub LoadSNs()
        LoadPackSNs()
        Get_tblWithoutPackSNs(m_lStuffID)
    End Sub
#Region "tblSTORE_SNHistory"
    ''' <summary>
    ''' Lists, in DGViewWithoutPack, the serials of lStuffID whose filtered history has an odd
    ''' number of rows, but only when the item's bService flag is True. It first reads every
    ''' distinct SN for the item, then queries the history of each SN on its own.
    ''' </summary>
    Public Function Get_tblWithoutPackSNs(ByVal lStuffID As Long) As Boolean

        '
        ' Comments : Get All Records From tblSTORE_SNHistory
        '
        ' Params   : lStuffID  - StuffID
        '
        Dim strSqlSel As String
        Dim M As New DataSet
        Dim serialcount As Integer = 0
        Dim IOCount As Integer = 0
        Dim SerialControlByIO As Integer = -1
        Dim SerialControlByTarikh As Integer = -1
        Dim FormColIndex As Integer = 0
        Dim TblSNs As New DataSet
        Dim TblSerial As New DataSet
        Dim svcrec As New DataSet
        Dim tblSNsInPackNoName As String = ""
        Dim pck As New DataSet
        Dim layer As New DataSet
        Dim TblStuffBSERVICE As New DataSet
        Dim TblRecievedSNs As New DataSet
        Dim TblSerialInComponentSN As New DataSet
        Dim TblSerialNotComponentSN As New DataSet
        Dim A As New ArrayList
        Dim SQL As String
        Dim SqlAd As Data.SqlClient.SqlDataAdapter
        ' lStuffID is joined into the text as a number; only the SN in the later query is passed
        ' as a parameter.
        SQL = " select distinct(SN) from  [tblSTORE_SNHistory] where StuffID= " & lStuffID
        SqlAd = New Data.SqlClient.SqlDataAdapter(SQL, m_ElriRixConnection)
        SqlAd.Fill(M)

        Dim SqlStr As String
        Dim SqlAd1 As Data.SqlClient.SqlDataAdapter
        SqlStr = " select bService from  tblIMS_GroupComponentProduct where iId= " & lStuffID
        SqlAd1 = New Data.SqlClient.SqlDataAdapter(SqlStr, m_ElriRixConnection)
        SqlAd1.Fill(TblStuffBSERVICE)

        ' If tblIMS_GroupComponentProduct has no row for this id, Rows(0) throws, and the
        ' exception reaches the Load handler.
        If TblStuffBSERVICE.Tables(0).Rows(0).Item(0) = True Then

            For p = 0 To M.Tables(0).Rows.Count - 1
                Dim SS As String
                SS = M.Tables(0).Rows(p).Item(0).ToString
                ' The first SN and every later SN follow the same steps; the two branches run the
                ' same query and the same grid update.
                If (p = 0) Then

                    ' A NULL or empty SN is skipped and adds no grid row.
                    If (Not IsDBNull(M.Tables(0).Rows(p).Item(0)) And M.Tables(0).Rows(p).Item(0).ToString <> "") Then
                        ' Returns the distinct history tuples for one SN of this item, leaving out
                        ' any SN that has an IO=1, IOType=2 row anywhere in the table, for any
                        ' item.
                        strSqlSel = " SELECT Distinct(SN),StuffID,IO,FormNO,IOType " & _
                                   " FROM tblSTORE_SNHistory  where SN=@SN and StuffID= " & lStuffID & "  and  sn not in (select sn from tblSTORE_SNHistory where IO=1 and IOType=2) " & _
                                   " group by Date,SN,IO,StuffID,FormNO,IOType "
                        Dim SqlAdSerial As Data.SqlClient.SqlDataAdapter
                        SqlAdSerial = New Data.SqlClient.SqlDataAdapter(strSqlSel, m_ElriRixConnection)
                        SqlAdSerial.SelectCommand.Parameters.AddWithValue("@SN", SS)
                        SqlAdSerial.Fill(M, "Serial") ' Adds or refreshes rows in a DataSet to match those in the data source using the DataSet and DataTable names.
                        Dim ii As Integer = M.Tables("Serial").Rows.Count
                        If ii <> 0 Then

                            ' Three rows give 3 Mod 2 = 1, so the SN is listed, while two rows
                            ' give 0 and it is not. The value shown comes from the last row, whose
                            ' SN column equals SS.
                            If ii Mod 2 <> 0 Then
                                ' Starts at -1, so the first listed SN goes to row index 0 and
                                ' shows the number 1. The index matches the new row only while the
                                ' grid starts empty.
                                SerialControlByTarikh += 1
                                DGViewWithoutPack.Rows.Add()
                                DGViewWithoutPack.Rows(SerialControlByTarikh).Cells(0).Value = SerialControlByTarikh + 1
                                DGViewWithoutPack.Rows(SerialControlByTarikh).Cells(1).Value = M.Tables("Serial").Rows(ii - 1).Item(0)
                            End If
                        End If
                        ' The "Serial" table is reused for every SN, so clearing it keeps the next
                        ' row count from including rows of the previous SN.
                        M.Tables("Serial").Rows.Clear()

                    End If

                Else
                    If (Not IsDBNull(M.Tables(0).Rows(p).Item(0)) And M.Tables(0).Rows(p).Item(0).ToString <> "") Then
                        strSqlSel = " SELECT Distinct(SN),StuffID,IO,FormNO,IOType " & _
                                    " FROM tblSTORE_SNHistory  where SN=@SN and StuffID= " & lStuffID & "  and  sn not in (select sn from tblSTORE_SNHistory where IO=1 and IOType=2) " & _
                                    " group by Date,SN,IO,StuffID,FormNO,IOType"

                        Dim SqlAdSerial As Data.SqlClient.SqlDataAdapter
                        SqlAdSerial = New Data.SqlClient.SqlDataAdapter(strSqlSel, m_ElriRixConnection)
                        SqlAdSerial.SelectCommand.Parameters.AddWithValue("@SN", SS)
                        SqlAdSerial.Fill(M, "Serial") ' Adds or refreshes rows in a DataSet to match those in the data source using the DataSet and DataTable names.
                        Dim ii As Integer = M.Tables("Serial").Rows.Count
                        If ii <> 0 Then

                            If ii Mod 2 <> 0 Then
                                SerialControlByTarikh += 1
                                DGViewWithoutPack.Rows.Add()
                                DGViewWithoutPack.Rows(SerialControlByTarikh).Cells(0).Value = SerialControlByTarikh + 1
                                DGViewWithoutPack.Rows(SerialControlByTarikh).Cells(1).Value = M.Tables("Serial").Rows(ii - 1).Item(0)
                            End If
                        End If
                        M.Tables("Serial").Rows.Clear()

                    End If

                End If

                serialcount = 0

                IOCount = 0
            Next
        End If
    End Function

    Private Sub LoadWithoutPack()
        Dim TblSNs As New DataSet
        GVal.g_DatabaseMng.Get_tblWithoutPackSNs(TblSNs, m_lStuffID)
        Try
            If TblSNs.Tables(0).Rows.Count <> 0 Then
                For i As Integer = 0 To TblSNs.Tables("Serials").Rows.Count - 1
                    DGViewWithoutPack.Rows.Add()
                    DGViewWithoutPack.Rows(i).Cells("ColWithoutPackID").Value = i + 1
                    If Not IsDBNull(TblSNs.Tables(0).Rows(i).Item("SN")) Then
                        DGViewWithoutPack.Rows(i).Cells("ColWithoutPackSNs").Style.ForeColor = Color.Black
                        DGViewWithoutPack.Rows(i).Cells("ColWithoutPackSNs").Value = _
                        TblSNs.Tables(0).Rows(i).Item("SN")
                    Else
                        DGViewWithoutPack.Rows(i).Cells("ColWithoutPackSNs").Style.ForeColor = Color.Red
                        DGViewWithoutPack.Rows(i).Cells("ColWithoutPackSNs").Value = "None"
                    End If

                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "tblstore_Sn"
    ''' <summary>
    ''' Fills DGViewPack with a running number and the PackSerialNO of each pack. It then loads the
    ''' contents of the first pack, so the in-pack grid is not left empty after loading.
    ''' </summary>
    Private Sub LoadPackSNs()
        Dim TblSns As New DataSet
        GVal.g_DatabaseMng.Get_tblPackSNs(TblSns, m_lStuffID)
        Try
            If TblSns.Tables(0).Rows.Count <> 0 Then
                For i As Integer = 0 To TblSns.Tables(0).Rows.Count - 1
                    DGViewPack.Rows.Add()
                    ' Row i is written by index, so this works only if DGViewPack was empty before
                    ' the loop.
                    DGViewPack.Rows(i).Cells("ColPackID").Value = i + 1
                    DGViewPack.Rows(i).Cells("ColPackSNs").Value = _
                    TblSns.Tables(0).Rows(i).Item("PackSerialNO")
                Next
                ' The grid is cleared first because LoadInPackSNs writes rows by index from 0. If
                ' the first cell cannot convert with CLng, the error is dropped and the in-pack
                ' grid stays empty.
                Try
                    DGViewInPck.Rows.Clear()
                    LoadInPackSNs(CLng(DGViewPack.Rows(0).Cells("ColPackSNs").Value))

                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fills DGViewInPck with the serials in one pack. Both callers clear the grid first, because
    ''' rows are written at index i.
    ''' </summary>
    Private Sub LoadInPackSNs(ByVal lPackSerialNo As Long)

        Dim TblSns As New DataSet
        GVal.g_DatabaseMng.Get_tblInPackSNs(TblSns, m_lStuffID, lPackSerialNo)
        Try
            If TblSns.Tables(0).Rows.Count <> 0 Then
                For i As Integer = 0 To TblSns.Tables(0).Rows.Count - 1
                    DGViewInPck.Rows.Add()
                    DGViewInPck.Rows(i).Cells("ColInPackID").Value = i + 1
                    ' A row flagged HasSerial shows its StuffSerialNO in black, and any other row
                    ' shows "None" in red.
                    If TblSns.Tables(0).Rows(i).Item("HasSerial") = True Then
                        DGViewInPck.Rows(i).Cells("ColInPackSNs").Style.ForeColor = Color.Black
                        DGViewInPck.Rows(i).Cells("ColInPackSNs").Value = _
                        TblSns.Tables(0).Rows(i).Item("StuffSerialNO")
                    Else
                        DGViewInPck.Rows(i).Cells("ColInPackSNs").Style.ForeColor = Color.Red
                        DGViewInPck.Rows(i).Cells("ColInPackSNs").Value = "None"
                    End If
                Next
            End If
        Catch ex As Exception
            ' Closing the form clears the pack grid's selection, which reloads this grid after its
            ' columns are gone; that failure is not shown.
            If Not Disposing Then MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Private Sub LoadListKhata()
        Dim TblList As New DataSet
        GVal.g_DatabaseMng.Get_tblstore_ListeKhata(TblList, m_lStuffID)
        Try
            If TblList.Tables(0).Rows.Count <> 0 Then
                For f As Integer = 0 To TblList.Tables(0).Rows.Count - 1
                    DataGridViewHasntFacture.Rows.Add()
                    DataGridViewHasntFacture.Rows(f).Cells("ColIDHasnt").Value = f + 1
                    If Not IsDBNull(TblList.Tables(0).Rows(f).Item(1)) Then
                        DataGridViewHasntFacture.Rows(f).Cells("ColHasntSN").Style.ForeColor = Color.Black
                        DataGridViewHasntFacture.Rows(f).Cells("ColHasntSN").Value = _
                        TblList.Tables(0).Rows(f).Item(1)
                    Else
                        DataGridViewHasntFacture.Rows(f).Cells("ColHasntSN").Style.ForeColor = Color.Red
                        DataGridViewHasntFacture.Rows(f).Cells("ColHasntSN").Value = "None"
                    End If
                Next

            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
    '----------------------------------------------------------------------
    ' DataGrid Derived Controls
    '

    Private Sub DGViewPack_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGViewPack.CellMouseDown
        ' RowIndex -1 is the header row, so clicks on it change nothing.
        If e.RowIndex > -1 Then
            Dim COunt As Integer = DGViewPack.SelectedRows.Count
            ' Deselecting a row removes it from SelectedRows, so index 0 is cleared COunt times
            ' instead of walking the collection. Afterwards only the clicked row is selected, with
            ' any mouse button.
            For i As Integer = 0 To COunt - 1
                DGViewPack.SelectedRows(0).Selected = False
            Next
            Me.DGViewPack.Rows(e.RowIndex).Selected = True
        End If
    End Sub
    Private Sub DGViewInPck_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGViewInPck.CellMouseDown
        If e.RowIndex > -1 Then
            Dim COunt As Integer = DGViewInPck.SelectedRows.Count
            For i As Integer = 0 To COunt - 1
                DGViewInPck.SelectedRows(0).Selected = False
            Next
            Me.DGViewInPck.Rows(e.RowIndex).Selected = True

        End If
    End Sub
    Private Sub DGViewWithoutPack_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGViewWithoutPack.CellMouseDown
        If e.RowIndex > -1 Then
            Dim COunt As Integer = DGViewWithoutPack.SelectedRows.Count
            For i As Integer = 0 To COunt - 1
                DGViewWithoutPack.SelectedRows(0).Selected = False
            Next
            Me.DGViewWithoutPack.Rows(e.RowIndex).Selected = True
        End If
    End Sub

    Private Sub DGViewPack_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGViewPack.SelectionChanged
        Try
            DGViewInPck.Rows.Clear()
            ' With no row selected, SelectedRows(0) throws and the error is dropped, leaving the
            ' in-pack grid empty after the Clear above. Otherwise the first selected pack is the
            ' one loaded.
            Dim SerialNO As Long = CLng(DGViewPack.SelectedRows(0).Cells("ColPackSNs").Value)
            LoadInPackSNs(SerialNO)
        Catch ex As Exception

        End Try
    End Sub
End Class
