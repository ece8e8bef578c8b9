// First start of BravoVio against an empty SQL Server (or the stand-in): creates ElriRix, the tables
// (DalteZa.clsCreateTables and the office schema files in bin/) and one user, admin / admin1.
// Run from /work/main after the build: csharp -r:System.Data.dll -r:bin/DalteZa.dll 112_BravoVio/example/seed.cs
var m = "Data Source=127.0.0.1;User ID=sa;Password=sa"; var s = m + ";Initial Catalog=ElriRix";
System.Action<string,string> run = (c, q) => { using (var k = new System.Data.SqlClient.SqlConnection(c)) { k.Open(); new System.Data.SqlClient.SqlCommand(q, k).ExecuteNonQuery(); } };
run(m, "CREATE DATABASE ElriRix");
new DalteZa.clsCreateTables().Create_Tables(0, s);
foreach (var f in new[] { "BravoVio", "DalteZa", "BrataTra", "NorreMex", "ZalreVan", "ObraRix", "TelteZo", "GarveRen", "NordaVex", "DalvaZa", "DaldeVo", "JalveNix", "TeltaRo", "DraleDor" })
    foreach (var b in System.IO.File.ReadAllText("bin/" + f + ".sql").Split(new[] { "\nGO" }, 0)) if (b.Contains("CREATE")) try { run(s, b.Substring(b.IndexOf("CREATE"))); } catch (System.Data.SqlClient.SqlException e) { System.Console.WriteLine(f + ": " + e.Message); } // a store table that two parts' files hold is made once
run(s, "insert into [User] (Id,NickName,Password) values (1,'admin','admin1')");
run(s, "insert into tblIMS_Personnel (iUserId,bActive,bFullAccess) values (1,1,1)");
run(s, "insert into tblIMS_CompanyPerson (iId,iUserId,chName,chPFName) values (1,1,'Ali','Ahmadi')");
