// First start of BravoVio on the ElriRix that TelsaServer's setup made (README: start TelsaServer once, wait for its
// import, then run this): adds the tables (DalteZa.clsCreateTables and the office schema files in bin/), gives the
// setup's user 1 the password admin1 with a filled staff row and full access (log in as admin / admin1), adds an access
// row for customer ownership, the own company (iId 2), one options row, one product group and one example store. Before the setup it refuses.
// Run from /work/main after the build: csharp -r:System.Data.dll -r:bin/DalteZa.dll 112_BravoVio/example/seed.cs
var s = "Data Source=127.0.0.1;User ID=sa;Password=sa;Initial Catalog=ElriRix";
System.Func<string, object[], object> run = (q, p) => { using (var k = new System.Data.SqlClient.SqlConnection(s)) { k.Open(); var c = new System.Data.SqlClient.SqlCommand(q, k); for (int i = 0; i < p.Length; i++) c.Parameters.AddWithValue("@p" + i, p[i]); return c.ExecuteScalar(); } };
System.Func<string, int> count = q => { try { return System.Convert.ToInt32(run(q, new object[0])); } catch (System.Data.SqlClient.SqlException) { return 0; } };
if (count("select count(*) from [User] where Id=1") == 0 || count("select count(*) from TelsaFrameWork") == 0) { System.Console.WriteLine("ElriRix, its user 1 and its framework rows come from TelsaServer's setup: start TelsaServer once as README says, wait for its import, then run this seed."); System.Environment.Exit(1); }
new DalteZa.clsCreateTables().Create_Tables(0, s);
foreach (var f in new[] { "BravoVio", "DalteZa", "BrataTra", "NorreMex", "ZalreVan", "ObraRix", "TelteZo", "GarveRen", "NordaVex", "DalvaZa", "DaldeVo", "JalveNix", "TeltaRo" })
    foreach (var b in System.IO.File.ReadAllText("bin/" + f + ".sql").Split(new[] { "\nGO" }, 0)) if (b.Contains("CREATE")) try { run(b.Substring(b.IndexOf("CREATE")), new object[0]); } catch (System.Data.SqlClient.SqlException e) { System.Console.WriteLine(f + ": " + e.Message); } // [User] is the setup's; a store table that two parts' files hold is made once
run("update [User] set Password=@p0 where Id=1", new object[] { "admin1" });
run("insert into tblIMS_Personnel (iUserId,chUserName,chDadName,chShNo,chMeliCd,iBirthDate,iCompanyUnitCd,bActive,chAccessForms,iPNo,iStartWDate,iEndWDate,iEmployId,iKartNo,chBime,iBimeDate,iEmploy,bOn,iFixQNo,bFullAccess,chPic,chAccountNo,chIP) values (1,'admin','','','',13600101,-1,1,'',1,14000101,0,0,0,'',13,-1,0,0,1,'','','')", new object[0]);
foreach (var r in new[] { new object[] { 1, "Ali", "Ahmadi", 0, 2 }, new object[] { 2, "Our company", "", 1, 0 } }) // the admin, staff of the own company 2
    run("insert into tblIMS_CompanyPerson (iUserId,iId,chName,chPFName,bC,iCId,iCJobGroupCd,iCType,iCityCd,iPJobTitleCd,bDelete,iDate,chFax,chMobile,chE_Mail,chWeb_Page,chPostalCode,chAddress,chNote,chTel1,chTel2,chTel3,chTel4,chTel5,chTel6,chTel7,chTel8,chTel9,chTel10,TF_Id) values (1,@p0,@p1,@p2,@p3,@p4,-1,-1,-1,-1,0,14000101,'','','','','','','','','','','','','','','','','',@p5)", new object[] { r[0], r[1], r[2], r[3], r[4], System.Guid.NewGuid().ToString() });
run("insert into tblIMS_PersonnelAccess (iUserId,iRow,iFormId,iAccessType) select 1,0,iId,3 from tblIMS_Tables where chEFormName=@p0", new object[] { "frmQuarantine" }); // owners are listed from access rows (051, 065, 082), full access or not
run("insert into tblIMS_Options (iUserId,iQDateNoCT0,iQDateNoCT1,iQDateNoCT2,iQDateNoCT3,iQDateNoPerson,iMaxQNo,iMaxFixQNo,iQTransactionDateNo,sQAdminUserId,chLate,iLateNo,chEnd,chParticular,iKartSub,iLateSub,iWorkRepSub,iWorkHour,iWorkHourSub,iInsuranceHour,iInsurancePrice) values (1,30,60,90,100,30,5,5,7,'1,','08:30',3,'17:00','',0,0,0,8,0,0,0)", new object[0]);
new DalteZa.clsGroupComponentProduct().Save(1, s, "Products", 0, 0, 0, 0, 0, 0, "", "", 0, 0); // one product group (065 reads its dollar price)
run("insert into tblSTORE_DynamicStores (StoreName,Comments) values (@p0,'')", new object[] { "انبار مرکزی" });
