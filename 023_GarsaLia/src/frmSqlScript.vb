' Shows an SQL script passed in at construction, lets the user edit it, and runs it against the
' given connection. Load copies the stored script into the text box, and each edit copies the text
' back. Run therefore always executes the current text, then reports success or the returned error
' in a coloured label.
Imports System.Windows.Forms
Imports BRADATEC.clsGeneralTools
Public Class frmSqlScript
    Private m_strScript As String = ""
    Private m_strConnectionString As String = ""

    Public Sub New(ByVal strScript As String, ByVal strConnectionString As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_strScript = strScript
        m_strConnectionString = strConnectionString
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmSqlScript_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtBoxScript.Text = m_strScript
    End Sub

    Private Sub txtBoxScript_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBoxScript.TextChanged
        m_strScript = txtBoxScript.Text
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        lblResult.Visible = True
        Dim strError As String = ""
        ' A False result falls through to the red label, which shows whatever text ExecuteCommand
        ' left in strError.
        If ExecuteCommand(m_strConnectionString, m_strScript, strError, "") Then
            lblResult.ForeColor = System.Drawing.Color.Green
            lblResult.Text = "Command is executed successfully."
            Return
        End If

        lblResult.ForeColor = System.Drawing.Color.Red
        lblResult.Text = "Exception in executing command : " & strError

    End Sub
End Class
