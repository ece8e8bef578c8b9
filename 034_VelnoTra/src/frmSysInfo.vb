''' <summary>
''' Lists details of the local machine and session from SystemInformation as label and value lines
''' in a list box, filled when the form loads and again on each Refresh click, and adds a version
''' caption to the window title at load.
''' </summary>
Public Class frmSysInfo
    Private iUserId As Integer
    Dim s As String
    Dim sConnect As String
    Private sUserAccess As String

    ''' <summary>
    ''' The fields are assigned before InitializeComponent runs, so they already hold their values
    ''' when the designer creates the controls.
    ''' </summary>
    Public Sub New(ByVal ConnectionString As String, ByVal UserId As Integer, ByVal UAccess As String)
        iUserId = UserId
        sConnect = ConnectionString
        sUserAccess = UAccess
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            ' Clearing first means that each click replaces the list instead of adding a second
            ' copy of every line.
            Me.ListBox1.Items.Clear()
            Me.ListBox1.Items.Add("ComputerName : " + CStr(SystemInformation.ComputerName))
            ' Network is a Boolean, so this line reads True or False for whether a network
            ' connection is present.
            Me.ListBox1.Items.Add("Network  : " + CStr(SystemInformation.Network.ToString))
            Me.ListBox1.Items.Add("UserDomainName  : " + CStr(SystemInformation.UserDomainName))
            Me.ListBox1.Items.Add("UserName   : " + CStr(SystemInformation.UserName))
            Me.ListBox1.Items.Add("BootMode : " + CStr(SystemInformation.BootMode.ToString))
            Me.ListBox1.Items.Add("MenuFont : " + CStr(SystemInformation.MenuFont.ToString))

            Me.ListBox1.Items.Add("MonitorCount : " + CStr(SystemInformation.MonitorCount.ToString))
            Me.ListBox1.Items.Add("MonitorsSameDisplayFormat : " + CStr(SystemInformation.MonitorsSameDisplayFormat.ToString))
            Me.ListBox1.Items.Add("ArrangeDirection: " + CStr(SystemInformation.ArrangeDirection.ToString))
            Me.ListBox1.Items.Add("MousePresent : " + CStr(SystemInformation.MousePresent.ToString))
            Me.ListBox1.Items.Add("MouseButtonsSwapped    : " + CStr(SystemInformation.MouseButtonsSwapped.ToString))

            Me.ListBox1.Items.Add("UserInteractive    : " + CStr(SystemInformation.UserInteractive.ToString))

            ' VirtualScreen is the rectangle around all monitors, printed like
            ' {X=0,Y=0,Width=3840,Height=1080} for two 1920 by 1080 screens side by side.
            Me.ListBox1.Items.Add("VirtualScreen: " + CStr(SystemInformation.VirtualScreen.ToString))

        Catch ex As Exception
            ' An exception stops the remaining lines, but the lines already added stay in the
            ' list.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmSysInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Calls the Refresh handler so the list is filled before the form first appears.
        btnRefresh_Click(sender, e)

        Dim v As New NorvivexShowVerion.Version()
        ' Appends to the designer title instead of replacing it.
        Me.Text = Me.Text & " نسخه :" & v.VersionCaption("GarlaNex")
    End Sub

End Class
