using System;
using System.IO;
using LanriLio;
using WelneNex.Services;

namespace WelneNex
{
    public class CInfMessageExecuter
    {
        private readonly CDevice _device;

        public CInfMessageExecuter(CDevice device)
        {
            _device = device;
        }

        private void DownloadFirmware(int firmwareNumber)
        {
            // The firmware path is built as <assembly folder>\dxs\dlsNN.dxs, where the number is
            // zero-padded to two digits; for example firmware 3 becomes dls03.dxs, while 123 stays
            // dls123.dxs.
            var firmwareFile = LocationService.GetAssemblyPath() + @"\dxs\dls" + firmwareNumber.ToString().PadLeft(2, '0') + ".dxs";
            // A missing file is only logged here, so the download call below still runs with the
            // path.
            if (!File.Exists(firmwareFile))
                CMainControl.AddErrorLog("CardJumper: " + CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64).ToString() + " UsbId: " + _device.DeviceInfo.UsbId + " - Firmware File Does not Exists", 1);
            _device.DownloadFirmware(firmwareFile);
            CMainControl.AddReportLog(String.Format("CardJumper: {0} UsbId: {1} - Firmware Downloaded Successfully. Firmware Number: {2}", (CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64)), _device.DeviceInfo.UsbId, firmwareNumber), 1);
        }

        private void DownloadProgram(int programNumber, int tmsNumber)
        {
            // Uses the same dxs\dlsNN.dxs naming as firmware, and tmsNumber appears only in the
            // report log.
            var programFile = LocationService.GetAssemblyPath() + @"\dxs\dls" + programNumber.ToString().PadLeft(2, '0') + ".dxs";
            if (!File.Exists(programFile))
                CMainControl.AddErrorLog("CardJumper: " + CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64).ToString() + " UsbId: " + _device.DeviceInfo.UsbId + " - Program File Does not Exists", 1);
            CMainControl.AddReportLog(String.Format("CardJumper: {0} UsbId: {1} - Program Downloaded Successfully. Program Number: {2} TMS Number: {3}", CGeneral.ConvertToHex(_device.DeviceInfo.CardJumper_UInt64), _device.DeviceInfo.UsbId, programNumber, tmsNumber), 1);
        }
    }
}
