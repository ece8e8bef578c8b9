' Lets the user place a call from one of their own internal lines to one of the stored numbers of
' a single company-person record by sending text messages through a TCP client, and logs that
' traffic in a list view. The constructor only stores the connection string and ids. The Load
' handler uses them to query extensions and numbers, fill both combo boxes, preselect the first
' entry of each and create the TCP client from an address kept in general settings. The call and
' end-call buttons use that client, so they depend on Load having run first, and replies arrive
' through the client's receive event.
Imports BRIREVEL
Imports System.Linq
Imports System.Data
Imports BRADATEC.clsGeneralTools
Imports DraleDor

Public Class frmCallInfo
    ''' <summary>
    ''' Shared by both queries and by the settings lookup in Load.
    ''' </summary>
    Private m_strConnectionString As String = ""
    ''' <summary>
    ''' Selects the single tblIMS_CompanyPerson row whose iid is read by GetAllCallNumbers.
    ''' </summary>
    Private m_iCPId As Integer
    Private m_iUserId As Integer
    ''' <summary>
    ''' Declared WithEvents so Received can handle its m_eventReceived; it is assigned only in Load.
    ''' </summary>
    Private WithEvents m_tcpClient As clsTcpClient

    Sub New(ByVal strConnectionString As String, _
         ByVal iUserId As Integer, _
         ByVal iCPId As Integer)
        InitializeComponent()
        Me.m_strConnectionString = strConnectionString
        Me.m_iCPId = iCPId
        Me.m_iUserId = iUserId
    End Sub

    ''' <summary>
    ''' Returns the chTel column of the user's internal-tel rows in iId order, so the lowest iId
    ''' becomes the default extension in Load. If FillDataTable reports failure, the error text is
    ''' ignored and an empty list is returned.
    ''' </summary>
    Private Function GetAllExtOfUser() As List(Of String)
        Dim rst As New List(Of String)
        Dim strQ = _
          String.Format("select chTel from [dbo].[tblIMS_PersonnelInternalTel] " & _
                      "where [iUserId]={0} order by iId", Me.m_iUserId)
        Dim dt As New DataTable
        Dim strError As String = ""
        If FillDataTable(Me.m_strConnectionString, strQ, dt, strError, "") Then
            ' Field(Of String)(0) reads the first selected column and turns a database null into
            ' Nothing rather than skipping it.
            rst = (From r As DataRow In dt Select r.Field(Of String)(0)).ToList
        End If
        Return rst
    End Function


    ''' <summary>
    ''' Collects the person's numbers in a fixed order, chTel1 to chTel10 and then chMobile, keeping
    ''' each one that is neither DBNull nor empty. For example, chTel1 "A", chTel2 null, chTel3 ""
    ''' and chMobile "B" give ["A","B"]. A missing row or a failed query gives an empty list, and
    ''' only the first row is read.
    ''' </summary>
    Private Function GetAllCallNumbers() As List(Of String)
        Dim rst As New List(Of String)
        Dim strQ = _
          String.Format("select * from [dbo].[tblIMS_CompanyPerson] " & _
                              "where iid = {0}", Me.m_iCPId)
        Dim dt As New DataTable
        Dim strError As String = ""
        If FillDataTable(Me.m_strConnectionString, strQ, dt, strError, "") Then
            If dt.Rows.Count > 0 Then
                If Not IsDBNull(dt.Rows(0)("chTel1")) Then
                    If dt.Rows(0)("chTel1").ToString.Length > 0 Then
                        rst.Add(dt.Rows(0)("chTel1"))
                    End If
                End If

                If Not IsDBNull(dt.Rows(0)("chTel2")) Then
                    If dt.Rows(0)("chTel2").ToString.Length > 0 Then
                        rst.Add(dt.Rows(0)("chTel2"))
                    End If
                End If

                If Not IsDBNull(dt.Rows(0)("chTel3")) Then
                    If dt.Rows(0)("chTel3").ToString.Length > 0 Then
                        rst.Add(dt.Rows(0)("chTel3"))
                    End If
                End If

                If Not IsDBNull(dt.Rows(0)("chTel4")) Then
                    If dt.Rows(0)("chTel4").ToString.Length > 0 Then
                        rst.Add(dt.Rows(0)("chTel4"))
                    End If
                End If

                If Not IsDBNull(dt.Rows(0)("chTel5")) Then
                    If dt.Rows(0)("chTel5").ToString.Length > 0 Then
                        rst.Add(dt.Rows(0)("chTel5"))
                    End If
                End If

                If Not IsDBNull(dt.Rows(0)("chTel6")) Then
                    If dt.Rows(0)("chTel6").ToString.Length > 0 Then
                        rst.Add(dt.Rows(0)("chTel6"))
                    End If
                End If

                If Not IsDBNull(dt.Rows(0)("chTel7")) Then
                    If dt.Rows(0)("chTel7").ToString.Length > 0 Then
                        rst.Add(dt.Rows(0)("chTel7"))
                    End If
                End If

                If Not IsDBNull(dt.Rows(0)("chTel8")) Then
                    If dt.Rows(0)("chTel8").ToString.Length > 0 Then
                        rst.Add(dt.Rows(0)("chTel8"))
                    End If
                End If

                If Not IsDBNull(dt.Rows(0)("chTel9")) Then
                    If dt.Rows(0)("chTel9").ToString.Length > 0 Then
                        rst.Add(dt.Rows(0)("chTel9"))
                    End If
                End If

                If Not IsDBNull(dt.Rows(0)("chTel10")) Then
                    If dt.Rows(0)("chTel10").ToString.Length > 0 Then
                        rst.Add(dt.Rows(0)("chTel10"))
                    End If
                End If

                If Not IsDBNull(dt.Rows(0)("chMobile")) Then
                    If dt.Rows(0)("chMobile").ToString.Length > 0 Then
                        rst.Add(dt.Rows(0)("chMobile"))
                    End If
                End If
            End If
        End If
        Return rst
    End Function

    Private Sub frmCallInfo_Load(ByVal sender As System.Object,
                                 ByVal e As System.EventArgs) Handles Me.Load
        Dim extension As List(Of String) = Me.GetAllExtOfUser
        Dim allCallNumbers As List(Of String) = Me.GetAllCallNumbers

        ' Both lists are copied into the combo boxes in order, so index 0 matches the default
        ' chosen below.
        Me.cmbExtention.Items.Clear()
        For I As Integer = 0 To extension.Count - 1
            Me.cmbExtention.Items.Add(extension(I))
        Next

        Me.cmbBoxCallNumber.Items.Clear()
        For I As Integer = 0 To allCallNumbers.Count - 1
            Me.cmbBoxCallNumber.Items.Add(allCallNumbers(I))
        Next

        ' An empty list leaves the box blank and adds a text line to the log instead; btnCall then
        ' does nothing until a value is entered.
        If extension.Count = 0 Then
            Me.lvLog.Items.Add("برای شما داخلی تعریف نشده است")
        Else
            Me.cmbExtention.Text = extension(0)
        End If

        If allCallNumbers.Count = 0 Then
            Me.lvLog.Items.Add("شماره ای برای تماس وجود ندارد")
        Else
            Me.cmbBoxCallNumber.Text = allCallNumbers(0)
        End If

        Dim objGeneralSetting As New clsGeneralSetting(Me.m_strConnectionString)
        ' The server address comes from a general setting looked up by a fixed key and read
        ' without decryption.
        Dim strIP As String = objGeneralSetting.GetStrValue_WithoutEncription("4a07c1b0-e6f4-4223-9212-528896c228b8", 1)

        Me.m_tcpClient = New clsTcpClient(strIP, 3027, False, True)
    End Sub

    Private Sub btnCall_Click(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles btnCall.Click
        Dim CellNumber As String = Me.cmbBoxCallNumber.Text
        Dim Exts As String = Me.cmbExtention.Text

        ' An empty extension or number ends the click silently, with nothing sent or logged.
        If CellNumber.Length = 0 Or Exts.Length = 0 Then
            Exit Sub
        End If

        ' The message joins extension and number with a pipe: extension "201" and number "555" are
        ' sent as "201|555", and the same text is logged in blue.
        Me.m_tcpClient.SendMsg(String.Format("{0}|{1}", Exts, CellNumber))
        Dim msglvl As New ListViewItem
        msglvl.Text = String.Format("Sent to IVR Server > {0}|{1}", Exts, CellNumber)
        msglvl.ForeColor = Color.Blue
        Me.lvLog.Items.Add(msglvl)
    End Sub

    ''' <summary>
    ''' Each reply becomes a green log entry, and the last item gets focus so the newest reply is
    ''' the focused one.
    ''' </summary>
    Private Sub Received(ByVal strRec As String) Handles m_tcpClient.m_eventReceived
        Dim msglvl As New ListViewItem
        msglvl.Text = String.Format("Received from IVR Server > {0}", strRec)
        msglvl.ForeColor = Color.Green
        Me.lvLog.Items.Add(msglvl)
        Me.lvLog.Items(Me.lvLog.Items.Count - 1).Focused = True
    End Sub

    ''' <summary>
    ''' Clears only the log; the combo boxes and the TCP client are untouched.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Me.lvLog.Items.Clear()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnEndCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEndCall.Click
        ' Sends the fixed text "EndCall" with no extension or number, and unlike btnCall it adds
        ' nothing to the log.
        Me.m_tcpClient.SendMsg("EndCall")
    End Sub
End Class
