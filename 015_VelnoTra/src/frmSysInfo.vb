''' <summary>
''' Shows a snapshot of Windows Forms SystemInformation values in a list box, one "label : value"
''' row each. The list is filled when the form loads, by calling the refresh handler directly, and
''' again on each Refresh click. Loading then appends a version caption to the window title, and
''' Exit closes the form.
''' </summary>
Public Class frmSysInfo

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            ' Clearing first keeps repeated refreshes from stacking duplicate rows.
            ListBox1.Items.Clear()
            ListBox1.Items.Add("ComputerName : " & System.Windows.Forms.SystemInformation.ComputerName)
            ListBox1.Items.Add("Network  : " & System.Windows.Forms.SystemInformation.Network.ToString)
            ListBox1.Items.Add("UserDomainName  : " & System.Windows.Forms.SystemInformation.UserDomainName)
            ListBox1.Items.Add("UserName   : " & System.Windows.Forms.SystemInformation.UserName)
            ListBox1.Items.Add("BootMode : " & CType(System.Windows.Forms.SystemInformation.BootMode, System.Windows.Forms.BootMode).ToString)
            ListBox1.Items.Add("MenuFont : " & System.Windows.Forms.SystemInformation.MenuFont.ToString)
            ListBox1.Items.Add("MonitorCount : " & System.Windows.Forms.SystemInformation.MonitorCount.ToString)
            ListBox1.Items.Add("MonitorsSameDisplayFormat : " & System.Windows.Forms.SystemInformation.MonitorsSameDisplayFormat.ToString)
            ListBox1.Items.Add("ArrangeDirection: " & CType(System.Windows.Forms.SystemInformation.ArrangeDirection, System.Windows.Forms.ArrangeDirection).ToString)
            ListBox1.Items.Add("MousePresent : " & System.Windows.Forms.SystemInformation.MousePresent.ToString)
            ListBox1.Items.Add("MouseButtonsSwapped    : " & System.Windows.Forms.SystemInformation.MouseButtonsSwapped.ToString)
            ListBox1.Items.Add("UserInteractive    : " & System.Windows.Forms.SystemInformation.UserInteractive.ToString)
            ListBox1.Items.Add("VirtualScreen: " & System.Windows.Forms.SystemInformation.VirtualScreen.ToString)
        Catch ex As Exception
            ' Any failure reading a property stops the fill there, so rows added before it stay
            ' listed above the message.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmSysInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The handler ignores sender and e, so passing the load event's arguments is harmless.
        btnRefresh_Click(sender, e)
        Dim Fver As New NorvivexShowVerion.Version
        ' Appending with &= keeps the designer-set title as the prefix.
        Me.Text &= " نسخه :" & Fver.VersionCaption("VelnoTra")
    End Sub

End Class
