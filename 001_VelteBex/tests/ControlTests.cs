using System.Collections.Generic;
using Microsoft.VisualBasic;
using Xunit;

namespace VelteBex.Tests
{
    /// <summary>
    /// The control as a caller gets it: created by ProgId and used through the interop interface.
    /// No test removes an event's last handler: the provider then calls Marshal.ReleaseComObject,
    /// which needs a real COM object.
    /// </summary>
    public class ControlTests
    {
        private static LanrorexComCtl Create()
        {
            return (LanrorexComCtl)Interaction.CreateObject("VelteBex.LanrorexComCtl");
        }

        private static LanrorexComCtl Open()
        {
            LanrorexComCtl ctl = Create();
            ctl.OpenLanrorexCom(1, 1, 0, 9600, out int result);
            Assert.Equal(0, result);
            return ctl;
        }

        [Fact]
        public void AlarmEventReachesTheHandler()
        {
            LanrorexComCtl ctl = Open();
            var seen = new List<string>();
            ctl.AlarmEvent += (com, panel, type, device, value) => seen.Add(device + " " + value);

            ctl.SetDeviceState("02-003", 3, out int result);

            Assert.Equal(0, result);
            Assert.Equal(new[] { "02-003 3" }, seen);
        }

        [Fact]
        public void HandlerAddedTwiceIsCalledTwiceAndOnceAfterOneRemoval()
        {
            LanrorexComCtl ctl = Open();
            int calls = 0;
            _ILanrorexComCtlEvents_AlarmEventEventHandler handler = (com, panel, type, device, value) => calls++;
            ctl.AlarmEvent += handler;
            ctl.AlarmEvent += handler;

            ctl.SetDeviceState("02-003", 1, out _);
            Assert.Equal(2, calls);

            ctl.AlarmEvent -= handler;
            ctl.SetDeviceState("02-003", 1, out _);
            Assert.Equal(3, calls);
        }
    }
}
