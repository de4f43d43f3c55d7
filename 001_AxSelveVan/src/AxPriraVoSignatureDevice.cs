/*
 * Hosts a COM ActiveX control, chosen by the class id given to AxHost, as a Windows Forms control.
 * AxHost calls AttachInterfaces to store the typed COM interface in ocx, and CreateSink to link an
 * event multicaster to the control's connection point; DetachSink later cuts that link. Nearly
 * every member checks ocx first and throws InvalidActiveXStateException when it is null. Otherwise
 * it forwards arguments and results unchanged, so nothing works before the COM object exists. Font
 * and Enabled instead fall back to base Control values. Handlers live in delegate fields changed
 * by lock-free loops and are invoked by the internal RaiseOn methods.
 */
#pragma warning disable 1591

namespace AxSelveVan {
    using System;
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Windows.Forms;
    using System.Drawing;

    /// <summary>
    /// AxHost adapter for PriraVoSignatureDevice
    /// </summary>
    [DefaultEvent("OnActivate")]
    [DesignTimeVisible(true)]
    [AxHost.ClsidAttribute("{f5c74079-c195-4da9-b60d-f6f5365042d1}")]
    public class AxPriraVoSignatureDevice : AxHost {
        /// <summary>
        /// Typed COM interface of the hosted control. It is null until AttachInterfaces runs, and
        /// it stays null if the cast there fails, because that exception is caught. Every guard in
        /// the forwarding members tests this one field, so it alone decides whether a call reaches
        /// COM or throws.
        /// </summary>
        private SelveVan.IPriraVoSignatureDevice ocx;
        /// <summary>
        /// Sink object given to the connection point in CreateSink. It is built with a reference
        /// back to this control and is kept in a field so it stays reachable for as long as the
        /// connection exists.
        /// </summary>
        private AxPriraVoSignatureDeviceEventMulticaster eventMulticaster;
        /// <summary>
        /// Link between ocx and eventMulticaster for the IPriraVoSignatureDeviceEvents interface,
        /// made in CreateSink and ended by Disconnect in DetachSink. If CreateSink failed before
        /// assigning it, the field is null, and the Disconnect call raises NullReferenceException,
        /// which DetachSink's catch absorbs.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// The class id string must match the ClsidAttribute value on the class, because AxHost
        /// uses it to create the COM object. Nothing else is set up here, so ocx is still null when
        /// the constructor returns.
        /// </summary>
        public AxPriraVoSignatureDevice() : 
                base("f5c74079-c195-4da9-b60d-f6f5365042d1") {
        }
        
