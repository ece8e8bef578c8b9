' Shared helpers for a Windows Forms client: global database and helper objects, keystroke filters
' for text boxes, thousands formatting, Persian weekday names and indexes, a ListView column
' sorter, opening a grid row's attached file, and filling a grid from a delimited record string.
' The weekday helpers share two encodings: index 0 is Saturday through 6 for Friday, and 7 stands
' for an unknown day. Fill_dgWork_iUId reads the module-level sDate, so that value must be set
' before the grid is filled. The system_* subs build sWUser in steps, so the order in which they
' are called matters.
Imports System.Drawing.Color
Imports FarsiLibrary.Utils
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Threading

Module mdlBravoVio
    ''' <summary>
    ''' A single connection, command and transaction shared by every caller of this module, so code
    ''' that uses them must not overlap on the same connection.
    ''' </summary>
    Public cn As New SqlConnection
    Public cmd As SqlClient.SqlCommand
    Public tr As SqlTransaction
    Public Connect As New DalteZa.clsConnectDB
    Public bug As New DalteZa.clsBug
    Public shDialog As New DalteZa.clsConvertButton
    Public msg As New DalteZa.clsConvertButton
    ''' <summary>
    ''' Built by system_user or system_Name, which overwrite it, and by system_OS, which appends to
    ''' it.
    ''' </summary>
    Public sWUser As String = ""
    '    ----------------------------------------------------------- To Monitor Current system status
    Public sServerName, chUserName, sSysName, sUserName, sActiveForm, sDate, chDay, sLatinUserName, sAlarmT As String

 ''' <summary>
 ''' Swallows backtick, tilde and pipe keystrokes, the same characters Fill_dgWork_iUId splits
 ''' records and fields on. The return value is always True, so callers learn nothing from it.
 ''' </summary>
 Public Function Check_Text(ByVal e As KeyPressEventArgs)
        If e.KeyChar = "`" Or e.KeyChar = "~" Or e.KeyChar = "|" Then
            e.Handled = True
        End If

        Return True
    End Function

    ''' <summary>
    ''' Lets through backspace (8), Enter (13) and codes 47 to 57, which are the slash and the
    ''' digits 0 to 9; every other key is marked handled and dropped.
    ''' </summary>
    Public Sub IsNo(ByVal iCd As Integer, ByVal e As KeyPressEventArgs)
        If iCd = 8 Or iCd = 13 Then
        ElseIf iCd < 47 Or iCd > 57 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Filters keys exactly as IsNo does; the Select Case after the filter changes nothing.
    ''' </summary>
    Public Sub DTMF(ByVal iCd As Integer, ByVal e As KeyPressEventArgs)
        If iCd = 8 Or iCd = 13 Then
        ElseIf iCd < 47 Or iCd > 57 Then
            e.Handled = True
        End If
        Select Case iCd
            Case 8, 13
                Exit Sub
            Case Is < 47
        End Select
    End Sub

 ''' <summary>
 ''' Removes existing commas, reads the leading number with Val and regroups it by thousands, for
 ''' example "1234567" or "12,34567" gives "1,234,567". Text with no leading number gives "0".
 ''' </summary>
 Function Camma(ByVal sText As String) As String
        Dim sTmr As String = Replace(sText, ",", "")
        Camma = Format(Val(sTmr), "##,##0")
    End Function

    ''' <summary>
    ''' Appends to sWUser, so it must run after system_user or system_Name, which replace the whole
    ''' string.
    ''' </summary>
    Public Sub system_OS()
        sWUser = sWUser + "  System OS : " + Environment.OSVersion.Platform.ToString
    End Sub
 Public Sub system_user()
        sWUser = "(User : " + System.Security.Principal.WindowsIdentity.GetCurrent().Name
    End Sub


     Public Sub system_Name()
        sWUser = "(User : " + System.Security.Principal.WindowsIdentity.GetCurrent().Name
    End Sub

    ''' <summary>
    ''' Optionally passes the date through clsConvertDate.persian_civil first, then maps the .NET
    ''' DayOfWeek to the full spaced Persian name. All seven days are covered, so the empty default
    ''' is only a fallback.
    ''' </summary>
    Private Function WeekDay(ByVal Date1 As Date, ByVal bPersian As Boolean) As String
        If bPersian = True Then
            Dim ConvertDate As New DalteZa.clsConvertDate
            Date1 = ConvertDate.persian_civil(Date1.Year, Date1.Month, Date1.Day)
        End If
        WeekDay = ""
        Select Case Date1.DayOfWeek
            Case DayOfWeek.Saturday
                WeekDay = "شنبه"
            Case DayOfWeek.Sunday
                WeekDay = "یک شنبه"
            Case DayOfWeek.Monday
                WeekDay = "دو شنبه"
            Case DayOfWeek.Tuesday
                WeekDay = "سه شنبه"
            Case DayOfWeek.Wednesday
                WeekDay = "چهار شنبه"
            Case DayOfWeek.Thursday
                WeekDay = "پنج شنبه"
            Case DayOfWeek.Friday
                WeekDay = "جمعه"
        End Select
    End Function

    ''' <summary>
    ''' Steps to the following day in the short form that iSWeekDay and sWeekDay produce, wrapping
    ''' Friday back to Saturday. Any text outside the seven names, including the long spaced forms
    ''' from WeekDay, gives the unknown marker, which maps to itself.
    ''' </summary>
    Function NextDay(ByVal sWDay As String) As String
        Select Case sWDay
            Case "شنبه"
                sWDay = "1شنبه"
            Case "1شنبه"
                sWDay = "2شنبه"
            Case "2شنبه"
                sWDay = "3شنبه"
            Case "3شنبه"
                sWDay = "4شنبه"
            Case "4شنبه"
                sWDay = "5شنبه"
            Case "5شنبه"
                sWDay = "جمعه"
            Case "جمعه"
                sWDay = "شنبه"
            Case Else
                sWDay = "ش"
        End Select
        NextDay = sWDay
    End Function

    ''' <summary>
    ''' Same as WeekDay, but it returns the short digit-prefixed names that isDay and NextDay
    ''' understand, and it returns an empty string if the conversion throws.
    ''' </summary>
    Function iSWeekDay(ByVal Date1 As Date, ByVal bPersian As Boolean) As String
        Try
            If bPersian = True Then
                Dim ConvertDate As New DalteZa.clsConvertDate
                Date1 = ConvertDate.persian_civil(Date1.Year, Date1.Month, Date1.Day)
            End If
            Dim iWeekDay As String
            iWeekDay = ""
            Select Case Date1.DayOfWeek
                Case DayOfWeek.Saturday
                    iWeekDay = "شنبه"
                Case DayOfWeek.Sunday
                    iWeekDay = "1شنبه"
                Case DayOfWeek.Monday
                    iWeekDay = "2شنبه"
                Case DayOfWeek.Tuesday
                    iWeekDay = "3شنبه"
                Case DayOfWeek.Wednesday
                    iWeekDay = "4شنبه"
                Case DayOfWeek.Thursday
                    iWeekDay = "5شنبه"
                Case DayOfWeek.Friday
                    iWeekDay = "جمعه"
            End Select
            iSWeekDay = iWeekDay
        Catch ex As Exception

            iSWeekDay = ""
        End Try
    End Function

    ''' <summary>
    ''' Numbers the week from Saturday, for example Monday gives 2 and Friday gives 6, which matches
    ''' the indexes used by sWeekDay and isDay.
    ''' </summary>
    Function iWeekDay(ByVal Date1 As Date, ByVal bPersian As Boolean) As Integer
        If bPersian = True Then
            Dim ConvertDate As New DalteZa.clsConvertDate
            Date1 = ConvertDate.persian_civil(Date1.Year, Date1.Month, Date1.Day)
        End If
        iWeekDay = 0
        Select Case Date1.DayOfWeek
            Case DayOfWeek.Sunday
                iWeekDay = 1
            Case DayOfWeek.Monday
                iWeekDay = 2
            Case DayOfWeek.Tuesday
                iWeekDay = 3
            Case DayOfWeek.Wednesday
                iWeekDay = 4
            Case DayOfWeek.Thursday
                iWeekDay = 5
            Case DayOfWeek.Friday
                iWeekDay = 6
            Case DayOfWeek.Saturday
                iWeekDay = 0
        End Select
    End Function

    ''' <summary>
    ''' Turns an index into the short day name. 7 gives the unknown marker, and values outside 0 to
    ''' 7 give an empty string.
    ''' </summary>
    Function sWeekDay(ByVal iDay As Integer) As String
        sWeekDay = ""
        Select Case iDay
            Case 0
                sWeekDay = "شنبه"
            Case 1
                sWeekDay = "1شنبه"
            Case 2
                sWeekDay = "2شنبه"
            Case 3
                sWeekDay = "3شنبه"
            Case 4
                sWeekDay = "4شنبه"
            Case 5
                sWeekDay = "5شنبه"
            Case 6
                sWeekDay = "جمعه"
            Case 7
                sWeekDay = "ش"
        End Select
    End Function

    ''' <summary>
    ''' Inverse of sWeekDay: isDay(sWeekDay(n)) returns n for 0 to 7, and any unrecognised text maps
    ''' to 7.
    ''' </summary>
    Function isDay(ByVal sDay As String) As Integer
        Select Case sDay
            Case "شنبه"
                Return 0
            Case "1شنبه"
                Return 1
            Case "2شنبه"
                Return 2
            Case "3شنبه"
                Return 3
            Case "4شنبه"
                Return 4
            Case "5شنبه"
                Return 5
            Case "جمعه"
                Return 6
            Case Else
                Return 7
        End Select
    End Function

    ''' <summary>
    ''' Sorts ListView rows by the text of one subitem column, using culture-aware string
    ''' comparison. Numbers therefore sort as text, so "10" comes before "9".
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private col As Integer

        Public Sub New(ByVal column As Integer)
            col = column
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' Throws if either item has fewer subitems than col + 1.
            Return [String].Compare(DirectCast(x, System.Windows.Forms.ListViewItem).SubItems(col).Text, DirectCast(y, System.Windows.Forms.ListViewItem).SubItems(col).Text)
        End Function

    End Class

    '  --------------------------------
    Public Sub Show_AtachFile(ByVal iUId As Integer, ByVal sConnect As String, ByVal dg As DataGridView, ByVal sFilePath As String)
        Try
            ' Works only on the first selected row and does nothing when no row is selected.
            If dg.SelectedRows.Count = 0 Then
                Exit Sub
            End If

            Dim row As DataGridViewRow = dg.SelectedRows(0)
            ' The file reference is the Cartabl cell followed by txtFilePath. It is made absolute
            ' with sFilePath only when CallId is empty.
            Dim sFilex As String = row.Cells("Cartabl").Value & row.Cells("txtFilePath").Value

            If sFilex <> "" Then
                If row.Cells("CallId").Value = "" Then
                    sFilex = sFilePath + sFilex
                End If

                ' Opens the file with the application Windows associates with its type.
                Diagnostics.Process.Start(sFilex)

            End If
            row = Nothing
        Catch ex As Exception
            Dim sMess As String = ex.Message
            ' A dialog is shown only when the exception text matches this message exactly; every
            ' failure is logged below either way.
            If sMess <> "No application is associated with the specified file for this operation" Then

            Else
                shDialog.ShowMessage(0, "  متاسفانه برنامه ای برای بازکردن این فایل الحاقی بر روی سیستم شما موجود نمی باشد ، لطفاً پس از نصب برنامه مجدداً اقدام نمائید . ", "نمایش فایل الحاقی", _
        "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            End If
            bug.Save(iUId, sConnect, My.User.Name, "Show_AtachFile\btnListen_Click", "", "", 7, 1, "", True, 0)
        End Try

    End Sub

    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal ClassName As String, ByVal WindowName As Int32) As Int32
    Public Declare Function GetWindowThreadProcessId Lib "user32" Alias "GetWindowThreadProcessId" (ByVal hWnd As Int32, ByRef dwProcessID As UInt32) As UInt32
    Public Declare Function GetCurrentProcessId Lib "kernel32" Alias "GetCurrentProcessId" () As UInt32
    Public Declare Function SetActiveWindow Lib "user32" Alias "SetActiveWindow" (ByVal hWnd As Int32) As Int32
    Public Declare Function ShowWindow Lib "user32" Alias "ShowWindow" (ByVal hWnd As Int32, ByVal nShowCmd As Int32) As Int32
    Public Declare Function SetForegroundWindow Lib "user32" Alias "SetForegroundWindow" (ByVal hWnd As Int32) As Int32
    Public Declare Sub ExitProcess Lib "kernel32" Alias "ExitProcess" (ByVal nExitCode As Int32)
    Public Declare Function LoadKeyboardLayout Lib "user32" Alias "LoadKeyboardLayoutA" (ByVal pwszKLID As String, ByVal Flags As Int32) As Int32

    ''' <summary>
    ''' sRe holds records separated by "~" and fields separated by "|", and each record needs at
    ''' least 17 fields. Each record becomes one grid row whose icon index (ibft) and back colour
    ''' depend on fields 1, 5 and 6. The row index j assumes the grid held no rows before the call.
    ''' </summary>
    Sub Fill_dgWork_iUId(ByVal iUId As Integer, ByVal sConnect As String, ByVal dg As DataGridView, ByVal sRe As String, ByVal sU As String, ByVal ImageList1 As System.Windows.Forms.ImageList)

        Dim ibft As Integer = 0
        Dim j, istatus As Integer

        Dim ssms() As String
        Dim sTmp As String
        Dim sF() As String
        Dim newcolor As System.Drawing.Color
        newcolor = Drawing.Color.White
        ssms = Split(sRe, "~")

        Dim sPath() As String
        Dim sPath1 As String
        Dim sNotClose As String = ""
        Dim clsGen As New DalteZa.clsGenaral


        ' The upper bound stops before the text after the last "~", so sRe must end with a "~" or
        ' its final record is skipped.
        For j = 0 To UBound(ssms) - 1
            sF = Split(ssms(j), "|")

            ' sNotClose carries field 5 from an earlier record into later ones, so the colour
            ' chosen for a record depends on the records before it.
            Select Case sF(5)
                Case sU
                    If sF(1) = "0" Then
                        sNotClose = sF(5)
                        If sF(6) = "" Then
                            newcolor = System.Drawing.Color.White
                            ibft = 0
                        Else
                            newcolor = System.Drawing.Color.FromArgb(100, 200, 100)
                            ibft = 1
                        End If
                    Else
                        If sF(5) = sNotClose Then
                            newcolor = System.Drawing.Color.FromArgb(100, 250, 100)
                            ibft = 1 'Refered to another secntary
                        Else
                            newcolor = System.Drawing.Color.FromArgb(200, 255, 255)
                            ibft = 3 ' sended by another secntary
                        End If
                    End If
                Case Else
                    If sF(1) = "0" Then
                        If sF(6) = "" Then
                            newcolor = System.Drawing.Color.White
                            ibft = 0
                        Else
                            newcolor = System.Drawing.Color.FromArgb(150, 200, 255)
                            ibft = 4 ' sended by another secntary to all
                            sNotClose = sF(5)
                        End If
                    Else
                        If sNotClose = sF(5) Then
                            newcolor = System.Drawing.Color.FromArgb(100, 250, 255)
                            ibft = 4 'Refered to another secntary
                        Else
                            newcolor = System.Drawing.Color.FromArgb(192, 255, 192)
                            ibft = 2 ' sended by another secntary
                        End If
                    End If


                    ' The yellow highlight for records whose field 2 equals sDate applies only in
                    ' this branch, not when field 5 equals sU.
                    If sF(2) = sDate Then
                        newcolor = System.Drawing.Color.Yellow
                    End If
            End Select


            sF(4) = Replace(sF(4), " ", "")


            sPath1 = ""
            ' Field 16 is a tblIMS_Cartabl id. The loop walks up the iParentId chain with one
            ' query per level until the parent id is 0 or less, collecting names from leaf to
            ' root.
            If sF(16) <> "0" Then
                istatus = sF(16)
                While istatus > 0
                    sTmp = clsGen.GeneralQuery_asM(iUId, sConnect, "select chName M1,iParentId M2 from tblIMS_Cartabl where iId=" & istatus, 2)
                    sTmp = Replace(sTmp, "~", "")
                    sPath = Split(sTmp, "|")
                    ' Each level adds a leading backslash. For example, a leaf "A" whose parent is
                    ' "B" at the root gives "\A\B".
                    sPath1 = sPath1 + "\" + sPath(0)
                    istatus = sPath(1)
                End While

                Dim sPath2() As String
                Dim iii As Integer
                sPath2 = Split(sPath1, "\")
                sPath1 = ""
                ' Reverses the collected names so the root comes first, turning "\A\B" into
                ' "B\A\"; index 0 is the empty piece before the first backslash.
                For iii = UBound(sPath2) To 1 Step -1
                    sPath1 = sPath1 + sPath2(iii) + "\"
                Next
            End If
            ' When a folder path was built, only the file name after the last backslash of field
            ' 14 is kept.
            If InStr(sF(14), "\") <> 0 Then
                If sPath1 <> "" Then
                    sPath = Split(sF(14), "\")
                    sF(14) = sPath(UBound(sPath))
                End If
            End If

            ' Nineteen cells in order: the icon, fields 0 to 15, the folder path, then field 16.
            ' The grid must have columns in this order.
            Dim cellc As Object() = {ImageList1.Images(ibft), sF(0), sF(1), sF(2), sF(3), sF(4), sF(5), sF(6), sF(7), sF(8), sF(9), sF(10), sF(11), sF(12), sF(13), sF(14), sF(15), sPath1, sF(16)}

            dg.Rows.Add(cellc)


            ' Relies on the row just added sitting at index j, which holds only when the grid
            ' started empty.
            dg.Rows(j).DefaultCellStyle.BackColor = newcolor
        Next

    End Sub

    '  --------------------------------
End Module
