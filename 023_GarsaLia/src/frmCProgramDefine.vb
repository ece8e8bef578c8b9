Public Class frmCProgramDefine
#Region "attributes"
    Public m_eMode As enumMode = enumMode.eImport
    Public m_listDefine As List(Of clsDefineStruct) = New List(Of clsDefineStruct)
#End Region
    Public Sub New(ByVal listDefine As List(Of clsDefineStruct), ByVal eMode As enumMode)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        m_eMode = eMode
        ' This is the caller's list. Import clears and refills this same list, so the caller sees
        ' the edits.
        m_listDefine = listDefine
        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub

    Private Sub frmCProgramDefine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        WriteDefineToBox()
    End Sub
    ''' <summary>
    ''' Liste define to textbox
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub WriteDefineToBox()
        Me.txtBoxCode.Text = ""
        For i As Integer = 0 To m_listDefine.Count - 1
            ' Each entry becomes one line, e.g. "#define   Item1New   SP_ITEMITEVENTNEW".
            Me.txtBoxCode.Text += "#define   " + m_listDefine(i).m_strName + "   " + m_listDefine(i).m_strValue + vbCrLf
        Next
    End Sub
    ''' <summary>
    ''' read m_DefineBox and store in m_listDefine
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReadDefineFromBox()
        '   #define   Item1New   SP_ITEMITEVENTNEW
        ' first : replace tabulations
        ' then : 
        Me.m_listDefine.Clear()
        Dim strLines() As String = Me.txtBoxCode.Text.Split(New String() {vbCrLf, vbLf}, System.StringSplitOptions.None)
        For i As Integer = 0 To strLines.Length - 1
            Dim strLine As String = strLines(i)
            ' Remove Tabulation
            strLine = strLine.Replace(vbTab, " ")
            ' Remove useless white space
            Dim strWordArray() As String = strLine.Split(New Char() {" "c}, System.StringSplitOptions.RemoveEmptyEntries)
            ' Runs of spaces and tabs collapse to single spaces, so the next split yields one
            ' token per word.
            strLine = String.Join(" ", strWordArray)
            ' value to each string value
            Dim strToken() As String = strLine.Split(New Char() {" "c})
            ' we have three token
            If strToken.Length = 3 Then
                ' Only three-word lines are kept. The first word is not checked, and blank lines
                ' or values containing spaces are dropped.
                Dim m_struct As New clsDefineStruct(strToken(1), strToken(2))
                Me.m_listDefine.Add(m_struct)
            End If
        Next
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Only in eImport is the text read back. Otherwise edits in the box are discarded.
        If Me.m_eMode = enumMode.eImport Then
            ReadDefineFromBox()
        End If
        Me.Close()
    End Sub

#Region "class clsDefineStruct"
    Public Class clsDefineStruct
        Public m_strName As String = ""
        Public m_strValue As String = ""
        Public Sub New(ByVal strName As String, ByVal strValue As String)
            m_strName = strName
            m_strValue = strValue
        End Sub

    End Class
#End Region


    Public Enum enumMode
        ''' <summary>
        ''' export data from xml to textbox
        ''' </summary>
        ''' <remarks></remarks>
        eImport
        ''' <summary>
        ''' import data from textbox to xml
        ''' </summary>
        ''' <remarks></remarks>
        eExport
    End Enum
End Class