        /// <summary>
        /// Named CtlVisible rather than Visible so that it does not clash with Control.Visible,
        /// which AxHost inherits. It reads and writes the COM object's own Visible property, not
        /// the host window's visibility. Browsable(false) keeps it out of the property grid.
        /// </summary>
        [Browsable(false)]
        [DispId(1)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CtlVisible {
            get {
                // Throwing here instead of returning a default makes any use before the COM object
                // exists fail at once. The exception carries the member name and whether a get,
                // set or method call was tried. The same guard opens every forwarding member that
                // follows.
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CtlVisible", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Visible;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CtlVisible", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Visible = value;
            }
        }

        /// <summary>
        /// DesignerSerializationVisibility.Hidden, used on every property here, stops the designer
        /// from writing the value into form initialization code. Because the getter and setter
        /// throw while ocx is null, values like this one must be assigned at run time after the
        /// control has been created.
        /// </summary>
        [DispId(2)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoScroll {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AutoScroll", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoScroll;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AutoScroll", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoScroll = value;
            }
        }

        /// <summary>
        /// Prefixed with Ctl for the same reason as CtlVisible. Control already has AutoSize, and
        /// this member maps to the COM object's AutoSize instead.
        /// </summary>
        [DispId(3)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CtlAutoSize {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CtlAutoSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AutoSize;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CtlAutoSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AutoSize = value;
            }
        }

        /// <summary>
        /// Typed with the COM library's TxActiveFormBorderStyle enum and passed through without
        /// conversion, so only that enum's values can be given.
        /// </summary>
        [DispId(4)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual SelveVan.TxActiveFormBorderStyle AxBorderStyle {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AxBorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AxBorderStyle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AxBorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.AxBorderStyle = value;
            }
        }

        /// <summary>
        /// Uses a negative dispatch id, unlike the small positive ids of most members here. The
        /// string is handed to and taken from COM without any change or check.
        /// </summary>
        [DispId(-518)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Caption {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Caption", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Caption;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Caption", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Caption = value;
            }
        }

        /// <summary>
        /// COM stores this color as an unsigned OLE color, which is what the UInt32 alias records.
        /// The getter converts it to System.Drawing.Color with GetColorFromOleColor, and the setter
        /// converts back with GetOleColorFromColor, so callers only ever deal with Color values.
        /// </summary>
        [DispId(-501)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual Color Color {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Color", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return AxHost.GetColorFromOleColor(this.ocx.Color);
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Color", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Color = AxHost.GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// Unlike most properties here, Font overrides the Control member and never throws when ocx
        /// is missing. Browsable(true) keeps it in the property grid even though it is hidden from
        /// serialization.
        /// </summary>
        [Browsable(true)]
        [DispId(-512)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("stdole.IFontDisp")]
        public override Font Font {
            get {
                // The COM font is read only when ocx exists and PropsValid reports that AxHost's
                // property state is usable. Otherwise the base font is returned, which holds
                // whatever the setter last stored, or the inherited default.
                if (((this.ocx != null) 
                            && this.PropsValid())) {
                    return AxHost.GetFontFromIFont(this.ocx.Font);
                }
                return base.Font;
            }
            set {
                // The font is converted to IFontDisp before base.Font is assigned. If
                // GetIFontFromFont throws, neither the base font nor the COM font has changed.
                stdole.IFontDisp font = ((stdole.IFontDisp)(AxHost.GetIFontFromFont(value)));
                base.Font = value;
                if ((this.ocx != null)) {
                    // let_Font is the COM property put for Font and runs only once ocx exists.
                    // Before that, the base font stored above is the only place the value is kept.
                    this.ocx.let_Font(font);
                }
            }
        }

        /// <summary>
        /// Forwarded unchanged. Nothing in this class reads it back, so its effect lies wholly
        /// inside the COM control.
        /// </summary>
        [DispId(5)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool KeyPreview {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("KeyPreview", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.KeyPreview;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("KeyPreview", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.KeyPreview = value;
            }
        }

        /// <summary>
        /// The int goes straight to COM with no range check here, so zero or negative values reach
        /// the control unfiltered.
        /// </summary>
        [DispId(6)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int PixelsPerInch {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PixelsPerInch", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PixelsPerInch;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PixelsPerInch", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PixelsPerInch = value;
            }
        }

        /// <summary>
        /// Uses the COM library's TxPrintScale enum on both the get and the set, with no mapping to
        /// any Windows Forms type.
        /// </summary>
        [DispId(7)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual SelveVan.TxPrintScale PrintScale {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PrintScale", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PrintScale;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("PrintScale", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PrintScale = value;
            }
        }

        /// <summary>
        /// Plain bool passthrough to the COM object's Scaled property. It is guarded like its
        /// neighbours.
        /// </summary>
        [DispId(8)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Scaled {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Scaled", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Scaled;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Scaled", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Scaled = value;
            }
        }

        /// <summary>
        /// Read-only, because there is no setter, so assigning to it does not compile. The value
        /// reflects the COM object's own state at the moment of the call.
        /// </summary>
        [Browsable(false)]
        [DispId(9)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Active {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Active", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Active;
            }
        }

        /// <summary>
        /// Hidden from the property grid but still public. It reads and writes the COM flag
        /// directly.
        /// </summary>
        [Browsable(false)]
        [DispId(10)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DropTarget {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DropTarget", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DropTarget;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DropTarget", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DropTarget = value;
            }
        }

        /// <summary>
        /// The string is passed through unchanged. A null or empty value is whatever the COM side
        /// accepts or returns.
        /// </summary>
        [Browsable(false)]
        [DispId(11)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string HelpFile {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HelpFile", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HelpFile;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HelpFile", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HelpFile = value;
            }
        }

        /// <summary>
        /// Hides the protected Control.DoubleBuffered rather than overriding it. This public member
        /// therefore talks to the COM object, while the Windows Forms double-buffering flag
        /// inherited from Control is left alone.
        /// </summary>
        [Browsable(false)]
        [DispId(12)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DoubleBuffered {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DoubleBuffered", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DoubleBuffered;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DoubleBuffered", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DoubleBuffered = value;
            }
        }

        /// <summary>
        /// Getter only; the value comes from the COM object each time it is read and is not cached.
        /// </summary>
        [Browsable(false)]
        [DispId(13)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AlignDisabled {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("AlignDisabled", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.AlignDisabled;
            }
        }

        /// <summary>
        /// A read-only count fetched from COM on every access. Repeated reads can differ if the COM
        /// object's state changes in between.
        /// </summary>
        [Browsable(false)]
        [DispId(14)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int VisibleDockClientCount {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("VisibleDockClientCount", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.VisibleDockClientCount;
            }
        }

        /// <summary>
        /// Overrides Control.Enabled. Like Font, it falls back to the base value when ocx is null
        /// or PropsValid is false, instead of throwing.
        /// </summary>
        [Browsable(false)]
        [DispId(-514)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override bool Enabled {
            get {
                if (((this.ocx != null) 
                            && this.PropsValid())) {
                    return this.ocx.Enabled;
                }
                return base.Enabled;
            }
            set {
                // The base value is set first and without condition, so enabling or disabling
                // before the COM object exists still changes the host control. The COM object is
                // updated only when ocx is present.
                base.Enabled = value;
                if ((this.ocx != null)) {
                    this.ocx.Enabled = value;
                }
            }
        }

        /// <summary>
        /// The Ctl prefix avoids Control.Cursor, which is a Cursor object. This member is a short
        /// owned by the COM control and is not converted to or from a Cursor.
        /// </summary>
        [DispId(15)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short CtlCursor {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CtlCursor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Cursor;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("CtlCursor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Cursor = value;
            }
        }

        /// <summary>
        /// The TxHelpType enum value from the COM library is passed both ways unchanged.
        /// </summary>
        [DispId(16)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual SelveVan.TxHelpType HelpType {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HelpType", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HelpType;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HelpType", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HelpType = value;
            }
        }

        /// <summary>
        /// String passthrough, guarded like the other properties.
        /// </summary>
        [DispId(17)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string HelpKeyword {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HelpKeyword", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HelpKeyword;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("HelpKeyword", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.HelpKeyword = value;
            }
        }

        /// <summary>
        /// Forwarded to the COM property of the same name. This wrapper keeps no copy of the value.
        /// </summary>
        [DispId(39)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DrawRectangle {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DrawRectangle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DrawRectangle;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DrawRectangle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DrawRectangle = value;
            }
        }

        /// <summary>
        /// Same plain forwarding as DrawRectangle. Reading it before creation throws rather than
        /// returning false.
        /// </summary>
        [DispId(40)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DrawHand {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DrawHand", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.DrawHand;
            }
            set {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("DrawHand", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.DrawHand = value;
            }
        }

        /// <summary>
        /// Getter-only. The sensorTouched method further down reads through a different member of
        /// the COM interface, and this class does not relate the two.
        /// </summary>
        [DispId(46)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool SensorIsTouched {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("SensorIsTouched", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SensorIsTouched;
            }
        }

        /// <summary>
        /// Read-only string. getPadSettings and setPadSettings further down are the method forms,
        /// which fill or take strings instead.
        /// </summary>
        [DispId(0xdb)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Padsettings {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Padsettings", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Padsettings;
            }
        }

        /// <summary>
        /// A property separate from the EnumeratePadsFirst method, which returns its name through
        /// an out parameter together with a bool result.
        /// </summary>
        [DispId(0xdc)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string FirstPad {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("FirstPad", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.FirstPad;
            }
        }

        /// <summary>
        /// Read-only counterpart of the EnumeratePadsNext method. Each read is a fresh call into
        /// COM.
        /// </summary>
        [DispId(0xdd)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string NextPad {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("NextPad", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.NextPad;
            }
        }

        /// <summary>
        /// Read-only string from COM. The biodata methods further down exchange strings by
        /// reference instead.
        /// </summary>
        [DispId(0xde)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Biodata {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("Biodata", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Biodata;
            }
        }

        /// <summary>
        /// Read-only string. It and the three UID_ int properties after it have no setters and are
        /// fetched from COM on each read.
        /// </summary>
        [DispId(0xdf)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string UID_DialogVariableValue {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("UID_DialogVariableValue", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UID_DialogVariableValue;
            }
        }

        /// <summary>
        /// Int value read from COM; there is no setter.
        /// </summary>
        [DispId(0xe0)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int UID_DialogVariableID {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("UID_DialogVariableID", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UID_DialogVariableID;
            }
        }

        /// <summary>
        /// Read-only int, forwarded from the COM property with no caching.
        /// </summary>
        [DispId(0xe1)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int UID_StateVariableID {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("UID_StateVariableID", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UID_StateVariableID;
            }
        }

        /// <summary>
        /// Read-only int. Like the other UID_ properties, it throws while ocx is null.
        /// </summary>
        [DispId(0xe2)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int UID_StateID {
            get {
                if ((this.ocx == null)) {
                    throw new AxHost.InvalidActiveXStateException("UID_StateID", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UID_StateID;
            }
        }

        /// <summary>
        /// The object argument is passed on untouched; what shape it must have is decided by the
        /// COM side. The bool result is returned exactly as COM gives it.
        /// </summary>
        public virtual bool SetAdminKey(object key) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetAdminKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetAdminKey(key);
            return retVal;
        }

        /// <summary>
        /// Returns whatever object COM produces for typeOfPic. ReadHighResBitmapBase64 takes the
        /// same argument but returns a string.
        /// </summary>
        public virtual object ReadHighResBitmap(int typeOfPic) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ReadHighResBitmap", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.ReadHighResBitmap(typeOfPic);
            return retVal;
        }

        /// <summary>
        /// Keyed read of a string from COM. SetDriverString, GetDriverLong, SetDriverLong and
        /// SetDriverBin use the same int key parameter with other value types.
        /// </summary>
        public virtual string GetDriverString(int key) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetDriverString", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.GetDriverString(key);
            return retVal;
        }

        /// <summary>
        /// Forwards the key object and returns COM's bool unchanged. No state in this class
        /// changes.
        /// </summary>
        public virtual bool UnlockDevice(object key) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UnlockDevice", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.UnlockDevice(key);
            return retVal;
        }

        /// <summary>
        /// One of three hash setters; the others are SetFinalDocumentHash and SetDocumentHash. This
        /// class records none of these calls, so any order they require is up to the COM control.
        /// </summary>
        public virtual bool SetPreliminaryDocumentHash(object hash) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetPreliminaryDocumentHash", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetPreliminaryDocumentHash(hash);
            return retVal;
        }

        /// <summary>
        /// Forwarded like SetPreliminaryDocumentHash, with the hash object passed through
        /// untouched.
        /// </summary>
        public virtual bool SetFinalDocumentHash(object hash) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetFinalDocumentHash", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetFinalDocumentHash(hash);
            return retVal;
        }

        /// <summary>
        /// Returns COM's object as is, without converting or copying it on the managed side.
        /// </summary>
        public virtual object GetEncryptedAesKey() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetEncryptedAesKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.GetEncryptedAesKey();
            return retVal;
        }

        /// <summary>
        /// COM fills status alongside the returned object. When ocx is null the exception leaves
        /// status unassigned, which C# allows because the method does not return normally.
        /// </summary>
        public virtual object GetSignedDocHash(out int status) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetSignedDocHash", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.GetSignedDocHash(out status);
            return retVal;
        }

        /// <summary>
        /// Returns the COM result as an untyped object; callers must cast it to whatever type the
        /// control supplies.
        /// </summary>
        public virtual object GetDeviceCertificate() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetDeviceCertificate", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.GetDeviceCertificate();
            return retVal;
        }

        /// <summary>
        /// Untyped object from COM, passed back unchanged.
        /// </summary>
        public virtual object GetDevicePublicKey() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetDevicePublicKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.GetDevicePublicKey();
            return retVal;
        }

        /// <summary>
        /// Same untyped pattern as the certificate and public key getters.
        /// </summary>
        public virtual object GetDeviceNotaryInfo() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetDeviceNotaryInfo", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.GetDeviceNotaryInfo();
            return retVal;
        }

        /// <summary>
        /// Returns an int rather than the bool most setters here use. The code's meaning comes from
        /// the COM control.
        /// </summary>
        public virtual int SetPublicKey1(object key) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetPublicKey1", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.SetPublicKey1(key);
            return retVal;
        }

        /// <summary>
        /// Int result forwarded unchanged, like SetPublicKey1.
        /// </summary>
        public virtual int SetPrivateKey2(object key) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetPrivateKey2", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.SetPrivateKey2(key);
            return retVal;
        }

        /// <summary>
        /// Writes a string under an int key. There is no return value, so failures show up only as
        /// exceptions from COM, if at all.
        /// </summary>
        public virtual void SetDriverString(int key, string value) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetDriverString", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetDriverString(key, value);
        }

        /// <summary>
        /// The int argument goes straight to COM, and its bool result is returned.
        /// </summary>
        public virtual bool ViewDocument(int image) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ViewDocument", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.ViewDocument(image);
            return retVal;
        }

        /// <summary>
        /// Takes the same arguments as LCDImageEx further down but returns an int from COM, whereas
        /// LCDImageEx returns nothing.
        /// </summary>
        public virtual int LCDImageExR(int imageKind, int x, int y, int image) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("LCDImageExR", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.LCDImageExR(imageKind, x, y, image);
            return retVal;
        }

        /// <summary>
        /// color here is a raw int passed straight through. It is not converted the way the Color
        /// property converts values.
        /// </summary>
        public virtual bool CreateSignatureRectangle(int x, int y, int width, int height, int color) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("CreateSignatureRectangle", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.CreateSignatureRectangle(x, y, width, height, color);
            return retVal;
        }

        /// <summary>
        /// lParam is an int forwarded unchanged. startCapture, further down, has a different
        /// parameter list.
        /// </summary>
        public virtual void stopCapture(int lParam) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("stopCapture", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.stopCapture(lParam);
        }

        /// <summary>
        /// picStream is an out parameter filled by COM. The wrapper does not inspect the value.
        /// </summary>
        public virtual void SavePicStream(string extra, bool withBG, out object picStream) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SavePicStream", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SavePicStream(extra, withBG, out picStream);
        }

        /// <summary>
        /// Returns COM's bool and writes the pad name into firstPad. EnumeratePadsNext has the same
        /// shape.
        /// </summary>
        public virtual bool EnumeratePadsFirst(out string firstPad) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("EnumeratePadsFirst", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.EnumeratePadsFirst(out firstPad);
            return retVal;
        }

        /// <summary>
        /// Same out-and-bool shape as EnumeratePadsFirst. This class keeps no position between the
        /// two calls, so any iteration state lives in the COM object.
        /// </summary>
        public virtual bool EnumeratePadsNext(out string nextPad) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("EnumeratePadsNext", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.EnumeratePadsNext(out nextPad);
            return retVal;
        }

        /// <summary>
        /// Int status from COM, returned without interpretation.
        /// </summary>
        public virtual int ResetDevice() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ResetDevice", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.ResetDevice();
            return retVal;
        }

        /// <summary>
        /// String variant of ReadHighResBitmap, with the same typeOfPic argument.
        /// </summary>
        public virtual string ReadHighResBitmapBase64(int typeOfPic) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ReadHighResBitmapBase64", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string retVal = this.ocx.ReadHighResBitmapBase64(typeOfPic);
            return retVal;
        }

        /// <summary>
        /// fromBuffer and fileName are forwarded together with baseMetaId. How they interact is
        /// decided by COM.
        /// </summary>
        public virtual bool DialogLoadScript(int baseMetaId, bool fromBuffer, string fileName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DialogLoadScript", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DialogLoadScript(baseMetaId, fromBuffer, fileName);
            return retVal;
        }

        /// <summary>
        /// lastEvent is filled by COM. The bool result tells the caller whether the call itself
        /// succeeded on the COM side.
        /// </summary>
        public virtual bool DialogGetLastEvent(out int lastEvent) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DialogGetLastEvent", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DialogGetLastEvent(out lastEvent);
            return retVal;
        }

        /// <summary>
        /// Reads an int through the out parameter for a metaId and variableId pair; DialogWriteData
        /// takes the same pair.
        /// </summary>
        public virtual bool DialogReadData(int metaId, int variableId, out int data) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DialogReadData", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DialogReadData(metaId, variableId, out data);
            return retVal;
        }

