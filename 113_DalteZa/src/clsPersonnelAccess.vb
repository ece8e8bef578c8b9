' Stores and checks per-user form permissions kept in tblIMS_PersonnelAccess, passing them around
' as delimited strings. Search_ENameType and Search_IdType flatten a user's permissions into
' records split by sChar, with fields split by sChar1. Access and AccessType test such a string by
' substring search for "~form|type~". Those searches only match when sChar and sChar1 are "~" and
' "|". Save_UserAccess takes the same id-based record format that Search_IdType produces and
' rewrites a user's rows from it. Every database method opens the shared cn itself, logs through
' bug, and closes cn in Finally.
Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class clsPersonnelAccess

    ''' <summary>
    ''' Shared by all methods: sSQL holds the last statement built, which is what the error and
    ''' history logs record. Search_ENameType and Search_IdType declare their own local sResult
    ''' instead of using this one.
    ''' </summary>
    Dim sSQL As String = "", sResult As String = ""

    ''' <summary>
    ''' Replaces all of a user's permission rows inside one transaction, so a failure rolls back
    ''' both the delete and the inserts. Returns "Z" on success and "Error" on failure.
    ''' </summary>
    Public Function Save_UserAccess(iUId As Integer, sConnect As String, sInfo As String)

        Dim tr As SqlTransaction = Nothing
        Try
            cn = Connect.ConnectDB(sConnect)
            tr = cn.BeginTransaction()

            sSQL = "delete from tblIMS_PersonnelAccess where iUserId=" & iUId
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Transaction = tr
            Dim u As Integer
            u = cmd.ExecuteNonQuery

            Dim i As Integer
            Dim sMyArray() As String
            Dim sDetail() As String
            Dim ad As SqlDataAdapter
            Dim ds As DataSet
            Dim NewRow As DataRow


            ' sInfo is expected to end with a trailing sChar. For example, "5|2~7|3~" splits into
            ' three items, the last one empty, and the loop stops at UBound - 1 to skip it.
            sMyArray = Split(sInfo, sChar)

            sSQL = "select * from tblIMS_PersonnelAccess "
            cmd = New SqlClient.SqlCommand(sSQL, cn)
            cmd.Transaction = tr

            ad = New SqlDataAdapter
            ds = New DataSet
            ad.SelectCommand = cmd
            ' The DataSet only supplies a row for the adapter to insert. InsertCommand's
            ' parameters are fixed values rather than column mappings, so each Update writes just
            ' the one row added in that pass.
            ad.Fill(ds, "tblIMS_PersonnelAccess")

            For i = 0 To UBound(sMyArray) - 1

                sDetail = Split(sMyArray(i), sChar1)

                sSQL = "insert into tblIMS_PersonnelAccess (iUserId,iRow,iFormId,iAccessType) values (@iUserId,@iRow,@iFormId,@iAccessType)"
                cmd = New SqlClient.SqlCommand(sSQL, cn)
                cmd.Transaction = tr
                cmd.Parameters.AddWithValue("@iUserId", iUId)
                ' iRow records the entry's position in sInfo, so the saved order follows the input
                ' order.
                cmd.Parameters.AddWithValue("@iRow", i)
                cmd.Parameters.AddWithValue("@iFormId", sDetail(0))
                cmd.Parameters.AddWithValue("@iAccessType", sDetail(1))


                ad.InsertCommand = cmd

                NewRow = ds.Tables(0).NewRow()
                NewRow.Item("iUserId") = iUId
                NewRow.Item("iRow") = i
                NewRow.Item("iFormId") = sDetail(0)
                NewRow.Item("iAccessType") = sDetail(1)
                ds.Tables(0).Rows.Add(NewRow)
                ad.Update(ds, "tblIMS_PersonnelAccess")

            Next

            tr.Commit()
            Save_UserAccess = "Z"
        Catch ex As Exception
            If tr IsNot Nothing Then
                Try
                    tr.Rollback()
                Catch
                End Try
            End If

            ' The separators are swapped for "+" and "_" only in the error log text. Because this
            ' runs before Finally, the history entry also records the replaced form after a
            ' failure.
            sInfo = Replace(sInfo, sChar1, "+")
            sInfo = Replace(sInfo, sChar, "_")

            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnelAccess\Save_UserAccess", "iUId:" & iUId & ",sInfo:" & sInfo, sSQL, 7, 1, "", True, 0)
            Save_UserAccess = "Error"

        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnelAccess\Save_UserAccess", "iUId:" & iUId & ",sInfo:" & sInfo, sSQL, 7, 1, "", True, 0)

            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns one sChar-terminated record per active table, ordered by iRow. Each record holds
    ''' seven sChar1-separated fields with the names trimmed. Returns "Z1" when no table is active.
    ''' </summary>
    Public Function Load_Tables(iUId As Integer, sConnect As String)

        Dim DR As SqlDataReader
        Try
            ' sResult is a class field, so it must be cleared, or text from an earlier call would
            ' be prepended.
            sResult = ""
            cn = Connect.ConnectDB(sConnect)

            sSQL = "select * from tblIMS_Tables where bActive=1 order by iRow"
            cmd = New SqlClient.SqlCommand(sSQL, cn)

            DR = cmd.ExecuteReader

            If DR.HasRows Then
                Do While DR.Read = True

                    sResult = sResult & DR("iRow") & sChar1 & DR("iId") & sChar1 & LTrim(RTrim(DR("chEFormName"))) & sChar1 & LTrim(RTrim(DR("chPFormName"))) & sChar1 & LTrim(RTrim(DR("chEtableName"))) & sChar1 & LTrim(RTrim(DR("chPTableName"))) & sChar1 & DR("iToolBarNo") & sChar

                Loop

                Load_Tables = sResult
            Else
                Load_Tables = "Z1"
            End If

        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnelAccess\Load_Tables", "", sSQL, 7, 1, "", True, 0)
            Load_Tables = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnelAccess\Load_Tables", "", sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds the name-keyed permission string that Access and AccessType search.
    ''' </summary>
    Public Function Search_ENameType(iUId As Integer, sConnect As String)
        Dim DR As SqlDataReader

        Try

            Dim sResult As String = ""

            cn = Connect.ConnectDB(sConnect)

            sSQL = "SELECT tblIMS_PersonnelAccess.iAccessType, tblIMS_Tables.chEFormName FROM tblIMS_PersonnelAccess INNER JOIN " & _
                   "tblIMS_Tables  ON tblIMS_Tables.iId = tblIMS_PersonnelAccess.iFormId where tblIMS_PersonnelAccess.iUserId=" & iUId

            cmd = New SqlClient.SqlCommand(sSQL, cn)

            DR = cmd.ExecuteReader(CommandBehavior.CloseConnection)

            If DR.HasRows Then
                ' A leading separator lets the first entry match "~name|" too.
                sResult = sChar

                Do While DR.Read = True

                    sResult = sResult & LTrim(RTrim(DR("chEFormName"))) & sChar1 & LTrim(RTrim(DR("iAccessType"))) & sChar


                Loop
            Else
                sResult = "Z1"
            End If

            Dim gn As New clsGenaral
            Dim bFullAccess As Boolean

            ' The query's single value M is read into a Boolean through late binding, allowed by
            ' Option Strict Off.
            bFullAccess = gn.GeneralQuery_asM(iUId, sConnect, "select bFullAccess M from tblIMS_Personnel " & _
                                              "where iUserId=" & iUId)


            If bFullAccess Then
                ' The marker goes in front even when the user has no rows, giving
                ' "~bFullAccess|3~Z1". Access and AccessType check this marker first.
                sResult = "~bFullAccess|3~" & sResult
            End If

            Search_ENameType = sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnelAccess\Search_ENameType", "iUserId:" & iUId, sSQL, 7, 1, "", True, 0)
            Search_ENameType = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnelAccess\Search_ENameType", "iUserId:" & iUId, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns the same layout as Search_ENameType but keyed by form id. It has no leading
    ''' separator and no full-access marker, which matches the input format Save_UserAccess expects.
    ''' </summary>
    Public Function Search_IdType(iUId As Integer, sConnect As String)
        Dim DR As SqlDataReader

        Try

            Dim sResult As String = ""

            cn = Connect.ConnectDB(sConnect)

            sSQL = "select iFormId ,iAccessType  from tblIMS_PersonnelAccess where iUserId=" & iUId

            cmd = New SqlClient.SqlCommand(sSQL, cn)

            DR = cmd.ExecuteReader(CommandBehavior.CloseConnection)

            If DR.HasRows Then

                Do While DR.Read = True

                    sResult = sResult & DR("iFormId") & sChar1 & DR("iAccessType") & sChar


                Loop
            Else
                sResult = "Z1"
            End If

            Search_IdType = sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsPersonnelAccess\Search_IdType", "iUserId:" & iUId, sSQL, 7, 1, "", True, 0)
            Search_IdType = "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsPersonnelAccess\Search_IdType", "iUserId:" & iUId, sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function


    ''' <summary>
    ''' The full-access marker lets the user open any form. Otherwise, any entry for frmNameE,
    ''' whatever its type, is enough. A refusal shows a message and returns False without logging,
    ''' while an allowed open is logged as "Load".
    ''' </summary>
    Public Function Access(iUId As Integer, sConnect As String, sUserAccess As String, frmNameE As String, frmNameP As String) As Boolean

        If InStr(sUserAccess, "~bFullAccess|3") = 0 Then
            If InStr(sUserAccess, "~" & frmNameE & "|") = 0 Then
                msg.ShowMessage(0, " شما اجازه دسترسی به فرم " & frmNameP & " را ندارید ", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Access = False
                Exit Function
            End If
        End If
        Dim clLogin As New clsLogin
        clLogin.Save(iUId, sConnect, My.User.Name, frmNameE, "Load", frmNameP)
        Access = True
    End Function

    ''' <summary>
    ''' Types rise in strength, so a type-3 entry also satisfies a type-2 check. For example, with
    ''' "~frmA|2~", iType 2 returns True but iType 3 shows the delete message and returns False.
    ''' </summary>
    Public Function AccessType(sUserAccess As String, frmName As String, iType As Integer) As Boolean

        If InStr(sUserAccess, "~bFullAccess|3") <> 0 Then
            AccessType = True
            Exit Function
        End If

        Select Case iType

            Case 1

            Case 2
                ' The trailing "~" in the search text stops a type digit from matching the start
                ' of a longer value.
                If InStr(sUserAccess, "~" & frmName & "|2~") = 0 And InStr(sUserAccess, "~" & frmName & "|3~") = 0 Then

                    msg.ShowMessage(0, ".شما اجازه ذخیره یا ویرایش در این فرم را ندارید", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    AccessType = False
                    Exit Function
                End If
                AccessType = True
            Case 3
                If InStr(sUserAccess, "~" & frmName & "|3~") = 0 Then
                    msg.ShowMessage(0, ".شما اجازه حذف در این فرم را ندارید", "اطلاع", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                    AccessType = False
                    Exit Function
                End If
                AccessType = True


        End Select
    End Function

End Class
