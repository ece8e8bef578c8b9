/*
 * On each call, Init creates a new access object and passes the user id and connection string to
 * its Search_ENameType.
 */
using System.ServiceModel;
using System.Windows;
using System.Data.OracleClient;
using Operation_Class.Comman_Class;
using DorneRen;



namespace TelsaDailyWork
{
    public class CMain
    {
        public void Init(string strConnectionString, int iUserId)
        {
            // Criteria
            DalteZa.clsPersonnelAccess objPersonnelAccess = new DalteZa.clsPersonnelAccess();
            // The arguments go user id first, the reverse of Init's own parameter order.
            object objTest = objPersonnelAccess.Search_ENameType(iUserId, strConnectionString);
        }
    }

}
