Imports System.Windows.Forms
Imports BravoVio
Imports Xunit

' The tests share BravoVio's globals (sConnect, iUserId) and DalteZa's shared connection, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The office database (OfficeDb) with the store tables, user 1 (admin/pw, full access) and user 2 (pw2, no
' rights), and BravoVio's main window shown for user 1 as the splash shows it; the menu tests click its items.
Public Class MdiMainDb
    Public Shared ReadOnly Cs As String = OfficeDb.Create("BravoVioMenu", "ObraRix.sql")
    Public Shared ReadOnly Mdi As mdiMain

    Shared Sub New()
        OfficeDb.AddUser(Cs, 1, "pw", True)
        OfficeDb.AddUser(Cs, 2, "pw2", False)
        LogIn(1, "pw")
        Mdi = New mdiMain
        Mdi.Show()
        Mdi.Timer2.Stop()
    End Sub

    Public Shared Sub LogIn(ByVal iUser As Integer, ByVal sPass As String)
        sConnect = Cs : iUserId = iUser : sUserPasswordDll = sPass
    End Sub

    ' Clicks a menu item of the main window as the user does; returns how many messages it showed.
    Public Shared Function Click(ByVal item As ToolStripMenuItem) As Integer
        Return OfficeDb.WithMessages(Sub()
                                         item.PerformClick()
                                         Application.DoEvents()
                                     End Sub)
    End Function
End Class
