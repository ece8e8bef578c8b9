/*
 * Turns a DataTable's columns into parameterized SQL INSERT and UPDATE text, builds SqlCommands
 * whose parameters carry one row's values, and runs those commands against a connection string.
 * Inserts go from InsertDataRow to CreateInsertCommand, which calls BuildInsertSQL and adds one
 * parameter per column through InsertParameter. Updates take the matching path through
 * UpdateDataRow, CreateUpdateCommand, BuildUpdateSQL and UpdateParameter. Parameter names in the
 * SQL text and in the command both come from "@" plus the column name, so the two must stay in
 * step. No state is kept between calls, and each execution opens its own connection.
 */
using System.Data;
using System.Data.SqlClient;
using System.Text;

namespace Evrirel
{
    public static class GenerateSQL
    {
        /// <summary>
        /// Joins the column names in table order with ", ", so columns Id, Name and Age give "Id,
        /// Name, Age", and a table with no columns gives "".
        /// </summary>
        public static string BuildAllFieldsSQL(System.Data.DataTable table)
        {
            string columns = "";
            foreach (DataColumn column in table.Columns)
            {
                // A separator goes in only before the second and later names, so the list has no
                // leading comma.
                if (columns.Length > 0)
                {
                    columns = columns + ", ";
                }
                columns = columns + column.ColumnName;

            }
            return columns;
        }
        public static string BuildInsertSQL(System.Data.DataTable table)
        {
            StringBuilder columns = new StringBuilder("INSERT INTO " + table.TableName + " (");
            StringBuilder values = new StringBuilder("VALUES (");

            bool first = true;
            bool hasAutoId = false;
            string autoIdType = null;

            foreach (DataColumn column in table.Columns)
            {
                if (column.AutoIncrement)
                {
                    hasAutoId = true;

                    // The cast type is chosen from the CLR type name; Int32 and any type not
                    // listed fall to int, and when several columns auto-increment the last one
                    // decides.
                    switch (column.DataType.Name)
                    {
                        case "Int16":
                            autoIdType = "smallint";
                            break;
                        case "SByte":
                            autoIdType = "tinyint";
                            break;
                        case "Int64":
                            autoIdType = "bigint";
                            break;
                        case "Decimal":
                            autoIdType = "decimal";
                            break;
                        default:
                            autoIdType = "int";
                            break;
                    }
                }
                else
                {
                    // One flag drives the separators in both builders, so the column list and the
                    // value list stay the same length and in the same order.
                    if (first)
                    {
                        first = false;
                    }
                    else
                    {
                        columns.Append(", ");
                        values.Append(", ");
                    }

                    columns.Append(column.ColumnName);
                    values.Append("@");
                    values.Append(column.ColumnName);
                }
            }

            columns.Append(") ");
            columns.Append(values.ToString());
            columns.Append(")");

            // The appended SELECT gives a result for ExecuteScalar in InsertDataRow to return,
            // namely the identity just generated.
            if (hasAutoId)
            {
                columns.Append("; SELECT CAST(scope_identity() AS ");
                columns.Append(autoIdType);
                columns.Append(")");
            }

            return columns.ToString();
        }

        // -Update SQL generation

        public static string BuildUpdateSQL(System.Data.DataTable table)
        {
            // Unique columns supply the key for the WHERE clause, and every other column becomes
            // "name = @name" in SET; with Id unique, Name and Age give "UPDATE Person SET Name =
            // @Name, Age = @Age WHERE (Id = @Id)", and when several columns are unique the last
            // one is the key.
            StringBuilder columns = new StringBuilder("UPDATE " + table.TableName + " SET ");
            StringBuilder whereClause = new StringBuilder("WHERE (");

            bool first = true;
            bool hasPK = false;
            string keyColumnName = null;

            foreach (DataColumn column in table.Columns)
            {
                if (column.Unique)
                {
                    hasPK = true;
                    keyColumnName = column.ColumnName;
                }
                else
                {
                    if (first)
                    {
                        first = false;
                    }
                    else
                    {
                        columns.Append(", ");
                    }

                    columns.Append(column.ColumnName);
                    columns.Append(" = @");
                    columns.Append(column.ColumnName);
                }
            }
            // The key is written only after the loop, once every column has been seen.
            if (hasPK)
            {
                whereClause.Append(keyColumnName);
                whereClause.Append(" = @");
                whereClause.Append(keyColumnName);
                whereClause.Append(")");
            }
            columns.Append(" ");
            columns.Append(whereClause.ToString());

            return columns.ToString();
        }

