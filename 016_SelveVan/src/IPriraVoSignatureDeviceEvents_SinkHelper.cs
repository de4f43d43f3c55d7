/*
 * Receives COM connection-point event calls on an events interface and forwards each to a matching
 * delegate field, one field per event method. Callers assign the public delegate fields directly;
 * each event method reads its field once, calls the delegate when it is set, and otherwise returns
 * with nothing done. The fields and the cookie are the only state, and nothing in this class
 * changes them after construction. Class interface generation is turned off, so COM clients reach
 * the object only through the events interface it implements, and the type library marks it
 * hidden.
 */
namespace SelveVan {
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    ///The class provides the mechanics to sink connection point events, by keeping track
    ///of a callback cookie.
    ///</summary>
    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class IPriraVoSignatureDeviceEvents_SinkHelper : IPriraVoSignatureDeviceEvents {
        
        /// <summary>
        ///The field is used to store to store the callback cookie.
        ///</summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Each delegate field below starts null and may hold a multicast delegate; while a field
        /// is null, calls to its event method are dropped without error.
        /// </summary>
        public IPriraVoSignatureDeviceEvents_OnActivateEventHandler m_OnActivateDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnClickEventHandler m_OnClickDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnCreateEventHandler m_OnCreateDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnDblClickEventHandler m_OnDblClickDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnDestroyEventHandler m_OnDestroyDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnDeactivateEventHandler m_OnDeactivateDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler m_OnKeyPressDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnPaintEventHandler m_OnPaintDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnBigButtonEventHandler m_OnBigButtonDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnSmallButtonEventHandler m_OnSmallButtonDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnSignFinishedEventHandler m_OnSignFinishedDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler m_OnDeviceButtonDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler m_OnDeviceButtonExDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler m_OnGetBackgroundDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnFrameArrivedEventHandler m_OnFrameArrivedDelegate;
        
        public IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler m_OnCheckDialogTerminateDelegate;
        
        /// <summary>
        /// Internal, so only code in the same assembly can create a sink; every field starts at
        /// zero or null, so a new sink forwards nothing until a delegate is assigned.
        /// </summary>
        internal IPriraVoSignatureDeviceEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_OnActivateDelegate = null;
            this.m_OnClickDelegate = null;
            this.m_OnCreateDelegate = null;
            this.m_OnDblClickDelegate = null;
            this.m_OnDestroyDelegate = null;
            this.m_OnDeactivateDelegate = null;
            this.m_OnKeyPressDelegate = null;
            this.m_OnPaintDelegate = null;
            this.m_OnBigButtonDelegate = null;
            this.m_OnSmallButtonDelegate = null;
            this.m_OnSignFinishedDelegate = null;
            this.m_OnDeviceButtonDelegate = null;
            this.m_OnDeviceButtonExDelegate = null;
            this.m_OnGetBackgroundDelegate = null;
            this.m_OnFrameArrivedDelegate = null;
            this.m_OnCheckDialogTerminateDelegate = null;
        }
        
        /// <summary>
        /// Every event method that follows uses the same read, check and invoke steps, differing
        /// only in the field it reads and the arguments it passes.
        /// </summary>
        public void OnActivate() {
            IPriraVoSignatureDeviceEvents_OnActivateEventHandler handler;
            // Copying the field into a local before the null test means that if another thread
            // sets the field to null between the test and the call, the local still holds the
            // delegate and the call cannot throw a NullReferenceException.
            handler = this.m_OnActivateDelegate;
            if ((handler != null)) {
                handler();
                return;
            }
        }
        
        public void OnClick() {
            IPriraVoSignatureDeviceEvents_OnClickEventHandler handler;
            handler = this.m_OnClickDelegate;
            if ((handler != null)) {
                handler();
                return;
            }
        }
        
        public void OnCreate() {
            IPriraVoSignatureDeviceEvents_OnCreateEventHandler handler;
            handler = this.m_OnCreateDelegate;
            if ((handler != null)) {
                handler();
                return;
            }
        }
        
