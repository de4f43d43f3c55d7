namespace SelveVan
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Events of the signature pad control, sunk by IPriraVoSignatureDeviceEvents_SinkHelper and by
    /// AxPriraVoSignatureDeviceEventMulticaster.
    /// </summary>
    [ComImport, Guid("6C1D3F5A-2B7E-4C8D-9A0F-1E2D3C4B5A69"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IPriraVoSignatureDeviceEvents
    {
        void OnActivate();
        void OnClick();
        void OnCreate();
        void OnDblClick();
        void OnDestroy();
        void OnDeactivate();
        void OnKeyPress(ref short key);
        void OnPaint();
        void OnBigButton();
        void OnSmallButton();
        void OnSignFinished();
        void OnDeviceButton(int buttonEvent);
        void OnDeviceButtonEx(int buttonEvent, int lParam);
        void OnGetBackground(int left, int top, int width, int height, int dC);
        void OnFrameArrived();
        void OnCheckDialogTerminate(int dialogHandle, int lParam, ref bool @continue);
    }

    public delegate void IPriraVoSignatureDeviceEvents_OnActivateEventHandler();
    public delegate void IPriraVoSignatureDeviceEvents_OnClickEventHandler();
    public delegate void IPriraVoSignatureDeviceEvents_OnCreateEventHandler();
    public delegate void IPriraVoSignatureDeviceEvents_OnDblClickEventHandler();
    public delegate void IPriraVoSignatureDeviceEvents_OnDestroyEventHandler();
    public delegate void IPriraVoSignatureDeviceEvents_OnDeactivateEventHandler();
    public delegate void IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler(ref short key);
    public delegate void IPriraVoSignatureDeviceEvents_OnPaintEventHandler();
    public delegate void IPriraVoSignatureDeviceEvents_OnBigButtonEventHandler();
    public delegate void IPriraVoSignatureDeviceEvents_OnSmallButtonEventHandler();
    public delegate void IPriraVoSignatureDeviceEvents_OnSignFinishedEventHandler();
    public delegate void IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler(int buttonEvent);
    public delegate void IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler(int buttonEvent, int lParam);
    public delegate void IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler(int left, int top, int width, int height, int dC);
    public delegate void IPriraVoSignatureDeviceEvents_OnFrameArrivedEventHandler();
    public delegate void IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler(int dialogHandle, int lParam, out bool @continue);
}
