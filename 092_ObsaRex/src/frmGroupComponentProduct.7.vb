' Handles the events of a product-definition window and fills its work grid. The price box is
' checked as it is typed in, choosing a product code looks up its number, and ComboSearch
' autocompletes combo boxes as keys are pressed. Fill_dgWork clears dgWork and starts bwRefresh.
' DoWork loads work records for the node selected in tv1 as one delimited string, and
' RunWorkerCompleted splits that string into grid rows, building a folder path for each row.
' clsObsaRex checks the caller's password and access rights before it shows the window modally.
Imports BRADATEC.clsGeneralTools

Partial Public Class frmGroupComponentProduct
    Inherits System.Windows.Forms.Form

#Region "Text Box"



    ''' <summary>
    ''' Only text that Convert.ToInt32 accepts is kept, so "12.5" clears the box and shows a
    ''' warning. Clearing the box fires TextChanged again with empty text, which enables txtPrice
    ''' again. While a whole number is present, txtPrice stays disabled.
    ''' </summary>
    Private Sub txtBoxPriceInDollar_TextChanged(sender As Object, e As EventArgs) Handles txtBoxPriceInDollar.TextChanged
        If txtBoxPriceInDollar.Text.Length > 0 Then
            Try
                Dim k As Integer = Convert.ToInt32(txtBoxPriceInDollar.Text)
                txtPrice.Enabled = False
            Catch ex As Exception
                txtBoxPriceInDollar.Text = ""
                MsgBox("incorrect format ")
            End Try
        Else
            txtPrice.Enabled = True
        End If
    End Sub
#End Region
#Region "Combo Box"
    Private Sub cmbBoxProductCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBoxProductCode.SelectedIndexChanged

        Try
            Dim ssql, sWindows As String

            ' The query uses the selected tree node's Tag and the chosen code. Single quotes in
            ' the code are doubled, so O'Neil is sent as O''Neil.
            ssql = "select * from tblIMS_ProductCode Where ProductPointer=" & tv1.SelectedNode.Tag.ToString & " and ProductCode='" & Replace(cmbBoxProductCode.Text, "'", "''") & "'"
            Dim sr As String = ""
            Dim dt As New DataTable

            If FillDataTable(sConnect, ssql, dt, sr, "") Then


                ' Only the first matching row's Number is used. With no match, the box keeps
                ' whatever text it had before.
                If dt.Rows.Count > 0 Then
                    txtBoxProductNumber.Text = dt.Rows(0).Item("Number").ToString
                End If

            Else
                MsgBox(sr)
            End If


        Catch ex As Exception
            ' Any exception, such as no node being selected, clears the product number before the
            ' failure is logged.
            txtBoxProductNumber.Text = ""
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\cmbBoxProductCode_SelectedIndexChanged", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
#End Region
#Region "CheckBox"
    Private Sub chkService_CheckedChanged(sender As Object, e As EventArgs) Handles chkService.CheckedChanged


    End Sub
#End Region
    Private Sub lvReport_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvReport.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Arrow, page, Home and End keys are ignored. Backspace (KeyValue 8) trims one more character.
    ''' FindString then selects the first item that starts with the text and highlights the
    ''' completed tail, so the next key typed replaces it. With no match, the last character is
    ''' dropped and the search runs again, so "abx" against "abc" falls back to "ab" and highlights
    ''' "c". The recursion stops once the text is empty.
    ''' </summary>
    Sub ComboSearch(ByVal cmb As ComboBox, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim strText As String
        If e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Next Or e.KeyCode = Keys.Prior Or e.KeyCode = Keys.Home Or e.KeyCode = Keys.End Then Exit Sub
        If cmb.Text <> "" And e.KeyValue = 8 Then
            cmb.Text = Mid(cmb.Text, 1, Len(cmb.Text) - 1)
        End If
        If cmb.Text <> "" Then
            strText = cmb.Text
            cmb.SelectedIndex = cmb.FindString(strText)
            If cmb.SelectedIndex = -1 Then
                cmb.Text = Mid(cmb.Text, 1, Len(cmb.Text) - 1)
                Call ComboSearch(cmb, e)
            Else
                cmb.SelectionStart = strText.Length
                cmb.SelectionLength = cmb.Text.Length() - strText.Length
            End If
        End If
    End Sub

    Private Sub btnWork_Click(sender As Object, e As EventArgs) Handles btnWork.Click
        Dim wfrmWork As New BrataTra.frmDailyWork(sConnect, iUserId, sUserAccess, dgWork, ImageList2)
        With wfrmWork
            If wfrmWork.IsDisposed Then
                wfrmWork.Close()
            Else
                .Name = "WDailywork"
                ' The dialog is loaded with the selected node's Tag and text before it is shown.
                ' It is disposed after ShowDialog returns.
                wfrmWork.LoadProduct(tv1.SelectedNode.Tag.ToString, tv1.SelectedNode.Text)

                wfrmWork.ShowDialog()
                wfrmWork.Dispose()

            End If
        End With
    End Sub

    Private Sub grpImage_Enter(sender As Object, e As EventArgs) Handles grpImage.Enter

    End Sub
    ''' <summary>
    ''' The wait cursor set here is reset in RunWorkerCompleted. If the worker is still busy,
    ''' RunWorkerAsync throws, and the exception is caught and logged.
    ''' </summary>
    Public Sub Fill_dgWork()
        Try
            dgWork.Rows.Clear()


            Me.Cursor = Cursors.WaitCursor
            bwRefresh.RunWorkerAsync()

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\Fill_dg", "", "", 7, 0, "", True, 0)
        End Try
    End Sub
    Private Sub bwRefresh_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwRefresh.DoWork
        Try


            Dim iFormId As Integer = 7
            ' The filter is a clause fragment, so a Tag of 42 gives " ProductId=42". The loaded
            ' string goes on through e.Result, and "Error" marks a failure.
            Dim ssql As String = " ProductId=" & tv1.SelectedNode.Tag.ToString

            Dim LoadClreditWork As New DalteZa.clsWork

            e.Result = LoadClreditWork.Load(iUserId, "", sConnect, 0, iFormId, ssql)

        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwRefresh_DoWork", "", "", 7, 0, "", True, 0)
            e.Result = "Error"
        End Try
    End Sub
    Private Sub bwRefresh_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwRefresh.RunWorkerCompleted
        dgWork.Rows.Clear()
        Try
            Me.Cursor = Cursors.Default

            Dim sResult As String
            Dim s As Integer, sR() As String
            Dim ir As Integer
            Dim ss(), ssi() As String
            sResult = e.Result


            ' "Z1" and "" leave the grid empty, and "Error" shows a message box. Any other value
            ' is parsed as records.
            Select Case sResult
                Case "Z1"

                Case "Error"
                    msg.ShowMessage(0, ".بروز خطا، لطفاًً فايل خطا را ببينيد", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
                Case ""

                Case Else
                    Dim rw
                    s = 0

                    Dim c As Color = Color.White
                    ' Records are split on "~" and fields on "|". The loop stops one piece short,
                    ' so "a|..~b|..~" splits into three pieces but gives two rows.
                    sR = Split(sResult, "~")
                    Dim g As New DalteZa.clsGenaral
                    Dim Sp As String = ""
                    Dim w As String = ""
                    For ir = 0 To UBound(sR) - 1
                        ss = Split(sR(ir), "|")

                        ' A record whose fields 5 and 6 are equal and not empty is logged in full,
                        ' but it is still added to the grid.
                        If ss(5) = ss(6) And ss(5) <> "" Then
                            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwRefresh_RunWorkerCompleted-sR(i)", sR(ir), "", 7, 0, "", True, 0)
                        End If

                        ss(4) = Replace(ss(4), " ", "")
                        Sp = ""
                        ' Field 16 is a tblIMS_Cartabl id. Each pass fetches a name and a parent
                        ' id and puts the name at the front of Sp, until a parent id of zero or
                        ' less is reached. For example, id 9 "B" with parent 4 "A", whose parent
                        ' is 0, gives "A\B\". This costs one query per ancestor for each row.
                        If ss(16) <> "0" Then
                            Dim gg As Integer = ss(16)
                            Do While gg > 0


                                w = g.GeneralQuery_asM(iUserId, sConnect, "select chName M1,iParentId M2 from tblIMS_Cartabl where iId=" & gg, 2)
                                w = Replace(w, "~", "")

                                ssi = Split(w, "|")
                                Sp = ssi(0) & "\" & Sp
                                gg = ssi(1)
                            Loop

                        End If
                        ' Field 14 is cut down to its last segment only when a path was built, so
                        ' "X\Y\file" becomes "file".
                        If InStr(ss(14), "\") Then
                            If Sp <> "" Then

                                ssi = Split(ss(14), "\")
                                ss(14) = ssi(UBound(ssi))

                            End If
                        End If

                        ' Fields 17 and 18 are placed before field 13, and the path and folder id
                        ' go last. This order must match the dgWork columns. Because s stays 0,
                        ' every row gets the first image.
                        rw = New Object() {ImageList1.Images(s), ss(0), ss(1), ss(2), ss(3), ss(4), ss(5), ss(6), ss(7), ss(8), ss(9), ss(10), ss(11), ss(12), ss(17), ss(18), ss(13), ss(14), ss(15), Sp, ss(16)}

                        dgWork.Rows.Add(rw)

                        ' Rows(ir) points to the row just added, because the grid was cleared at
                        ' the start of this handler.
                        dgWork.Rows(ir).DefaultCellStyle.BackColor = c


                    Next

            End Select



            Me.Cursor = Cursors.Default
        Catch ex As Exception
            bug.Save(iUserId, sConnect, My.User.Name, Me.Text & "\bwRefresh_RunWorkerCompleted", "", "", 7, 0, "", True, 0)

        Finally

        End Try
    End Sub

End Class
Public Class clsObsaRex
    Dim msg As New DalteZa.clsConvertButton
    ''' <summary>
    ''' A stored password that does not match shows a message and stops here. Next the access check
    ''' for this form runs, and the window opens only if both checks pass. The function returns 0 in
    ''' every case, so the caller cannot tell the outcomes apart.
    ''' </summary>
    Public Function Main(ByVal ConnectionString As String, ByVal iUId As Integer, ByVal sUserPasswordDll As String)

        Dim lUserDB As New DalteZa.clsGenaral
        Dim sToBeMatch As String
        sToBeMatch = lUserDB.GeneralQuery_asM(iUId, ConnectionString, "select Password M from [User] where Id=" & iUId)

        If sToBeMatch <> sUserPasswordDll Then
            msg.ShowMessage(0, ".پسورد وارد شده صحیح نمی باشد ", "خطا", "تاًييد", "", " ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.RightAlign)
            Return 0
        End If

        '-------------------------------
        Dim Group As New DalteZa.clsPersonnelAccess
        Dim sGroupOfIuserId As String = Group.Search_ENameType(iUId, ConnectionString)
        Dim CheckAccess As Boolean

        CheckAccess = Group.Access(iUId, ConnectionString, sGroupOfIuserId, "frmGroupComponentProduct", "معرفی محصولات")

        If CheckAccess = False Then
            Return 0
        End If
        '-----------------------------------------------
        Dim frmProductDef As New frmGroupComponentProduct(ConnectionString, iUId, sGroupOfIuserId)

        frmProductDef.ShowDialog()
        frmProductDef.Dispose()

        Return 0


    End Function



End Class
