' Adds a company contact row to tblIMS_CompanyPerson after checking for duplicates, asking the
' user through dlgMsgBox when a near match is found. Save first looks for an undeleted row with
' the same name, first name, iCId and bC. For bC = 0 with no first name it also matches on name
' alone and consults main.addAllreadyExist, which the dialog can set to a yes-to-all or no-to-all
' answer for later calls. A new iId is then read and inserted inside one transaction on the shared
' connection, after which OnSendComplited reports it.
Imports System.Data.SqlClient

Namespace Internals
Public Class clstblCompantPerson

    Private sSQL As String = ""
    Private sResult As String
    Private cn As SqlConnection
    Private cmd As SqlCommand
    Private tr As SqlTransaction
    Private main As WabManager
    Private iUserId As Integer = 1


  Public Event OnSendComplited(ByVal iSendId As Integer)
  ''' <summary>
  ''' Returns the new iId, -2 when an existing row is kept (id is then set from that row's second
  ''' column), or -1 on any error after logging and rollback. Null strings are stored as empty
  ''' strings.
  ''' </summary>
  Public Function Save(ByVal iUId As Integer, ByVal chName As String, ByVal chPFName As String, ByVal iCJobGroupCd As Integer,
    ByVal iCType As Integer, ByVal iCityCd As Integer, ByVal chFax As String, ByVal chMobile As String, ByVal chE_Mail As String, ByVal chWeb_Page As String,
    ByVal chPostalCode As String, ByVal chAddress As String, ByVal chNote As String, ByVal iDate As Integer, ByVal chTel1 As String,
    ByVal chTel2 As String, ByVal chTel3 As String, ByVal chTel4 As String, ByVal chTel5 As String, ByVal chTel6 As String, ByVal chTel7 As String,
    ByVal chTel8 As String, ByVal chTel9 As String, ByVal chTel10 As String, ByRef id As Integer, Optional bC As Integer = 1, Optional iCId As Integer = 0, Optional iPJobTitleCd As Integer = -1) As Long

    Dim dr As SqlDataReader = Nothing
    Dim iId As Integer
    Try

      sSQL = "select * from tblIMS_CompanyPerson where chName=@chName and chPFName=@chPFName and bDelete =0 and iCId=" & iCId & " and bC = " & bC

      cmd = New SqlCommand(sSQL, cn)
      cmd.Parameters.AddWithValue("@chName", If(chName, ""))
      cmd.Parameters.AddWithValue("@chPFName", If(chPFName, ""))
      If dr IsNot Nothing Then
        If dr.IsClosed = False Then
          dr.Close()
        End If
      End If
      dr = cmd.ExecuteReader
      If dr.HasRows Then
        dr.Read()
        id = dr.GetInt32(1)
        dr.Close()
        Return -2
      End If
      dr.Close()
      ' Loose match: only for bC = 0 and an empty first name, any undeleted bC = 0 row with the
      ' same name counts.
      If bC = 0 And String.IsNullOrEmpty(chPFName) Then
        sSQL = "select * from tblIMS_CompanyPerson where chName=@chName  and bDelete =0 and iCId=" & iCId & " and bc = 0"

        cmd = New SqlCommand(sSQL, cn)
        cmd.Parameters.AddWithValue("@chName", If(chName, ""))
        If dr IsNot Nothing Then
          If dr.IsClosed = False Then
            dr.Close()
          End If
        End If
        dr = cmd.ExecuteReader

        If dr.HasRows Then
          dr.Read()
          Using Warning As New dlgMsgBox
          ' The dialog appears only while no blanket answer is set and the existing row has a
          ' first name; otherwise the stored answer decides, so with state None and an existing
          ' row lacking a first name the save stops with -2.
          If main.addAllreadyExist = enmAlreadyExitststate.None And IIf(IsDBNull(dr("chpfName")), "", dr("chpfName")).ToString.Length > 0 Then
            Warning.lblExistContact.Text = IIf(IsDBNull(dr("chPFName")), "", dr("chPFName") & " ") & IIf(IsDBNull(dr("chName")), "", dr("chName"))
            Warning.lblNewContact.Text = chPFName & " " & chName
            Dim res As DialogResult = Warning.ShowDialog
            ' Cancel returns -2 and makes later matches stop too; Yes inserts just this once; OK
            ' inserts and sets yes-to-all; any other result returns -2.
            If res = DialogResult.Cancel Then
              main.addAllreadyExist = enmAlreadyExitststate.NotoAll
              id = dr.GetInt32(1)
              dr.Close()
              Return -2
            ElseIf res = DialogResult.Yes Then
            ElseIf res = DialogResult.OK Then
              main.addAllreadyExist = enmAlreadyExitststate.YestoAll
            Else
              id = dr.GetInt32(1)
              dr.Close()
              Return -2
            End If
          Else
            If main.addAllreadyExist = enmAlreadyExitststate.YestoAll Then
            Else
              id = dr.GetInt32(1)
              dr.Close()
              Return -2
            End If
          End If
          End Using

        End If
      End If
      dr.Close()

      tr = cn.BeginTransaction
      ' UPDLOCK with HOLDLOCK keeps the lock until the transaction ends, so a second Save in its
      ' own transaction waits here instead of reading the same maximum; e.g. a largest iId of 120
      ' gives 121, and an empty table gives 1.
      sSQL = "select max(iId)  as M from  tblIMS_CompanyPerson with (updlock, holdlock)"
      cmd = New SqlCommand(sSQL, cn, tr)
      dr = cmd.ExecuteReader()

      If dr.HasRows Then
          While dr.Read()

            If dr("M").GetType() Is GetType(System.DBNull) Then
              iId = 1
            Else
              iId = dr("M") + 1
            End If

          End While
      Else
        iId = 1
      End If
      dr.Close()

    ' The transaction covers both the read of the new iId and the insert.
    sSQL = "insert into tblIMS_CompanyPerson(iUserId ,iId,chName,chPFName,iCJobGroupCd,iCType,iCityCd,chFax,chMobile,chE_Mail,chWeb_Page,chPostalCode,chAddress,chNote, iDate,chTel1,chTel2,chTel3,chTel4,chTel5,chTel6,chTel7,chTel8,chTel9,chTel10,bC,iCId ,iPJobTitleCd,bDelete) values(" & iUId & "," & iId & ",@chName,@chPFName," & iCJobGroupCd & "," & iCType & "," & iCityCd & ",@chFax,@chMobile,@chE_Mail,@chWeb_Page,@chPostalCode,@chAddress,@chNote," & iDate & ",@chTel1,@chTel2,@chTel3,@chTel4,@chTel5,@chTel6,@chTel7,@chTel8,@chTel9,@chTel10," & bC & "," & iCId & "," & iPJobTitleCd & ",0)"
    cmd = New SqlCommand(sSQL, cn, tr)
      cmd.Parameters.AddWithValue("@chName", If(chName, ""))
      cmd.Parameters.AddWithValue("@chPFName", If(chPFName, ""))
      cmd.Parameters.AddWithValue("@chFax", If(chFax, ""))
      cmd.Parameters.AddWithValue("@chMobile", If(chMobile, ""))
      cmd.Parameters.AddWithValue("@chE_Mail", If(chE_Mail, ""))
      cmd.Parameters.AddWithValue("@chWeb_Page", If(chWeb_Page, ""))
      cmd.Parameters.AddWithValue("@chPostalCode", If(chPostalCode, ""))
      cmd.Parameters.AddWithValue("@chAddress", If(chAddress, ""))
      cmd.Parameters.AddWithValue("@chNote", If(chNote, ""))
      cmd.Parameters.AddWithValue("@chTel1", If(chTel1, ""))
      cmd.Parameters.AddWithValue("@chTel2", If(chTel2, ""))
      cmd.Parameters.AddWithValue("@chTel3", If(chTel3, ""))
      cmd.Parameters.AddWithValue("@chTel4", If(chTel4, ""))
      cmd.Parameters.AddWithValue("@chTel5", If(chTel5, ""))
      cmd.Parameters.AddWithValue("@chTel6", If(chTel6, ""))
      cmd.Parameters.AddWithValue("@chTel7", If(chTel7, ""))
      cmd.Parameters.AddWithValue("@chTel8", If(chTel8, ""))
      cmd.Parameters.AddWithValue("@chTel9", If(chTel9, ""))
      cmd.Parameters.AddWithValue("@chTel10", If(chTel10, ""))
      cmd.ExecuteNonQuery()
      ' The event fires only after the commit, so handlers see a stored row.
      tr.Commit()
      RaiseEvent OnSendComplited(iId)
      Return iId
    Catch ex As Exception
      main.Addlog("clsCompanyPerson_Save " & iUId & "|" & iId & "|" & chName & "|" & iCType & "|" & iCJobGroupCd & "|" & iCityCd & "|" & chFax & "|" & chE_Mail & "|" & chWeb_Page & "|" & chPostalCode & "|" & chAddress & "|" & chNote & "|" & iDate & "|" & bC & "|" & iCId & "|" & iPJobTitleCd & "   --" & sSQL, main.LogLevel)
      main.Addlog(sSQL, LogState.Errors)
      If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
      ' After a commit or rollback the transaction's Connection is Nothing, so this rolls back
      ' only a transaction still open.
      If tr IsNot Nothing AndAlso tr.Connection IsNot Nothing Then tr.Rollback()
    Return -1
    End Try
  End Function

  ''' <summary>
  ''' Save uses cn as given and never opens it itself.
  ''' </summary>
  Sub New(ByRef cm As SqlConnection, ByRef m As WabManager)
    cn = cm
    main = m
  End Sub
End Class
End Namespace
