namespace FormFinanceReport
{
    /// <summary>The connection string of the finance report, which CommonCommands reads.</summary>
    public static class globalForm
    {
        public static string Con;
    }
}

namespace NorvivexFinanceForm
{
    /// <summary>The store DataSet under the name CommonCommands uses: NorreMex's Norvivex_StoreDataSet.</summary>
    [System.ComponentModel.DesignerCategory("code")]
    public class Norvivex_StoreDataSet : NorreMex.Norvivex_StoreDataSet
    {
    }
}