        public void OnDblClick() {
            IPriraVoSignatureDeviceEvents_OnDblClickEventHandler handler;
            handler = this.m_OnDblClickDelegate;
            if ((handler != null)) {
                handler();
                return;
            }
        }
        
        public void OnDestroy() {
            IPriraVoSignatureDeviceEvents_OnDestroyEventHandler handler;
            handler = this.m_OnDestroyDelegate;
            if ((handler != null)) {
                handler();
                return;
            }
        }
        
        public void OnDeactivate() {
            IPriraVoSignatureDeviceEvents_OnDeactivateEventHandler handler;
            handler = this.m_OnDeactivateDelegate;
            if ((handler != null)) {
                handler();
                return;
            }
        }
        
        /// <summary>
        /// The key value is passed by reference, so a handler that assigns a new value changes the
        /// value the COM caller sees after the call; with no handler the value comes back
        /// unchanged.
        /// </summary>
        public void OnKeyPress(ref short a) {
            IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler handler;
            handler = this.m_OnKeyPressDelegate;
            if ((handler != null)) {
                handler(ref a);
                return;
            }
        }
        
        public void OnPaint() {
            IPriraVoSignatureDeviceEvents_OnPaintEventHandler handler;
            handler = this.m_OnPaintDelegate;
            if ((handler != null)) {
                handler();
                return;
            }
        }
        
        public void OnBigButton() {
            IPriraVoSignatureDeviceEvents_OnBigButtonEventHandler handler;
            handler = this.m_OnBigButtonDelegate;
            if ((handler != null)) {
                handler();
                return;
            }
        }
        
        public void OnSmallButton() {
            IPriraVoSignatureDeviceEvents_OnSmallButtonEventHandler handler;
            handler = this.m_OnSmallButtonDelegate;
            if ((handler != null)) {
                handler();
                return;
            }
        }
        
        public void OnSignFinished() {
            IPriraVoSignatureDeviceEvents_OnSignFinishedEventHandler handler;
            handler = this.m_OnSignFinishedDelegate;
            if ((handler != null)) {
                handler();
                return;
            }
        }
        
        /// <summary>
        /// The integer argument is forwarded unchanged; this method does no checking or mapping of
        /// its value.
        /// </summary>
        public void OnDeviceButton(int a) {
            IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler handler;
            handler = this.m_OnDeviceButtonDelegate;
            if ((handler != null)) {
                handler(a);
                return;
            }
        }
        
        /// <summary>
        /// Both integers are passed to the handler in the same order they arrive, so the first
        /// argument here becomes the first argument of the delegate.
        /// </summary>
        public void OnDeviceButtonEx(int a, int b) {
            IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler handler;
            handler = this.m_OnDeviceButtonExDelegate;
            if ((handler != null)) {
                handler(a, b);
                return;
            }
        }
        
        /// <summary>
        /// All five integers are forwarded unchanged and in the same order, and the handler
        /// receives them by value, so it cannot change what the caller holds.
        /// </summary>
        public void OnGetBackground(int a, int b, int c, int d, int e) {
            IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler handler;
            handler = this.m_OnGetBackgroundDelegate;
            if ((handler != null)) {
                handler(a, b, c, d, e);
                return;
            }
        }
        
        /// <summary>
        /// Has no arguments, so the handler learns only that the event fired and gets no data with
        /// it.
        /// </summary>
        public void OnFrameArrived() {
            IPriraVoSignatureDeviceEvents_OnFrameArrivedEventHandler handler;
            handler = this.m_OnFrameArrivedDelegate;
            if ((handler != null)) {
                handler();
                return;
            }
        }
        
        /// <summary>
        /// The flag comes in by reference but goes to the handler as an out argument; with no
        /// handler, the caller keeps whatever value it sent.
        /// </summary>
        public void OnCheckDialogTerminate(int a, int b, ref bool c) {
            IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler handler;
            handler = this.m_OnCheckDialogTerminateDelegate;
            if ((handler != null)) {
                // Because the delegate takes the flag as out, the handler must assign it before
                // returning, and that value replaces the caller's input whatever it was; for
                // example, a caller sending true gets false back if the handler assigns false.
                handler(a, b, out c);
                return;
            }
        }
    }
}
