using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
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
    
        [Fact]
        public void DisposingTheEventProviderUnadvisesItsHandlers()
        {
            LanrorexComCtl ctl = Open();
            // As the runtime does for a COM object: the provider named by ComEventInterface gets the
            // control as its connection point container.
            var info = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(
                typeof(_ILanrorexComCtlEvents_Event), typeof(ComEventInterfaceAttribute));
            var provider = (_ILanrorexComCtlEvents_Event)Activator.CreateInstance(info.EventProvider, new object[] { ctl });
            int calls = 0;
            provider.AlarmEvent += (com, panel, type, device, value) => calls++;
            ctl.SetDeviceState("02-003", 1, out _);
            Assert.Equal(1, calls);

            ((IDisposable)provider).Dispose();
            ctl.SetDeviceState("02-003", 1, out _);
            Assert.Equal(1, calls);
        }
    }
}
