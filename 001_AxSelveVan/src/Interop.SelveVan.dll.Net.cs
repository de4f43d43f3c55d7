/*
 * Forwards callbacks from the SelveVan signature device's COM event interface to .NET events on an
 * AxPriraVoSignatureDevice control. The multicaster is the sink that receives the device's calls.
 * Each callback wraps its arguments in a small event object, or an empty EventArgs when there are
 * none, and passes it to the matching RaiseOn method of the parent given at construction. For the
 * two callbacks with ref parameters, the event object's field is read back after the handlers run,
 * so a handler's change travels back to the device.
 */
#pragma warning disable 1591

namespace AxSelveVan {
    /// <summary>
    /// Holds the key from OnKeyPress in a public field so a handler can overwrite it before the
    /// value is copied back into the device's ref argument.
    /// </summary>
    public class IPriraVoSignatureDeviceEvents_OnKeyPressEvent {
        public short key;
        public IPriraVoSignatureDeviceEvents_OnKeyPressEvent(short key) {
            this.key = key;
        }
    }

    /// <summary>
    /// Wraps the single button code from OnDeviceButton; changes made to it by handlers are not
    /// returned to the device.
    /// </summary>
    public class IPriraVoSignatureDeviceEvents_OnDeviceButtonEvent {
        public int buttonEvent;
        public IPriraVoSignatureDeviceEvents_OnDeviceButtonEvent(int buttonEvent) {
            this.buttonEvent = buttonEvent;
        }
    }

    /// <summary>
    /// Same as the plain button event, plus the extra lParam value that OnDeviceButtonEx supplies.
    /// </summary>
    public class IPriraVoSignatureDeviceEvents_OnDeviceButtonExEvent {
        public int buttonEvent;
        public int lParam;
        public IPriraVoSignatureDeviceEvents_OnDeviceButtonExEvent(int buttonEvent, int lParam) {
            this.buttonEvent = buttonEvent;
            this.lParam = lParam;
        }
    }

    /// <summary>
    /// Stores the rectangle and dC exactly as the device sends them; nothing here checks that width
    /// or height is positive.
    /// </summary>
    public class IPriraVoSignatureDeviceEvents_OnGetBackgroundEvent {
        public int left;
        public int top;
        public int width;
        public int height;
        public int dC;
        public IPriraVoSignatureDeviceEvents_OnGetBackgroundEvent(int left, int top, int width, int height, int dC) {
            this.left = left;
            this.top = top;
            this.width = width;
            this.height = height;
            this.dC = dC;
        }
    }

    public class IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEvent {
        public int dialogHandle;
        public int lParam;
        public bool @continue;
        public IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEvent(int dialogHandle, int lParam) {
            this.dialogHandle = dialogHandle;
            this.lParam = lParam;
        }
    }

    /// <summary>
    /// With ClassInterfaceType.None, COM sees only the implemented event interface rather than a
    /// generated class interface.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxPriraVoSignatureDeviceEventMulticaster : SelveVan.IPriraVoSignatureDeviceEvents
    {

        /// <summary>
        /// Every callback dereferences this field and nothing checks it for null, so a usable
        /// control must be passed in before any event arrives.
        /// </summary>
        private AxPriraVoSignatureDevice parent;

        public AxPriraVoSignatureDeviceEventMulticaster(AxPriraVoSignatureDevice parent)
        {
            this.parent = parent;
        }

        public virtual void OnActivate()
        {
            // Events without arguments get a fresh EventArgs on each call, so nothing is shared
            // between callbacks.
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnActivate(parent, e);
        }

        public virtual void OnClick()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnClick(parent, e);
        }

        public virtual void OnCreate()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnCreate(parent, e);
        }

        public virtual void OnDblClick()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnDblClick(parent, e);
        }

        public virtual void OnDestroy()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnDestroy(parent, e);
        }

        public virtual void OnDeactivate()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnDeactivate(parent, e);
        }

        public virtual void OnKeyPress(ref short key)
        {
            // The device's key is copied into the event object first, so handlers see the original
            // value.
            IPriraVoSignatureDeviceEvents_OnKeyPressEvent e = new IPriraVoSignatureDeviceEvents_OnKeyPressEvent(key);
            parent.RaiseOnOnKeyPress(parent, e);
            // Example: the device passes 65 and a handler sets e.key to 0, so the device gets 0
            // back. If no handler touches it, 65 is returned unchanged.
            key = e.key;
        }

        public virtual void OnPaint()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnPaint(parent, e);
        }

        public virtual void OnBigButton()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnBigButton(parent, e);
        }

        public virtual void OnSmallButton()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnSmallButton(parent, e);
        }

        public virtual void OnSignFinished()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnSignFinished(parent, e);
        }

        public virtual void OnDeviceButton(int buttonEvent)
        {
            IPriraVoSignatureDeviceEvents_OnDeviceButtonEvent e = new IPriraVoSignatureDeviceEvents_OnDeviceButtonEvent(buttonEvent);
            // The argument is passed by value, so anything a handler writes to e stays on the .NET
            // side.
            parent.RaiseOnOnDeviceButton(parent, e);
        }

        public virtual void OnDeviceButtonEx(int buttonEvent, int lParam)
        {
            IPriraVoSignatureDeviceEvents_OnDeviceButtonExEvent e = new IPriraVoSignatureDeviceEvents_OnDeviceButtonExEvent(buttonEvent, lParam);
            parent.RaiseOnOnDeviceButtonEx(parent, e);
        }

        public virtual void OnGetBackground(int left, int top, int width, int height, int dC)
        {
            // All five values travel one way; the device gets no result back from this callback.
            IPriraVoSignatureDeviceEvents_OnGetBackgroundEvent e = new IPriraVoSignatureDeviceEvents_OnGetBackgroundEvent(left, top, width, height, dC);
            parent.RaiseOnOnGetBackground(parent, e);
        }

        public virtual void OnFrameArrived()
        {
            System.EventArgs e = new System.EventArgs();
            parent.RaiseOnOnFrameArrived(parent, e);
        }

        /// <summary>
        /// After the handlers run, e.continue is copied into the ref parameter, so if no handler
        /// sets it the device receives false.
        /// </summary>
        public virtual void OnCheckDialogTerminate(int dialogHandle, int lParam, ref bool @continue)
        {
            // Only dialogHandle and lParam go into the event; the incoming value of @continue is
            // ignored, not passed to handlers.
            IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEvent e = new IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEvent(dialogHandle, lParam);
            parent.RaiseOnOnCheckDialogTerminate(parent, e);
            @continue = e.@continue;
        }
    }

    /// <summary>
    /// These delegates give handlers typed access to the argument classes above; events without
    /// arguments use the standard EventArgs instead.
    /// </summary>
    public delegate void IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler(object sender, IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEvent e);

    public delegate void IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler(object sender, IPriraVoSignatureDeviceEvents_OnDeviceButtonEvent e);

    public delegate void IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler(object sender, IPriraVoSignatureDeviceEvents_OnDeviceButtonExEvent e);

    public delegate void IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler(object sender, IPriraVoSignatureDeviceEvents_OnGetBackgroundEvent e);

    public delegate void IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler(object sender, IPriraVoSignatureDeviceEvents_OnKeyPressEvent e);
}
