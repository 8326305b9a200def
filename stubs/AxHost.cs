// STAND-IN: replaces System.Windows.Forms.AxHost for AxVRDEditOCX (001). There is no COM or
// ActiveX here, and Mono's AxHost throws when its window is made. This class lies in namespace
// AxVRDEditOCXLib, so AxVRDEditOCX.cs finds it first with no change to that file. It hosts the
// stand-in engine (VRDEditEngine) in place of the ActiveX control: a black video area that takes
// dropped files.
namespace AxVRDEditOCXLib
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;

    public abstract class AxHost : Control, ISupportInitialize
    {
        private VRDEditEngine engine;

        /// <summary>
        /// Creates the control at once, interfaces first and then the event sink, so the form's
        /// own initialisation can already call it.
        /// </summary>
        protected AxHost(string clsid)
        {
            BackColor = Color.Black;
            AllowDrop = true;
            GetOcx();
        }

        /// <summary>The designers assign Nothing; the stand-in keeps no state of its own.</summary>
        [Browsable(false), DefaultValue(null)]
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        public object GetOcx()
        {
            if (engine == null)
            {
                engine = new VRDEditEngine();
                AttachInterfaces();
                CreateSink();
            }
            return engine;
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
            if (disposing && engine != null)
            {
                DetachSink();
                engine.Dispose();
            }
            base.Dispose(disposing);
        }

        protected override void OnDragEnter(DragEventArgs drgevent)
        {
            drgevent.Effect = drgevent.Data.GetDataPresent(DataFormats.FileDrop) ? DragDropEffects.Copy : DragDropEffects.None;
            base.OnDragEnter(drgevent);
        }

        protected override void OnDragDrop(DragEventArgs drgevent)
        {
            string[] files = drgevent.Data.GetData(DataFormats.FileDrop) as string[];
            if (files != null && files.Length > 0)
                ((VRDEditEngine)GetOcx()).DropFile(files[0]);
            base.OnDragDrop(drgevent);
        }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute
        {
            private readonly string val;

            public ClsidAttribute(string clsid)
            {
                val = clsid;
            }

            public string Value
            {
                get { return val; }
            }
        }

        public enum ActiveXInvokeKind
        {
            MethodInvoke,
            PropertyGet,
            PropertySet
        }

        public class InvalidActiveXStateException : Exception
        {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base(name + " (" + kind + ") called before the control was created")
            {
            }
        }

        /// <summary>Connects the sink to the engine, which raises its events through it.</summary>
        public class ConnectionPointCookie
        {
            private VRDEditEngine source;

            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                this.source = (VRDEditEngine)source;
                this.source.Sink = (VRDEditOCXLib._DVRDEditOCXEvents)sink;
            }

            public void Disconnect()
            {
                if (source != null)
                    source.Sink = null;
                source = null;
            }
        }
    }
}
