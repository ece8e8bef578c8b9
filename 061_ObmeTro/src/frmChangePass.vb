' Shows a form where the user changes the password stored for them. The constructor keeps the
' connection string, the user id and the old-password flag, and Load uses that flag to show or
' hide the old-password field. Saving, by the button or by F2, first checks that both new entries
' match. When the flag is set it then checks the typed old password against the stored SHA256
' hash. Only after that does it write the new hash and report the outcome; the sResult field is
' shared by both queries.
Imports DalteZa.clsGenaral
Imports DalteZa.clsConvertButton
Imports DalteZa.clsIMS_Module
Imports NorvivexPassword
Imports NorvivexShowVerion

Public Class frmChangePass

    Private iUserId As Integer
    ''' <summary>
    ''' A nonzero value means the current password must be typed and verified before a save.
    ''' </summary>
    Private iOldPass As Integer
    Private sConnect As String
    Private msg As New DalteZa.clsConvertButton
    Private bug As New DalteZa.clsBug
    Private bGetOldPas As Boolean
    Dim imsModule As New DalteZa.clsIMS_Module

    Public Sub New(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal iOld As Integer)

        ' This call is required by the Windows Form Designer.
        iUserId = iUId
        sConnect = ConnectionString
        iOldPass = iOld
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Declare Function LoadKeyboardLayout Lib "user32" Alias "LoadKeyboardLayoutA" (ByVal pwszKLID As String, ByVal Flags As Integer) As Integer

    Private Sub frmChangePas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' For example, iOldPass 0 gives False, which hides the old-password label and box and
        ' skips verification in btnSave_Click.
        bGetOldPas = IIf(iOldPass = 0, False, True)

        'Show Version Info
        Dim vv As New NorvivexShowVerion.Version
        Me.Text = Me.Text + " نسخه :" & vv.VersionCaption("ObmeTro")

        ' The layout named by this identifier is loaded, and flag 1 makes it the active input
        ' layout.
        Dim sLang As String = "00000409"
        LoadKeyboardLayout(sLang, 1)
        l1.Visible = bGetOldPas
        txtOld.Visible = bGetOldPas
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Both entries are trimmed before comparing, so surrounding spaces are ignored. On a
            ' mismatch both boxes are cleared and the save stops.
            If Trim(txtNew1.Text) <> Trim(txtNew2.Text) Then
                msg.ShowMessage(0, ". اطلاعات وارد شده يکسان نمي باشد" & ControlChars.CrLf & _
                                   ". لطفا رمز را دوباره وارد نماييد", "خطا", "تاًييد", "", " ", _
                                   MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
                                   MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                txtNew1.Text = ""
                txtNew2.Text = ""
                txtNew1.Focus()
                Return
            End If

            Dim sOld1 As String = Trim(txtOld.Text)

            Dim Gen As New DalteZa.clsGenaral
            Dim phash As New clsHash

            If bGetOldPas = True Then
                ' Reads this user's stored hash. VerifyHash then hashes the typed old password
                ' with SHA256 and compares it, and a failure stops the save before any update.
                sResult = Gen.GeneralQuery_asM(iUserId, sConnect, "select Password M from [User] where Id=" & iUserId)
                If phash.VerifyHash(sOld1, "SHA256", sResult) = False Then
                    msg.ShowMessage(0, ".رمز قبلي اشتباه وارد شده است . لطفاً آنرا تغيير دهيد ", "ذخيره", "تاًييد", "", "", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information, _
                   MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    txtOld.Focus()
                    Return
                End If
            End If

            Dim sNew1 As String = Trim(txtNew1.Text)

            ' The trimmed new password is stored only as its SHA256 hash, the same form VerifyHash
            ' checks against.
            sNew1 = phash.ComputeHash(sNew1, "SHA256", Nothing)
            sResult = Gen.ExecuteQuery(iUserId, sConnect, "update [User] set Password='" + sNew1 + "' where Id=" & iUserId)
            ' A message appears only when ExecuteQuery returns Error or Z; any other result shows
            ' nothing.
            Select Case (sResult)
                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًًً فایل خطا را ببینید", "خطا", "تاًييد", "", " ", _
                               MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)


                Case "Z"
                    msg.ShowMessage(0, ".رمز عبور با موفقيت ويرايش گرديد", "ذخيره", "تاًييد", "", "", _
                   MessageBoxButtons.OK, MessageBoxIcon.Information, _
                   MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)

            End Select

        Catch ex As Exception
            ' The user sees no message on an exception; it is recorded through bug.Save, tagged
            ' with the form caption plus the handler name.
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text + "\btnSave_Click", "Sender:" & sender.ToString, "", 7, 0, "", True, 0)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Holds the latest query result and is reused by both the select and the update in
    ''' btnSave_Click.
    ''' </summary>
    Private sResult As String
    Private Sub frmChangePas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 runs the same save path as the button, including all checks.
            btnSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmChangePas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Every key press that reaches the form is passed with its event args to Check_Text.
        imsModule.Check_Text(e)
    End Sub
End Class
