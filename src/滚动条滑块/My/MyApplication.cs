/*
 * Application-services object with no members of its own, hidden from editor browsing.
 */
using System.ComponentModel;

namespace 滚动条滑块.My {
    [EditorBrowsable(EditorBrowsableState.Never)]
    internal class MyApplication : Microsoft.VisualBasic.ApplicationServices.ApplicationBase {
        public MyApplication() {
        }
    }
}
