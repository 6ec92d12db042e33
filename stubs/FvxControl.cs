// Common base of the vision library's stand-in ActiveX controls other than the rotator: a hidden
// control that the designers can BeginInit/EndInit, and the error code that GetErrReport gives.
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace FvxStubs
{
    public abstract class FvxControl : Control, ISupportInitialize
    {
        private int errorCode;

        protected FvxControl(bool visible)
        {
            Visible = visible;
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        public void GetErrReport(out int errRep)
        {
            errRep = errorCode;
        }

        /// <summary>Records the code and throws as a failed COM call would.</summary>
        protected void Fail(int code, string message)
        {
            errorCode = code;
            throw new COMException(message, code);
        }

        protected void Succeed()
        {
            errorCode = 0;
        }
    }
}
