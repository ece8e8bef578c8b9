using System;
using System.Linq;

namespace Generals
{
    public class CGeneral_ErrorCodes
    {
        public const Int32 ERR_NOERROR = 0; // No Error

        public const Int32 ERR_GeneralError = 1200; // General Error

        public const Int32 ERR_ConnectToDBFailed = 1201; // Connection to database failed.
        public const Int32 ERR_DisconnectFromDBFailed = 1202; // Disconnecting from database failed.
        public const Int32 ERR_AppSettingsDataError = 1203; // Data error in Appsettings class.
        public const Int32 ERR_ServiceSettingsDataError = 1204; // Data error in ServiceSettings class.
        public const Int32 ERR_LogFile = 1205; // An error occurred while logging data in Log file.
        public const Int32 ERR_ConnectionSettings = 1206;
        public const Int32 ERR_QueryExecuteFailed = 1207; // Query execution failed.
        public const Int32 ERR_ReadFromDatabase = 1208; // Reading from database function failed.
        public const Int32 ERR_TCPServerInit = 1209; // Tcp Server initializing failed.
        public const Int32 ERR_TCPServerProcess = 1210; // Tcp Server faced an error during processing.
        public const Int32 ERR_InvalidNetMessage = 1211; // Received message from Client has invalid format or size.
        public const Int32 ERR_Lock = 1212; // Monitor.TryEnter failed.
        public const Int32 ERR_NOTINSTOPMODE = 1213;
        public const Int32 ERR_NOTINSTARTMODE = 1214;
    }
}
