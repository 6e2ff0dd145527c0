/*
 * Computer-services object with no added members; the type and its constructor are hidden from
 * editor browsing.
 */
using System.ComponentModel;
using System.Diagnostics;

namespace 滚动条滑块.My {
    [EditorBrowsable(EditorBrowsableState.Never)]
    internal class MyComputer : Microsoft.VisualBasic.Devices.Computer {
        [EditorBrowsable(EditorBrowsableState.Never)]
        [DebuggerHidden]
        public MyComputer() {
        }
    }
}
