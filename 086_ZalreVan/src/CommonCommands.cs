// The ExecuteTCommand of the store parts' CommonCommands (088 CommonClasses, 099 NorreMex), which
// FormSellFacture calls: those classes cannot be referenced from here while their parts don't build.
using System.Data.SqlClient;

namespace ZalreVan
{
    static class CommonCommands
    {
        public static void ExecuteTCommand(SqlCommand command, SqlCommand tCommand)
        {
            if (tCommand == null) return;
            if (tCommand.CommandText == "null") return;
            command.CommandText = tCommand.CommandText;
            command.Parameters.Clear();
            foreach (SqlParameter param in tCommand.Parameters)
            {
                SqlParameter newParam = new SqlParameter(param.ParameterName, param.SqlDbType, param.Size, param.Direction,
                    param.IsNullable, param.Precision, param.Scale, param.SourceColumn, param.SourceVersion, param.Value);
                command.Parameters.Add(newParam);
            }
            command.ExecuteNonQuery();
        }
    }
}
