using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Windows.Forms;
using Xunit;

namespace AxetTT37.Tests
{
    public class AxetLineTests
    {
        [Fact]
        public void AnIncomingCallOnTheOpenLineRaisesOnCallerIDWithTheNumber()
        {
            // The stand-in line feeds this call a second after the device opens, while messages run.
            Environment.SetEnvironmentVariable("ETTT37_INCOMING_CALL", "5551234567|SMITH JOHN");
            var line = new AxetLine();
            ((ISupportInitialize)line).BeginInit();
            ((ISupportInitialize)line).EndInit();
            string number = null, name = null;
            int callerIdCall = 0, connectedCall = 0, endedCall = 0;
            line.OnCallerID += (s, e) => { number = e.number; name = line.CallCallerIDName; callerIdCall = e.call; };
            line.OnConnected += (s, e) => connectedCall = e.call;
            line.OnCallEnd += (s, e) => endedCall = e.call;

            line.Enabled = true;
            Assert.True(line.DeviceCount > 0);
            line.DeviceID = 0;
            line.PrivilegeMonitor = true;
            line.PrivilegeOwner = true;
            line.DeviceActive = true;
            Assert.True(line.DeviceActive, line.ErrorText);
            Assert.Equal(line.DeviceList[0], line.AddressName);

            // The one-second feed timer is a Windows Forms timer and ticks only while DoEvents
            // pumps messages on this thread. The loop stops at call end, the last event of a call,
            // or after ten seconds, in which case the asserts fail.
            var wait = Stopwatch.StartNew();
            while (endedCall == 0 && wait.ElapsedMilliseconds < 10000) Application.DoEvents();

            Assert.Equal("5551234567", number);
            Assert.Equal("Smith John", name);
            Assert.NotEqual(0, callerIdCall);
            Assert.Equal(callerIdCall, connectedCall);
            Assert.Equal(callerIdCall, endedCall);
        }
    }
}
