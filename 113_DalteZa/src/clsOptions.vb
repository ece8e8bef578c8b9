Imports System.Data.SqlClient
''' <summary>
''' Reads the system options, the newest row of tblIMS_Options, as one "|"-separated record in
''' this order: iQDateNoCT0..3, iQDateNoPerson, iMaxQNo, iQTransactionDateNo, sQAdminUserId,
''' chLate, iLateNo, chEnd, chParticular, iKartSub, iLateSub, iWorkRepSub, iWorkHour,
''' iWorkHourSub, iInsuranceHour, iInsurancePrice, iMaxFixQNo. "" when no options are saved yet,
''' "Error" on failure.
''' </summary>
Public Class clsOptions
    Private sSQL As String = ""

    Public Function Load(ByVal iUId As Integer, ByVal sConnect As String) As String
        Dim dr As SqlDataReader
        Dim sResult As String = ""
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "select iQDateNoCT0,iQDateNoCT1,iQDateNoCT2,iQDateNoCT3,iQDateNoPerson,iMaxQNo,iQTransactionDateNo,sQAdminUserId,chLate,iLateNo,chEnd,chParticular,iKartSub,iLateSub,iWorkRepSub,iWorkHour,iWorkHourSub,iInsuranceHour,iInsurancePrice,iMaxFixQNo from tblIMS_Options where iId=(select max(iId) from tblIMS_Options)"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            While dr.Read
                Dim i As Integer
                For i = 0 To dr.FieldCount - 1
                    sResult &= IIf(i = 0, "", "|") & LTrim(RTrim(dr.Item(i).ToString))
                Next
            End While
            Return sResult
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsOptions\Load", "", sSQL, 7, 1, "", True, 0)
            Return "Error"
        Finally
            bug.SaveHistory(iUId, sConnect, My.User.Name, "clsOptions\Load", "", sSQL, 7, 1, "", True, 0)
            If cn.State = ConnectionState.Open Then cn.Close()
        End Try
    End Function

End Class
