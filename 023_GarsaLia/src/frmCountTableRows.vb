Public Class frmCountTableRows
    Public Event m_eventSetProgress(ByVal iValue As Integer)
    Public Event m_eventSetReport(ByVal strReport As String, ByVal c As Color)

#Region "Progress Routine"
    ''' <summary>
    ''' Set progress value to progress bar
    ''' called through m_eventSetProgress
    ''' </summary>
    ''' <param name="iValue"></param>
    ''' <remarks></remarks>
    Private Sub SetProgressValue(ByVal iValue As Integer) Handles Me.m_eventSetProgress
        ' Raised on the counting thread; the bar is set on the form's own thread.
        If Me.ProgressBar1.InvokeRequired Then
            Me.ProgressBar1.Invoke(New Action(Of Integer)(AddressOf SetProgressValue), iValue)
            Return
        End If
        ' iValue is the 1-based number of the table being started, so with 4 tables the bar reads
        ' 25, 50, 75, 100. It is never raised for an empty list.
        Me.ProgressBar1.Value = CInt(iValue * (100 / m_listTables.Count))
    End Sub
    ''' <summary>
    ''' call in the EventSetReport
    ''' write report to label and change color
    ''' </summary>
    ''' <param name="strReport"></param>
    ''' <param name="c"></param>
    ''' <remarks></remarks>
    Private Sub SetReport(ByVal strReport As String, ByVal c As Color) Handles Me.m_eventSetReport
        If Me.lblReport.InvokeRequired Then
            Me.lblReport.Invoke(New Action(Of String, Color)(AddressOf SetReport), strReport, c)
            Return
        End If
        Me.lblReport.Text = strReport
        Me.lblReport.ForeColor = c
    End Sub
#End Region


    Public m_listTables As List(Of DraleDor.clsSharedColumnTelsaFrameWork_CacheRow)
    Private m_strConnectionString As String
    Public Sub New(ByVal strConnectionString As String, ByVal listTables As List(Of DraleDor.clsSharedColumnTelsaFrameWork_CacheRow))
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        m_strConnectionString = strConnectionString
        m_listTables = listTables

    End Sub

    ''' <summary>
    ''' Cleared by Cancel and read by the counting thread before each table, so a count already
    ''' running is not interrupted.
    ''' </summary>
    Private m_bContinu As Boolean = True

    Private Sub frmCountTableRows_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.btnOk.Enabled = False

        Me.dgvList.Rows.Clear()
        For i As Integer = 0 To Me.m_listTables.Count - 1
            ' ajouter le nom de la table
            Me.dgvList.Rows.Add(Me.m_listTables(i).m_strData, "")
        Next
        ' lancer le processus de calcule de la colonne count
        Dim CalculateThread As New System.Threading.Thread(AddressOf Calculate)
        ' Counting runs off the UI thread so the dialog stays responsive while each table is
        ' queried.
        CalculateThread.Start()
    End Sub
    ''' <summary>
    ''' boucle to compute rows cuont of each table
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Calculate()
        For i As Integer = 0 To Me.m_listTables.Count - 1
            ' A failure on one table is swallowed so the remaining tables are still counted.
            Try
                If m_bContinu = False Then
                    Exit For
                End If
                ' for the progress bar
                RaiseEvent m_eventSetProgress(i + 1)
                ' counting this tabble
                Dim m_strCount As String = TableCount(m_listTables(i).m_strData)
                ' Grid rows were added in list order at load, so row i matches table i.
                Me.dgvList.Invoke(Sub() Me.dgvList.Rows(i).Cells(1).Value = m_strCount)
                ' The name was used for the query before this append. "Orders" becomes
                ' "Orders(42)", or "Orders(Unknown)" on failure.
                Me.m_listTables(i).m_strData += "(" + m_strCount + ")"
            Catch ex As Exception
            End Try
        Next
        ' The dialog may be closed before the count ends; Invoke then throws and nothing is left to update.
        Try
            Me.lblReport.Invoke(Sub()
                                    Me.lblReport.Text = "Finish"
                                    Me.ProgressBar1.Visible = False
                                    ' Ok is enabled only after the loop ends, whether it finished or stopped early.
                                    Me.btnOk.Enabled = True
                                End Sub)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Calculte the count of rows in this table
    ''' </summary>
    ''' <param name="strTableName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TableCount(ByVal strTableName As String) As String
        RaiseEvent m_eventSetReport("Starting calculate of '" + strTableName + "'", Color.Black)
        Dim strError As String = ""
        Dim ds As New DataSet
        ' Every table is counted in the dbo schema. A closing bracket is doubled so a name like
        ' "a]b" stays one quoted identifier, [a]]b].
        BRADATEC.clsGeneralTools.FillDataSet(m_strConnectionString, "select count(*) from [dbo].[" + strTableName.Replace("]", "]]") + "]", ds, strError, "")
        ' Anything but a single result row is reported as a failure.
        If ds.Tables(0).Rows.Count = 1 Then
            Try
                Dim strCount As String = ds.Tables(0).Rows(0)(0).ToString
                RaiseEvent m_eventSetReport("Table '" + strTableName + " : " + strCount, Color.Green)
                Return strCount
            Catch ex As Exception
                RaiseEvent m_eventSetReport("error in counting Table '" + strTableName + " : " + ex.Message, Color.Red)

            End Try
        Else
            RaiseEvent m_eventSetReport("Cannot counting Table '" + strTableName, Color.Red)
        End If
        ' Reached on every failure path, and the caller appends it like a count.
        Return "Unknown"

    End Function
    ''' <summary>
    ''' cancel event i.e the calculate thread 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bContinu = False
        Me.Close()
    End Sub
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub
End Class