        /// <summary>
        /// Writes data for the same metaId and variableId addressing that DialogReadData uses.
        /// </summary>
        public virtual bool DialogWriteData(int metaId, int variableId, int data) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DialogWriteData", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DialogWriteData(metaId, variableId, data);
            return retVal;
        }

        /// <summary>
        /// Single metaId argument with a bool result, forwarded unchanged.
        /// </summary>
        public virtual bool DialogSetButtonGrayed(int metaId) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DialogSetButtonGrayed", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DialogSetButtonGrayed(metaId);
            return retVal;
        }

        /// <summary>
        /// Same shape as DialogSetButtonGrayed.
        /// </summary>
        public virtual bool DialogSetGuiElement(int metaId) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DialogSetGuiElement", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DialogSetGuiElement(metaId);
            return retVal;
        }

        /// <summary>
        /// Parameterless call with a bool result from COM.
        /// </summary>
        public virtual bool DialogClear() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DialogClear", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DialogClear();
            return retVal;
        }

        /// <summary>
        /// Parameterless; any script state it uses is held by the COM object, not by this class.
        /// </summary>
        public virtual bool DialogExecuteScript() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("DialogExecuteScript", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.DialogExecuteScript();
            return retVal;
        }

        /// <summary>
        /// Binary counterpart of SetDriverString. The value object is passed through without
        /// conversion.
        /// </summary>
        public virtual void SetDriverBin(int key, object value) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetDriverBin", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetDriverBin(key, value);
        }

        /// <summary>
        /// The password string is forwarded as given, along with the key data object and alias.
        /// </summary>
        public virtual bool OverrideKey(int keyType, object data, string password, string keyAlias) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("OverrideKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.OverrideKey(keyType, data, password, keyAlias);
            return retVal;
        }

        /// <summary>
        /// The int argument and bool result cross unchanged.
        /// </summary>
        public virtual bool EnterPlacementMode(int signatureImage) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("EnterPlacementMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.EnterPlacementMode(signatureImage);
            return retVal;
        }

        /// <summary>
        /// Returns an int. The UID_ methods that follow take an int dialogHandle, and nothing in
        /// this class stores or releases such values for the caller.
        /// </summary>
        public virtual int UID_CreateFromStream(string configurationXml, string dialogName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UID_CreateFromStream", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.UID_CreateFromStream(configurationXml, dialogName);
            return retVal;
        }

        /// <summary>
        /// File-based counterpart of UID_CreateFromStream, also returning an int.
        /// </summary>
        public virtual int UID_CreateFromFile(string fileName, string dialogName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UID_CreateFromFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.UID_CreateFromFile(fileName, dialogName);
            return retVal;
        }

        /// <summary>
        /// void, so the only outcome the caller can observe is an exception from COM.
        /// </summary>
        public virtual void UID_Release(int dialogHandle) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UID_Release", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.UID_Release(dialogHandle);
        }

        /// <summary>
        /// Looks up a state by name and returns its id through stateId. UID_GetStateIdByType does
        /// the same from an int.
        /// </summary>
        public virtual bool UID_GetStateIdByName(int dialogHandle, string state, out int stateId) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UID_GetStateIdByName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.UID_GetStateIdByName(dialogHandle, state, out stateId);
            return retVal;
        }

        /// <summary>
        /// Same out pattern as UID_GetStateIdByName, keyed by an int instead of a string.
        /// </summary>
        public virtual bool UID_GetStateIdByType(int dialogHandle, int state, out int stateId) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UID_GetStateIdByType", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.UID_GetStateIdByType(dialogHandle, state, out stateId);
            return retVal;
        }

        /// <summary>
        /// Takes a stateId of the kind the two lookup methods return, and passes it to COM with the
        /// handle.
        /// </summary>
        public virtual bool UID_SetState(int dialogHandle, int stateId) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UID_SetState", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.UID_SetState(dialogHandle, stateId);
            return retVal;
        }

        /// <summary>
        /// Dialog-level variable lookup. UID_StateGetVariableId adds a stateId to scope the search.
        /// </summary>
        public virtual bool UID_DialogGetVariableId(int dialogHandle, string variableName, out int variableId) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UID_DialogGetVariableId", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.UID_DialogGetVariableId(dialogHandle, variableName, out variableId);
            return retVal;
        }

        /// <summary>
        /// Like UID_DialogGetVariableId, with an extra stateId argument.
        /// </summary>
        public virtual bool UID_StateGetVariableId(int dialogHandle, int stateId, string variableName, out int variableId) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UID_StateGetVariableId", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.UID_StateGetVariableId(dialogHandle, stateId, variableName, out variableId);
            return retVal;
        }

        /// <summary>
        /// Reads a variable's value as a string through the out parameter.
        /// </summary>
        public virtual bool UID_VariableGetValue(int dialogHandle, int variableId, out string variableValue) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UID_VariableGetValue", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.UID_VariableGetValue(dialogHandle, variableId, out variableValue);
            return retVal;
        }

        /// <summary>
        /// Write side of UID_VariableGetValue, using the same handle and variableId.
        /// </summary>
        public virtual bool UID_VariableSetValue(int dialogHandle, int variableId, string variableValue) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UID_VariableSetValue", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.UID_VariableSetValue(dialogHandle, variableId, variableValue);
            return retVal;
        }

        /// <summary>
        /// Forwards the new name string and returns COM's bool.
        /// </summary>
        public virtual bool UID_SetName(int dialogHandle, string dialogName) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UID_SetName", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.UID_SetName(dialogHandle, dialogName);
            return retVal;
        }

        /// <summary>
        /// lParam is passed straight through with the handle.
        /// </summary>
        public virtual bool UID_Run(int dialogHandle, int lParam) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("UID_Run", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.UID_Run(dialogHandle, lParam);
            return retVal;
        }

        /// <summary>
        /// Returns an untyped object for the given picture type and size; width and height are not
        /// checked here.
        /// </summary>
        public virtual object ReadPreviewImage(int typeOfPic, int width, int height) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ReadPreviewImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            object retVal = this.ocx.ReadPreviewImage(typeOfPic, width, height);
            return retVal;
        }

        /// <summary>
        /// Void passthrough with no arguments.
        /// </summary>
        public virtual void ClearControl() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ClearControl", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ClearControl();
        }

        /// <summary>
        /// startRead and stopRead are separate calls. This class does not track whether reading is
        /// active, so calling them out of order is passed to COM as is.
        /// </summary>
        public virtual void startRead() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("startRead", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.startRead();
        }

        /// <summary>
        /// Counterpart of startRead, forwarded unchanged.
        /// </summary>
        public virtual void stopRead() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("stopRead", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.stopRead();
        }

        /// <summary>
        /// With ref, the caller's string is sent in, and whatever COM writes back replaces it in
        /// the caller's variable.
        /// </summary>
        public virtual void getBiodataString(ref string biodata) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("getBiodataString", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.getBiodataString(ref biodata);
        }

        /// <summary>
        /// Same ref pattern as getBiodataString.
        /// </summary>
        public virtual void saveBiodata(ref string biodata) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("saveBiodata", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.saveBiodata(ref biodata);
        }

        /// <summary>
        /// ref string in and out. The caller's variable holds COM's result afterwards.
        /// </summary>
        public virtual void decompressBiodata(ref string biodata) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("decompressBiodata", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.decompressBiodata(ref biodata);
        }

        /// <summary>
        /// Both strings are forwarded unchanged.
        /// </summary>
        public virtual void setBGPic(string pic, string ext) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("setBGPic", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.setBGPic(pic, ext);
        }

        /// <summary>
        /// pic is passed by ref, so COM can replace the caller's string. The bool result is
        /// returned separately.
        /// </summary>
        public virtual bool savePic(ref string pic, string ext, bool withBG) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("savePic", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.savePic(ref pic, ext, withBG);
            return retVal;
        }

        /// <summary>
        /// Both arguments are ref, so either may come back changed.
        /// </summary>
        public virtual void getPadSettings(ref string oldSettings, ref string certStr) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("getPadSettings", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.getPadSettings(ref oldSettings, ref certStr);
        }

        /// <summary>
        /// Takes the settings and certificate strings by value; getPadSettings is the ref-based
        /// read side.
        /// </summary>
        public virtual void setPadSettings(string padSetting, string certStr) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("setPadSettings", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.setPadSettings(padSetting, certStr);
        }

        /// <summary>
        /// The language string goes straight to COM.
        /// </summary>
        public virtual void setLanguage(string language) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("setLanguage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.setLanguage(language);
        }

        /// <summary>
        /// An int color sent directly, with no OLE conversion, unlike the Color property.
        /// </summary>
        public virtual void setColor(int color) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("setColor", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.setColor(color);
        }

        /// <summary>
        /// The settings string and the bool result cross unchanged.
        /// </summary>
        public virtual bool isPadavAvailable(string settings) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("isPadavAvailable", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.isPadavAvailable(settings);
            return retVal;
        }

        /// <summary>
        /// Method form of the touched state, separate from the SensorIsTouched property.
        /// </summary>
        public virtual bool sensorTouched() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("sensorTouched", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.sensorTouched();
            return retVal;
        }

        /// <summary>
        /// Two bool flags are forwarded together in one call.
        /// </summary>
        public virtual void useWintabDevices(bool tabletPC, bool externalDevices) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("useWintabDevices", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.useWintabDevices(tabletPC, externalDevices);
        }

        /// <summary>
        /// The string is passed unchanged.
        /// </summary>
        public virtual void setWintabCorpCode(string corpCode) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("setWintabCorpCode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.setWintabCorpCode(corpCode);
        }

        /// <summary>
        /// lineNum and text are forwarded with no range or null check here.
        /// </summary>
        public virtual void SetSignText(int lineNum, string text) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetSignText", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetSignText(lineNum, text);
        }

        /// <summary>
        /// image is an untyped object. SetSignImageEx adds encoding, width and height.
        /// </summary>
        public virtual void SetSignImage(bool assign, object image) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetSignImage", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetSignImage(assign, image);
        }

        /// <summary>
        /// padsettings is ref, so COM may replace the caller's string. The four bool flags are
        /// forwarded in their declared order.
        /// </summary>
        public virtual bool startCapture(string certificate, bool checkPad, bool autostartSerching, bool showConnectionWinIfAutostart, bool readAndSaveInRegistry, ref string padsettings) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("startCapture", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.startCapture(certificate, checkPad, autostartSerching, showConnectionWinIfAutostart, readAndSaveInRegistry, ref padsettings);
            return retVal;
        }

        /// <summary>
        /// Same ref padsettings pattern as startCapture, with a different set of flags.
        /// </summary>
        public virtual bool configurePad(string certificate, bool showSimpleDialog, bool autostartIfSimpleDialog, bool saveToRegistry, ref string padsettings) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("configurePad", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.configurePad(certificate, showSimpleDialog, autostartIfSimpleDialog, saveToRegistry, ref padsettings);
            return retVal;
        }

        /// <summary>
        /// Shares the certificate-flags-ref padsettings shape of startCapture and configurePad.
        /// </summary>
        public virtual bool checkConnectedPad(string certificate, bool autostartSerching, bool showConnectionWinIfAutostart, bool readAndSaveInRegistry, ref string padsettings) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("checkConnectedPad", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.checkConnectedPad(certificate, autostartSerching, showConnectionWinIfAutostart, readAndSaveInRegistry, ref padsettings);
            return retVal;
        }

        /// <summary>
        /// A single bool forwarded to COM.
        /// </summary>
        public virtual void SetLCDMode(bool defaultPicture) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetLCDMode", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetLCDMode(defaultPicture);
        }

        /// <summary>
        /// The three bool flags are passed in their declared order.
        /// </summary>
        public virtual void ClearLCD(bool defaultPicture, bool savedImage, bool savedText) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("ClearLCD", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ClearLCD(defaultPicture, savedImage, savedText);
        }

        /// <summary>
        /// ref string exchange, like getBiodataString.
        /// </summary>
        public virtual void peekBiodataString(ref string biodata) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("peekBiodataString", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.peekBiodataString(ref biodata);
        }

        /// <summary>
        /// Three bool options forwarded together.
        /// </summary>
        public virtual void SetLCDDefaultPictureOptions(bool drawFrame, bool drawSignatureLine, bool drawCopyrightText) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetLCDDefaultPictureOptions", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetLCDDefaultPictureOptions(drawFrame, drawSignatureLine, drawCopyrightText);
        }

        /// <summary>
        /// Two ints forwarded unchanged.
        /// </summary>
        public virtual void SetDriverOptions(int options1, int options2) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetDriverOptions", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetDriverOptions(options1, options2);
        }

        /// <summary>
        /// Int-valued counterpart of SetDriverString under the same key scheme.
        /// </summary>
        public virtual void SetDriverLong(int key, int value) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetDriverLong", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetDriverLong(key, value);
        }

        /// <summary>
        /// Void call with no arguments. It does not touch the sink or cookie, which DetachSink
        /// handles.
        /// </summary>
        public virtual void PrepareExit() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("PrepareExit", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.PrepareExit();
        }

        /// <summary>
        /// bool from COM, returned as is.
        /// </summary>
        public virtual bool Is256Pad() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("Is256Pad", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.Is256Pad();
            return retVal;
        }

        /// <summary>
        /// Read side of SetDriverLong.
        /// </summary>
        public virtual int GetDriverLong(int key) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetDriverLong", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetDriverLong(key);
            return retVal;
        }

        /// <summary>
        /// Extended form of SetSignImage with encoding and size. The image object is passed
        /// untouched.
        /// </summary>
        public virtual void SetSignImageEx(bool assign, int encoding, int width, int height, object image) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetSignImageEx", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetSignImageEx(assign, encoding, width, height, image);
        }

        /// <summary>
        /// Void form of LCDImageExR.
        /// </summary>
        public virtual void LCDImageEx(int imageKind, int x, int y, int image) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("LCDImageEx", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.LCDImageEx(imageKind, x, y, image);
        }

        /// <summary>
        /// dateTime is filled by COM; its value when the result is false is whatever COM leaves
        /// there.
        /// </summary>
        public virtual bool GetDeviceClock(out DateTime dateTime) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetDeviceClock", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetDeviceClock(out dateTime);
            return retVal;
        }

        /// <summary>
        /// The DateTime and password string are forwarded together.
        /// </summary>
        public virtual void SetDeviceClock(DateTime dateTime, string password) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetDeviceClock", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetDeviceClock(dateTime, password);
        }

        /// <summary>
        /// The key object is passed through, and the bool result is returned.
        /// </summary>
        public virtual bool SetDeviceEncryptionKey(object key) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetDeviceEncryptionKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDeviceEncryptionKey(key);
            return retVal;
        }

        /// <summary>
        /// Void passthrough with no arguments.
        /// </summary>
        public virtual void CalibrateLCD() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("CalibrateLCD", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.CalibrateLCD();
        }

        /// <summary>
        /// The serial number comes back through the out string together with a bool.
        /// </summary>
        public virtual bool GetDeviceSN(out string serialNumber) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetDeviceSN", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.GetDeviceSN(out serialNumber);
            return retVal;
        }

        /// <summary>
        /// The certificate string is forwarded unchanged.
        /// </summary>
        public virtual void SetCertificate(string certificate) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetCertificate", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.SetCertificate(certificate);
        }

        /// <summary>
        /// Int error code from COM, returned without interpretation.
        /// </summary>
        public virtual int GetSOPadError() {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("GetSOPadError", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int retVal = this.ocx.GetSOPadError();
            return retVal;
        }

        /// <summary>
        /// Third hash setter, alongside SetPreliminaryDocumentHash and SetFinalDocumentHash.
        /// </summary>
        public virtual bool SetDocumentHash(object hash) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetDocumentHash", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDocumentHash(hash);
            return retVal;
        }

        /// <summary>
        /// The key object is forwarded, and the bool result is returned.
        /// </summary>
        public virtual bool SetDocumentKey(object key) {
            if ((this.ocx == null)) {
                throw new AxHost.InvalidActiveXStateException("SetDocumentKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            bool retVal = this.ocx.SetDocumentKey(key);
            return retVal;
        }

        /// <summary>
        /// AxHost calls this to connect events. The multicaster is built first because the cookie
        /// needs it as the sink, and ocx must already be set so the connection point can be found.
        /// If any exception occurs it is caught, and the control keeps working but receives no COM
        /// events.
        /// </summary>
        protected override void CreateSink() {
            try {
                this.eventMulticaster = new AxPriraVoSignatureDeviceEventMulticaster(this);
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(SelveVan.IPriraVoSignatureDeviceEvents));
            }
            catch (Exception ) {
            }
        }

        /// <summary>
        /// Ends the event connection made in CreateSink. Any exception, including one from a null
        /// cookie, is caught, so detaching never throws.
        /// </summary>
        protected override void DetachSink() {
            try {
                this.cookie.Disconnect();
            }
            catch (Exception ) {
            }
        }

        /// <summary>
        /// GetOcx returns the underlying COM object, and the cast gives the typed interface that
        /// every member uses. If the cast fails the exception is caught and ocx stays null, so
        /// forwarding members throw while Font and Enabled use base values.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                this.ocx = ((SelveVan.IPriraVoSignatureDevice)(this.GetOcx()));
            }
            catch (Exception ) {
            }
        }

        /// <summary>
        /// Backing delegates for the events below. Each is null while nobody is subscribed, which
        /// is what the RaiseOn methods test.
        /// </summary>
        private EventHandler _OnActivateEvent;

        private EventHandler _OnClickEvent;

        private EventHandler _OnCreateEvent;

        private EventHandler _OnDblClickEvent;

        private EventHandler _OnDestroyEvent;

        private EventHandler _OnDeactivateEvent;

        /// <summary>
        /// The delegate takes IPriraVoSignatureDeviceEvents_OnKeyPressEvent instead of EventArgs,
        /// so handlers get that event's data object.
        /// </summary>
        private IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler _OnKeyPressEvent;

        private EventHandler _OnPaintEvent;

        private EventHandler _OnBigButtonEvent;

        private EventHandler _OnSmallButtonEvent;

        private EventHandler _OnSignFinishedEvent;

        /// <summary>
        /// Custom delegate type carrying an IPriraVoSignatureDeviceEvents_OnDeviceButtonEvent
        /// argument.
        /// </summary>
        private IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler _OnDeviceButtonEvent;

        /// <summary>
        /// A separate field and delegate type from _OnDeviceButtonEvent, so subscribers to one
        /// event are not called for the other.
        /// </summary>
        private IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler _OnDeviceButtonExEvent;

        /// <summary>
        /// Delegate typed for the IPriraVoSignatureDeviceEvents_OnGetBackgroundEvent argument.
        /// </summary>
        private IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler _OnGetBackgroundEvent;

        private EventHandler _OnFrameArrivedEvent;

        /// <summary>
        /// Delegate typed for the IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEvent
        /// argument.
        /// </summary>
        private IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler _OnCheckDialogTerminateEvent;

        public event EventHandler OnActivate {
            add {
                EventHandler eventHandler;
                // Takes a snapshot of the current handler list. The loop below retries until the
                // field still holds this snapshot at the moment of the swap, so no lock is needed.
                EventHandler eventHandler2 = this._OnActivateEvent;
                do {
                    eventHandler = eventHandler2;
                    // Combine builds a new delegate and leaves the old one untouched, so a thread
                    // already invoking the snapshot sees a consistent list. Combining null with
                    // value gives value itself.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Combine(eventHandler, value)));
                    // The field is written only if it still equals eventHandler; either way the
                    // old field value is returned. For example, if the field held A when read but
                    // another thread stored C, the call returns C. The loop then combines C with
                    // value and tries again.
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnActivateEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnActivateEvent;
                do {
                    eventHandler = eventHandler2;
                    // Remove takes off the last occurrence of value. Removing the only handler
                    // gives null, and removing a handler that is not present gives the same list
                    // back, so the swap stores an identical value and the loop ends.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Remove(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnActivateEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event EventHandler OnClick {
            add {
                EventHandler eventHandler;
                // Same lock-free add as OnActivate, on _OnClickEvent. Subscribing one handler
                // twice adds two copies, and each is called.
                EventHandler eventHandler2 = this._OnClickEvent;
                do {
                    eventHandler = eventHandler2;
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Combine(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnClickEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnClickEvent;
                do {
                    eventHandler = eventHandler2;
                    // One remove takes off only the last copy of a handler that was added twice.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Remove(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnClickEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event EventHandler OnCreate {
            add {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnCreateEvent;
                do {
                    eventHandler = eventHandler2;
                    // Adding a null handler leaves the list as it was. The swap still runs and
                    // stores that unchanged value.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Combine(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnCreateEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnCreateEvent;
                do {
                    eventHandler = eventHandler2;
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Remove(eventHandler, value)));
                    // When the last handler goes, the field becomes null, and RaiseOnOnCreate then
                    // does nothing.
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnCreateEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event EventHandler OnDblClick {
            add {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnDblClickEvent;
                do {
                    eventHandler = eventHandler2;
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Combine(eventHandler, value)));
                    // Under contention each thread's retry uses the value it just lost to, so
                    // concurrent adds all end up in the list.
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnDblClickEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnDblClickEvent;
                do {
                    eventHandler = eventHandler2;
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Remove(eventHandler, value)));
                    // Removal uses the same retry loop, so a concurrent add and remove cannot
                    // overwrite each other's result.
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnDblClickEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event EventHandler OnDestroy {
            add {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnDestroyEvent;
                do {
                    eventHandler = eventHandler2;
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Combine(eventHandler, value)));
                    // Same compare-and-swap pattern on _OnDestroyEvent.
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnDestroyEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnDestroyEvent;
                do {
                    eventHandler = eventHandler2;
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Remove(eventHandler, value)));
                    // Removing a handler that was never added leaves the list unchanged.
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnDestroyEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event EventHandler OnDeactivate {
            add {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnDeactivateEvent;
                do {
                    eventHandler = eventHandler2;
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Combine(eventHandler, value)));
                    // Same pattern on _OnDeactivateEvent.
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnDeactivateEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnDeactivateEvent;
                do {
                    eventHandler = eventHandler2;
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Remove(eventHandler, value)));
                    // Mirrors the add loop, using Delegate.Remove.
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnDeactivateEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler OnKeyPress {
            add {
                IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler eventHandler;
                IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler eventHandler2 = this._OnKeyPressEvent;
                do {
                    eventHandler = eventHandler2;
                    // The cast is needed because Delegate.Combine returns the base Delegate type.
                    // Both operands share this custom type, so the cast succeeds.
                    IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler eventHandler3 = ((IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler)(Delegate.Combine(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnKeyPressEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler eventHandler;
                IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler eventHandler2 = this._OnKeyPressEvent;
                do {
                    eventHandler = eventHandler2;
                    // The same cast applies to Delegate.Remove, which can also return null when
                    // the last handler is taken off.
                    IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler eventHandler3 = ((IPriraVoSignatureDeviceEvents_OnKeyPressEventHandler)(Delegate.Remove(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnKeyPressEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event EventHandler OnPaint {
            add {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnPaintEvent;
                do {
                    eventHandler = eventHandler2;
                    // Same pattern on _OnPaintEvent. It is a separate event from Control.Paint and
                    // does not interact with it.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Combine(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnPaintEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnPaintEvent;
                do {
                    eventHandler = eventHandler2;
                    // The swap only ever replaces the whole list, never edits it in place.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Remove(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnPaintEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event EventHandler OnBigButton {
            add {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnBigButtonEvent;
                do {
                    eventHandler = eventHandler2;
                    // Same lock-free add on _OnBigButtonEvent.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Combine(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnBigButtonEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnBigButtonEvent;
                do {
                    eventHandler = eventHandler2;
                    // Same lock-free remove on _OnBigButtonEvent.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Remove(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnBigButtonEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event EventHandler OnSmallButton {
            add {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnSmallButtonEvent;
                do {
                    eventHandler = eventHandler2;
                    // Same pattern on _OnSmallButtonEvent, kept separate from the big-button list.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Combine(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnSmallButtonEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnSmallButtonEvent;
                do {
                    eventHandler = eventHandler2;
                    // Removal loop on _OnSmallButtonEvent.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Remove(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnSmallButtonEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event EventHandler OnSignFinished {
            add {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnSignFinishedEvent;
                do {
                    eventHandler = eventHandler2;
                    // Same add pattern on _OnSignFinishedEvent.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Combine(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnSignFinishedEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnSignFinishedEvent;
                do {
                    eventHandler = eventHandler2;
                    // Same remove pattern on _OnSignFinishedEvent.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Remove(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnSignFinishedEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler OnDeviceButton {
            add {
                IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler eventHandler;
                IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler eventHandler2 = this._OnDeviceButtonEvent;
                do {
                    eventHandler = eventHandler2;
                    // Casts back to the custom device-button delegate after combining.
                    IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler eventHandler3 = ((IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler)(Delegate.Combine(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnDeviceButtonEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler eventHandler;
                IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler eventHandler2 = this._OnDeviceButtonEvent;
                do {
                    eventHandler = eventHandler2;
                    // The remove loop for the device-button list.
                    IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler eventHandler3 = ((IPriraVoSignatureDeviceEvents_OnDeviceButtonEventHandler)(Delegate.Remove(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnDeviceButtonEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler OnDeviceButtonEx {
            add {
                IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler eventHandler;
                IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler eventHandler2 = this._OnDeviceButtonExEvent;
                do {
                    eventHandler = eventHandler2;
                    // Add loop for the Ex variant, which has its own delegate type and field.
                    IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler eventHandler3 = ((IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler)(Delegate.Combine(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnDeviceButtonExEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler eventHandler;
                IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler eventHandler2 = this._OnDeviceButtonExEvent;
                do {
                    eventHandler = eventHandler2;
                    // Remove loop for the Ex variant.
                    IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler eventHandler3 = ((IPriraVoSignatureDeviceEvents_OnDeviceButtonExEventHandler)(Delegate.Remove(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnDeviceButtonExEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler OnGetBackground {
            add {
                IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler eventHandler;
                IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler eventHandler2 = this._OnGetBackgroundEvent;
                do {
                    eventHandler = eventHandler2;
                    // Add loop for the background event's custom delegate.
                    IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler eventHandler3 = ((IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler)(Delegate.Combine(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnGetBackgroundEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler eventHandler;
                IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler eventHandler2 = this._OnGetBackgroundEvent;
                do {
                    eventHandler = eventHandler2;
                    // Remove loop for the background event.
                    IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler eventHandler3 = ((IPriraVoSignatureDeviceEvents_OnGetBackgroundEventHandler)(Delegate.Remove(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnGetBackgroundEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event EventHandler OnFrameArrived {
            add {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnFrameArrivedEvent;
                do {
                    eventHandler = eventHandler2;
                    // Same EventHandler pattern on _OnFrameArrivedEvent.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Combine(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnFrameArrivedEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                EventHandler eventHandler;
                EventHandler eventHandler2 = this._OnFrameArrivedEvent;
                do {
                    eventHandler = eventHandler2;
                    // Remove loop for frame-arrived handlers.
                    EventHandler eventHandler3 = ((EventHandler)(Delegate.Remove(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnFrameArrivedEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        public event IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler OnCheckDialogTerminate {
            add {
                IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler eventHandler;
                IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler eventHandler2 = this._OnCheckDialogTerminateEvent;
                do {
                    eventHandler = eventHandler2;
                    // Add loop for the dialog-terminate check delegate.
                    IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler eventHandler3 = ((IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler)(Delegate.Combine(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnCheckDialogTerminateEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
            remove {
                IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler eventHandler;
                IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler eventHandler2 = this._OnCheckDialogTerminateEvent;
                do {
                    eventHandler = eventHandler2;
                    // Remove loop for the dialog-terminate check delegate.
                    IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler eventHandler3 = ((IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEventHandler)(Delegate.Remove(eventHandler, value)));
                    eventHandler2 = System.Threading.Interlocked.CompareExchange(ref this._OnCheckDialogTerminateEvent, eventHandler3, eventHandler);
                }
                while ((eventHandler2 != eventHandler));
            }
        }

        /// <summary>
        /// Calls every subscribed handler in subscription order with sender and e as given. If a
        /// handler throws, the rest are skipped and the exception reaches the caller. The method is
        /// internal, and nothing in this class calls it.
        /// </summary>
        internal void RaiseOnOnActivate(object sender, EventArgs e) {
            if ((this._OnActivateEvent != null)) {
                this._OnActivateEvent(sender, e);
            }
        }

        /// <summary>
        /// Runs the handlers on the caller's thread. Nothing here marshals the call to the UI
        /// thread.
        /// </summary>
        internal void RaiseOnOnClick(object sender, EventArgs e) {
            if ((this._OnClickEvent != null)) {
                this._OnClickEvent(sender, e);
            }
        }

        /// <summary>
        /// A null field means there are no subscribers, and the call does nothing.
        /// </summary>
        internal void RaiseOnOnCreate(object sender, EventArgs e) {
            if ((this._OnCreateEvent != null)) {
                this._OnCreateEvent(sender, e);
            }
        }

        /// <summary>
        /// Same null test and synchronous call as the other raisers.
        /// </summary>
        internal void RaiseOnOnDblClick(object sender, EventArgs e) {
            if ((this._OnDblClickEvent != null)) {
                this._OnDblClickEvent(sender, e);
            }
        }

        /// <summary>
        /// sender is passed as given; it is not replaced with this control.
        /// </summary>
        internal void RaiseOnOnDestroy(object sender, EventArgs e) {
            if ((this._OnDestroyEvent != null)) {
                this._OnDestroyEvent(sender, e);
            }
        }

        /// <summary>
        /// Same null test and call pattern.
        /// </summary>
        internal void RaiseOnOnDeactivate(object sender, EventArgs e) {
            if ((this._OnDeactivateEvent != null)) {
                this._OnDeactivateEvent(sender, e);
            }
        }

        /// <summary>
        /// e is handed to the handlers unchanged.
        /// </summary>
        internal void RaiseOnOnKeyPress(object sender, IPriraVoSignatureDeviceEvents_OnKeyPressEvent e) {
            if ((this._OnKeyPressEvent != null)) {
                this._OnKeyPressEvent(sender, e);
            }
        }

        /// <summary>
        /// Calls only subscribers of OnPaint; Control.Paint handlers are not involved.
        /// </summary>
        internal void RaiseOnOnPaint(object sender, EventArgs e) {
            if ((this._OnPaintEvent != null)) {
                this._OnPaintEvent(sender, e);
            }
        }

        /// <summary>
        /// Same null test and synchronous call.
        /// </summary>
        internal void RaiseOnOnBigButton(object sender, EventArgs e) {
            if ((this._OnBigButtonEvent != null)) {
                this._OnBigButtonEvent(sender, e);
            }
        }

        /// <summary>
        /// Same null test and synchronous call.
        /// </summary>
        internal void RaiseOnOnSmallButton(object sender, EventArgs e) {
            if ((this._OnSmallButtonEvent != null)) {
                this._OnSmallButtonEvent(sender, e);
            }
        }

        /// <summary>
        /// Same null test and synchronous call.
        /// </summary>
        internal void RaiseOnOnSignFinished(object sender, EventArgs e) {
            if ((this._OnSignFinishedEvent != null)) {
                this._OnSignFinishedEvent(sender, e);
            }
        }

        /// <summary>
        /// Custom-typed arguments are passed straight through.
        /// </summary>
        internal void RaiseOnOnDeviceButton(object sender, IPriraVoSignatureDeviceEvents_OnDeviceButtonEvent e) {
            if ((this._OnDeviceButtonEvent != null)) {
                this._OnDeviceButtonEvent(sender, e);
            }
        }

        /// <summary>
        /// Uses only the Ex list, so OnDeviceButton handlers are not called from here.
        /// </summary>
        internal void RaiseOnOnDeviceButtonEx(object sender, IPriraVoSignatureDeviceEvents_OnDeviceButtonExEvent e) {
            if ((this._OnDeviceButtonExEvent != null)) {
                this._OnDeviceButtonExEvent(sender, e);
            }
        }

        /// <summary>
        /// e goes to each background handler in turn.
        /// </summary>
        internal void RaiseOnOnGetBackground(object sender, IPriraVoSignatureDeviceEvents_OnGetBackgroundEvent e) {
            if ((this._OnGetBackgroundEvent != null)) {
                this._OnGetBackgroundEvent(sender, e);
            }
        }

        /// <summary>
        /// Same null test and call pattern.
        /// </summary>
        internal void RaiseOnOnFrameArrived(object sender, EventArgs e) {
            if ((this._OnFrameArrivedEvent != null)) {
                this._OnFrameArrivedEvent(sender, e);
            }
        }

        /// <summary>
        /// Last raiser. Like the others, it returns nothing, so the caller gets no result from the
        /// handlers.
        /// </summary>
        internal void RaiseOnOnCheckDialogTerminate(object sender, IPriraVoSignatureDeviceEvents_OnCheckDialogTerminateEvent e) {
            if ((this._OnCheckDialogTerminateEvent != null)) {
                this._OnCheckDialogTerminateEvent(sender, e);
            }
        }
    }
}

#pragma warning restore 1591