        // -Command creation

        public static void InsertParameter(SqlCommand command, string parameterName, 
            string sourceColumn, object value)
        {
            // The constructor infers the SQL type from the value, and SourceColumn with
            // SourceVersion Current ties the parameter to the column's current row version.
            SqlParameter parameter = new SqlParameter(parameterName, value);
            parameter.Direction = ParameterDirection.Input;
            parameter.ParameterName = parameterName;
            parameter.SourceColumn = sourceColumn;
            parameter.SourceVersion = DataRowVersion.Current;
            command.Parameters.Add(parameter);
        }
        public static void UpdateParameter(SqlCommand command, string parameterName,
            string sourceColumn, object value)
        {
            SqlParameter parameter = new SqlParameter(parameterName, value);
            parameter.Direction = ParameterDirection.Input;
            parameter.ParameterName = parameterName;
            parameter.SourceColumn = sourceColumn;
            parameter.SourceVersion = DataRowVersion.Current;
            command.Parameters.Add(parameter);
        }
        // -Create an Insert Command to insert a new DataRow object manually
        // -Use this when you do not know the DataAdapter.

        // -Use this coding often as a template to build these routines on the fly for specific tables

        public static SqlCommand CreateInsertCommand(DataRow row)
        {
            // The SQL text and the parameters both read the columns of the row's own table, so
            // they follow the same column order.
            DataTable table = row.Table;
            string sqlInsert = BuildInsertSQL(table);

            SqlCommand command = new SqlCommand(sqlInsert);
            command.CommandType = CommandType.Text;

            foreach (DataColumn column in table.Columns)
            {
                // This skips the same auto-increment columns that BuildInsertSQL leaves out, so
                // each @name in the text has exactly one parameter.
                if (!column.AutoIncrement)
                {
                    string parameterName = "@" + column.ColumnName;
                    InsertParameter(command, parameterName, column.ColumnName, 
                        row[column.ColumnName]);
                }
            }
            return command;
        }

        // -Create an Update Command to update the DataRow object manually
        // -Use this when you do not know the DataAdapter

        // -Use this coding often as a template to build these routines on the fly for specific tables

        public static SqlCommand CreateUpdateCommand(DataRow row)
        {
            DataTable table = row.Table;
            string sqlUpdate = BuildUpdateSQL(table);

            SqlCommand command = new SqlCommand(sqlUpdate);
            command.CommandType = CommandType.Text;
            // Every column gets a parameter, the unique key included, because the key's value
            // fills the @name in the WHERE clause.
            foreach (DataColumn column in table.Columns)
            {
                string parameterName = "@" + column.ColumnName;
                UpdateParameter(command, parameterName, column.ColumnName, 
                    row[column.ColumnName]);
            }
            return command;
        }

        // -Execute the insert command here

        public static object InsertDataRow(System.Data.DataRow row, string connectionString)
        {
            // The command is built first and gets its connection only once that connection exists.
            SqlCommand command = CreateInsertCommand(row);

            // The using block disposes the connection even though the method returns from inside
            // it.
            using (SqlConnection connection = new SqlConnection(connectionString))
            {
                command.Connection = connection;
                command.CommandType = CommandType.Text;

                connection.Open();

                // This returns the first column of the first row, which is the cast identity value
                // when the table has an auto-increment column.
                return command.ExecuteScalar();
            }
        }

        // -Execute the Update command here

        public static object UpdateDataRow(System.Data.DataRow row, string connectionString)
        {
            // The update command is built from the row's current values before any connection is
            // opened.
            SqlCommand command = CreateUpdateCommand(row);

            using (SqlConnection connection = new SqlConnection(connectionString))
            {
                command.Connection = connection;
                command.CommandType = CommandType.Text;

                connection.Open();

                return command.ExecuteScalar();
            }
        }
    }
}
