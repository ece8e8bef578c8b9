' Hands out integer codes for rows of a lookup table whose name the caller passes in, with columns
' iCd and chDes, and reads a description back by its code. IdNo and Save run on the connection
' given to the constructor, while GetchDes opens its own connection through cnn. On an error the
' Object-returning methods log through main and return the string "Error" instead of a number.
Imports System.Data.SqlClient

Namespace Internals
Public Class cls_iCdDes

  Public cn As SqlConnection
  Public main As WabManager

  Private sSQL As String = ""
  Private sResult As String
  Private cmd As SqlCommand
  Private cnn As New clsConnectDB

#Region "IdNo"
  ''' <summary>
  ''' Returns one more than the largest iId, or 1 when the table is empty and MAX yields DBNull;
  ''' e.g. a largest iId of 41 gives 42. The Finally block closes the shared connection whether or
  ''' not the query worked.
  ''' </summary>
  Public Function IdNo(ByVal tblIMS_Name As String) As Object
    Dim id As Integer
    Dim dRd As SqlDataReader
    Try
      sSQL = "select max(iId)  as M from  " & tblIMS_Name
      cmd = New SqlCommand(sSQL, cn)
      dRd = cmd.ExecuteReader()

      If dRd.HasRows Then
        While dRd.Read()

          If dRd("M").GetType() Is GetType(System.DBNull) Then
            id = 1
          Else
            id = dRd("M") + 1
          End If

        End While
      Else
        id = 1
      End If
      Return id

    Catch ex As Exception
      main.Addlog("IdNo" & ex.Message & " " & sSQL, LogState.Errors)
      Return "Error"
    Finally
      If cn.State = ConnectionState.Open Then
        cn.Close()
      End If
    End Try
  End Function
#End Region
#Region "Save"
  Public Function Save(ByVal tblIMS_Name As String, ByVal chDes As String) As Object
    Dim DR As SqlDataReader = Nothing
    Dim id As Integer
    Try
      ' Descriptions shorter than two characters are refused with -1 before any query runs.
      If chDes.Length < 2 Then Return -1

      sSQL = "select * from " & tblIMS_Name & " where chDes=@chDes"
      cmd = New SqlCommand(sSQL, cn)
      cmd.Parameters.AddWithValue("@chDes", chDes)
      DR = cmd.ExecuteReader()
      If DR.HasRows Then
        DR.Read()
        Dim m_id As Integer
        ' A matching description returns that row's first column instead of a new code, so saving
        ' the same text twice leaves one row.
        m_id = DR.GetInt32(0)
        DR.Close()
         Return m_id
      Else
        DR.Close()
        sSQL = "select max(iCd)  as M from " & tblIMS_Name
        cmd = New SqlCommand(sSQL, cn)
        DR = cmd.ExecuteReader()
        If DR.HasRows Then
          While DR.Read
            If DR("M").GetType Is GetType(System.DBNull) Then

              id = 1
            Else
              ' The next code is the largest iCd plus one: with codes 1 to 7 present the new row
              ' gets 8.
              id = DR("M") + 1
            End If
          End While
        Else
          id = 1
        End If

      End If
      DR.Close()
      sSQL = "select * from " & tblIMS_Name
      cmd = New SqlCommand(sSQL, cn)
      Dim da As New SqlDataAdapter
      da.SelectCommand = cmd
      Dim ds As New DataSet
      ' The whole table is loaded so the adapter has a row layout; Update then writes the one
      ' added row through the insert command set below.
      da.Fill(ds, tblIMS_Name)

      sSQL = "insert into " & tblIMS_Name & " (iCd,chDes) values ( " & id & ",@chDes)"
      cmd = New SqlCommand(sSQL, cn)
      cmd.Parameters.AddWithValue("@chDes", chDes)
      da.InsertCommand = cmd
      Dim dr1 As DataRow
      dr1 = ds.Tables(0).NewRow
      dr1.Item("iCd") = id
      dr1.Item("chDes") = chDes
      ds.Tables(0).Rows.Add(dr1)
      da.Update(ds, tblIMS_Name)

      Return id
    Catch ex As Exception
      main.Addlog(ex.Message & "", LogState.Errors)
      If DR IsNot Nothing AndAlso Not DR.IsClosed Then DR.Close()
      Return "Error"
    End Try
  End Function
#End Region
  Public Function GetchDes(ByVal tblIMS_Name As String, ByVal iCd As Integer) As String
    Dim cm As SqlCommand
    Dim dr As SqlDataReader = Nothing
    ' -1 stands for no code and gives an empty string without a query.
    If iCd = -1 Then
      Return ""
    End If
    cm = New SqlCommand("Select * From " & tblIMS_Name & " where iCd =" & iCd.ToString)
    cm.Connection = cnn.ConnectDB(main.ConnectionString)
    Try
      ' CloseConnection makes each dr.Close also close the connection opened above.
      dr = cm.ExecuteReader(CommandBehavior.CloseConnection)
      If dr.HasRows Then
        dr.Read()
        Dim des As String = dr("chDes")
        dr.Close()
        Return des
      End If
      dr.Close()
    Catch ex As Exception
      main.Addlog(ex.Message, main.LogLevel)
      Try
        If dr IsNot Nothing Then dr.Close()
        If cm.Connection IsNot Nothing Then cm.Connection.Close()
      Catch ex1 As Exception
        main.Addlog(ex1.Message, main.LogLevel)
      End Try
    End Try
    ' Reached when no row has the code or the query failed.
    Return ""
  End Function
  Sub New(ByRef conn As SqlConnection, ByRef m As WabManager)
    main = m
    cn = conn

  End Sub
End Class
End Namespace
