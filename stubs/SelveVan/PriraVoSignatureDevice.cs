// Stand-in for the PriraVo signature pad ActiveX control (SelveVan, CLSID f5c74079-...), compiled into
// part 001 with AxHost.cs. There is no pad here: capturing shows an empty pad area on the host control,
// and savePic writes a blank signature picture (the pad area, white, with its signature line) in the
// asked format. The wrapper sees the pad through SelveVan.IPriraVoSignatureDevice: GetOcx hands out a
// proxy that routes each call to the member of the same name below; a member the stand-in lacks
// throws NotSupportedException.
namespace AxSelveVan
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Drawing.Imaging;
    using System.Reflection;
    using System.Runtime.Remoting.Messaging;
    using System.Runtime.Remoting.Proxies;
    using System.Windows.Forms;

    internal sealed class PriraVoSignatureDevice
    {
        private readonly Control host;
        private readonly List<SelveVan.IPriraVoSignatureDeviceEvents> sinks = new List<SelveVan.IPriraVoSignatureDeviceEvents>();
        private readonly Dictionary<int, string> driverStrings = new Dictionary<int, string>();
        private readonly Dictionary<int, int> driverLongs = new Dictionary<int, int>();
        private bool capturing;

        internal PriraVoSignatureDevice(Control host, string clsid)
        {
            this.host = host;
            this.Clsid = clsid;
            this.Visible = true;
            this.Enabled = true;
            this.Color = 0x00FFFFFF;
        }

        internal string Clsid { get; private set; }

        internal object GetOcx() { return new Proxy(this).GetTransparentProxy(); }

        internal static PriraVoSignatureDevice FromOcx(object ocx)
        {
            var device = ocx as PriraVoSignatureDevice;
            if (device != null) return device;
            return ((Proxy)System.Runtime.Remoting.RemotingServices.GetRealProxy(ocx)).Device;
        }

        internal void Advise(SelveVan.IPriraVoSignatureDeviceEvents sink) { sinks.Add(sink); sink.OnCreate(); }
        internal void Unadvise(SelveVan.IPriraVoSignatureDeviceEvents sink) { sinks.Remove(sink); }

        // properties the wrapper reads and writes
        public bool Visible { get; set; }
        public bool Enabled { get; set; }
        public string Caption { get; set; }
        public uint Color { get; set; }
        public stdole.IFontDisp Font { get; private set; }
        public void let_Font(stdole.IFontDisp value) { Font = value; }
        public bool SensorIsTouched { get { return false; } }
        public string Padsettings { get; private set; }

        public void SetDriverString(int key, string value) { driverStrings[key] = value; }
        public string GetDriverString(int key) { string s; return driverStrings.TryGetValue(key, out s) ? s : ""; }
        public void SetDriverLong(int key, int value) { driverLongs[key] = value; }
        public int GetDriverLong(int key) { int n; return driverLongs.TryGetValue(key, out n) ? n : 0; }

        /// <summary>Starts a capture on the pad area; the pad settings come back as the stand-in's name.</summary>
        public bool startCapture(string certificate, bool checkPad, bool autostartSerching, bool showConnectionWinIfAutostart, bool readAndSaveInRegistry, ref string padsettings)
        {
            Padsettings = "PriraVo stand-in";
            padsettings = Padsettings;
            startRead();
            return true;
        }

        public void startRead()
        {
            capturing = true;
            host.Invalidate();
            foreach (var sink in sinks.ToArray()) sink.OnActivate();
        }

        public void stopRead()
        {
            bool wasCapturing = capturing;
            capturing = false;
            host.Invalidate();
            if (wasCapturing) foreach (var sink in sinks.ToArray()) sink.OnSignFinished();
        }

        /// <summary>Writes the (blank) signature to the file pic in the format ext (BMP, JPG, PNG, GIF).</summary>
        public bool savePic(ref string pic, string ext, bool withBG)
        {
            int w = Math.Max(1, host.ClientSize.Width), h = Math.Max(1, host.ClientSize.Height);
            using (var bmp = new Bitmap(w, h))
            {
                using (var g = Graphics.FromImage(bmp)) Paint(g, new Rectangle(0, 0, w, h), false);
                bmp.Save(pic, FormatOf(ext));
            }
            return true;
        }

        private static ImageFormat FormatOf(string ext)
        {
            switch ((ext ?? "").Trim('.').ToUpperInvariant())
            {
                case "JPG": case "JPEG": return ImageFormat.Jpeg;
                case "PNG": return ImageFormat.Png;
                case "GIF": return ImageFormat.Gif;
                default: return ImageFormat.Bmp;
            }
        }

        internal void Paint(Graphics g, Rectangle area) { Paint(g, area, true); }

        private void Paint(Graphics g, Rectangle area, bool onScreen)
        {
            g.Clear(System.Drawing.Color.White);
            int y = area.Top + area.Height * 3 / 4;
            using (var pen = new Pen(System.Drawing.Color.Gray)) g.DrawLine(pen, area.Left + 10, y, area.Right - 10, y);
            if (onScreen)
            {
                using (var pen = new Pen(capturing ? System.Drawing.Color.SteelBlue : System.Drawing.Color.LightGray))
                    g.DrawRectangle(pen, area.Left, area.Top, area.Width - 1, area.Height - 1);
            }
        }

        /// <summary>Routes calls on SelveVan.IPriraVoSignatureDevice to the stand-in's members of the same name.</summary>
        private sealed class Proxy : RealProxy
        {
            internal readonly PriraVoSignatureDevice Device;

            internal Proxy(PriraVoSignatureDevice device) : base(typeof(SelveVan.IPriraVoSignatureDevice)) { Device = device; }

            public override IMessage Invoke(IMessage msg)
            {
                var call = (IMethodCallMessage)msg;
                var sig = (Type[])call.MethodSignature;
                MethodInfo target = typeof(PriraVoSignatureDevice).GetMethod(call.MethodName, BindingFlags.Public | BindingFlags.Instance, null, sig, null);
                if (target == null)
                    return new ReturnMessage(new NotSupportedException("The PriraVo stand-in has no " + call.MethodName + "."), call);
                object[] args = call.Args;
                try
                {
                    object ret = target.Invoke(Device, args);
                    return new ReturnMessage(ret, args, args.Length, call.LogicalCallContext, call);
                }
                catch (TargetInvocationException ex)
                {
                    return new ReturnMessage(ex.InnerException, call);
                }
            }
        }
    }
}
