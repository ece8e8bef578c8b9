' A help window that sizes itself and hides links according to the current user's access rights,
' then opens local help documents or a web page through the shell's default handler. The
' three-argument constructor stores the server name and writes the connection string and user id
' into shared fields of clsSQLConnection before Load runs its access checks. Load also starts two
' background workers. bwInit reads the active offline record servers into a DataTable. Enter,
' Escape or Button1 closes the form.
Imports System.Data.SqlClient
Imports System.Data
Imports System.IO
Public Class frmHelp
    Dim m_arcmb As System.Collections.ObjectModel.Collection(Of ComboBox)
    Public m_AccessedSize As New Size(550, 598)
    ''' <summary>
    ''' Load applies this shorter size when service monitoring access is denied.
    ''' </summary>
    Public m_UnAccessedSize As New Size(550, 399)
    Public m_sql As New clsSQLConnection
    Public m_sServer As String = ""
    Private Const NorvivexHW = "NorvivexHW"
    Private Const NorvivexArchive = "NorvivexArchive"
    Private Const NorvivexCentralizer = "NorvivexCentralizer"
    Private Const NorvivexPhysicallLayer = "NorvivexPhysicallLayer"
    Private Const NorvivexCallCenterDecoder = "NorvivexCallCenterDecoder"
    Private Const NorvivexOfflineProcess = "NorvivexOfflineProcess"
    Private Const NorvivexLoginServer = "NorvivexLoginServer"

    Private Sub frmHelp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        pnlG.SendToBack()
        Me.Text = "راهنما"
        lblRS232Cable.Text = "نحوه ساخت کابل گزارش دهي مرکز تلفن"
    End Sub
    Private Sub frmHelp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyData includes modifiers, so Shift+Enter or Ctrl+Escape does not close the form.
        If e.KeyData = Windows.Forms.Keys.Enter Or e.KeyData = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub frmHelp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both flags default to True, so if an access query throws, every link stays visible and
        ' the size is left unchanged.
        Dim blnAccessToRR As Boolean = True
        Dim blnAccessToServiceMonitoring As Boolean = True
        Try
            blnAccessToRR = m_sql.bGetAccessToRR
            blnAccessToServiceMonitoring = m_sql.bGetAccessToServiceMonitoring
            If blnAccessToServiceMonitoring = False Then
                Me.Size = m_UnAccessedSize
                lblg.Visible = False
                lblGPortHelp.Visible = False
            End If
        Catch ex As Exception
        End Try
        Try
            m_arcmb = New System.Collections.ObjectModel.Collection(Of ComboBox)

        Catch ex As Exception
        End Try

        Try
            ' RunWorkerAsync throws if the worker is already busy, and the empty catch ignores
            ' that.
            bwNetWork.RunWorkerAsync()
        Catch ex As Exception
        End Try
        Try
            bwInit.RunWorkerAsync()
        Catch ex As Exception
        End Try
        Try
            If blnAccessToRR = False Then
                lblRS232Cable.Visible = False
                lblMotorolaUsermanual.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub lblRS232Cable_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblRS232Cable.LinkClicked, lblMotorolaUsermanual.LinkClicked
        Try
            ' Both link labels share this handler, so each label's Tag must hold its own file name
            ' under the Help folder.
            Dim sHelpFile As String = Application.StartupPath + "\Help\" + sender.Tag
            Try
                If My.Computer.FileSystem.FileExists(sHelpFile) = False Then
                    ' If the file is missing, only the extension is swapped, so a Tag of
                    ' "Cable.pdf" becomes "Help\Cable.htm". The new path is not checked, and
                    ' Process.Start on a missing file throws into the outer catch.
                    sHelpFile = Path.ChangeExtension(sHelpFile, "htm")
                End If
            Catch ex As Exception

            End Try

            Process.Start(sHelpFile)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lblNorvivexHome_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblNorvivexHome.LinkClicked
        Try
            Process.Start("Http://www.Norvivex-Co.example")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub bwInit_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwInit.DoWork
        Dim dt As DataTable
        Try
            Dim clssql As New clsSQLConnection
            Dim sc As SqlConnection = Nothing


            sc = clssql.SimpleConnectToDB(sc, "ElriRix")
            Dim adapter As New SqlDataAdapter
            dt = New DataTable
            ' In SQL, a NULL ISACTIVE fails the <> test, so only rows with a non-null value other
            ' than 2 are returned.
            adapter.SelectCommand = New SqlCommand("SELECT * FROM OFFLINERECORDSERVERs WHERE ISACTIVE <> 2", sc)
            ' Fill opens the connection if it is closed and restores its earlier state afterwards.
            adapter.Fill(dt)

            e.Result = dt
        Catch ex As Exception
            ' A Nothing result marks failure, so anything that reads the result must check for it
            ' before using the table.
            e.Result = Nothing
        End Try
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub New(ByVal sServer As String, ByVal sConnectionString As String, ByVal iUserId As Int32)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.


        Try
            Me.m_sServer = sServer
            clsSQLConnection.iUserId = iUserId
            clsSQLConnection.sConnectionString = sConnectionString
        Catch ex As Exception
        End Try


    End Sub
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
