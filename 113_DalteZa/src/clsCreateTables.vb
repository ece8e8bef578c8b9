' Checks and builds the SQL Server schema of the application. tblExist walks a fixed list of 54
' table names and reports each one whose dbo object is absent. Create_Tables calls one private
' Create_ function per table, in a fixed order. Each Create_ function takes its own connection
' from Connect.ConnectDB, looks the name up in sysobjects, runs CREATE TABLE and usually an ALTER
' TABLE for the key and defaults, and appends a display text to the shared sTable string, which
' becomes the caller's result. Tables created in the same run get seed rows through
' clsGenaral.ExecuteQuery, cls_CdDes.Save or tblIMS_Tables_Save, and most failures become False or
' "Error" instead of an exception.
Imports System.Data.SqlClient
''' <summary>
''' Creates the SQL Server tables of the system when they are missing and writes default rows into
''' the lookup tables. All methods share the fields cn, cmd, dr, sSQL, sTable and sResult, so calls
''' on one instance must not overlap.
''' </summary>
Public Class clsCreateTables
    ''' <summary>
    ''' Every method that reaches the database overwrites this field with the connection from
    ''' Connect.ConnectDB, and its Finally block closes whatever the field holds at that moment.
    ''' That is the method's own connection only because no method here calls another database
    ''' method while its own connection is still open.
    ''' </summary>
    Dim cn As SqlConnection
    ''' <summary>
    ''' Holds the reader from the latest existence query. The Create_ functions close it before
    ''' running DDL on the same connection. TableExist never closes it and relies on its Finally
    ''' block closing the connection.
    ''' </summary>
    Dim dr As SqlDataReader
    ''' <summary>
    ''' Collects the display texts of tables found missing by tblExist or created by Create_Tables,
    ''' each followed by "|". Both methods reset it before they start.
    ''' </summary>
    Dim sTable As String
    ''' <summary>
    ''' Keeps the text of the latest query so a Catch block can hand it to bug.Save. TableExist,
    ''' tblIMS_Tables_Save, Delete and Create_tblIMS_Work pass it on, and the other methods pass "".
    ''' The initial "" means a log call made before any assignment sends an empty string rather than
    ''' Nothing.
    ''' </summary>
    Dim sSQL As String = ""
    ''' <summary>
    ''' Holds the last status text returned by the row-writing helpers. It is compared against
    ''' "Error" in the Default_ functions, and TableExist uses it for "True" or "False".
    ''' </summary>
    Dim sResult As String
    ''' <summary>
    ''' Returns the display texts of the tables that do not exist yet, each followed by "|". It
    ''' returns "" when all of them exist and "Error" when the method itself throws. Nothing is
    ''' created here.
    ''' </summary>
    Function tblExist(ByVal iUId As Integer, ByVal sConnect As String) As String
        ' The Try wraps the whole walk. One exception that escapes a TableExist call ends the
        ' loop, the texts gathered so far are dropped, and the caller sees only "Error".
        Try
            ' Each entry has the form "table name|display text" and ends with "~". The final "~"
            ' must stay, because the loop below stops one element short of the end of the split
            ' array. A table added to Create_Tables also needs an entry here to be reported as
            ' missing.
            Dim sAllTable As String = "tblIMS_BusinessBenefit|جدول سود بازرگانی~" & _
                        "tblIMS_Bylaw|جدول آیین نامه ها~" & _
                        "tblIMS_City|جدول شهر ها~" & _
                        "tblIMS_CityTelCd|جدول پیش شماره تلفن شهرستان ها~" & _
                        "tblIMS_CJobGroup|جدول گروه شغلی شرکت ها~" & _
                        "tblIMS_CompanyBuilding|جدول ساختمان های شرکت~" & _
                        "tblIMS_CompanyPerson|جدول افراد و شرکت ها~" & _
                        "tblIMS_CompanyUnit|جدول واحدهای شرکت~" & _
                        "tblIMS_CustLevel|جدول سطوح مشتریان~" & _
                        "tblIMS_Debug|جداول پشتیبانی-نصب~" & _
                        "tblIMS_DebugInf|جداول پشتیبانی-مشکلات پیش آمده~" & _
                        "tblIMS_DebugProposal|جداول پشتیبانی-پیشنهادات~" & _
                        "tblIMS_DocType|جدول نوع اسناد~" & _
                        "tblIMS_Employ|جداول استخدامی-استخدام~" & _
                        "tblIMS_EmployKnowledge|جداول استخدامی-تجربه های کاری~" & _
                        "tblIMS_EmployOpinion|جداول استخدامی-بررسی فرم~" & _
                        "tblIMS_EmployPersonal|جداول استخدامی-اطلاعات شخصی~" & _
                        "tblIMS_EmploySchoolDoc|جداول استخدامی-مدارک تحصیلی~" & _
                        "tblIMS_EmployWorkHistory|جداول استخدامی-سوابق شغلی~" & _
                        "tblIMS_Error|جدول باگ ها~" & _
                        "tblIMS_Cartabl|جدول معرفی کارتابل ها~" & _
                        "tblIMS_FixCType|جدول نوع شرکت ها ثابت~" & _
                        "tblIMS_FixMonth|جدول ماه های سال ثابت~" & _
                        "tblIMS_FixQ|جدول مالکیت مشتری ها ثابت~" & _
                        "tblIMS_FixWeekDay|جدول روزهای هفته ثابت~" & _
                        "tblIMS_Gratuity|جدول پاداش ها~" & _
                        "tblIMS_GroupComponentProduct|جدول گروه کالا و قطعات~" & _
                        "tblIMS_Inventory|جدول انبار~" & _
                        "tblIMS_Log|جدول وضعیت پرسنل~" & _
                        "tblIMS_Meeting|جدول جلسات~" & _
                        "tblIMS_NoteBook|جدول دفتر یادداشت~" & _
                        "tblIMS_Options|جدول تنظیمات سیستم~" & _
                        "tblIMS_Personnel|جدول پرسنل~" & _
                        "tblIMS_PersonnelAccess|جدول نوع دسترسی پرسنل~" & _
                        "tblIMS_PersonnelDes|جدول پرونده پرسنل~" & _
                        "tblIMS_PersonnelInternalTel|جدول تلفن های داخلی پرسنل~" & _
                        "tblIMS_PersonnelManagerDes|جدول شرح مدیریتی پرسنل~" & _
                        "tblIMS_PersonnelSalary|جدول حقوق پرسنل~" & _
                        "tblIMS_PersonnelStrap|جدول فیش حقوقی پرسنل~" & _
                        "tblIMS_PersonnelStrapGratuity|جدول اضافه و کسر فیش حقوقی پرسنل اتومات ~" & _
                        "tblIMS_PersonnelStrapGratuityManual|جدول اضافه و کسر فیش حقوقی پرسنل دستی~" & _
                        "tblIMS_PersonnelTime|جدول ساعت های ورود و خروج پرسنل~" & _
                        "tblIMS_PJobTitle|جدول سمت ها~" & _
                        "tblIMS_ProductComponentR|جدول فرمول محصولات~" & _
                        "tblIMS_Project|جدول پروژه ها~" & _
                        "tblIMS_Province|جدول استان ها~" & _
                        "tblIMS_ProvinceCity|جدول شهر استان ها~" & _
                        "tblIMS_Quarantine|جدول مالکیت مشتری ها~" & _
                        "tblIMS_UserAccess|جدول گروه بندی پرسنل~" & _
                        "tblIMS_Version|جدول نصب اتومات~" & _
                        "tblIMS_WebInf1|جدول اطلاعات وب 1~" & _
                        "tblIMS_WebInf2|جدول اطلاعات وب 2~" & _
                        "tblIMS_Work|جدول کار روزانه~" & _
                        "tblIMS_Tables|جدول نام جداول سیستم~"
            ' Cleared so that only this call's missing tables are reported, not names left from an
            ' earlier call.
            sTable = ""
            Dim i As Integer
            Dim s As String()
            ' The list holds 54 entries plus the trailing "~", so aAll has 55 elements and
            ' UBound(aAll) is 54. The loop below runs i = 0 to 53, one pass per table.
            Dim aAll As String() = Split(sAllTable, "~")
            ' The list ends with "~", so Split returns one empty element after the last entry.
            ' Stopping at UBound - 1 skips that element, which has no "|" and would make s(1)
            ' fail. For example, "a|x~b|y~" splits into three elements, and the loop visits only
            ' indexes 0 and 1.
            For i = 0 To UBound(aAll) - 1
                ' Each entry needs exactly one "|" between name and text. A display text that
                ' contained "|" or "~" would be cut apart. An entry with no "|" would make s(1)
                ' throw and send the whole call to the Catch.
                s = Split(aAll(i), "|")
                ' s(0) is the name checked in the database. s(1) is the text added to the result.
                If TableExist(iUId, sConnect, s(0)) = False Then
                    ' Each missing table adds its text plus "|", so the result always ends with a
                    ' separator. Two missing tables give "x|y|", and none gives "".
                    sTable &= s(1) & "|"
                End If
            Next
            ' Hands back sTable as built by this call, for example "" when all 54 tables are
            ' present. The field keeps that value until the next tblExist or Create_Tables call
            ' resets it.
            tblExist = sTable
        Catch ex As Exception
            ' bug.Save gets the user id, the connection string, My.User.Name and a fixed label.
            ' The input and SQL slots are empty because nothing specific to one table is known at
            ' this point. The remaining arguments are clsGenaral enum values and fixed flags.
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\TablesExist", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            ' Callers tell a failure from a list of names only by this exact text.
            tblExist = "Error"
        End Try
    End Function
    ''' <summary>
    ''' Returns True when an object named dbo. plus tblIMS_Name exists. It takes a fresh connection
    ''' from Connect.ConnectDB on every call and closes it in Finally. ExecuteReader runs without an
    ''' Open call, so ConnectDB must return the connection already open.
    ''' </summary>
    Function TableExist(ByVal iUId As Integer, ByVal sConnect As String, ByVal tblIMS_Name As String) As Boolean
        ' tblExist calls this once per entry, so a full check makes 54 separate
        ' connection-and-query round trips, each of which closes its connection before the next
        ' starts.
        Try
            cn = Connect.ConnectDB(sConnect)
            ' OBJECT_ID returns NULL for a name that does not exist, and id = NULL matches no row,
            ' so an empty result means the object is absent. Any object type under that name
            ' counts as present, because sysobjects lists views and procedures too.
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID(@name)"
            ' The command goes into the shared cmd field and replaces whatever command an earlier
            ' method left there.
            cmd = New SqlCommand(sSQL, cn)
            ' The schema prefix is added here, so callers pass the bare table name, such as
            ' tblIMS_City. The name travels as a parameter and is not spliced into the SQL text.
            cmd.Parameters.AddWithValue("@name", "dbo." & tblIMS_Name)
            ' With CommandBehavior.CloseConnection, closing the reader also closes the connection.
            ' The Finally block closes the connection as well whenever it is still open.
            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            ' HasRows is read without calling Read. That is enough to tell an empty result from a
            ' one-row result, and no column values are needed.
            If dr.HasRows Then
                ' sResult is a String field, so this line stores the text "True" or "False". The
                ' Return below converts that text back to Boolean.
                sResult = True
            Else
                sResult = False
            End If
            ' Converting the String field back to Boolean here, and storing True or False into it
            ' above, are implicit narrowing conversions. They compile only while Option Strict is
            ' Off for this code.
            Return sResult
        Catch ex As Exception
            ' After logging, execution leaves the Catch without a Return, so the function yields
            ' the default False. tblExist therefore reports a table whose check threw an exception
            ' as missing.
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\TableExist", "tblIMS_Name:" & tblIMS_Name, sSQL, clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
        Finally
            ' dr is never closed in this method, so CloseConnection never fires on the normal
            ' path. This Close is what ends the connection after the Return or after the Catch.
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates every missing table in a fixed order and seeds lookup rows into the tables created
    ''' now. Returns the display texts of the tables created in this call, each followed by "|". It
    ''' returns "" when nothing was new and "Error" when an exception escapes. No foreign keys are
    ''' declared between these tables, so the order of creation and seeding does not depend on
    ''' lookup tables being filled first.
    ''' </summary>
    Function Create_Tables(ByVal iUId As Integer, ByVal sConnect As String) As String
        ' Every Create_, Default_ and Delete call below catches its own exceptions. This Catch is
        ' therefore left for exceptions those methods do not catch themselves, such as one thrown
        ' by clsGenaral.ExecuteQuery.
        Try
            ' One clsGenaral instance serves every seed insert below. The values its ExecuteQuery
            ' returns are not checked, so a failed seed row changes neither sTable nor the text
            ' this function returns.
            Dim c As New clsGenaral
            ' Reset so the return value lists only the tables created by this call.
            sTable = ""
            ' sFailTable gathers the names whose Create_ call returned False. That covers both
            ' tables that already existed and tables whose creation failed, and it plays no part
            ' in the returned value.
            Dim sFailTable As String = ""
            ' Each Create_ call opens and closes its own connection and catches its own errors. A
            ' failure here therefore does not stop the calls that follow, and the run goes on to
            ' the remaining tables.
            If Not Create_tblIMS_BusinessBenefit(iUId, sConnect) Then sFailTable = "tblIMS_BusinessBenefit,"
            If Not Create_tblIMS_Error(iUId, sConnect) Then sFailTable = "tblIMS_Error,"
            ' tblIMS_Bylaw gets no seed rows. Only its chColor default applies to rows added later
            ' by other code.
            If Not Create_tblIMS_Bylaw(iUId, sConnect) Then sFailTable &= "tblIMS_Bylaw,"
            ' Each seed insert sits inside the success branch because every Create_ function
            ' returns False when the table already exists. Defaults are therefore written only
            ' into a table created in this same call. A second run never repeats them against the
            ' primary key. A failed creation also returns False, so nothing is seeded then either.
            If Create_tblIMS_City(iUId, sConnect) Then
                ' The -1 row with an empty description gives code columns a blank entry to point
                ' at. CJobGroup, CompanyUnit, CustLevel, FixCType, FixMonth and PJobTitle get the
                ' same row. chDes is NOT NULL in tblIMS_City, so the blank row must use '' rather
                ' than NULL.
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_City  (iCd,chDes) values (-1,'')")
                ' Apart from the blank -1 row, code 1 is the only city written. Later rows must
                ' use other codes because iCd is the key and has no IDENTITY.
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_City  (iCd,chDes) values (1,'تهران')")
            Else
                sFailTable &= "tblIMS_City,"
            End If
            If Not Create_tblIMS_CityTelCd(iUId, sConnect) Then sFailTable &= "tblIMS_CityTelCd,"
            If Create_tblIMS_CJobGroup(iUId, sConnect) Then
                ' tblIMS_CJobGroup receives only the blank -1 row. That is the code both
                ' CompanyPerson seed rows store in iCJobGroupCd.
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_CJobGroup  (iCd,chDes) values (-1,'')")
            Else
                sFailTable &= "tblIMS_CJobGroup,"
            End If
            ' tblIMS_CompanyBuilding starts empty.
            If Not Create_tblIMS_CompanyBuilding(iUId, sConnect) Then sFailTable &= "tblIMS_CompanyBuilding,"
            ' Both seed rows carry bDelete = 1 and use -1 for every lookup code. That is the same
            ' code the blank rows of tblIMS_CJobGroup, tblIMS_City, tblIMS_FixCType and
            ' tblIMS_PJobTitle receive. iId is the primary key, so the two rows must keep distinct
            ' values, -1 and 0. chName is NOT NULL, which is why it gets '' rather than NULL.
            If Create_tblIMS_CompanyPerson(iUId, sConnect) Then
                ' The first row uses -1 for iUserId and iId. "- 1" with a space is still the
                ' integer -1, because SQL Server reads the minus sign as unary. iCId and bC are 0,
                ' and bDelete is 1. Values match the column list by position, so a column added to
                ' the list needs its value at the same place.
                c.ExecuteQuery(iUId, sConnect, "INSERT INTO tblIMS_CompanyPerson (iUserId,iId,iCJobGroupCd,iCType,iCityCd,iPJobTitleCd,iCId,bC,bDelete,iDate,chName,chPFName,chFax,chMobile,chE_Mail,chWeb_Page,chPostalCode,chAddress,chNote,chTel1,chTel2,chTel3,chTel4,chTel5,chTel6,chTel7,chTel8,chTel9,chTel10) " & _
                    "VALUES(- 1,- 1,- 1, - 1, - 1, - 1, 0, 0, 1,13861001, '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '','')")
                ' The second row differs only in iUserId 1 and iId 0. Columns missing from both
                ' column lists take their table defaults, so iCustNo and iCustLevelCd become -1
                ' while chAtachFile and TF_Id stay NULL.
                c.ExecuteQuery(iUId, sConnect, "INSERT INTO tblIMS_CompanyPerson (iUserId,iId,iCJobGroupCd,iCType,iCityCd,iPJobTitleCd,iCId,bC,bDelete,iDate,chName,chPFName,chFax,chMobile,chE_Mail,chWeb_Page,chPostalCode,chAddress,chNote,chTel1,chTel2,chTel3,chTel4,chTel5,chTel6,chTel7,chTel8,chTel9,chTel10) " & _
                               "VALUES(  1,  0,- 1, - 1, - 1, - 1, 0, 0, 1,13861001, '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '','')")
            Else
                sFailTable &= "tblIMS_CompanyPerson,"
            End If
            If Create_tblIMS_CompanyUnit(iUId, sConnect) Then
                sResult = c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_CompanyUnit  (iCd,chDes) values (-1,'')")
                ' This is the only place in Create_Tables that writes tblIMS_CompanyUnit.
                ' Default_tblIMS_CompanyUnit is a separate path that writes its own blank row and
                ' a list of names through cls_CdDes.
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_CompanyUnit  (iCd,chDes) values (1,'مدیریت')")
            Else
                sFailTable &= "tblIMS_CompanyUnit,"
            End If
            If Create_tblIMS_CustLevel(iUId, sConnect) Then
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_CustLevel (iCd,chDes) values (-1,'')")
            Else
                sFailTable &= "tblIMS_CustLevel,"
            End If
            ' The three support tables, tblIMS_Debug, tblIMS_DebugInf and tblIMS_DebugProposal,
            ' are created empty.
            If Not Create_tblIMS_Debug(iUId, sConnect) Then sFailTable &= "tblIMS_Debug,"
            If Not Create_tblIMS_DebugInf(iUId, sConnect) Then sFailTable &= "tblIMS_DebugInf,"
            If Not Create_tblIMS_DebugProposal(iUId, sConnect) Then sFailTable &= "blIMS_DebugProposal,"
            If Not Create_tblIMS_DocType(iUId, sConnect) Then sFailTable &= "tblIMS_DocType,"
            ' The six Employ tables are created empty. tblIMS_Employ is keyed on iId, and each of
            ' the other five carries iEmployId in its key.
            If Not Create_tblIMS_Employ(iUId, sConnect) Then sFailTable &= "tblIMS_Employ,"
            If Not Create_tblIMS_EmployKnowledge(iUId, sConnect) Then sFailTable &= "tblIMS_EmployKnowledge,"
            If Not Create_tblIMS_EmployOpinion(iUId, sConnect) Then sFailTable &= "tblIMS_EmployOpinion,"
            If Not Create_tblIMS_EmployPersonal(iUId, sConnect) Then sFailTable &= "tblIMS_EmployPersonal,"
            If Not Create_tblIMS_EmploySchoolDoc(iUId, sConnect) Then sFailTable &= "tblIMS_EmploySchoolDoc,"
            If Not Create_tblIMS_EmployWorkHistory(iUId, sConnect) Then sFailTable &= "tblIMS_EmployWorkHistory,"
            If Not Create_tblIMS_Cartabl(iUId, sConnect) Then sFailTable &= "tblIMS_Cartabl,"
            ' FixCType uses codes 0 to 3 plus -1. The blank row is inserted last here and first in
            ' other tables. That order does not matter, because iCd is the key and no code
            ' repeats.
            If Create_tblIMS_FixCType(iUId, sConnect) Then
                ' Each description here fits the nvarchar(20) chDes. A longer text would make only
                ' that one insert fail, while the other rows are still written because every
                ' insert is a separate statement.
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixCType  (iCd,chDes) values (0,'خصوصي')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixCType  (iCd,chDes) values (1,'دولتي')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixCType  (iCd,chDes) values (2,'نيمه خصوصي')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixCType  (iCd,chDes) values (3,'ساير')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixCType  (iCd,chDes) values (-1,'')")
            Else
                sFailTable &= "tblIMS_FixCType,"
            End If
            ' tblIMS_FixQ is keyed on iQ, not iCd, and holds codes 0, 1 and 2. tblIMS_Quarantine
            ' has a NOT NULL column of the same name, iQ.
            If Create_tblIMS_FixQ(iUId, sConnect) Then
                ' Three rows with codes 0, 1 and 2, written in ascending order. Further rows for
                ' this table must fill iQ, since the table has no iCd column.
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixQ  (iQ,chDes) values (0,'تمام شده')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixQ  (iQ,chDes) values (1,'موقت')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixQ  (iQ,chDes) values (2,'دایم')")
            Else
                sFailTable &= "tblIMS_FixQ,"
            End If
            ' Week days are coded 0 to 6, and no blank -1 row is added, unlike the month table.
            If Create_tblIMS_FixWeekDay(iUId, sConnect) Then
                ' Seven rows with codes 0 through 6, in the order they are written here.
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixWeekDay  (iCd,chDes) values (0,'شنبه')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixWeekDay  (iCd,chDes) values (1,'یک شنبه')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixWeekDay  (iCd,chDes) values (2,'دوشنبه')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixWeekDay  (iCd,chDes) values (3,'سه شنبه')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixWeekDay  (iCd,chDes) values (4,'چهارشنبه')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixWeekDay  (iCd,chDes) values (5,'پنج شنبه')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixWeekDay  (iCd,chDes) values (6,'جمعه')")
            Else
                sFailTable &= "tblIMS_FixWeekDay,"
            End If
            ' Months are coded 1 to 12, so a month number can be used directly as its code. -1 is
            ' the blank entry.
            If Create_tblIMS_FixMonth(iUId, sConnect) Then
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (-1,'')")
                ' Code 1 follows the blank row. Once the table is seeded, a lookup by any month
                ' number from 1 to 12 finds exactly one row.
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (1,'فروردین')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (2,'اردیبهشت')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (3,'خرداد')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (4,'تیر')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (5,'مرداد')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (6,'شهریور')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (7,'مهر')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (8,'آبان')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (9,'آذر')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (10,'دی')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (11,'بهمن')")
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_FixMonth  (iCd,chDes) values (12,'اسفند')")
            Else
                sFailTable &= "tblIMS_FixMonth,"
            End If
            ' None of the tables from here through tblIMS_PersonnelTime receives seed rows.
            ' tblIMS_Options, for example, is created with no row at all.
            If Not Create_tblIMS_GroupComponentProduct(iUId, sConnect) Then sFailTable &= "tblIMS_GroupComponentProduct,"
            If Not Create_tblIMS_Gratuity(iUId, sConnect) Then sFailTable &= "tblIMS_Gratuity,"
            If Not Create_tblIMS_PersonnelInternalTel(iUId, sConnect) Then sFailTable &= "tblIMS_PersonnelInternalTel,"
            If Not Create_tblIMS_Inventory(iUId, sConnect) Then sFailTable &= "tblIMS_Inventory,"
            If Not Create_tblIMS_Log(iUId, sConnect) Then sFailTable &= "tblIMS_Log,"
            If Not Create_tblIMS_Meeting(iUId, sConnect) Then sFailTable &= "tblIMS_Meeting,"
            If Not Create_tblIMS_NoteBook(iUId, sConnect) Then sFailTable &= "tblIMS_NoteBook"
            If Not Create_tblIMS_Options(iUId, sConnect) Then sFailTable &= "tblIMS_Options"
            If Not Create_tblIMS_Personnel(iUId, sConnect) Then sFailTable &= "tblIMS_Personnel"
            If Not Create_tblIMS_PersonnelAccess(iUId, sConnect) Then sFailTable &= "tblIMS_PersonnelAccess"
            If Not Create_tblIMS_PersonnelDes(iUId, sConnect) Then sFailTable &= "tblIMS_PersonnelDes"
            If Not Create_tblIMS_PersonnelManagerDes(iUId, sConnect) Then sFailTable &= "tblIMS_PersonnelManagerDes"
            If Not Create_tblIMS_PersonnelSalary(iUId, sConnect) Then sFailTable &= "tblIMS_PersonnelSalary"
            If Not Create_tblIMS_PersonnelStrap(iUId, sConnect) Then sFailTable &= "tblIMS_PersonnelStrap"
            If Not Create_tblIMS_PersonnelStrapGratuity(iUId, sConnect) Then sFailTable &= "tblIMS_PersonnelStrapGratuity"
            If Not Create_tblIMS_PersonnelStrapGratuityManual(iUId, sConnect) Then sFailTable &= "tblIMS_PersonnelStrapGratuityManual"
            If Not Create_tblIMS_PersonnelTime(iUId, sConnect) Then sFailTable &= "tblIMS_PersonnelTime"
            ' chDes is NOT NULL in tblIMS_PJobTitle, so the blank row uses ''.
            If Create_tblIMS_PJobTitle(iUId, sConnect) Then
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_PJobTitle  (iCd,chDes) values (-1,'')")
                ' Code 1 is the only named job title. As with the city table, later codes must
                ' avoid -1 and 1.
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_PJobTitle (iCd,chDes) values (1,'مدیر عامل')")
            Else
                sFailTable &= "tblIMS_PJobTitle"
            End If
            If Not Create_tblIMS_ProductComponentR(iUId, sConnect) Then sFailTable &= "tblIMS_ProductComponentR,"
            ' Only code 1 is seeded into tblIMS_Project.
            If Create_tblIMS_Project(iUId, sConnect) Then
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_Project  (iCd,chDes) values (1,'IMS')")
            Else
                sFailTable &= "tblIMS_Project,"
            End If
            ' Province names go in through Default_tblIMS_Province. That function passes only the
            ' table name and the text to cls_CdDes.Save and sets no code itself.
            If Create_tblIMS_Province(iUId, sConnect) Then
                ' The Boolean result of Default_tblIMS_Province is discarded. A failed province
                ' insert leaves sTable and the returned text unchanged.
                Default_tblIMS_Province(iUId, sConnect)
            Else
                sFailTable &= "tblIMS_Province,"
            End If
            ' tblIMS_ProvinceCity is created empty.
            If Not Create_tblIMS_ProvinceCity(iUId, sConnect) Then sFailTable &= "tblIMS_ProvinceCity,"
            If Not Create_tblIMS_Quarantine(iUId, sConnect) Then sFailTable &= "tblIMS_Quarantine,"
            ' tblIMS_UserAccess is created without any ALTER step, so its Create_ function can
            ' fail only at CREATE TABLE.
            If Not Create_tblIMS_UserAccess(iUId, sConnect) Then sFailTable &= "tblIMS_UserAccess,"
            ' The version row is written only when the table is new. A run against an existing
            ' tblIMS_Version writes nothing, so the stored row keeps the version of the run that
            ' created the table.
            If Create_tblIMS_Version(iUId, sConnect) Then
                ' The version text comes from the assembly version, with a trailing space kept
                ' inside the quotes. For version a.b.c.d the stored value is "Version a.b.c.d "
                ' including the final space. Every ' in the user name is doubled so the name stays
                ' inside its SQL literal: ab'c becomes ab''c. iId is left out because it is an
                ' identity column.
                c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_Version (chProjectName,chVersion,chNewVerPath,chMsg,chUserName,chFilePath) values ('BravoVio','" & String.Format("Version {0}", My.Application.Info.Version.ToString) & " ','\\server1\TestSetup\BravoVio\BravoVio.exe','','" & Replace(My.User.Name, "'", "''") & "','')")
            Else
                sFailTable &= "tblIMS_Version,"
            End If
            If Not Create_tblIMS_WebInf1(iUId, sConnect) Then sFailTable &= "tblIMS_tblIMS_WebInf1,"
            If Not Create_tblIMS_WebInf2(iUId, sConnect) Then sFailTable &= "tblIMS_tblIMS_WebInf2,"
            ' tblIMS_Work is the last ordinary table, created just before the form list.
            If Not Create_tblIMS_Work(iUId, sConnect) Then sFailTable &= "tblIMS_Work,"
            ' This call must stay last. The Else branch reads sTable to learn whether any other
            ' table was created in this run, so every Create_ call above has to append its name
            ' first.
            If Create_tblIMS_Tables(iUId, sConnect) Then
                ' The result of Default_tblIMS_Tables is not checked. A failed form row is only
                ' logged, by tblIMS_Tables_Save.
                Default_tblIMS_Tables(iUId, sConnect)
            Else
                ' tblIMS_Tables already existed before this call. When this run created any other
                ' table, sTable is not empty, so every row of the form list is deleted and the
                ' default rows are written again. A run that adds no table leaves the form list
                ' exactly as it was.
                If sTable <> "" Then
                    ' Delete's result is not checked. If the delete fails and rows remain, the
                    ' rows written next collide on the iId key, and each failing insert is logged
                    ' on its own.
                    Delete(iUId, sConnect, "tblIMS_tables")
                    ' Writes the same 35 rows a fresh table receives. When every insert succeeds,
                    ' the form list ends in the same state after any run that created at least one
                    ' table.
                    Default_tblIMS_Tables(iUId, sConnect)
                End If
            End If
            ' sTable now holds the texts appended by the Create_ functions that succeeded in this
            ' call.
            Create_Tables = sTable
        Catch ex As Exception
            ' The label names this method in the log. The input and SQL slots are empty because
            ' the step that failed is not tracked here.
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_Tables", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            ' Any exception that escapes the calls above ends the whole run here. Tables created
            ' before the exception stay in place.
            Create_Tables = "Error"
        End Try
    End Function

    ''' <summary>
    ''' Every Create_ function follows the same steps. It looks the table up in sysobjects and
    ''' returns False if it exists. Otherwise it runs CREATE TABLE, then ALTER TABLE for the key and
    ''' defaults, appends the display text to sTable and returns True. Any exception is logged and
    ''' gives False. Finally closes the connection, also after the early Return False. A False
    ''' result therefore means either "already there" or "failed", and Create_Tables seeds nothing
    ''' in both cases.
    ''' </summary>
    Private Function Create_tblIMS_BusinessBenefit(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        ' Every Create_ function repeats this same shape. A change to the pattern, such as how the
        ' lookup is written or how the connection is closed, has to be made in each one
        ' separately.
        Try
            cn = Connect.ConnectDB(sConnect)
            ' The table name is a fixed literal inside the SQL text. TableExist runs the same kind
            ' of check with a parameter instead.
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_BusinessBenefit')"
            cmd = New SqlCommand(sSQL, cn)
            ' This plain ExecuteReader call has no CloseConnection, so closing the reader leaves
            ' the connection open for the DDL statements that follow.
            dr = cmd.ExecuteReader()
            ' Returning here leaves an existing table, its columns and its data untouched. A
            ' column added to this CREATE TABLE later never reaches a database where the table
            ' already exists.
            If dr.HasRows Then
                Return False
            End If
            ' The reader has to be closed before the same command and connection run the DDL.
            ' SqlClient allows only one open reader per connection unless multiple active result
            ' sets are enabled.
            dr.Close()
            ' iCd is declared NOT NULL because the primary key added next cannot be built on a
            ' nullable column. iPrice and iBenefit accept NULL.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_BusinessBenefit] " & _
                              "( [iCd] [int] NOT NULL ," & _
                              "[iPrice] [int] NULL ," & _
                              "[iBenefit] [int] NULL " & _
                              ") ON [PRIMARY] "
            ' For DDL, ExecuteNonQuery returns -1. The value is ignored, and only an exception
            ' signals failure.
            cmd.ExecuteNonQuery()
            ' The key is added by a second statement. If this statement throws, the function
            ' returns False, but the table created above remains. The next run then finds the
            ' table present and skips it.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_BusinessBenefit] ADD " & _
                                "CONSTRAINT [PK_tblIMS_BusinessBenefit] PRIMARY KEY  CLUSTERED " & _
                                "([iCd]) ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            ' The text is appended only after both statements succeed, so sTable lists only fully
            ' created tables. The trailing "|" separates entries in the value Create_Tables
            ' returns.
            sTable &= "جدول سود بازرگانی|"
            Return True
        Catch ex As Exception
            ' The label passed to bug.Save is free text, not taken from the method itself, so
            ' renaming the method does not change what the log shows.
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_ttblIMS_BusinessBenefit", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Creates tblIMS_Bylaw, keyed on the nvarchar(50) text column chCd rather than an integer
    ''' code. Create_Tables calls it third and seeds nothing into it.
    ''' </summary>
    Private Function Create_tblIMS_Bylaw(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Bylaw')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' chDes is a text column. TEXTIMAGE_ON places its large-object data on PRIMARY as
            ' well.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Bylaw] " & _
                              "([chCd] [nvarchar] (50) COLLATE Arabic_CI_AS NOT NULL ," & _
                              "[chDes] [text] COLLATE Arabic_CI_AS NULL ," & _
                              "[iUserId] [int]  NULL , " & _
                              "[iDate] [int]  NULL  , " & _
                              " [chColor] [nvarchar] (11) COLLATE Arabic_CI_AS NULL " & _
                              ") " & _
                              "ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            ' chColor is nvarchar, so DEFAULT (0) stores the text '0'. chCd is compared under
            ' Arabic_CI_AS, which ignores case, so 'ab' and 'AB' are the same key.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Bylaw] ADD " & _
                              "CONSTRAINT [DF_tblIMS_Bylaw_chColor] DEFAULT (0) FOR [chColor], " & _
                              "CONSTRAINT [PK_tblIMS_ByLaw] PRIMARY KEY  CLUSTERED " & _
                              "([chCd]) ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول آیین نامه ها|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Bylaw", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_Cartabl, keyed on iId. iTreeId, iParentId, iFixCartablCd and iFId are plain
    ''' nullable integers, and no constraint links iParentId back to iId, so the database does not
    ''' check a parent value.
    ''' </summary>
    Private Function Create_tblIMS_Cartabl(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Cartabl')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' This table has no text column, so no TEXTIMAGE_ON clause is needed.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Cartabl] " & _
                              "([iId] [int] NOT NULL , [iTreeId] [int] NULL , [iParentId] [int] NULL , [chName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chNote] [nvarchar] (500) COLLATE Arabic_CI_AS NULL , [chDTMFCode] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , [chVoice] [nvarchar] (300) COLLATE Arabic_CI_AS NULL , " & _
                              "[iFixCartablCd] [int] NULL , [iFId] [int] NULL , [bWebShow] [bit] NULL , [chIP] [nvarchar] (15) COLLATE Arabic_CI_AS NULL , " & _
                              "[iUserId] [int] NULL , " & _
                              "[iDate] [int] NULL , " & _
                              "[chColor] [nvarchar] (11) COLLATE Arabic_CI_AS NULL " & _
                              ") " & _
                              "ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            ' As in tblIMS_Bylaw, the nvarchar chColor defaults to the text '0'.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Cartabl] ADD " & _
                                "CONSTRAINT [DF_tblIMS_Cartabl_chColor] DEFAULT (0) FOR [chColor] , " & _
                                "CONSTRAINT [PK_tblIMS_Cartabl] PRIMARY KEY  CLUSTERED " & _
                                "( " & _
                                "[iId]" & _
                                ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول مسیر فایل ها|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Cartabl", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the two-column city lookup keyed on iCd. iCd has no IDENTITY, so both the seed rows
    ''' and any later rows must supply their codes explicitly.
    ''' </summary>
    Private Function Create_tblIMS_City(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_City')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' chDes is NOT NULL, so every city row needs a description, even if it is only ''.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_City] " & _
                              "( " & _
                              "[iCd] [int] NOT NULL," & _
                              "[chDes] [nvarchar] (100) COLLATE Arabic_CI_AS NOT NULL" & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_City] ADD " & _
                                "CONSTRAINT [PK_tblIMS_City] PRIMARY KEY  CLUSTERED " & _
                                "([iCd]) ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول شهر ها|"

            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_City", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_CityTelCd keyed on iId. The telephone prefix in chTelCd holds at most 10
    ''' characters.
    ''' </summary>
    Private Function Create_tblIMS_CityTelCd(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_CityTelCd')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' Keyed on iId. iMumCd is NOT NULL here, while the same column in tblIMS_ProvinceCity
            ' accepts NULL.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_CityTelCd] " & _
                              "( " & _
                                "[iId] [int] NOT NULL ," & _
                                "[iMumCd] [int] NOT NULL ," & _
                                "[chTelCd] [nvarchar] (10) COLLATE Arabic_CI_AS NULL ," & _
                                "[chDes] [nvarchar] (100) COLLATE Arabic_CI_AS  NULL " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = " ALTER TABLE [dbo].[tblIMS_CityTelCd] ADD " & _
                                "CONSTRAINT [PK_tblIMS_CityTelCd] PRIMARY KEY  CLUSTERED " & _
                                "([iId]) ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول پیش شماره تلفن شهرستان ها|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_CityTelCd", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the company job-group lookup. Its blank -1 row is the code both CompanyPerson seed
    ''' rows store in iCJobGroupCd.
    ''' </summary>
    Private Function Create_tblIMS_CJobGroup(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_CJobGroup')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' chDes accepts NULL here, but the seeded blank row still stores ''.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_CJobGroup] " & _
                              "( " & _
                                "[iCd] [int] NOT NULL ," & _
                                "[chDes] [nvarchar] (100) COLLATE Arabic_CI_AS NULL " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_CJobGroup] ADD " & _
                                "CONSTRAINT [PK_tblIMS_CJobGroup] PRIMARY KEY  CLUSTERED " & _
                                "( " & _
                                "[iCd] " & _
                                ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول گروه شغلی شرکت ها|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_CJobGroup", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_CompanyBuilding keyed on iCd. tblIMS_PersonnelInternalTel has an integer
    ''' column iCompanyBuildingCd, but no constraint ties it to this key.
    ''' </summary>
    Private Function Create_tblIMS_CompanyBuilding(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_CompanyBuilding')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_CompanyBuilding] " & _
                              "([iCd] [int] NOT NULL ," & _
                                "[chName] [nvarchar] (100) COLLATE Arabic_CI_AS NULL ," & _
                                "[chAddress] [nvarchar] (250) COLLATE Arabic_CI_AS NULL " & _
                              ") ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_CompanyBuilding] ADD " & _
                                "CONSTRAINT [PK_tblIMS_CompanyBuilding] PRIMARY KEY  CLUSTERED " & _
                                "([iCd])  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول ساختمان های شرکت|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_CompanyBuilding", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_CompanyPerson, keyed on iId alone. iUserId is required but not part of the
    ''' key, so two different users cannot both store a row with iId 5.
    ''' </summary>
    Private Function Create_tblIMS_CompanyPerson(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_CompanyPerson')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' The key is iId alone. iUserId and chName are NOT NULL, so every insert must supply
            ' both.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_CompanyPerson] " & _
                                "( " & _
                                "[iUserId] [int] NOT NULL ," & _
                                "[iId] [int] NOT NULL ," & _
                                "[chName] [nvarchar] (100) COLLATE Arabic_CI_AS NOT NULL ," & _
                                "[chPFName] [nvarchar] (100) COLLATE Arabic_CI_AS NULL , " & _
                                "[iCJobGroupCd] [int] NULL , " & _
                                "[iCType] [int] NULL ," & _
                                "[iCityCd] [int] NULL , " & _
                                "[chFax] [nvarchar] (20) COLLATE Arabic_CI_AS NULL , " & _
                                "[chTel1] [nvarchar] (20) COLLATE Arabic_CI_AS NULL , " & _
                                "[chTel2] [nvarchar] (20) COLLATE Arabic_CI_AS NULL , " & _
                                "[chTel3] [nvarchar] (20) COLLATE Arabic_CI_AS NULL , " & _
                                "[chTel4] [nvarchar] (20) COLLATE Arabic_CI_AS NULL , " & _
                                "[chTel5] [nvarchar] (20) COLLATE Arabic_CI_AS NULL , " & _
                                "[chTel6] [nvarchar] (20) COLLATE Arabic_CI_AS NULL , " & _
                                "[chTel7] [nvarchar] (20) COLLATE Arabic_CI_AS NULL ," & _
                                "[chTel8] [nvarchar] (20) COLLATE Arabic_CI_AS NULL , " & _
                                "[chTel9] [nvarchar] (20) COLLATE Arabic_CI_AS NULL , " & _
                                "[chTel10] [nvarchar] (20) COLLATE Arabic_CI_AS NULL , " & _
                                "[chMobile] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                                "[chE_Mail] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                                "[chWeb_Page] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                                "[chPostalCode] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                                "[chAddress] [nvarchar] (255) COLLATE Arabic_CI_AS NULL , " & _
                                "[chNote] [nvarchar] (255) COLLATE Arabic_CI_AS NULL , " & _
                                "[iPJobTitleCd] [int] NULL ," & _
                                "[bC] [bit] NULL , " & _
                                "[iCId] [int] NULL , " & _
                                "[bDelete] [bit] NULL , " & _
                                "[iDate] [int] NULL , " & _
                                "[iCustNo] [int] NULL , " & _
                                "[chAtachFile] [nvarchar] (255) COLLATE Arabic_CI_AS NULL , [TF_Id] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                                "[iCustLevelCd] [int] NULL " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            ' The -1 defaults for iCustNo and iCustLevelCd make a row inserted without those
            ' values point at code -1. tblIMS_CustLevel is seeded with a blank row under that same
            ' code in Create_Tables.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_CompanyPerson] ADD " & _
                                    "CONSTRAINT [DF_tblIMS_CompanyPerson_bDelete] DEFAULT (0) FOR [bDelete]," & _
                                    "CONSTRAINT [DF_tblIMS_CompanyPerson_iCustNo] DEFAULT ((-1)) FOR [iCustNo]," & _
                                    "CONSTRAINT [DF_tblIMS_CompanyPerson_iLevel] DEFAULT ((-1)) FOR [iCustLevelCd]," & _
                                    "CONSTRAINT [PK_tblIMS_CompanyPerson] PRIMARY KEY  CLUSTERED " & _
                                    " " & _
                                    "(" & _
                                    "[iId]" & _
                                    ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول افراد و شرکت ها|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_CompanyPerson", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the company-unit lookup keyed on iCd. tblIMS_Employ and tblIMS_Personnel both carry
    ''' an integer iCompanyUnitCd column with no constraint to this table.
    ''' </summary>
    Private Function Create_tblIMS_CompanyUnit(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_CompanyUnit')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' Only the key and a nullable description. Create_Tables seeds codes -1 and 1.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_CompanyUnit] " & _
                              "( " & _
                              "[iCd] [int] NOT NULL ," & _
                              "[chDes] [nvarchar] (100) COLLATE Arabic_CI_AS NULL " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_CompanyUnit] ADD " & _
                              "CONSTRAINT [PK_tblIMS_CompanyUnit] PRIMARY KEY  CLUSTERED " & _
                              "([iCd])ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول واحدهای شرکت|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_CompanyUnit", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the customer-level lookup keyed on iCd, with a nullable chDes of up to 100
    ''' characters.
    ''' </summary>
    Private Function Create_tblIMS_CustLevel(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_CustLevel')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' The -1 default of tblIMS_CompanyPerson.iCustLevelCd refers to the blank row seeded
            ' into this table under code -1.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_CustLevel] " & _
                              "( " & _
                              "[iCd] [int] NOT NULL ," & _
                              "[chDes] [nvarchar] (100) COLLATE Arabic_CI_AS NULL " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_CustLevel] ADD " & _
                              "CONSTRAINT [PK_tblIMS_CustLevel] PRIMARY KEY  CLUSTERED " & _
                              "([iCd])ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول سطوح مشتریان|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_CustLevel", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the week-day lookup keyed on iCd. Create_Tables fills it with seven rows only when
    ''' this function returns True.
    ''' </summary>
    Private Function Create_tblIMS_FixWeekDay(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_FixWeekDay')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' chDes is limited to 20 characters. A longer name makes the seed insert fail.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_FixWeekDay] " & _
                              "([iCd] [int] NOT NULL ," & _
                              "[chDes] [nvarchar] (20) COLLATE Arabic_CI_AS NULL " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_FixWeekDay] ADD " & _
                              "CONSTRAINT [PK_tblIMS_FixWeekDay] PRIMARY KEY  CLUSTERED " & _
                              "([iCd]) ON [PRIMARY]"
            cmd.ExecuteNonQuery()

            sTable &= "جدول روزهای هفته ثابت|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_FixWeekDay", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the month lookup that Create_Tables fills with 13 rows: the blank -1 plus codes 1 to
    ''' 12.
    ''' </summary>
    Private Function Create_tblIMS_FixMonth(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_FixMonth')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' chDes is limited to 20 characters, like the week-day table.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_FixMonth] " & _
                              "([iCd] [int] NOT NULL ," & _
                              "[chDes] [nvarchar] (20) COLLATE Arabic_CI_AS NULL " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_FixMonth] ADD " & _
                              "CONSTRAINT [PK_tblIMS_FixMonth] PRIMARY KEY  CLUSTERED " & _
                              "([iCd]) ON [PRIMARY]"
            cmd.ExecuteNonQuery()

            sTable &= "جدول ماه های سال ثابت|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_FixMonth", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the three-row lookup keyed on iQ, with a 20-character chDes.
    ''' </summary>
    Private Function Create_tblIMS_FixQ(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_FixQ')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iQ, not iCd, is the key column of this table.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_FixQ] " & _
                              "([iQ] [int] NOT NULL ," & _
                              "[chDes] [nvarchar] (20) COLLATE Arabic_CI_AS NULL " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_FixQ] ADD " & _
                              "CONSTRAINT [PK_tblIMS_FixQ] PRIMARY KEY  CLUSTERED " & _
                              "([iQ]) ON [PRIMARY]"
            cmd.ExecuteNonQuery()

            sTable &= "جدول نوع مالکیت مشتری ها ثابت|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_FixQ", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the company-type lookup, which receives five rows with codes -1 through 3.
    ''' </summary>
    Private Function Create_tblIMS_FixCType(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_FixCType')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_FixCType] " & _
                              "([iCd] [int] NOT NULL ," & _
                              "[chDes] [nvarchar] (20) COLLATE Arabic_CI_AS NULL " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_FixCType] ADD " & _
                              "CONSTRAINT [PK_tblIMS_FixCType] PRIMARY KEY  CLUSTERED " & _
                              "([iCd]) ON [PRIMARY]"
            cmd.ExecuteNonQuery()

            sTable &= "جدول نوع شرکت ها ثابت|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_FixCType", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_Debug keyed on iId. It has three nvarchar(500) columns for OS, installed
    ''' software and usage, plus a text chDes for longer notes.
    ''' </summary>
    Private Function Create_tblIMS_Debug(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Debug')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iId is not an identity column, so every insert must supply a unique value.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Debug] " & _
                              "([iId] [int] NOT NULL ," & _
                              "[chInstallDate] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[iPId] [int] NULL ," & _
                              "[iCPId] [int] NULL ," & _
                              "[iUserNo] [int] NULL , " & _
                              "[iAccess] [int] NULL , " & _
                              "[iNet] [int] NULL , " & _
                              "[chOS] [nvarchar] (500) COLLATE Arabic_CI_AS NULL , " & _
                              "[chInstallSoft] [nvarchar] (500) COLLATE Arabic_CI_AS NULL , " & _
                              "[chSysUsage] [nvarchar] (500) COLLATE Arabic_CI_AS NULL , " & _
                              "[chDes] [text] COLLATE Arabic_CI_AS NULL , " & _
                              "[iDate] [int] NULL ," & _
                              "[iUserId] [int] NULL , " & _
                              "[bDelete] [bit] NULL  " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Debug] ADD " & _
                              "CONSTRAINT [PK_tblIMS_Debug] PRIMARY KEY  CLUSTERED " & _
                              "( " & _
                                "[iId] " & _
                              ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "(جداول پشتیبانی(نصب|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Debug", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_DebugInf. Its iDebugId and iProjectCd are plain integers with no constraint
    ''' to tblIMS_Debug or tblIMS_Project.
    ''' </summary>
    Private Function Create_tblIMS_DebugInf(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_DebugInf')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_DebugInf] " & _
                                "( " & _
                                "[iDebugId] [int] NOT NULL ," & _
                                "[iRow] [int] NOT NULL , " & _
                                "[iProjectCd] [int] NULL , " & _
                                "[chProblem] [text] COLLATE Arabic_CI_AS NULL , " & _
                                "[chSoloution] [text] COLLATE Arabic_CI_AS NULL " & _
                                " " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            ' Keyed on the pair (iDebugId, iRow). The same iRow may appear under different
            ' iDebugId values.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_DebugInf] ADD " & _
                                "CONSTRAINT [PK_tblIMS_DebugInf] PRIMARY KEY  CLUSTERED " & _
                                "( " & _
                                "[iDebugId]," & _
                                "[iRow]" & _
                                ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "(جداول پشتیبانی(مشکلات پیش آمده|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_DebugInf", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_DebugProposal, which has one text chProposal per row. Like tblIMS_DebugInf,
    ''' it carries an unconstrained iProjectCd.
    ''' </summary>
    Private Function Create_tblIMS_DebugProposal(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_DebugProposal')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_DebugProposal] " & _
                                "(" & _
                                  "[iDebugId] [int] NOT NULL ," & _
                                  "[iRow] [int] NOT NULL , " & _
                                  "[iProjectCd] [int] NULL , " & _
                                  "[chProposal] [text] COLLATE Arabic_CI_AS NULL " & _
                                ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            ' Same key shape as tblIMS_DebugInf: one row per (iDebugId, iRow) pair.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_DebugProposal] ADD " & _
                                "CONSTRAINT [PK_tblIMS_DebugProposal] PRIMARY KEY  CLUSTERED " & _
                                "(" & _
                                "[iDebugId]," & _
                                "[iRow]" & _
                                ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "(جداول پشتیبانی(پیشنهادات|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_DebugProposal", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the widest table in this class, keyed on iId. Its language columns come in five
    ''' numbered sets, chLang1 to chLang5 with iSpeakingLang, iVocabularyLang and iWritingLang 1 to
    ''' 5, and many free-form answers are text columns.
    ''' </summary>
    Private Function Create_tblIMS_Employ(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Employ')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' bEmploy, bSex, chFName and chLName are NOT NULL with no default, so every insert
            ' must supply them. iId is not an identity column.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Employ] " & _
                            "([iId] [int] NOT NULL ," & _
                            "[iDate] [int] NULL , " & _
                            "[bEmploy] [bit] NOT NULL ," & _
                            "[bSex] [bit] NOT NULL ," & _
                            "[iSoldierState] [int] NULL , " & _
                            "[chFName] [nvarchar] (50) COLLATE Arabic_CI_AS NOT NULL ," & _
                            "[chLName] [nvarchar] (50) COLLATE Arabic_CI_AS NOT NULL , " & _
                            "[iBirthDate] [int] NULL , " & _
                            "[iCityCd] [int] NULL , " & _
                            "[chDadName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                            "[chShNo] [nvarchar] (50) COLLATE Arabic_CI_AS NULL ," & _
                            "[chMeliCd] [nvarchar] (12) COLLATE Arabic_CI_AS NULL , " & _
                            "[chNationality] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                            "[iReligion] [int] NULL , " & _
                            "[bSingle] [bit] NULL ," & _
                            "[iChildNo] [int] NULL , " & _
                            "[chHomeTel] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                            "[chMobileTel] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                            "[chEmergencyTel] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                            "[chE_Mail] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                            "[chHomeAddress] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chLang1] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                            "[chLang2] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                            "[chLang3] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                            "[chLang4] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                            "[chLang5] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                            "[iSpeakingLang1] [int] NULL , " & _
                            "[iSpeakingLang2] [int] NULL , " & _
                            "[iSpeakingLang3] [int] NULL , " & _
                            "[iSpeakingLang4] [int] NULL , " & _
                            "[iSpeakingLang5] [int] NULL , " & _
                            "[iVocabularyLang1] [int] NULL , " & _
                            "[iVocabularyLang2] [int] NULL , " & _
                            "[iVocabularyLang3] [int] NULL , " & _
                            "[iVocabularyLang4] [int] NULL , " & _
                            "[iVocabularyLang5] [int] NULL , " & _
                            "[iWritingLang1] [int] NULL , " & _
                            "[iWritingLang2] [int] NULL , " & _
                            "[iWritingLang3] [int] NULL , " & _
                            "[iWritingLang4] [int] NULL , " & _
                            "[iWritingLang5] [int] NULL , " & _
                            "[chA] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chB] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chC] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chD] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chE] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chF] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chG] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[iCooperationType] [int] NULL , " & _
                            "[iSalaryPrice] [int] NULL , " & _
                            "[chPNote] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[bHolidayWork] [bit] NULL , " & _
                            "[iFamiliarTool] [int] NULL , " & _
                            "[chPresentMan] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                            "[iLikeGroupWork] [int] NULL , " & _
                            "[iLikeReligion] [int] NULL , " & _
                            "[bPenalHistory] [bit] NULL , " & _
                            "[bSmooking] [bit] NULL , " & _
                            "[ch1] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[ch2] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[ch3] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chItem1] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chItem2] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chItem3] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chItem4] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chItem5] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chItem6] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chItem7] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[chItem8] [text] COLLATE Arabic_CI_AS NULL , " & _
                            "[iEmploy] [int] NULL , " & _
                            "[iCompanyUnitCd] [int] NULL , " & _
                            "[iCompanyPersonId] [int] NULL   " & _
                            ") " & _
                            "ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Employ] ADD " & _
                              "CONSTRAINT [PK_tblIMS_Employ] PRIMARY KEY  CLUSTERED " & _
                              "(" & _
                                "[iId]" & _
                              ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "(جداول استخدامی (استخدام|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Employ", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_EmployKnowledge. chName allows only 10 characters, so a longer name makes its
    ''' insert fail.
    ''' </summary>
    Private Function Create_tblIMS_EmployKnowledge(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_EmployKnowledge')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_EmployKnowledge] " & _
                            "([iEmployId] [int] NOT NULL ," & _
                              "[iRow] [int] NOT NULL ," & _
                              "[chName] [nvarchar] (10) COLLATE Arabic_CI_AS NULL , " & _
                              "[chText] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[iGrade] [int] NULL  " & _
                             ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            ' The key columns are in the order iRow, iEmployId, so the clustered index sorts by
            ' iRow first, unlike the other Employ child tables.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_EmployKnowledge] ADD " & _
                              "CONSTRAINT [PK_tblIMS_EmployKnowledge] PRIMARY KEY  CLUSTERED " & _
                              "(" & _
                              "[iRow],[iEmployId]" & _
                              ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "(جداول استخدامی (تجربه های کاری|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_EmployKnowledge", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_EmployOpinion, with eight nullable integer item columns and a chOpinion of up
    ''' to 500 characters.
    ''' </summary>
    Private Function Create_tblIMS_EmployOpinion(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_EmployOpinion')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_EmployOpinion] " & _
                            "([iEmployId] [int] NOT NULL ," & _
                              "[iUserId] [int] NOT NULL ," & _
                              "[iItem1] [int] NULL , " & _
                              "[iItem2] [int] NULL , " & _
                              "[iItem3] [int] NULL , " & _
                              "[iItem4] [int] NULL , " & _
                              "[iItem5] [int] NULL , " & _
                              "[iItem6] [int] NULL , " & _
                              "[iItem7] [int] NULL , " & _
                              "[iItem8] [int] NULL , " & _
                              "[chOpinion] [nvarchar] (500) COLLATE Arabic_CI_AS NULL  " & _
                            ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            ' The key allows at most one row per (iEmployId, iUserId) pair.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_EmployOpinion] ADD " & _
                              "CONSTRAINT [PK_tblIMS_EmployOpinion] PRIMARY KEY  CLUSTERED " & _
                              "( " & _
                              "[iEmployId]," & _
                              "[iUserId]" & _
                              ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "(جداول استخدامی (بررسی فرم|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_EmployOpinion", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_EmployPersonal. Its key constraint is named PK_tblIMS_EmployPersonalInfo, and
    ''' because constraint names must be unique in the database, no other table can reuse that name.
    ''' </summary>
    Private Function Create_tblIMS_EmployPersonal(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_EmployPersonal')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' chName is NOT NULL. Rows are keyed by (iEmployId, iRow).
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_EmployPersonal] " & _
                            "([iEmployId] [int] NOT NULL ," & _
                              "[iRow] [int] NOT NULL , " & _
                              "[chName] [nvarchar] (50) COLLATE Arabic_CI_AS NOT NULL , " & _
                              "[chRelation] [nvarchar] (10) COLLATE Arabic_CI_AS NULL , " & _
                              "[iAge] [int] NULL ," & _
                              "[chUniversityGrade] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chJob] [nvarchar] (250) COLLATE Arabic_CI_AS NULL    " & _
                              ") " & _
                              "ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_EmployPersonal] ADD " & _
                              "CONSTRAINT [PK_tblIMS_EmployPersonalInfo] PRIMARY KEY  CLUSTERED " & _
                              "(" & _
                                "[iEmployId]," & _
                                "[iRow]" & _
                              ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "(جداول استخدامی (اطلاعات شخصی|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_EmployPersonal", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_EmploySchoolDoc keyed by (iEmployId, iRow). It holds a location, a term title
    ''' and a note of up to 250 characters.
    ''' </summary>
    Private Function Create_tblIMS_EmploySchoolDoc(ByVal iUId As Integer, ByVal sConnect As String) As Boolean

        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_EmploySchoolDoc')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' Despite the i prefix, iStartDate and iEndDate are nvarchar(10) and hold text.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_EmploySchoolDoc] " & _
                            "([iEmployId] [int] NOT NULL ," & _
                              "[iRow] [int] NOT NULL , " & _
                              "[chLoc] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chTermTitle] [nvarchar] (50) COLLATE Arabic_CI_AS NULL ," & _
                              "[iStartDate] [nvarchar] (10) COLLATE Arabic_CI_AS NULL ," & _
                              "[iEndDate] [nvarchar] (10) COLLATE Arabic_CI_AS NULL , " & _
                              "[chNote] [nvarchar] (250) COLLATE Arabic_CI_AS NULL   " & _
                            ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_EmploySchoolDoc] ADD " & _
                              "CONSTRAINT [PK_tblIMS_EmploySchoolDoc] PRIMARY KEY  CLUSTERED " & _
                              "(" & _
                                "[iEmployId]," & _
                                "[iRow] " & _
                              ")  ON [PRIMARY]"
            cmd.ExecuteNonQuery()

            sTable &= "(جداول استخدامی ( مدارک تحصیلی|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_EmploySchoolDoc", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_EmployWorkHistory keyed by (iEmployId, iRow). iPJobTitleCd is a plain integer
    ''' with no constraint to tblIMS_PJobTitle.
    ''' </summary>
    Private Function Create_tblIMS_EmployWorkHistory(ByVal iUId As Integer, ByVal sConnect As String) As Boolean

        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_EmployWorkHistory')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iWStart and iWEnd are nvarchar(10) despite their prefix. chWNote is char(250), a
            ' fixed-length type, so stored values come back padded with spaces to 250 characters.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_EmployWorkHistory] " & _
                            "([iEmployId] [int] NOT NULL ," & _
                              "[iRow] [int] NOT NULL ," & _
                              "[chWName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chWTel] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[iWType] [int] NULL , " & _
                              "[iWTitle] [int] NULL , " & _
                              "[iWStart]  [nvarchar] (10) COLLATE Arabic_CI_AS NULL , " & _
                              "[iWEnd]  [nvarchar] (10) COLLATE Arabic_CI_AS NULL , " & _
                              "[iWSalary] [int] NULL , " & _
                              "[iWHour] [int] NULL , " & _
                              "[chWNote] [char] (250) COLLATE Arabic_CI_AS NULL , " & _
                              "[iPJobTitleCd]  [int] NULL  " & _
                            ") " & _
                            "ON [PRIMARY]  "
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_EmployWorkHistory] ADD " & _
                              "CONSTRAINT [PK_tblIMS_EmployWorkHistory] PRIMARY KEY CLUSTERED " & _
                              "(" & _
                                "[iEmployId]," & _
                                "[iRow]" & _
                              ") ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "(جداول استخدامی (سوابق شغلی|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_EmployWorkHistory", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_Error. Create_Tables calls this second, right after tblIMS_BusinessBenefit,
    ''' so on a first run this table exists before most other tables are attempted.
    ''' </summary>
    Private Function Create_tblIMS_Error(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Error')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iId is IDENTITY(1, 1), so inserts leave it out and rows are numbered 1, 2, 3 and so
            ' on. chInputData, chSQL and chError accept up to 1000 characters. A longer value
            ' makes SQL Server reject the insert.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Error] " & _
                              "([iId] [int] IDENTITY (1, 1) NOT NULL ," & _
                              "[iUserId] [int] NULL , " & _
                              "[iDate] [int] NULL , " & _
                              "[dDateTimeE] [datetime] NULL , " & _
                              "[chSystemUserName] [nvarchar] (200) COLLATE Arabic_CI_AS NULL , " & _
                              "[chFunctionName] [nvarchar] (300) COLLATE Arabic_CI_AS NULL , " & _
                              "[chInputData] [nvarchar] (1000) COLLATE Arabic_CI_AS NULL , " & _
                              "[chSQL] [nvarchar] (1000) COLLATE Arabic_CI_AS NULL , " & _
                              "[chError] [nvarchar] (1000) COLLATE Arabic_CI_AS NULL , " & _
                              "[bServer] [bit] NULL , " & _
                              "[iState] [int] NULL , " & _
                              " " & _
                              "[chProgrammerDes] [text] COLLATE Arabic_CI_AS NULL , " & _
                              "[iProgrammerId] [int] NULL , " & _
                              "[iDebugDate] [int] NULL , " & _
                              "[iProjectCd] [int] NULL , " & _
                              "[bManual] [bit] NULL , " & _
                              "[chVersion] [nvarchar] (50) COLLATE Arabic_CI_AS NULL  " & _
                              ") " & _
                              "ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Error] ADD " & _
                                "CONSTRAINT [PK_tblIMS_Error] PRIMARY KEY  CLUSTERED " & _
                                "(" & _
                                "[iId]" & _
                                ") " & _
                                "ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            sTable &= "جدول خطاها|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Error", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the two-column tblIMS_Gratuity keyed on iCd, with a 50-character chDes. It gets no
    ''' seed rows.
    ''' </summary>
    Private Function Create_tblIMS_Gratuity(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Gratuity')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Gratuity] " & _
                              "([iCd] [int] NOT NULL ," & _
                              "[chDes] [nvarchar] (50) COLLATE Arabic_CI_AS NULL " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Gratuity] ADD " & _
                                "CONSTRAINT [PK_tblIMS_Gratuity] PRIMARY KEY  CLUSTERED " & _
                                "([iCd]) ON [PRIMARY]"
            cmd.ExecuteNonQuery()

            sTable &= "جدول پاداش|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Gratuity", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_GroupComponentProduct keyed on iId. iParentId is a plain required integer, so
    ''' the database does not check any hierarchy built through it.
    ''' </summary>
    Private Function Create_tblIMS_GroupComponentProduct(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_GroupComponentProduct')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iParentId, iType and bActive are NOT NULL with no default, so inserts must supply
            ' them.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_GroupComponentProduct] " & _
                            "( [iId] [int] NOT NULL ," & _
                              "[chName] [nvarchar] (50) COLLATE Arabic_CI_AS NOT NULL ," & _
                              "[iParentId] [int] NOT NULL , " & _
                              "[iType] [int] NOT NULL , " & _
                              "[bActive] [bit] NOT NULL , " & _
                              "[iGTime] [int] NULL , " & _
                              "[iPrice] [int] NULL , " & _
                              "[iDiscount] [int] NULL , " & _
                              "[chDes] [text] COLLATE Arabic_CI_AS NULL , " & _
                              "[chNote] [text] COLLATE Arabic_CI_AS NULL , " & _
                              "[bService] [bit] NULL , " & _
                              "[bWebShow] [bit] NULL ," & _
                              "[chPic1] [nvarchar] (100) COLLATE Arabic_CI_AS NULL ," & _
                              "[chPic2] [nvarchar] (100) COLLATE Arabic_CI_AS NULL ," & _
                              "[iTreeId] [int] NULL , " & _
                              "[ProductPriceInDollar] [int] NULL , [DollarPrice] [int] NULL " & _
                              ") " & _
                              "ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            ' The vbTab inside the column list is only whitespace to SQL Server. bWebShow defaults
            ' to 0 when an insert omits it.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_GroupComponentProduct] ADD " & _
                              "CONSTRAINT [DF_tblIMS_GroupComponentProduct_bWebShow] DEFAULT (0) FOR [bWebShow]," & _
                              "CONSTRAINT [PK_tblIMS_GroupComponentProduct] PRIMARY KEY  CLUSTERED " & _
                              " " & _
                              "(  " & _
                                "[iId]" & vbTab & _
                              ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول گروه کالا و قطعات|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_GroupComponentProduct", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_PersonnelInternalTel. Its key constraint carries a _1 suffix,
    ''' PK_tblIMS_PersonnelInternalTel_1, which is the name to use if the key is ever dropped.
    ''' </summary>
    Private Function Create_tblIMS_PersonnelInternalTel(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_personnelInternalTel')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' Keyed on iId. chTel is limited to 20 characters.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_PersonnelInternalTel] " & _
                              "([iId] [int] NOT NULL ," & _
                              "[chTel] [nvarchar] (20) COLLATE Arabic_CI_AS NULL , " & _
                              "[iUserId] [int] NULL , " & _
                              "[iCompanyBuildingCd] [int] NULL  " & _
                              ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_PersonnelInternalTel] ADD " & _
                                "CONSTRAINT [PK_tblIMS_PersonnelInternalTel_1] PRIMARY KEY  CLUSTERED " & _
                                "([iId])  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول تلفن های داخلی|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_personnelInternalTel", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the inventory lookup keyed on iCd. tblIMS_Tables lists it under toolbar 1 with iId
    ''' 104.
    ''' </summary>
    Private Function Create_tblIMS_Inventory(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Inventory')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Inventory] " & _
                                "( [iCd] [int] NOT NULL ," & _
                                  "[chDes] [nvarchar] (100) COLLATE Arabic_CI_AS NULL " & _
                                ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Inventory] ADD " & _
                                "CONSTRAINT [PK_tblIMS_Inventory] PRIMARY KEY  CLUSTERED " & _
                                "( " & _
                                "[iCd]" & _
                                ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول انبار|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Inventory", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the document-type lookup keyed on iCd. Its form row in tblIMS_Tables has iId 112.
    ''' </summary>
    Private Function Create_tblIMS_DocType(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_DocType')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_DocType] " & _
                                "( [iCd] [int] NOT NULL ," & _
                                  "[chDes] [nvarchar] (100) COLLATE Arabic_CI_AS NULL " & _
                                ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_DocType] ADD " & _
                                "CONSTRAINT [PK_tblIMS_DocType] PRIMARY KEY  CLUSTERED " & _
                                "( " & _
                                "[iCd]" & _
                                ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول نوع اسناد|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_DocType", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_Log. Visual Basic names are not case-sensitive, so the parameter iUid is used
    ''' and passed to bug.Save like iUId in the other methods.
    ''' </summary>
    Private Function Create_tblIMS_Log(ByVal iUid As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Log')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iId is an identity column, so inserts leave it out. chDay holds at most nine
            ' characters.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Log] " & _
                              "([iId] [int] IDENTITY (1, 1) NOT NULL ," & _
                              "[chDay] [nvarchar] (9) COLLATE Arabic_CI_AS NULL ," & _
                              "[chDate] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              " " & _
                              "[chTime] [nvarchar] (50) COLLATE Arabic_CI_AS NULL ," & _
                              "[dDateTimeE] [datetime] NULL , " & _
                              "[chSystemUserName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL ," & _
                              "[iUserId] [int] NULL , " & _
                              "[chFormName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chMode] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chQuery] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chUserName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL  " & _
                              ") " & _
                              "ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Log] ADD  " & _
                                "CONSTRAINT [PK_tblIMS_Log] PRIMARY KEY  CLUSTERED " & _
                                "(" & _
                                "[iId]" & _
                                ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول وضعیت پرسنل|"
            Return True
        Catch ex As Exception
            bug.Save(iUid, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Log", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_Meeting keyed on iId. Its bDelete bit has no default, so an insert that omits
    ''' it stores NULL.
    ''' </summary>
    Private Function Create_tblIMS_Meeting(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Meeting')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iId is not an identity column, so callers must supply a unique value.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Meeting] " & _
                              "([iId] [int] NOT NULL ," & _
                              "[iPId] [int] NULL , " & _
                              "[chDay] [nvarchar] (9) COLLATE Arabic_CI_AS NULL , " & _
                              "[chDate] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chIn] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chOut] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chDef] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chCompany] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chSubject] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chDes] [text] COLLATE Arabic_CI_AS NULL ," & _
                              "[iUserId] [int] NULL ," & _
                              "[iDate] [int] NULL , " & _
                              "[bDelete] [bit] NULL  " & _
                              ") " & _
                              "ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Meeting] ADD " & _
                                "CONSTRAINT [PK_tblIMS_Meeting] PRIMARY KEY  CLUSTERED " & _
                                "(" & _
                                "[iId]" & _
                                ")  " & _
                                "ON [PRIMARY]  "
            cmd.ExecuteNonQuery()

            sTable &= "جدول جلسات|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Meeting", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_NoteBook. iUserId is NOT NULL because it is part of the key added next.
    ''' </summary>
    Private Function Create_tblIMS_NoteBook(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_NoteBook')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_NoteBook] " & _
                                    "([chCd] [nvarchar] (50) COLLATE Arabic_CI_AS NOT NULL ," & _
                                    "[chDes] [text] COLLATE Arabic_CI_AS NULL ," & _
                                    "[iUserId] [int] NOT NULL , " & _
                                    "[iDate] [int]  NULL  " & _
                                    ") " & _
                                    "ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            ' The key is (chCd, iUserId), so different users may reuse the same chCd. Within one
            ' user, codes differing only in letter case collide under Arabic_CI_AS.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_NoteBook] ADD " & _
                              "CONSTRAINT [PK_tblIMS_NoteBook] PRIMARY KEY  CLUSTERED " & _
                              " " & _
                              "( " & _
                              "[chCd] ," & _
                              "[iUserId] " & _
                              ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول دفتر یادداشت|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_NoteBook", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_Options with no seed row. sQAdminUserId is an nvarchar(255) column, not an
    ''' integer.
    ''' </summary>
    Private Function Create_tblIMS_Options(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Options')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iId is an identity column. chLate, chEnd and chParticular hold at most five
            ' characters.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Options] " & _
                              "([iId] [int] IDENTITY (1, 1) NOT NULL ," & _
                              "[iUserId] [int] NULL , " & _
                              "[iQDateNoCT0] [int] NULL , " & _
                              "[iQDateNoCT1] [int] NULL , " & _
                              "[iQDateNoCT2] [int] NULL , " & _
                              "[iQDateNoCT3] [int] NULL , " & _
                              "[iQDateNoPerson] [int] NULL , " & _
                              "[iMaxQNo] [int] NULL , " & _
                              "[iQTransactionDateNo] [int] NULL , " & _
                              "[iDate] [int] NULL , " & _
                              "[sQAdminUserId] [nvarchar] (255) COLLATE Arabic_CI_AS NULL , " & _
                              "[chDate] [nvarchar] (9) COLLATE Arabic_CI_AS NULL , " & _
                              "[chLate] [nvarchar] (5) COLLATE Arabic_CI_AS NULL , " & _
                              "[iLateNo] [int] NULL , " & _
                              "[chEnd] [nvarchar] (5) COLLATE Arabic_CI_AS NULL , " & _
                              "[chParticular] [nvarchar] (5) COLLATE Arabic_CI_AS NULL ," & _
                              "[iKartSub] [int] NULL , " & _
                              "[iLateSub] [int] NULL , " & _
                              "[iWorkRepSub] [int] NULL , " & _
                              "[iWorkHour] [int] NULL ," & _
                              "[iWorkHourSub] [int] NULL , " & _
                              "[iInsuranceHour] [int] NULL , " & _
                              "[iInsurancePrice] [int] NULL , " & _
                              "[iMaxFixQNo] [int] NULL  " & _
                              ") " & _
                              "ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Options] ADD " & _
                              "CONSTRAINT [PK_tblIMS_Options] PRIMARY KEY  CLUSTERED " & _
                              " " & _
                              "(" & _
                                "[iId] " & _
                              ")  ON [PRIMARY]  "
            cmd.ExecuteNonQuery()

            sTable &= "جدول تنظیمات سیستم|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Options", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_Personnel. bActive has no default, unlike bOn and bFullAccess, so a row
    ''' inserted without it stores NULL there.
    ''' </summary>
    Private Function Create_tblIMS_Personnel(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Personnel')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iUserId is the key, so there is one row per user.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Personnel] " & _
                             "([iUserId] [int] NOT NULL ," & _
                             "[chUserName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL ," & _
                             "[chDadName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL ," & _
                             "[chShNo] [nvarchar] (50) COLLATE Arabic_CI_AS NULL," & _
                             "[chMeliCd] [nvarchar] (50) COLLATE Arabic_CI_AS NULL," & _
                             "[iBirthDate] [int] NULL , " & _
                             "[iCompanyUnitCd] [int] NULL," & _
                             "[bActive] [bit] NULL ," & _
                             "[chAccessForms] [nvarchar] (1000) COLLATE Arabic_CI_AS NULL," & _
                             "[iStartWDate] [int] NULL ," & _
                             "[iEndWDate] [int] NULL ," & _
                             "[iPNo] [int] NULL ," & _
                             "[iEmployId] [int] NULL ," & _
                             "[iKartNo] [int] NULL ," & _
                             "[chBime] [nvarchar] (20) COLLATE Arabic_CI_AS NULL , " & _
                             "[iBimeDate] [int] NULL ," & _
                             "[iEmploy] [int] NULL ," & _
                             "[bEmploy] [bit] NULL ," & _
                             "[bOn] [bit] NULL ," & _
                             "[iFixQNo] [int] NULL ," & _
                             "[bFullAccess] [bit] NULL , " & _
                             "[chPic] [nvarchar] (100) COLLATE Arabic_CI_AS NULL ," & _
                             "[chAccountNo] [nvarchar] (30) COLLATE Arabic_CI_AS NULL ," & _
                             "[chIP] [nvarchar] (12) COLLATE Arabic_CI_AS NULL " & _
                             ") " & _
                             "ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            ' iEmployId, iKartNo, bOn, iFixQNo and bFullAccess default to 0 when an insert leaves
            ' them out.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Personnel] ADD " & _
                              "CONSTRAINT [DF_tblIMS_Personnel_iEmployNo] DEFAULT (0) FOR [iEmployId]," & _
                              "CONSTRAINT [DF_tblIMS_Personnel_iKartNo] DEFAULT (0) FOR [iKartNo], " & _
                              "CONSTRAINT [DF_tblIMS_Personnel_bOn] DEFAULT (0) FOR [bOn], " & _
                              "CONSTRAINT [DF_tblIMS_Personnel_iQuarantineNo] DEFAULT (0) FOR [iFixQNo], " & _
                              "CONSTRAINT [DF_tblIMS_Personnel_bFullAccess] DEFAULT (0) FOR [bFullAccess]," & _
                               "CONSTRAINT [PK_tblIMS_Personnel] PRIMARY KEY  CLUSTERED " & _
                              "(" & _
                                "[iUserId]" & _
                              ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول معرفی پرسنل|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Personnel", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_PersonnelAccess. iFormId and iAccessType are nullable integers, and nothing
    ''' ties iFormId to tblIMS_Tables.iId.
    ''' </summary>
    Private Function Create_tblIMS_PersonnelAccess(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_PersonnelAccess')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_PersonnelAccess] " & _
                              "([iUserId] [int] NOT NULL , " & _
                              "[iRow] [int] NOT NULL , " & _
                              "[iFormId] [int] NULL , " & _
                              "[iAccessType] [int] NULL  " & _
                              ") " & _
                              "ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            ' Keyed on (iUserId, iRow), so one user can have many access rows.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_PersonnelAccess] ADD " & _
                              "CONSTRAINT [PK_tblIMS_PersonnelAccess] PRIMARY KEY  CLUSTERED " & _
                              "(" & _
                              "[iUserId], " & _
                              "[iRow]" & _
                              ")  ON [PRIMARY]  "
            cmd.ExecuteNonQuery()

            sTable &= "جدول نوع دسترسی پرسنل|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_PersonnelAccess", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_PersonnelDes keyed on iId. Each row holds one text chDes together with a day
    ''' text and an integer date.
    ''' </summary>
    Private Function Create_tblIMS_PersonnelDes(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_PersonnelDes')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iId is not an identity column, so callers must supply unique values.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_PersonnelDes] " & _
                              "([iId] [int] NOT NULL ," & _
                              "[iUserId] [int] NULL ," & _
                              "[chDay] [nvarchar] (9) COLLATE Arabic_CI_AS NULL ," & _
                              "[iDate] [int] NULL ," & _
                              "[chDes] [text] COLLATE Arabic_CI_AS NULL " & _
                              ") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_PersonnelDes] ADD " & _
                              "CONSTRAINT [PK_tblIMS_PersonnelDes] PRIMARY KEY  CLUSTERED " & _
                              " " & _
                              "( " & _
                                "[iId]" & _
                              ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول پرونده پرسنل|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_PersonnelDes", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_PersonnelManagerDes, which has the same chCd, chDes, iDate and chColor
    ''' columns as tblIMS_Bylaw. Here iUserId is required and part of the key.
    ''' </summary>
    Private Function Create_tblIMS_PersonnelManagerDes(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_PersonnelManagerDes')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_PersonnelManagerDes] " & _
                                "([chCd] [nvarchar] (50) COLLATE Arabic_CI_AS NOT NULL , " & _
                                "[chDes] [text] COLLATE Arabic_CI_AS NULL , " & _
                                "[iUserId] [int] NOT NULL , " & _
                                "[iDate] [int] NULL , " & _
                                "[chColor] [nvarchar] (11) COLLATE Arabic_CI_AS NULL " & _
                                ") " & _
                                "ON [PRIMARY] TEXTIMAGE_ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            ' chColor defaults to the text '0'. The key (chCd, iUserId) lets each user keep their
            ' own codes.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_PersonnelManagerDes] ADD " & _
                                "CONSTRAINT [DF_tblIMS_PersonnelManagerDes] DEFAULT (0) FOR [chColor], " & _
                                "CONSTRAINT [PK_tblIMS_PersonnelManagerDes] PRIMARY KEY  CLUSTERED " & _
                                "(" & _
                                "[chCd]," & _
                                "[iUserId]" & _
                                ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "شرح مدیریتی پرسنل|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_PersonnelManagerDes", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_PersonnelSalary keyed on iId. bInsurance and bBenefit have no default, so
    ''' they stay NULL unless an insert sets them.
    ''' </summary>
    Private Function Create_tblIMS_PersonnelSalary(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_PersonnelSalary')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iId is not an identity column. chDes is a text column, which is not placed with
            ' TEXTIMAGE_ON in this statement.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_PersonnelSalary] " & _
                                "([iId] [int] NOT NULL ," & _
                                "[iUserId] [int] NULL ," & _
                                "[chDay] [nvarchar] (9) COLLATE Arabic_CI_AS NULL ," & _
                                "[iDate] [int] NULL , " & _
                                 "[iFix] [int] NULL ," & _
                                 "[iHour] [int] NULL , " & _
                "[iIncreaseHour] [int] NULL , " & _
                                "[iByLawGeneral] [int] NULL , " & _
                                "[iByLawUnit] [int] NULL , " & _
                                "[bInsurance] [bit] NULL , " & _
                                "[bBenefit] [bit] NULL , " & _
                                "[chDes] [text] COLLATE Arabic_CI_AS NULL " & _
                                ") ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_PersonnelSalary] ADD " & _
                                "CONSTRAINT [PK_tblIMS_PersonnelSalary] PRIMARY KEY  CLUSTERED " & _
                                "( " & _
                                "[iId]" & _
                                ")  ON [PRIMARY]  "
            cmd.ExecuteNonQuery()

            sTable &= "جدول حقوق پرسنل|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_PersonnelSalary", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_PersonnelStrap. iEidi, iSalary and the other amount columns have no default
    ''' and start NULL, unlike the counters given defaults in the next statement.
    ''' </summary>
    Private Function Create_tblIMS_PersonnelStrap(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_PersonnelStrap')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iHourSum is float, while the other amounts are int.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_PersonnelStrap] " & _
                                "([iId] [int] NOT NULL ," & _
                                "[iUserId] [int] NULL ," & _
                                "[iYear] [int] NULL , " & _
                                "[iMonth] [int] NULL ," & _
                                "[iWorkDateNo] [int] NULL ," & _
                                "[iHourPrice] [int] NULL ," & _
                                "[iHourSum] [float] NULL ," & _
                                "[iBaseSalary] [int] NULL , " & _
                                "[iPersonnelSalaryId] [int] NULL , " & _
                                "[iSalary] [int] NULL ," & _
                                "[chStart] [nvarchar] (5) COLLATE Arabic_CI_AS NULL , " & _
                                "[chEnd] [nvarchar] (5) COLLATE Arabic_CI_AS NULL , " & _
                                "[iDate] [int] NULL , " & _
                                "[chDes] [nvarchar] (200) COLLATE Arabic_CI_AS NULL , " & _
                                "[bAccHidden] [bit] NULL , " & _
                                "[iLateOkNo] [int] NULL , " & _
                                "[iLateNo] [int] NULL , " & _
                                "[iEndOkNo] [int] NULL , " & _
                                "[iEndNo] [int] NULL , " & _
                                "[iDailyWorkOkNo] [int] NULL , " & _
                                "[iDailyWorkNo] [int] NULL , " & _
                                "[iKartOkNo] [int] NULL , " & _
                                "[iKartNo] [int] NULL , " & _
                                "[iParticularDayNo] [int] NULL , " & _
                                "[iIncreaseHour] [int] NULL , " & _
                                "[iEidi] [int] NULL  " & _
                                ") " & _
                                "ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            ' Every counter column defaults to 0, so a row inserted without them starts with zero
            ' counts. bAccHidden also defaults to 0.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_PersonnelStrap] ADD " & _
                                "CONSTRAINT [DF_tblIMS_PersonnelStrap_bAccHidden] DEFAULT (0) FOR [bAccHidden]," & _
                                "CONSTRAINT [DF_tblIMS_PersonnelStrap_iLateOkNo] DEFAULT (0) FOR [iLateOkNo], " & _
                                "CONSTRAINT [DF_tblIMS_PersonnelStrap_iLateNo] DEFAULT (0) FOR [iLateNo], " & _
                                "CONSTRAINT [DF_tblIMS_PersonnelStrap_iEndOkNo] DEFAULT (0) FOR [iEndOkNo], " & _
                                "CONSTRAINT [DF_tblIMS_PersonnelStrap_iEndo] DEFAULT (0) FOR [iEndNo], " & _
                                "CONSTRAINT [DF_tblIMS_PersonnelStrap_iDailyWorkOkNo] DEFAULT (0) FOR [iDailyWorkOkNo], " & _
                                "CONSTRAINT [DF_tblIMS_PersonnelStrap_iDailyWorkNo] DEFAULT (0) FOR [iDailyWorkNo], " & _
                                "CONSTRAINT [DF_tblIMS_PersonnelStrap_iKartOkNo] DEFAULT (0) FOR [iKartOkNo], " & _
                                "CONSTRAINT [DF_tblIMS_PersonnelStrap_iKartNo] DEFAULT (0) FOR [iKartNo], " & _
                                "CONSTRAINT [DF_tblIMS_PersonnelStrap_iParticularDayNo] DEFAULT (0) FOR [iParticularDayNo]," & _
                                "CONSTRAINT [DF_tblIMS_PersonnelStrap_iIncreasHour] DEFAULT (0) FOR [iIncreaseHour], " & _
                                "CONSTRAINT [PK_tblIMS_PersonnelStrap_1] PRIMARY KEY  CLUSTERED  " & _
                                "(" & _
                                "[iId]" & _
                                ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول فیش حقوقی پرسنل|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_PersonnelStrap", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_PersonnelStrapGratuity. iPersonnelStrapId is a plain integer with no
    ''' constraint to tblIMS_PersonnelStrap.iId.
    ''' </summary>
    Private Function Create_tblIMS_PersonnelStrapGratuity(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_PersonnelStrapGratuity')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' bAdd is NOT NULL with no default. Despite its prefix, iGratuityCd is nvarchar(50).
            ' Rows are keyed by (iPersonnelStrapId, iRow).
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_PersonnelStrapGratuity] " & _
                                "([iPersonnelStrapId] [int] NOT NULL ," & _
                                "[iRow] [int] NOT NULL , " & _
                                "[bAdd] [bit] NOT NULL , " & _
                                "[chDes] [nvarchar] (500) COLLATE Arabic_CI_AS NULL , " & _
                                "[iPrice] [int] NULL , " & _
                                "[iGratuityCd] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                                "[iNo] [int] NULL" & _
                                ") " & _
                                "ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_PersonnelStrapGratuity] ADD " & _
                                "CONSTRAINT [PK_tblIMS_PersonnelStrapGratuity] PRIMARY KEY  CLUSTERED " & _
                                "(" & _
                                "[iPersonnelStrapId]," & _
                                "[iRow]" & _
                              ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول اضافه و کسر فیش حقوقی پرسنل اتومات|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_PersonnelStrapGratuity", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_PersonnelStrapGratuityManual keyed on iId alone. Unlike the other gratuity
    ''' table, bAdd here accepts NULL.
    ''' </summary>
    Private Function Create_tblIMS_PersonnelStrapGratuityManual(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_PersonnelStrapGratuityManual')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_PersonnelStrapGratuityManual] " & _
                                "([iId] [int] NOT NULL ," & _
                                 "[iPId] [int]  NULL ," & _
                                 "[iYear] [int]  NULL ," & _
                                  "[iMonth] [int]  NULL ," & _
                                "[bAdd] [bit]  NULL , " & _
                                 "[chDes] [nvarchar] (500) COLLATE Arabic_CI_AS NULL , " & _
                                 "[iPrice] [int] NULL , " & _
                                 "[bAccHidden] [bit] NULL , " & _
                                ") " & _
                                "ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            ' bAccHidden defaults to 0 when an insert omits it.
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_PersonnelStrapGratuityManual] ADD " & _
                              "CONSTRAINT [DF_tblIMS_PersonnelStrapGratuityManual_bAccHidden] DEFAULT (0) FOR [bAccHidden], " & _
                              "CONSTRAINT [PK_tblIMS_PersonnelStrapGratuityManual] PRIMARY KEY CLUSTERED " & _
                              "([iId]) " & _
                              "ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول اضافه و کسر فیش حقوقی پرسنل دستی|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_PersonnelStrapGratuityManual", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_PersonnelTime keyed on iId. Each Old column sits beside its current
    ''' counterpart, chDateOld, chInOld and chOutOld, and has the same or a smaller width.
    ''' </summary>
    Private Function Create_tblIMS_PersonnelTime(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_PersonnelTime')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iDay is tinyint, so it accepts 0 to 255. chIn, chOut and chDef hold at most five
            ' characters.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_PersonnelTime] " & _
                                "([iId] [int] NOT NULL ," & _
                                "[iKartNo] [int] NULL , " & _
                                "[iDay] [tinyint] NULL ," & _
                                "[chDateOld] [nvarchar] (10) COLLATE Arabic_CI_AS NULL , " & _
                                "[chDate] [nvarchar] (50) COLLATE Arabic_CI_AS NULL ," & _
                                "[chInOld] [nvarchar] (5) COLLATE Arabic_CI_AS NULL , " & _
                                "[chIn] [nvarchar] (5) COLLATE Arabic_CI_AS NULL , " & _
                                "[chOutOld] [nvarchar] (5) COLLATE Arabic_CI_AS NULL , " & _
                                "[chOut] [nvarchar] (5) COLLATE Arabic_CI_AS NULL , " & _
                                "[chDef] [nvarchar] (5) COLLATE Arabic_CI_AS NULL , " & _
                                "[chDes] [text] COLLATE Arabic_CI_AS NULL , " & _
                                "[bLateOk] [bit] NULL , " & _
                                "[bInKartOk] [bit] NULL , " & _
                                "[bOutKartOk] [bit] NULL , " & _
                                "[bEndOk] [bit] NULL , " & _
                                "[bDailyWorkOk] [bit] NULL , " & _
                                "[bParticularDay] [bit] NULL , " & _
                                "[iDeviceNo] [int] NULL , " & _
                                "[bChange] [bit] NULL " & _
                                ") " & _
                                "ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_PersonnelTime] ADD " & _
                                "CONSTRAINT [PK_tblIMS_PersonnelTime] PRIMARY KEY  CLUSTERED  " & _
                                "( " & _
                                "[iId]" & _
                                ")  ON [PRIMARY]  "
            cmd.ExecuteNonQuery()

            sTable &= "جدول حضوروغیاب پرسنل|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_PersonnelTime", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the job-title lookup. tblIMS_CompanyPerson and tblIMS_EmployWorkHistory hold an
    ''' integer iPJobTitleCd, and the CompanyPerson seed rows put -1 there.
    ''' </summary>
    Private Function Create_tblIMS_PJobTitle(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_PJobTitle')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' chDes is NOT NULL, so the seeded blank row uses ''.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_PJobTitle] " & _
                                "([iCd] [int] NOT NULL ," & _
                                  "[chDes] [nvarchar] (100) COLLATE Arabic_CI_AS NOT NULL " & _
                                ") ON [PRIMARY]"

            cmd.ExecuteNonQuery()
            cmd.CommandText = " ALTER TABLE [dbo].[tblIMS_PJobTitle] ADD  " & _
                                "CONSTRAINT [PK_tblIMS_PJobTitle] PRIMARY KEY  CLUSTERED " & _
                                "([iCd])  ON [PRIMARY] "

            cmd.ExecuteNonQuery()

            sTable &= "جدول سمت ها|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_PJobTitle", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_ProductComponentR keyed on iId. The same iProductId and iComponentId pair may
    ''' appear in several rows, since only iId is unique.
    ''' </summary>
    Private Function Create_tblIMS_ProductComponentR(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_ProductComponentR')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' All four columns are NOT NULL with no default, so every insert must supply iCount as
            ' well.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_ProductComponentR] " & _
                                "([iId] [int] NOT NULL , " & _
                                  "[iProductId] [int] NOT NULL , " & _
                                  "[iComponentId] [int] NOT NULL , " & _
                                  "[iCount] [int] NOT NULL  " & _
                                  ") ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_ProductComponentR] ADD " & _
                                "CONSTRAINT [PK_tblIMS_ProductComponentR] PRIMARY KEY  CLUSTERED " & _
                                "( " & _
                                "[iId] " & _
                                ") ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول فرمول محصولات|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_ProductComponentR", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the project lookup that Create_Tables seeds with code 1. tblIMS_DebugInf,
    ''' tblIMS_DebugProposal and tblIMS_Error each carry an integer iProjectCd with no constraint to
    ''' it.
    ''' </summary>
    Private Function Create_tblIMS_Project(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Project')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' chDes is NOT NULL.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Project] " & _
                                "( [iCd] [int] NOT NULL ," & _
                                  "[chDes] [nvarchar] (100) COLLATE Arabic_CI_AS NOT NULL " & _
                                ") ON [PRIMARY]"

            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Project] ADD " & _
                                "CONSTRAINT [PK_tblIMS_Project] PRIMARY KEY  CLUSTERED " & _
                                "( [iCd] )  ON [PRIMARY] "

            cmd.ExecuteNonQuery()

            sTable &= "جدول پروژه ها|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Project", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates the province lookup keyed on iCd. Right after it is created, Default_tblIMS_Province
    ''' adds 28 rows through cls_CdDes.Save.
    ''' </summary>
    Private Function Create_tblIMS_Province(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Province')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' chDes is NOT NULL, so every province text passed to Default_tblIMS_Province must be
            ' a value, not NULL.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Province] " & _
                                "( [iCd] [int] NOT NULL ," & _
                                  "[chDes] [nvarchar] (100) COLLATE Arabic_CI_AS NOT NULL " & _
                                ") ON [PRIMARY]"

            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Province] ADD " & _
                                "CONSTRAINT [PK_tblIMS_Province] PRIMARY KEY  CLUSTERED " & _
                                "( [iCd])  ON [PRIMARY] "

            cmd.ExecuteNonQuery()

            sTable &= "جدول استان ها|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Province", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_ProvinceCity keyed on iId. It receives no seed rows here.
    ''' </summary>
    Private Function Create_tblIMS_ProvinceCity(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_ProvinceCity')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' Same columns as tblIMS_CityTelCd, except that iMumCd accepts NULL.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_ProvinceCity] " & _
                                "([iId] [int] NOT NULL ," & _
                                "[iMumCd] [int] NULL , " & _
                                "[chTelCd] [nvarchar] (10) COLLATE Arabic_CI_AS NULL , " & _
                                "[chDes] [nvarchar] (100) COLLATE Arabic_CI_AS NULL  " & _
                                ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_ProvinceCity] ADD " & _
                                "CONSTRAINT [PK_tblIMS_ProvinceCity] PRIMARY KEY  CLUSTERED " & _
                                "( [iId])  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول شهر استان ها|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_ProvinceCity", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_Quarantine with key constraint PK_tblIMS_Quarantine_1. The datetime columns
    ''' dStartDateE and dEndDateE are nullable, while the integer date columns iStartDateP and
    ''' iEndDateP are required.
    ''' </summary>
    Private Function Create_tblIMS_Quarantine(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Quarantine')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iId is an identity column. iUserId, iCPId, iPId, iDateNoBase, iDateNo, iStartDateP,
            ' iEndDateP and iQ are NOT NULL with no default, so inserts must supply all of them.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Quarantine] " & _
                                "([iId] [int] IDENTITY (1, 1) NOT NULL ," & _
                                  "[iUserId] [int] NOT NULL , " & _
                                  "[iCPId] [int] NOT NULL , " & _
                                  "[iPId] [int] NOT NULL , " & _
                                  "[dStartDateE] [datetime] NULL , " & _
                                  "[dEndDateE] [datetime] NULL , " & _
                                  "[iDateNoBase] [int] NOT NULL , " & _
                                  "[iDateNo] [int] NOT NULL , " & _
                                  "[iStartDateP] [int] NOT NULL , " & _
                                  "[iEndDateP] [int] NOT NULL , " & _
                                  "[iPIdReserve] [int] NULL , " & _
                                  "[iQ] [int] NOT NULL ,  " & _
                                  "[iDate] [int] NULL  " & _
                                ") ON [PRIMARY]"

            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Quarantine] ADD " & _
                                "CONSTRAINT [PK_tblIMS_Quarantine_1] PRIMARY KEY  CLUSTERED " & _
                                " " & _
                                "([iId])  ON [PRIMARY]  "
            cmd.ExecuteNonQuery()

            sTable &= "جدول مالکیت مشتری|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Quarantine", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_Tables, the form list that Default_tblIMS_Tables fills and Delete clears.
    ''' bActive has no default, which is why tblIMS_Tables_Save sets it to 1 explicitly.
    ''' </summary>
    Private Function Create_tblIMS_Tables(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Tables')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' Only iId is keyed. iRow has no uniqueness rule.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Tables] " & _
                            "([iRow] [int] NOT NULL , " & _
                              "[iId] [int] NOT NULL ," & _
                              "[chPFormName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chEFormName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chPTableName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[chETableName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                              "[iToolBarNo] [int] NULL ," & _
                              "[bActive] [bit] NULL  " & _
                              ") ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            cmd.CommandText = " ALTER TABLE [dbo].[tblIMS_Tables] ADD " & _
                            "CONSTRAINT [PK_tblIMS_Tables] PRIMARY KEY  CLUSTERED " & _
                            "([iId])  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول نام جداول سیستم|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Tables", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_UserAccess, the only table here with no ALTER step. It has no key or default
    ''' constraint that could later be dropped or renamed.
    ''' </summary>
    Private Function Create_tblIMS_UserAccess(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_UserAccess')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' No ALTER follows this statement. The table gets no key, and both columns accept
            ' NULL, so duplicate pairs are stored as given.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_UserAccess] " & _
                               "([iUserId] [int] NULL ," & _
                               "[iPId] [int] NULL " & _
                               ") " & _
                               "ON [PRIMARY]"

            cmd.ExecuteNonQuery()

            sTable &= "جدول گروه بندی پرسنل|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_UserAccess", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    Private Function Create_tblIMS_Version(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Version')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' iId is an identity column, which is why the seed insert in Create_Tables leaves it
            ' out.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Version] " & _
                                "([iId] [int] IDENTITY (1, 1) NOT NULL ," & _
                                  "[chProjectName] [nvarchar] (50) COLLATE Arabic_CI_AS NULL ," & _
                                  "[chVersion] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                                  "[chNewVerPath] [nvarchar] (500) COLLATE Arabic_CI_AS NULL , " & _
                                  "[chMsg] [nvarchar] (1000) COLLATE Arabic_CI_AS NULL , " & _
                                  "[chUserName] [nvarchar] (500) COLLATE Arabic_CI_AS NULL , " & _
                                  "[chFilePath] [nvarchar] (500) COLLATE Arabic_CI_AS NULL  " & _
                                ") ON [PRIMARY]"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Version] ADD " & _
                                "CONSTRAINT [PK_tblIMS_Version] PRIMARY KEY  CLUSTERED " & _
                                " " & _
                                "([iId])  ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            sTable &= "جدول نصب اتومات|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Version", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_WebInf1 keyed on iId. Its key constraint is named PK_tblIMS_WebProductInf1.
    ''' </summary>
    Private Function Create_tblIMS_WebInf1(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_WebInf1')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' chNote is NOT NULL, so every row needs a note value.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_WebInf1] " & _
                                "([iId] [int] NOT NULL ," & _
                                  "[iProductId] [int] NOT NULL , " & _
                                  "[chNote] [nvarchar] (1000) COLLATE Arabic_CI_AS NOT NULL " & _
                                ") ON [PRIMARY]"

            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_WebInf1] ADD " & _
                                "CONSTRAINT [PK_tblIMS_WebProductInf1] PRIMARY KEY  CLUSTERED " & _
                                "([iId])  ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            sTable &= "جدول اطلاعات وب 1|"
            Return True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_WebInf1", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_WebInf2 keyed on iId. Unlike in WebInf1, both of its note columns accept
    ''' NULL.
    ''' </summary>
    Private Function Create_tblIMS_WebInf2(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_WebInf2')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_WebInf2] " & _
                                "([iId] [int] NOT NULL ," & _
                                  "[iProductId] [int] NOT NULL , " & _
                                  "[chNote1] [nvarchar] (1000) COLLATE Arabic_CI_AS NULL ," & _
                                  "[chNote2] [nvarchar] (1000) COLLATE Arabic_CI_AS NULL " & _
                                ") ON [PRIMARY]"

            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_WebInf2] ADD " & _
                                "CONSTRAINT [PK_tblIMS_WebProductInf2] PRIMARY KEY  CLUSTERED " & _
                                "([iId])  ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            sTable &= "جدول اطلاعات وب 2|"
            ' Assigning to the function name sets the result. Execution then passes through
            ' Finally just as it would after Return.
            Create_tblIMS_WebInf2 = True
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_WebInf2", "", "", clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Creates tblIMS_Work keyed on (iId, iRow), so one iId groups several rows. iPId, iCPId,
    ''' iCartablId and ProductId are plain integers with no constraints.
    ''' </summary>
    Private Function Create_tblIMS_Work(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "SELECT * FROM sysobjects WHERE id = OBJECT_ID('dbo.tblIMS_Work')"
            cmd = New SqlCommand(sSQL, cn)
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                Return False
            End If
            dr.Close()
            ' Keyed on (iId, iRow). The four bit flags default to 0.
            cmd.CommandText = "CREATE TABLE [dbo].[tblIMS_Work] " & _
                                "([iId] [int] NOT NULL ," & _
                                  "[iRow] [int] NOT NULL , " & _
                                  "[iUserId] [int] NOT NULL , " & _
                                  "[chWorkTime] [nvarchar] (12) COLLATE Arabic_CI_AS NULL , " & _
                                  "[dWork] [datetime] NULL , " & _
                                  "[iPId] [int] NULL , " & _
                                  "[chDes] [text] COLLATE Arabic_CI_AS NULL , " & _
                                  "[iCPId] [int] NULL , " & _
                                  "[bDelete] [bit] NULL , " & _
                                  "[chDay] [nvarchar] (9) COLLATE Arabic_CI_AS NULL , " & _
                                  "[bFinish] [bit] NULL , " & _
                                  "[chAlarmDate] [nvarchar] (10) COLLATE Arabic_CI_AS NULL , " & _
                                  "[chWorkDate] [nvarchar] (10) COLLATE Arabic_CI_AS NULL , " & _
                                  "[bSee] [bit] NULL ," & _
                                  "[CallId] [nvarchar] (100) COLLATE Arabic_CI_AS NULL ," & _
                                  "[chFilePath] [nvarchar] (300) COLLATE Arabic_CI_AS NULL, " & _
                                  "[bAlarmSee] [bit] NULL , " & _
                                  "[chAlarmTime] [nvarchar] (5) COLLATE Arabic_CI_AS NULL , " & _
                                  "[chKartablCd] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , " & _
                                  "[iCartablId] [int] NULL , [SerialNumber] [nvarchar] (50) COLLATE Arabic_CI_AS NULL , [ProductId] [int] NULL " & _
                                ") ON [PRIMARY] TEXTIMAGE_ON [PRIMARY] "
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE [dbo].[tblIMS_Work] ADD " & _
                                "CONSTRAINT [DF_tblIMS_Work_bDelete] DEFAULT (0) FOR [bDelete]," & _
                                "CONSTRAINT [DF_tblIMS_Work_bFinish] DEFAULT (0) FOR [bFinish], " & _
                                "CONSTRAINT [DF_tblIMS_Work_bSee] DEFAULT (0) FOR [bSee], " & _
                                "CONSTRAINT [DF_tblIMS_Work_bAlarmSee] DEFAULT (0) FOR [bAlarmSee], " & _
                                "CONSTRAINT [PK_tblIMS_Work] PRIMARY KEY  CLUSTERED " & _
                                " " & _
                                "(" & vbTab & _
                                "[iId], [iRow]" & _
                                ")  ON [PRIMARY] "
            cmd.ExecuteNonQuery()

            sTable &= "جدول کار روزانه|"
            Return True
        Catch ex As Exception
            ' sSQL still holds the existence query at this point, because the DDL text was placed
            ' in cmd.CommandText, not in sSQL.
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Create_tblIMS_Work", "", sSQL, clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Return False
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Writes the blank -1 row directly, then each name through cls_CdDes.Save, which receives only
    ''' the table name and the text.
    ''' </summary>
    Private Function Default_tblIMS_CompanyUnit(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            Dim i As Integer
            Dim c As New clsGenaral
            ' The blank row is written directly because its code must be -1, while cls_CdDes.Save
            ' is given no code at all. If a -1 row already exists, this insert fails but the loop
            ' still runs unless ExecuteQuery throws.
            sResult = c.ExecuteQuery(iUId, sConnect, "insert into tblIMS_CompanyUnit  (iCd,chDes) values (-1,'')")
            ' Nine names and a trailing "|" give ten elements when split. The loop covers indexes
            ' 0 to 8 and skips the empty last one.
            Dim sDefault As String = "مديريت|اداري|بازرگاني|نرم افزار|تست|سخت افزار|نصب و پشتيباني|توليد|خريد و نگه داري" & _
                                     "|"
            Dim aDefault As String() = Split(sDefault, "|")
            ' One cls_CdDes instance handles every name in the list.
            Dim cd As New cls_CdDes
            For i = 0 To UBound(aDefault) - 1
                sResult = cd.Save(iUId, sConnect, "tblIMS_CompanyUnit", aDefault(i))
            Next
            ' Only the result of the last Save decides the returned value.
            If sResult <> "Error" Then
                Default_tblIMS_CompanyUnit = True
            Else
                Default_tblIMS_CompanyUnit = False
            End If
        Catch ex As Exception
            ' Unlike the Create_ functions, this Catch returns False without writing a log entry.
            Default_tblIMS_CompanyUnit = False
        End Try
    End Function
    ''' <summary>
    ''' Writes 28 province names into tblIMS_Province, each through cls_CdDes.Save with no code
    ''' given. It returns True unless the last Save returned "Error". Create_Tables calls it only
    ''' right after creating the table.
    ''' </summary>
    Private Function Default_tblIMS_Province(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        Try
            Dim i As Integer
            ' Twenty-eight names followed by a trailing "|" give 29 elements when split. The loop
            ' covers indexes 0 to 27. No blank -1 row is inserted directly here.
            Dim sDefault As String = "آذربايجان شرقي|آذربايجان غربي|اردبيل|اصفهان|ايلام|بوشهر|تهران|چهارمحال و بختياري|خراسان|خوزستان|زنجان|" & _
                                    "سمنان|سيستان و بلوچستان|فارس|قزوين|قم|کردستان|کرمان|کرمانشاه|کهکيلويه و بويراحمد|گلستان|گيلان|" & _
                                    "لرستان|مازندران|مرکزي|هرمزگان|همدان|يزد|"

            Dim aDefault As String() = Split(sDefault, "|")
            Dim cd As New cls_CdDes
            For i = 0 To UBound(aDefault) - 1
                ' There is no recovery for a single name. An exception from one Save skips every
                ' remaining name, and the function returns False.
                sResult = cd.Save(iUId, sConnect, "tblIMS_Province", aDefault(i))
            Next
            ' Only the result of the last Save decides the returned value.
            If sResult <> "Error" Then
                Default_tblIMS_Province = True
            Else
                Default_tblIMS_Province = False
            End If
        Catch ex As Exception
            ' This Catch returns False without writing a log entry.
            Default_tblIMS_Province = False
        End Try
    End Function

    ''' <summary>
    ''' Writes the form list into tblIMS_Tables. iId is the primary key, so the second number must
    ''' differ across all rows. iRow is not part of the key, so repeated iRow values are accepted.
    ''' In every row here, the hundreds digit of iId equals iToolBarNo: 203 goes with toolbar 2, and
    ''' 604 with toolbar 6.
    ''' </summary>
    Private Function Default_tblIMS_Tables(ByVal iUId As Integer, ByVal sConnect As String) As Boolean
        ' Rows are grouped by toolbar: 11 for toolbar 1, 8 for toolbar 2, 6 for toolbar 3, 5 for
        ' toolbar 4 and 5 for toolbar 6, which makes 35 in all. No row uses toolbar 5.
        Try

            ' After the connection string come iRow, iId, chEFormName, chPFormName, chETableName,
            ' chPTableName and iToolBarNo, in that order. Swapping the two name pairs would store
            ' them in the wrong columns.
            sResult = tblIMS_Tables_Save(iUId, sConnect, 1, 101, "City", "معرفی شهر ها", "tblIMS_City", "جدول شهرها", 1)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 2, 102, "CJobGroup", "معرفی گروه های شغلی شرکت ها", "tblIMS_CJobGroup", "جدول گروه های شغلی شرکت ها", 1)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 3, 103, "PJobTitle", "معرفی سمت ها", "tblIMS_PJobTitle", "جدول سمت ها", 1)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 4, 104, "Inventory", "معرفی انبار", "tblIMS_Inventory", "جدول انبار", 1)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 5, 105, "CompanyUnit", "معرفی واحدهای شرکت", "tblIMS_CompanyUnit", "جدول واحدهای شرکت", 1)
            ' iRow jumps from 5 to 9 here. iRow values need not be consecutive.
            sResult = tblIMS_Tables_Save(iUId, sConnect, 9, 109, "Project", "معرفی پروژه ها", "tblIMS_Project", "جدول پروژه ها", 1)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 10, 110, "Province", "معرفی استان ها", "tblIMS_Province", "جدول استان ها", 1)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 11, 111, "ProvinceCity", "پیش شماره تلفن شهرستان ها", "tblIMS_ProvinceCity", "جدول پیش شماره تلفن شهرستان ها", 1)
            ' iRow 25 appears again on the frmProjectManager row. iId 112 still keeps the two rows
            ' apart.
            sResult = tblIMS_Tables_Save(iUId, sConnect, 25, 112, "DocType", "معرفی نوع اسناد", "tblIMS_DocType", "جدول نوع اسناد", 1)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 26, 113, "frmCompanyBuilding", "معرفی ساختمان های شرکت", "tblIMS_CompanyBuilding", "جدول معرفی ساختمان های شرکت", 1)
            ' chETableName is stored as text only. Nothing here checks that the named table
            ' exists, and several rows name tables this class does not create, such as the
            ' tblSTORE_ ones.
            sResult = tblIMS_Tables_Save(iUId, sConnect, 28, 114, "frmFilePath", "معرفی کارتابل ها", "tblIMS_FilePath", "جدول معرفی کارتابل ها", 1)

            ' iId 202 is not used. The toolbar 2 rows go from 201 to 203 onward.
            sResult = tblIMS_Tables_Save(iUId, sConnect, 12, 201, "frmCompanyPerson", "شرکت ها و افراد", "tblIMS_CompanyPerson", "جدول شرکت ها و افراد", 2)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 13, 203, "frmEmploy1", "فرم استخدام", "tblIMS_Employ", "جدول استخدام", 2)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 14, 204, "frmEmploy2", "بررسی فرم استخدام", "tblIMS_EmployOpinion", "جدول بررسی فرمهای استخدام", 2)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 15, 205, "frmGroupComponentProduct", "محصولات", "tblIMS_GroupComponentProduct", "جدول محصولات", 2)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 16, 206, "frmPersonnel", "پرسنل شرکت", "tblIMS_Personnel", "جدول پرسنل شرکت", 2)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 17, 207, "frmQuarantine", "مالکیت مشتری", "tblIMS_Quarantine", "جدول مالکیت مشتری", 2)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 23, 208, "frmPersonnelStrap", "فیش حقوقی", "tblIMS_PersonnelStrap", "جدول فیش حقوقی", 2)
            ' This row stores iRow 0 and repeats chEFormName frmGroupComponentProduct from iId
            ' 205. Only iId must be unique.
            sResult = tblIMS_Tables_Save(iUId, sConnect, 0, 209, "frmGroupComponentProduct", "ارتباط قطعه و محصول", "tblIMS_ComponentProductR", "جدول ارتباط قطعه و محصول", 2)

            ' All six toolbar 3 rows name tblSTORE_ tables.
            sResult = tblIMS_Tables_Save(iUId, sConnect, 29, 301, "StoreAcount", "وضعیت حساب ها", "tblSTORE_TotalAcount", "جدول وضعیت حساب ها", 3)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 30, 302, "StoreProduct", "وضعیت محصولات", "tblSTORE_TotalProduct", "جدول وضعیت محصولات", 3)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 31, 303, "StoreSerialNo", "جستجوی شماره سریال", "tblSTORE_StoreSerials", "جدول شماره سریال", 3)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 32, 304, "StoreIOFacture", "سند انبار", "tblSTORE_StoreIOFacture", "جدول سند انبار", 3)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 33, 305, "SellFacture", "فاکتور فروش", "tblSTORE_SellFacture", "جدول فاکتور فروش", 3)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 36, 306, "NorvivexFinanceForm", "سند مالی", "tblSTORE_FinanceForm", "جدول سند مالی", 3)

            ' iId 402 is skipped in toolbar 4.
            sResult = tblIMS_Tables_Save(iUId, sConnect, 18, 401, "frmOptions", "تنظیمات سیستم", "tblIMS_Options", "جدول تنظیمات سیستم", 4)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 19, 403, "frmBylaw", "تنظیم آیین نامه", "tblIMS_Bylaw", "جدول آیین نامه", 4)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 20, 404, "frmError", "باگ های برنامه", "tblIMS_Error", "جدول خطاها", 4)
            ' tblIMS_Personnel is named by two rows, 206 and 405, so one table may appear under
            ' several forms.
            sResult = tblIMS_Tables_Save(iUId, sConnect, 24, 405, "frmUserState", "وضعیت پرسنل", "tblIMS_Personnel", "جدول وضعیت پرسنل", 4)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 25, 406, "frmProjectManager", "مدیریت پروژه ها", "ProjectManagerProject", "جدول مدیریت پروژه ها", 4)

            sResult = tblIMS_Tables_Save(iUId, sConnect, 21, 601, "repWork", "گزارش کار روزانه", "tblIMS_Work", "جدول گزارش کار روزانه", 6)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 22, 602, "repQuarantine", "گزارش مالکیت مشتری ها", "tblIMS_Quarantine", "جدول گزارش مالکیت مشتری ها", 6)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 27, 603, "repPersonnelStrap", "گزارش فیش حقوقی پرسنل", "tblIMS_PersonnelStrap", "جدول فیش حقوقی پرسنل", 6)
            ' tblSTORE_FinanceForm is named by three rows, iId 306, 604 and 605.
            sResult = tblIMS_Tables_Save(iUId, sConnect, 34, 604, "repFinance", "گزارش اسناد مالی", "tblSTORE_FinanceForm", "جدول گزارش اسناد مالی", 6)
            sResult = tblIMS_Tables_Save(iUId, sConnect, 35, 605, "repFinanceContrast", "گزارش مغایرت اسناد مالی", "tblSTORE_FinanceForm", "جدول گزارش مغایرت اسناد مالی", 6)

            ' Only the sResult of the last call decides the returned value. Earlier rows that
            ' failed are logged by tblIMS_Tables_Save but do not change this result.
            If sResult <> "Error" Then
                Default_tblIMS_Tables = True
            Else
                Default_tblIMS_Tables = False
            End If
        Catch ex As Exception
            ' No log entry is written here. tblIMS_Tables_Save logs its own failures, so this
            ' Catch sees only exceptions raised outside those calls.
            Default_tblIMS_Tables = False
        End Try
    End Function
    ''' <summary>
    ''' Inserts one row into tblIMS_Tables with bActive set to 1. Returns "Z" on success and "Error"
    ''' after logging a failure. A second call with the same iCd fails on the primary key and
    ''' returns "Error". No return type is declared, so the result is typed Object.
    ''' </summary>
    Function tblIMS_Tables_Save(ByVal iUId As Integer, ByVal sConnect As String, ByVal iRow As Integer, ByVal iCd As Integer, ByVal chEFormName As String, ByVal chPFormName As String, ByVal chETableName As String, ByVal chPTableName As String, ByVal iToolBarNo As Integer)
        ' Each row gets its own connection, so writing the 35 default rows opens 35 connections in
        ' turn.
        Try
            cn = Connect.ConnectDB(sConnect)
            ' bActive is the literal 1 rather than a parameter, so every row saved through this
            ' function starts active.
            sSQL = "insert into tblIMS_Tables (iRow,iId,chEFormName,chPFormName,chETableName,chPTableName,iToolBarNo,bActive) values (@iRow,@iId,@chEFormName,@chPFormName,@chETableName,@chPTableName,@iToolBarNo,1)"
            cmd = New SqlCommand(sSQL, cn)
            ' AddWithValue takes the type from the .NET value, so Integer arguments become int
            ' parameters and String arguments become nvarchar.
            cmd.Parameters.AddWithValue("@iRow", iRow)
            cmd.Parameters.AddWithValue("@iId", iCd)
            ' If(x, "") sends "" for a Nothing argument. A SqlParameter whose value is Nothing
            ' counts as not supplied, and the insert would fail with a missing-parameter error.
            cmd.Parameters.AddWithValue("@chEFormName", If(chEFormName, ""))
            cmd.Parameters.AddWithValue("@chPFormName", If(chPFormName, ""))
            cmd.Parameters.AddWithValue("@chETableName", If(chETableName, ""))
            cmd.Parameters.AddWithValue("@chPTableName", If(chPTableName, ""))
            cmd.Parameters.AddWithValue("@iToolBarNo", iToolBarNo)
            ' The affected-row count is not checked. Success is assumed whenever no exception is
            ' thrown.
            cmd.ExecuteNonQuery()
            ' "Z" is the success marker. Default_tblIMS_Tables compares results only against
            ' "Error".
            tblIMS_Tables_Save = "Z"
        Catch ex As Exception
            ' The logged input includes iCd and the form names, which is enough to identify a
            ' duplicate iId.
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\tblIMS_Tables_Save", " iCd:" & iCd & " chEFormName:" & chEFormName & " iToolBarNo:" & iToolBarNo & " chPFormName:" & chPFormName, sSQL, clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            ' Returns "Error" as an Object value, which Default_tblIMS_Tables stores in the String
            ' field sResult.
            Return "Error"
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try

    End Function
    ''' <summary>
    ''' Removes every row of tblIMS_Tables. tlName does not select anything and only appears in the
    ''' log entry. Returns "Z1" when the table was already empty, "Z" when rows were removed, and
    ''' "Error" after logging a failure.
    ''' </summary>
    Private Function Delete(ByVal iUId As Integer, ByVal sConnect As String, ByVal tlName As String) As String
        Try
            cn = Connect.ConnectDB(sConnect)
            sSQL = "delete from tblIMS_Tables "
            ' The command has no parameters, and the table is emptied in one statement. If that
            ' statement fails, all rows stay in place.
            cmd = New SqlCommand(sSQL, cn)
            Dim i As Integer
            i = cmd.ExecuteNonQuery()
            ' ExecuteNonQuery returns the number of deleted rows, so 0 means the table held no
            ' rows.
            If i = 0 Then
                Delete = "Z1"
            Else
                Delete = "Z"
            End If
        Catch ex As Exception
            bug.Save(iUId, sConnect, My.User.Name, "clsCreateTables\Delete", "tlName:" & tlName, sSQL, clsGenaral.msgBoxStyle.vbError, clsGenaral.Severity.Medium, "", True, 0)
            Delete = "Error"
        Finally
            If cn.State = ConnectionState.Open Then
                cn.Close()
            End If
        End Try
    End Function

End Class
