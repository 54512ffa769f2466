/*
 * Runs the panel control once, start to end, as a console demo. It creates the control by ProgId
 * and subscribes AlarmEvent before opening the port, so any alarm raised by later calls reaches
 * the handler. It then writes two devices and a zone, reads them back, reads the system data, sets
 * a device state, mutes the panel, walks the run records and closes the port. Each call reports
 * through an out or ref result, which is printed as is; only the record loop acts on it.
 */
using System;
using Microsoft.VisualBasic;

namespace VelteBex.Example
{
    /// <summary>
    /// Drives the panel control through the interop interface: opens the port, writes and reads
    /// back definitions, handles AlarmEvent, sets a device's state and lists the run records.
    /// </summary>
    internal static class Program
    {
        private static void Main()
        {
            // The cast to the coclass interface gives both the methods and AlarmEvent, and
            // CreateObject fails if the ProgId is not registered.
            var ctl = (LanrorexComCtl)Interaction.CreateObject("VelteBex.LanrorexComCtl");
            int result;
            // The panel value is passed as the controller to every later call, while the com value
            // goes only to the open and close calls.
            const byte com = 1, panel = 1;

            ctl.AlarmEvent += (nCom, nControllerID, nEventType, bstrDeviceID, value) =>
                Console.WriteLine($"AlarmEvent: com {nCom} controller {nControllerID} event {nEventType} device {bstrDeviceID} value {value}");

            ctl.OpenLanrorexCom(com, panel, 0, 9600, out result);
            Console.WriteLine($"OpenLanrorexCom: {result}");

            ctl.DownDevice(panel, 1, 1, "01-001", "Smoke detector, hall", 1, 0, 0, 0, out result);
            Console.WriteLine($"DownDevice 1/1: {result}");
            ctl.DownDevice(panel, 1, 2, "01-002", "Heat detector, kitchen", 2, 0, 0, 0, out result);
            Console.WriteLine($"DownDevice 1/2: {result}");
            ctl.DownZone(panel, 10, "Ground floor", out result);
            Console.WriteLine($"DownZone 10: {result}");

            // Reads back addresses 1 and 2 of loop 1, the two devices written above; the three
            // discarded outs are not printed.
            for (byte address = 1; address <= 2; address++)
            {
                ctl.UpDevice(panel, 1, address, out string device, out string description, out short prop, out _, out _, out _, out result);
                Console.WriteLine($"UpDevice 1/{address}: {result} {device} \"{description}\" prop {prop}");
            }
            ctl.UpZone(panel, 10, out string zone, out result);
            Console.WriteLine($"UpZone 10: {result} \"{zone}\"");

            ctl.GetSystemData(panel, out short machineType, out short linkageFlag, out short branches, out short loops,
                out short devices, out short repeaters, out short nodes, out short equNormal, out short equGas, out short multiKz, out result);
            Console.WriteLine($"GetSystemData: {result} machine type {machineType} linkage {linkageFlag} branches {branches} loops {loops} " +
                $"devices {devices} repeaters {repeaters} nodes {nodes} normal {equNormal} gas {equGas} multi {multiKz}");

            // In the tests this call raises AlarmEvent with the same device and value, so the
            // handler above prints a line here.
            ctl.SetDeviceState("01-002", 3, out result);
            Console.WriteLine($"SetDeviceState 01-002: {result}");
            ctl.MuteController(panel, out result);
            Console.WriteLine($"MuteController: {result}");

            // The index has no upper bound; the first nonzero result ends the loop and is printed
            // too. For example, if records 0 and 1 return 0 and index 2 does not, two records are
            // listed.
            for (int i = 0; ; i++)
            {
                // The fields are reset on every pass, so a call that leaves one untouched does not
                // show the previous record's text.
                string type = "", time = "", device = "", description = "";
                ctl.UpRunRecord(i, 0, ref type, ref time, ref device, ref description, ref result);
                if (result != 0)
                {
                    Console.WriteLine($"UpRunRecord {i}: {result} (no more records)");
                    break;
                }
                Console.WriteLine($"UpRunRecord {i}: {result} {type} {time} device \"{device}\" {description}");
            }

            ctl.CloseLanrorexCom(com, out result);
            Console.WriteLine($"CloseLanrorexCom: {result}");
            ctl.IsOpened(out result);
            Console.WriteLine($"IsOpened: {result}");
        }
    }
}
