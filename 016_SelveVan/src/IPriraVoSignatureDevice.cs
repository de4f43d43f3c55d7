/*
 * Declares the managed view of a COM dual interface on an ActiveX control whose members cover
 * form-like properties, pad settings, signature capture, LCD output, keys, document hashes and
 * scripted dialogs. Calls pass straight through runtime COM interop. Each member maps to a
 * dispatch id and, because the interface is dual, to a vtable slot fixed by its position in this
 * declaration. Strings cross as BSTRs, objects marked Struct as VARIANTs, bool as VARIANT_BOOL and
 * DateTime as DATE. The file holds no state; all state lives in the control object behind the
 * interface.
 */
namespace SelveVan
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport with this Guid makes the runtime treat the type as the control's existing
    /// interface with that IID, so the Guid must match exactly or a cast of the control object
    /// fails with InvalidCastException. With no InterfaceType attribute the interface is treated as
    /// dual and early-bound calls use vtable order, so members must not be reordered, inserted or
    /// removed. The TypeLibType flags only describe the type library entry.
    /// </summary>
    [ComImport, Guid("1899784F-C6D5-4D86-869E-21EBC9D1882C"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface IPriraVoSignatureDevice
    {
        /// <summary>
        /// The control's properties, which AxPriraVoSignatureDevice reads and writes.
        /// </summary>
        [DispId(1)] bool Visible { get; set; }
        [DispId(2)] bool AutoScroll { get; set; }
        [DispId(3)] bool AutoSize { get; set; }
        [DispId(4)] TxActiveFormBorderStyle AxBorderStyle { get; set; }
        /// <summary>
        /// Negative DispIds like this one are the standard OLE stock property ids, which containers
        /// that know stock properties can use. BStr marshaling copies the string in each direction.
        /// </summary>
        [DispId(-518)] string Caption { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(-501)] [ComAliasName("stdole.OLE_COLOR")] uint Color { get; set; }
        [DispId(5)] bool KeyPreview { get; set; }
        [DispId(6)] int PixelsPerInch { get; set; }
        [DispId(7)] TxPrintScale PrintScale { get; set; }
        [DispId(8)] bool Scaled { get; set; }
        /// <summary>
        /// A get-only member takes a single vtable slot. Adding a setter would add a slot and shift
        /// every member declared after it.
        /// </summary>
        [DispId(9)] bool Active { get; }
        [DispId(10)] bool DropTarget { get; set; }
        [DispId(11)] string HelpFile { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(12)] bool DoubleBuffered { get; set; }
        [DispId(13)] bool AlignDisabled { get; }
        [DispId(14)] int VisibleDockClientCount { get; }
        [DispId(-514)] bool Enabled { get; set; }
        [DispId(15)] short Cursor { get; set; }
        [DispId(16)] TxHelpType HelpType { get; set; }
        [DispId(17)] string HelpKeyword { [return: MarshalAs(UnmanagedType.BStr)] get; [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(39)] bool DrawRectangle { get; set; }
        [DispId(40)] bool DrawHand { get; set; }
        [DispId(46)] bool SensorIsTouched { get; }
        /// <summary>
        /// These string properties are getters only. This Padsettings is separate from the ref
        /// Padsettings parameters of startCapture, configurePad and checkConnectedPad further down.
        /// </summary>
        [DispId(0xdb)] string Padsettings { [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(0xdc)] string FirstPad { [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(0xdd)] string NextPad { [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(0xde)] string Biodata { [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(0xdf)] string UID_DialogVariableValue { [return: MarshalAs(UnmanagedType.BStr)] get; }
        [DispId(0xe0)] int UID_DialogVariableID { get; }
        [DispId(0xe1)] int UID_StateVariableID { get; }
        [DispId(0xe2)] int UID_StateID { get; }
        /// <summary>
        /// The getter and the two methods below all carry DispId -512. Late-bound callers reach one
        /// font property through them, and set_Font takes the font by reference. Their three vtable
        /// slots still follow declaration order.
        /// </summary>
        [DispId(-512)]
        [return: MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")]
        stdole.IFontDisp Font { get; }
        [DispId(-512)]
        void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] stdole.IFontDisp Value);
        [DispId(-512)]
        void set_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] ref stdole.IFontDisp Value);
        [DispId(0x12)]
        void startRead();
        [DispId(0x15)]
        void stopRead();
        /// <summary>
        /// A ref BStr parameter is marshaled both ways. The caller's string goes to the control,
        /// and whatever the control writes back replaces the caller's variable. Pass a variable
        /// rather than a literal, and read it after the call.
        /// </summary>
        [DispId(0x13)]
        void getBiodataString([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Biodata);
        [DispId(20)]
        void saveBiodata([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Biodata);
        [DispId(0x16)]
        void decompressBiodata([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Biodata);
        [DispId(0x17)]
        void setBGPic([In, MarshalAs(UnmanagedType.BStr)] string pic, [In, MarshalAs(UnmanagedType.BStr)] string ext);
        /// <summary>
        /// Returns a bool and also fills pic through the ref parameter, so callers should check the
        /// result before using pic.
        /// </summary>
        [DispId(0x1a)]
        bool savePic([In, Out, MarshalAs(UnmanagedType.BStr)] ref string pic, [In, MarshalAs(UnmanagedType.BStr)] string ext, [In] bool withBG);
        [DispId(0x18)]
        void getPadSettings([In, Out, MarshalAs(UnmanagedType.BStr)] ref string oldSettings, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string certStr);
        [DispId(0x19)]
        void setPadSettings([In, MarshalAs(UnmanagedType.BStr)] string padSetting, [In, MarshalAs(UnmanagedType.BStr)] string certStr);
        [DispId(0x1b)]
        void setLanguage([In, MarshalAs(UnmanagedType.BStr)] string Language);
        [DispId(0x1c)]
        void setColor([In] int Color);
        [DispId(0x1d)]
        bool isPadavAvailable([In, MarshalAs(UnmanagedType.BStr)] string settings);
        [DispId(30)]
        bool sensorTouched();
        [DispId(0x1f)]
        void useWintabDevices([In] bool TabletPC, [In] bool ExternalDevices);
        [DispId(0x20)]
        void setWintabCorpCode([In, MarshalAs(UnmanagedType.BStr)] string corpCode);
        [DispId(0x22)]
        void SetSignText([In] int lineNum, [In, MarshalAs(UnmanagedType.BStr)] string Text);
        /// <summary>
        /// Image is wrapped in a VARIANT. Which object types are accepted is decided by the
        /// control, not by this declaration.
        /// </summary>
        [DispId(0x21)]
        void SetSignImage([In] bool Assign, [In, MarshalAs(UnmanagedType.Struct)] object Image);
        /// <summary>
        /// Five input parameters come first, then Padsettings, which is both sent and received. The
        /// bool result and the returned Padsettings are separate outputs.
        /// </summary>
        [DispId(0x23)]
        bool startCapture([In, MarshalAs(UnmanagedType.BStr)] string Certificate, [In] bool CheckPad, [In] bool AutostartSerching, [In] bool showConnectionWinIfAutostart, [In] bool ReadAndSaveInRegistry, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Padsettings);
        [DispId(0x24)]
        bool configurePad([In, MarshalAs(UnmanagedType.BStr)] string Certificate, [In] bool ShowSimpleDialog, [In] bool AutostartIfSimpleDialog, [In] bool SaveToRegistry, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Padsettings);
        [DispId(0x25)]
        bool checkConnectedPad([In, MarshalAs(UnmanagedType.BStr)] string Certificate, [In] bool AutostartSerching, [In] bool showConnectionWinIfAutostart, [In] bool ReadAndSaveInRegistry, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string Padsettings);
        [DispId(0x26)]
        void SetLCDMode([In] bool DefaultPicture);
        [DispId(0x29)]
        void ClearLCD([In] bool DefaultPicture, [In] bool SavedImage, [In] bool SavedText);
        [DispId(0x2a)]
        void peekBiodataString([In, Out, MarshalAs(UnmanagedType.BStr)] ref string Biodata);
        [DispId(0x2b)]
        void SetLCDDefaultPictureOptions([In] bool DrawFrame, [In] bool DrawSignatureLine, [In] bool DrawCopyrightText);
        [DispId(0x2d)]
        void SetDriverOptions([In] int Options1, [In] int Options2);
        [DispId(0x2c)]
        void SetDriverLong([In] int Key, [In] int Value);
        [DispId(0x2f)]
        void PrepareExit();
        [DispId(0x30)]
        bool Is256Pad();
        [DispId(0x31)]
        int GetDriverLong([In] int Key);
        [DispId(50)]
        void SetSignImageEx([In] bool Assign, [In] int Encoding, [In] int Width, [In] int Height, [In, MarshalAs(UnmanagedType.Struct)] object Image);
        [DispId(0x33)]
        void LCDImageEx([In] int ImageKind, [In] int x, [In] int y, [In, ComAliasName("stdole.OLE_HANDLE")] int Image);
        /// <summary>
        /// DateTime crosses as an OLE DATE, a double counting days, so the value received is
        /// limited to DATE precision.
        /// </summary>
        [DispId(0x34)]
        bool GetDeviceClock(out DateTime DateTime);
        [DispId(0x35)]
        void SetDeviceClock([In] DateTime DateTime, [In, MarshalAs(UnmanagedType.BStr)] string Password);
        /// <summary>
        /// Each object parameter marked Struct, such as the keys and hashes here and below, is
        /// passed as a VARIANT holding whatever the caller boxed. The bool result is the only
        /// success signal this declaration exposes.
        /// </summary>
        [DispId(0x37)]
        bool SetDeviceEncryptionKey([In, MarshalAs(UnmanagedType.Struct)] object Key);
        [DispId(0x36)]
        void CalibrateLCD();
        [DispId(0x38)]
        bool GetDeviceSN([MarshalAs(UnmanagedType.BStr)] out string SerialNumber);
        [DispId(0x39)]
        void SetCertificate([In, MarshalAs(UnmanagedType.BStr)] string Certificate);
        [DispId(0x3a)]
        int GetSOPadError();
        [DispId(0xc9)]
        bool SetDocumentHash([In, MarshalAs(UnmanagedType.Struct)] object Hash);
        [DispId(0xca)]
        bool SetDocumentKey([In, MarshalAs(UnmanagedType.Struct)] object Key);
        [DispId(0xcb)]
        bool SetAdminKey([In, MarshalAs(UnmanagedType.Struct)] object Key);
        /// <summary>
        /// Returns the VARIANT unwrapped to a managed object, and the caller must cast it to the
        /// type the control produced. ReadHighResBitmapBase64 takes the same typeOfPic but returns
        /// a string.
        /// </summary>
        [DispId(0xcc)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object ReadHighResBitmap([In] int typeOfPic);
        [DispId(0x3b)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetDriverString([In] int Key);
        [DispId(60)]
        bool UnlockDevice([In, MarshalAs(UnmanagedType.Struct)] object Key);
        [DispId(0x3d)]
        bool SetPreliminaryDocumentHash([In, MarshalAs(UnmanagedType.Struct)] object Hash);
        [DispId(0x3e)]
        bool SetFinalDocumentHash([In, MarshalAs(UnmanagedType.Struct)] object Hash);
        [DispId(0x3f)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetEncryptedAesKey();
        /// <summary>
        /// Two outputs, the VARIANT result and Status, come back from one call, so both should be
        /// read together.
        /// </summary>
        [DispId(0x40)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetSignedDocHash(out int Status);
        [DispId(0x41)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetDeviceCertificate();
        [DispId(0x42)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetDevicePublicKey();
        [DispId(0x43)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetDeviceNotaryInfo();
        /// <summary>
        /// Unlike most key setters here, these return an int rather than a bool.
        /// </summary>
        [DispId(0x44)]
        int SetPublicKey1([In, MarshalAs(UnmanagedType.Struct)] object Key);
        [DispId(0x45)]
        int SetPrivateKey2([In, MarshalAs(UnmanagedType.Struct)] object Key);
        [DispId(70)]
        void SetDriverString([In] int Key, [In, MarshalAs(UnmanagedType.BStr)] string Value);
        /// <summary>
        /// OLE_HANDLE parameters are declared as a 32-bit int, so a handle is passed as its int
        /// value.
        /// </summary>
        [DispId(0x47)]
        bool ViewDocument([In, ComAliasName("stdole.OLE_HANDLE")] int Image);
        /// <summary>
        /// Takes the same parameters as LCDImageEx but returns an int instead of nothing.
        /// </summary>
        [DispId(0x48)]
        int LCDImageExR([In] int ImageKind, [In] int x, [In] int y, [In, ComAliasName("stdole.OLE_HANDLE")] int Image);
        [DispId(0x49)]
        bool CreateSignatureRectangle([In] int x, [In] int y, [In] int Width, [In] int Height, [In] int Color);
        [DispId(0x4a)]
        void stopCapture([In] int LParam);
        /// <summary>
        /// PicStream is an out VARIANT. Its contents are unwrapped to a managed object when the
        /// call returns.
        /// </summary>
        [DispId(0x4b)]
        void SavePicStream([In, MarshalAs(UnmanagedType.BStr)] string Extra, [In] bool withBG, [MarshalAs(UnmanagedType.Struct)] out object PicStream);
        /// <summary>
        /// Each returns a bool and supplies the pad string through an out parameter, so the string
        /// is only meaningful as far as the bool reports success. These sit apart from the FirstPad
        /// and NextPad properties, which have their own DispIds.
        /// </summary>
        [DispId(0x4c)]
        bool EnumeratePadsFirst([MarshalAs(UnmanagedType.BStr)] out string FirstPad);
        [DispId(0x4d)]
        bool EnumeratePadsNext([MarshalAs(UnmanagedType.BStr)] out string NextPad);
        [DispId(0x4e)]
        int ResetDevice();
        [DispId(0x4f)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ReadHighResBitmapBase64([In] int typeOfPic);
        /// <summary>
        /// The Dialog members identify elements by int metaId and variableId values, and return
        /// bools apart from SetDriverBin's neighbours. DialogReadData and DialogGetLastEvent
        /// deliver their value through out ints.
        /// </summary>
        [DispId(80)]
        bool DialogLoadScript([In] int baseMetaId, [In] bool fromBuffer, [In, MarshalAs(UnmanagedType.BStr)] string fileName);
        [DispId(0x51)]
        bool DialogGetLastEvent(out int lastEvent);
        [DispId(0x52)]
        bool DialogReadData([In] int metaId, [In] int variableId, out int data);
        [DispId(0x53)]
        bool DialogWriteData([In] int metaId, [In] int variableId, [In] int data);
        [DispId(0x54)]
        bool DialogSetButtonGrayed([In] int metaId);
        [DispId(0x55)]
        bool DialogSetGuiElement([In] int metaId);
        [DispId(0x56)]
        bool DialogClear();
        [DispId(0x57)]
        bool DialogExecuteScript();
        [DispId(0x58)]
        void SetDriverBin([In] int Key, [In, MarshalAs(UnmanagedType.Struct)] object Value);
        [DispId(90)]
        bool OverrideKey([In] int KeyType, [In, MarshalAs(UnmanagedType.Struct)] object data, [In, MarshalAs(UnmanagedType.BStr)] string Password, [In, MarshalAs(UnmanagedType.BStr)] string KeyAlias);
        [DispId(0x5b)]
        bool EnterPlacementMode([In, ComAliasName("stdole.OLE_HANDLE")] int SignatureImage);
        /// <summary>
        /// Both return an int. The UID_ members below take an int DialogHandle, UID_Release among
        /// them.
        /// </summary>
        [DispId(0xcd)]
        int UID_CreateFromStream([In, MarshalAs(UnmanagedType.BStr)] string configurationXml, [In, MarshalAs(UnmanagedType.BStr)] string dialogName);
        [DispId(0xce)]
        int UID_CreateFromFile([In, MarshalAs(UnmanagedType.BStr)] string fileName, [In, MarshalAs(UnmanagedType.BStr)] string dialogName);
        [DispId(0xcf)]
        void UID_Release([In] int DialogHandle);
        /// <summary>
        /// Lookups by name or type return a bool and supply the id through an out int. That id has
        /// the same type as the StateId and variableId inputs of UID_SetState and
        /// UID_VariableGetValue or UID_VariableSetValue.
        /// </summary>
        [DispId(0xd0)]
        bool UID_GetStateIdByName([In] int DialogHandle, [In, MarshalAs(UnmanagedType.BStr)] string State, out int StateId);
        [DispId(0xd1)]
        bool UID_GetStateIdByType([In] int DialogHandle, [In] int State, out int StateId);
        [DispId(210)]
        bool UID_SetState([In] int DialogHandle, [In] int StateId);
        [DispId(0xd3)]
        bool UID_DialogGetVariableId([In] int DialogHandle, [In, MarshalAs(UnmanagedType.BStr)] string VariableName, out int variableId);
        [DispId(0xd4)]
        bool UID_StateGetVariableId([In] int DialogHandle, [In] int StateId, [In, MarshalAs(UnmanagedType.BStr)] string VariableName, out int variableId);
        /// <summary>
        /// The value crosses as a BSTR in either direction, so every variable value is handled as a
        /// string regardless of what it represents.
        /// </summary>
        [DispId(0xd5)]
        bool UID_VariableGetValue([In] int DialogHandle, [In] int variableId, [MarshalAs(UnmanagedType.BStr)] out string VariableValue);
        [DispId(0xd6)]
        bool UID_VariableSetValue([In] int DialogHandle, [In] int variableId, [In, MarshalAs(UnmanagedType.BStr)] string VariableValue);
        [DispId(0xd7)]
        bool UID_SetName([In] int DialogHandle, [In, MarshalAs(UnmanagedType.BStr)] string dialogName);
        [DispId(0xd8)]
        bool UID_Run([In] int DialogHandle, [In] int LParam);
        /// <summary>
        /// Like ReadHighResBitmap, the result is a VARIANT unwrapped to object, here with Width and
        /// Height passed in as well.
        /// </summary>
        [DispId(0xd9)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object ReadPreviewImage([In] int typeOfPic, [In] int Width, [In] int Height);
        /// <summary>
        /// As the last member, this slot ends the vtable layout, and every member above must keep
        /// the exact order of the control's interface.
        /// </summary>
        [DispId(0xda)]
        void ClearControl();
    }
}
