// Stand-in for the ActiveX container System.Windows.Forms.AxHost. Mono's AxHost cannot host ActiveX
// controls on Linux, so this one creates the control's object the way COM would: from the class in
// the loaded assemblies whose [Guid] is the wrapper's CLSID. AxFvxFormRotator binds to it.
using System.ComponentModel;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;

namespace System.Windows.Forms
{
    public class AxHost : Control, ISupportInitialize
    {
        private readonly Guid clsid;
        private object ocx;

        protected AxHost(string clsid)
        {
            this.clsid = new Guid(clsid);
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
            if (ocx != null)
            {
                return;
            }
            Type type = AppDomain.CurrentDomain.GetAssemblies()
                .SelectMany(LoadableTypes)
                .FirstOrDefault(t => t.IsClass && t.GetCustomAttribute<GuidAttribute>() != null && t.GUID == clsid);
            if (type == null)
            {
                throw new COMException("Class not registered: " + clsid.ToString("B"), unchecked((int)0x80040154));
            }
            ocx = Activator.CreateInstance(type);
            // An object without a window of its own is invisible at run time, as such ActiveX controls are.
            Visible = ocx is Control;
            AttachInterfaces();
            CreateSink();
        }

        private static Type[] LoadableTypes(Assembly assembly)
        {
            try
            {
                return assembly.GetTypes();
            }
            catch (ReflectionTypeLoadException e)
            {
                return e.Types.Where(t => t != null).ToArray();
            }
        }

        public object GetOcx()
        {
            return ocx;
        }

        protected virtual void AttachInterfaces()
        {
        }

        protected virtual void CreateSink()
        {
        }

        protected virtual void DetachSink()
        {
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && ocx != null)
            {
                DetachSink();
                ocx = null;
            }
            base.Dispose(disposing);
        }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute
        {
            public ClsidAttribute(string clsid)
            {
                Value = clsid;
            }

            public string Value { get; }
        }

        public enum ActiveXInvokeKind
        {
            MethodInvoke,
            PropertyGet,
            PropertySet,
        }

        public class InvalidActiveXStateException : Exception
        {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base(kind + " of " + name + " before the control's object exists")
            {
            }
        }

        /// <summary>Connects an event sink; the stand-in controls raise no events, so it holds nothing.</summary>
        public class ConnectionPointCookie
        {
            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
            }

            public void Disconnect()
            {
            }
        }
    }
}
