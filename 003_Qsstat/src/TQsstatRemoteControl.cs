/*
 * Exposes a COM server to .NET code so it can be created with new and called directly. Every
 * method and event here is extern, so each call goes to the live COM object rather than to managed
 * code. The connect members write an int handle to an out parameter, and most other members take
 * an int handle first. ServerConnect and ServerDisconnect take no handle, and ClientConnectExtVA,
 * GetGraphicExt3 and GetDataPositionByCoordExt2 carry it as a VARIANT object. Strings cross as
 * BSTR and object parameters as VARIANT, and many operations come as a base member plus Ext, VA,
 * TM or numbered variants that add arguments or change output types.
 */
#pragma warning disable CS1591

using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Qs_stat
{
    /// <summary>
    /// This interface and the coclass below share one GUID, so the runtime maps a 'new' on the
    /// interface to creating the coclass. Changing either GUID breaks activation of the registered
    /// COM server. Both carry the FCanCreate flag.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("BF95CF3A-954B-11D4-B1A1-00105AD88C31")]
    [ComImport()]
    [CoClass(typeof(TQsstatRemoteControlClass))]
    public interface TQsstatRemoteControl : ITQsstatRemoteControl, IQsEvents_Event
    {
    }

    /// <summary>
    /// ClassInterfaceType.None stops the runtime from generating a class interface, so members are
    /// reached through ITQsstatRemoteControl, TQsstatRemoteControl and IQsEvents_Event.
    /// ComSourceInterfaces takes source interface names separated by null characters and ended by a
    /// double null. Here it names one, IQsEvents, by its full name. That string must keep matching
    /// the interface's namespace and name for the extern events at the bottom to connect.
    /// </summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("BF95CF3A-954B-11D4-B1A1-00105AD88C31")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("Qs_stat.IQsEvents\0\0")]
    public class TQsstatRemoteControlClass : ITQsstatRemoteControl, TQsstatRemoteControl, IQsEvents_Event
    {
        /// <summary>
        /// Each member is extern with InternalCall, so the runtime supplies the body. PreserveSig
        /// is not set, so a failing HRESULT from the server surfaces as an exception rather than a
        /// return value. The DispId must match the server's dispatch ID. Declarations need not
        /// follow DispId order: 13, 11 and 14 appear after 22 below.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        public virtual extern void OpenFile([In] int handle, [In] [MarshalAs(UnmanagedType.BStr)] string filename);

        /// <summary>
        /// EvaluateAllCharsTM (48) takes the same handle plus a threadmode int.
        /// EvaluateAllCharsAndDrawStartForms (58) takes only the handle. Each is a separate server
        /// entry point, not an overload chosen here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(2)]
        public virtual extern void EvaluateAllChars([In] int handle);

        /// <summary>
        /// Returns through two out parameters at once: a BSTR marshaled to a string and a double. A
        /// null BSTR arrives as a null string, so check before use. bTransformation is a single
        /// byte, unlike the int TransformationType of GetStatResultEx.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void GetStatResult([In] int handle, [In] int StatResultKey, [In] int Part_Nr, [In] int Char_Nr, [In] byte bTransformation, [MarshalAs(UnmanagedType.BStr)] out string StatResult_str, out double StatResult_dbl);

        /// <summary>
        /// EvaluateCharTM appends threadmode after Char_Nr. EvaluateCharExt puts SPCEvaluation and
        /// threadmode before Part_Nr and Char_Nr and adds two reserve ints, so argument positions
        /// differ across the three.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        public virtual extern void EvaluateChar([In] int handle, [In] int Part_Nr, [In] int Char_Nr);

        /// <summary>
        /// Part_Nr and Char_Nr are passed by reference in both directions, so the server may
        /// overwrite the caller's variables. Read them again after the call rather than assuming
        /// they still hold what was passed in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(5)]
        public virtual extern void ToggleChar([In] int handle, [In] [Out] ref int Part_Nr, [In] [Out] ref int Char_Nr, [In] int Toggle);

        /// <summary>
        /// DBOpenTM (50) takes the same handle and selection name with a threadmode int appended.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        public virtual extern void DBOpen([In] int handle, [In] [MarshalAs(UnmanagedType.BStr)] string szlSelektionsname);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(7)]
        public virtual extern void SetModule([In] int handle, [In] int Module);

        /// <summary>
        /// The int parameter here shares the name PrintReport with GetReport's and GetReportPages'
        /// BSTR parameter, but the types differ, so a value for one cannot be passed to the other.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(8)]
        public virtual extern void PrintReport([In] int handle, [In] int PrintReport);

        /// <summary>
        /// The requested language goes in as an int, and the language the server reports comes back
        /// as a BSTR. SetLanguageVA (56) writes that output as a VARIANT object instead.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(9)]
        public virtual extern void SetLanguage([In] int handle, [In] int language, [MarshalAs(UnmanagedType.BStr)] out string szlActualLanguage);

        /// <summary>
        /// qsSTATVersionVA (47) takes the same handle and writes the version as a VARIANT object
        /// rather than a string.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(10)]
        public virtual extern void QsstatVersion([In] int handle, [MarshalAs(UnmanagedType.BStr)] out string VersionNr);

        /// <summary>
        /// Takes four int selectors and a byte, and writes a string only. Unlike GetStatResult,
        /// there is no double output.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(12)]
        public virtual extern void GetValueInfo([In] int handle, [In] int KFieldNr, [In] int Part_Nr, [In] int Char_Nr, [In] int Value_Nr, [In] byte bTransformation, [MarshalAs(UnmanagedType.BStr)] out string Value);

        /// <summary>
        /// The result is written to an out int. GetGlobalInfoVA (42) writes the same slot as a
        /// VARIANT object, which must be unboxed or converted before use as a number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(15)]
        public virtual extern void GetGlobalInfo([In] int handle, [In] int Part_Nr, [In] int Char_Nr, [In] int Op_code, out int ret);

        /// <summary>
        /// Bitmap is an out VARIANT marshaled to object, and its runtime type is whatever the
        /// server places in the VARIANT, so check it before casting. Width and Height pass straight
        /// through with no checks on this side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(16)]
        public virtual extern void GetGraphic([In] int handle, [In] int Graphic_Nr, [In] int Part_Nr, [In] int Char_Nr, [In] int Width, [In] int Height, [MarshalAs(UnmanagedType.Struct)] out object Bitmap);

        /// <summary>
        /// Takes no handle. ClientConnect (21) takes the same four inputs and also writes a handle
        /// out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(17)]
        public virtual extern void ServerConnect([In] int ModuleID, [In] int LanguageID, [In] [MarshalAs(UnmanagedType.BStr)] string UserID, [In] [MarshalAs(UnmanagedType.BStr)] string UserPwd);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(18)]
        public virtual extern void ServerDisconnect();

        /// <summary>
        /// packet is an input VARIANT, so any managed object compiles here. A type the marshaler
        /// cannot turn into a VARIANT fails only when the call is made.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(19)]
        public virtual extern void TransmitFile([In] int handle, [In] [MarshalAs(UnmanagedType.Struct)] object packet);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(20)]
        public virtual extern void TransmitPartFile([In] int handle, [In] [MarshalAs(UnmanagedType.Struct)] object packet, [In] bool append);

        /// <summary>
        /// handle is out only, so the caller's earlier value is ignored and replaced.
        /// ClientConnectExt, ClientConnectExtMDI and ClientConnectAsChild write an int handle in
        /// the same way. ClientConnectExtVA writes it as a VARIANT, and ConnectToApplication writes
        /// it while also returning an interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(21)]
        public virtual extern void ClientConnect(out int handle, [In] int ModuleID, [In] int LanguageID, [In] [MarshalAs(UnmanagedType.BStr)] string UserID, [In] [MarshalAs(UnmanagedType.BStr)] string UserPwd);

        /// <summary>
        /// This class has no disconnect that takes a VARIANT handle. A handle obtained from
        /// ClientConnectExtVA must therefore be converted to int before it is passed here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(22)]
        public virtual extern void ClientDisconnect([In] int handle);

        /// <summary>
        /// GetCharInfo (23) has an identical parameter list, so calling one in place of the other
        /// still compiles. GetPartInfoVA (39) and GetCharInfoVA (40) write the field as a VARIANT
        /// object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(13)]
        public virtual extern void GetPartInfo([In] int handle, [In] int KFieldNr, [In] int Part_Nr, [In] int Char_Nr, [MarshalAs(UnmanagedType.BStr)] out string KFieldValue);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(23)]
        public virtual extern void GetCharInfo([In] int handle, [In] int KFieldNr, [In] int Part_Nr, [In] int Char_Nr, [MarshalAs(UnmanagedType.BStr)] out string KFieldValue);

        /// <summary>
        /// Maps an int ErrorCode to a BSTR message. The signature still requires a handle, so one
        /// must be at hand even when decoding a failure.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(11)]
        public virtual extern void DecodeError([In] int handle, [In] int ErrorCode, [MarshalAs(UnmanagedType.BStr)] out string ErrorStr);

        /// <summary>
        /// The four int selectors are positional, in the order TextGroup, TextKey, TextSubKey,
        /// SingularPlural. GetQSStatTextVA (44) takes the same inputs and writes a VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(14)]
        public virtual extern void GetQSStatText([In] int handle, [In] int TextGroup, [In] int TextKey, [In] int TextSubKey, [In] int SingularPlural, [MarshalAs(UnmanagedType.BStr)] out string Text);

        /// <summary>
        /// Like GetStatResult, this writes a string and a double together. GetTestResultVA (45)
        /// writes both as VARIANT objects.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(24)]
        public virtual extern void GetTestResult([In] int handle, [In] int Part_Nr, [In] int Char_Nr, [In] int TestNr, [In] int TestSubNr, [MarshalAs(UnmanagedType.BStr)] out string TestResult_str, out double TestResult_dbl);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        public virtual extern void SelectNewPicture([In] int handle, [In] int Graphic_Nr, [In] int Part_Nr, [In] int Char_Nr);

        /// <summary>
        /// mode is a byte here but an int in TransmitFileExtTM (51) and TransmitFileExt2 (68). A
        /// constant such as 3 converts implicitly, but an int variable needs an explicit cast, and
        /// values above 255 fit only the later two.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(26)]
        public virtual extern void TransmitFileExt([In] int handle, [In] [MarshalAs(UnmanagedType.Struct)] object packet, [In] byte mode, [In] int reserve);

        /// <summary>
        /// Each axis is five VARIANT inputs in the order Part, Char, Value, NrOfValues, Group.
        /// GetGraphicExt2, GetGraphicAndMark, GetGraphicPages and GetGraphicExt3 put Group second
        /// (Part, Group, Char, Value, NrOfValues). Moving a call between them means reordering
        /// arguments, and because all are object, the compiler will not catch a mix-up.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(27)]
        public virtual extern void GetGraphicExt([In] int handle, [In] int GraphicNr, [In] int GraphicSubNr, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In] [MarshalAs(UnmanagedType.Struct)] object Group_x, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In] [MarshalAs(UnmanagedType.Struct)] object Group_y, [In] int Width, [In] int Height, [In] int NrOfColumns, [In] int NrOfRows, [In] int ConfigID, [In] int OutputFormat, [MarshalAs(UnmanagedType.Struct)] out object Bitmap);

        /// <summary>
        /// Two sets of four ints give the x and y ranges, followed by page_nr, size and Config_id.
        /// GetReportExt (55) inserts OutputFormat before the out Bitmap. GetReportExtAsFile (54)
        /// writes a GraphicFileName VARIANT instead of image data.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(28)]
        public virtual extern void GetReport([In] int handle, [In] [MarshalAs(UnmanagedType.BStr)] string PrintReport, [In] int Part_Nr_x, [In] int Char_Nr_x, [In] int Value_Nr_x, [In] int NrOfValues_x, [In] int Part_Nr_y, [In] int Char_Nr_y, [In] int Value_Nr_y, [In] int NrOfValues_y, [In] int page_nr, [In] int Width, [In] int Height, [In] int Config_id, [MarshalAs(UnmanagedType.Struct)] out object Bitmap);

        /// <summary>
        /// The page count is written to an out int. GetReportPagesVA (46) takes the same inputs and
        /// writes the count as a VARIANT object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(29)]
        public virtual extern void GetReportPages([In] int handle, [In] [MarshalAs(UnmanagedType.BStr)] string PrintReport, out int NrOfPages);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(30)]
        public virtual extern void SetEvaluationStrategy([In] int handle, [In] int Study, [In] int StratNr);

        /// <summary>
        /// Transformation and Sorted are bool inputs, and gc_n, gc_r, gc_k and gc_l are four
        /// positional ints. GetValueInfoExVA (41) takes the same inputs but writes both outputs as
        /// VARIANT objects, so its Result_dbl must be converted before arithmetic.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(31)]
        public virtual extern void GetSingleValueEx([In] int handle, [In] int Part_Nr, [In] int Char_Nr, [In] int ResultKey, [In] int ResultSubKey, [In] int reserved1, [In] int reversed2, [In] int OutputType, [In] bool Transformation, [In] bool Sorted, [In] int Value_sp_nr, [In] int gc_n, [In] int gc_r, [In] int gc_k, [In] int gc_l, [MarshalAs(UnmanagedType.BStr)] out string Result_str, out double Result_dbl);

        /// <summary>
        /// One call writes five strings, an int OutputCount and five doubles. The caller must
        /// therefore supply eleven out variables even when it needs one value. GetDestraResult (74)
        /// has exactly this parameter list, and GetStatResultExVA (43) writes all eleven as VARIANT
        /// objects, including OutputCount.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(32)]
        public virtual extern void GetStatResultEx([In] int handle, [In] int Part_Nr, [In] int Char_Nr, [In] int Group_Nr, [In] int ResultKey, [In] int ResultSubKey, [In] int OutputType, [In] int TransformationType, [In] int reserve1, [In] int reserve2, [MarshalAs(UnmanagedType.BStr)] out string StatResult_str1, [MarshalAs(UnmanagedType.BStr)] out string StatResult_str2, [MarshalAs(UnmanagedType.BStr)] out string StatResult_str3, [MarshalAs(UnmanagedType.BStr)] out string StatResult_str4, [MarshalAs(UnmanagedType.BStr)] out string StatResult_str5, out int OutputCount, out double StatResult_dbl1, out double StatResult_dbl2, out double StatResult_dbl3, out double StatResult_dbl4, out double StatResult_dbl5);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(33)]
        public virtual extern void ResetProcess([In] int handle);

        /// <summary>
        /// Takes only the handle. Nothing in this class links it to the event members below, so
        /// calling it and adding a managed handler are separate steps. UnRegisterEventService (35)
        /// takes the same handle.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(34)]
        public virtual extern void RegisterEventService([In] int handle);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(35)]
        public virtual extern void UnRegisterEventService([In] int handle);

        /// <summary>
        /// page_nrs is a string rather than a number. Printer_ID, PrintMode, ColorMode and
        /// Orientation are plain ints with no enum on this side, so nothing here checks their
        /// range.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(36)]
        public virtual extern void PrintReportExt([In] int handle, [In] int Report_Nr, [In] [MarshalAs(UnmanagedType.BStr)] string Report_Filename, [In] int Printer_ID, [In] [MarshalAs(UnmanagedType.BStr)] string page_nrs, [In] int PrintMode, [In] int ColorMode, [In] int Orientation);

        /// <summary>
        /// Adds ClientID and WELDETRO_PID to ClientConnect's inputs. ClientConnectExtMDI (57) has
        /// an identical signature and differs only in which DispId is invoked.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(37)]
        public virtual extern void ClientConnectExt(out int handle, [In] int ModuleID, [In] int LanguageID, [In] [MarshalAs(UnmanagedType.BStr)] string UserID, [In] [MarshalAs(UnmanagedType.BStr)] string UserPwd, [In] int ClientID, [In] int WELDETRO_PID);

        /// <summary>
        /// Same inputs as ClientConnectExt, but the handle comes back as a VARIANT object. It must
        /// be unboxed to int for the members that take an int handle.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(38)]
        public virtual extern void ClientConnectExtVA([MarshalAs(UnmanagedType.Struct)] out object handle, [In] int ModuleID, [In] int LanguageID, [In] [MarshalAs(UnmanagedType.BStr)] string UserID, [In] [MarshalAs(UnmanagedType.BStr)] string UserPwd, [In] int ClientID, [In] int WELDETRO_PID);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(39)]
        public virtual extern void GetPartInfoVA([In] int handle, [In] int KFieldNr, [In] int Part_Nr, [In] int Char_Nr, [MarshalAs(UnmanagedType.Struct)] out object KFieldValue);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(40)]
        public virtual extern void GetCharInfoVA([In] int handle, [In] int KFieldNr, [In] int Part_Nr, [In] int Char_Nr, [MarshalAs(UnmanagedType.Struct)] out object KFieldValue);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(41)]
        public virtual extern void GetValueInfoExVA([In] int handle, [In] int Part_Nr, [In] int Char_Nr, [In] int ResultKey, [In] int ResultSubKey, [In] int reserved1, [In] int reserved2, [In] int OutputType, [In] bool Transformation, [In] bool Sorted, [In] int Value_sp_nr, [In] int gc_n, [In] int gc_r, [In] int gc_k, [In] int gc_l, [MarshalAs(UnmanagedType.Struct)] out object Result_str, [MarshalAs(UnmanagedType.Struct)] out object Result_dbl);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(42)]
        public virtual extern void GetGlobalInfoVA([In] int handle, [In] int Part_Nr, [In] int Char_Nr, [In] int Op_code, [MarshalAs(UnmanagedType.Struct)] out object ret);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(43)]
        public virtual extern void GetStatResultExVA([In] int handle, [In] int Part_Nr, [In] int Char_Nr, [In] int Group_Nr, [In] int ResultKey, [In] int ResultSubKey, [In] int OutputType, [In] int TransformationType, [In] int reserve1, [In] int reserve2, [MarshalAs(UnmanagedType.Struct)] out object StatResult_str1, [MarshalAs(UnmanagedType.Struct)] out object StatResult_str2, [MarshalAs(UnmanagedType.Struct)] out object StatResult_str3, [MarshalAs(UnmanagedType.Struct)] out object StatResult_str4, [MarshalAs(UnmanagedType.Struct)] out object StatResult_str5, [MarshalAs(UnmanagedType.Struct)] out object OutputCount, [MarshalAs(UnmanagedType.Struct)] out object StatResult_dbl1, [MarshalAs(UnmanagedType.Struct)] out object StatResult_dbl2, [MarshalAs(UnmanagedType.Struct)] out object StatResult_dbl3, [MarshalAs(UnmanagedType.Struct)] out object StatResult_dbl4, [MarshalAs(UnmanagedType.Struct)] out object StatResult_dbl5);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(44)]
        public virtual extern void GetQSStatTextVA([In] int handle, [In] int TextGroup, [In] int TextKey, [In] int TextSubKey, [In] int SingularPlural, [MarshalAs(UnmanagedType.Struct)] out object Text);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(45)]
        public virtual extern void GetTestResultVA([In] int handle, [In] int Part_Nr, [In] int Char_Nr, [In] int TestNr, [In] int TestSubNr, [MarshalAs(UnmanagedType.Struct)] out object TestResult_str, [MarshalAs(UnmanagedType.Struct)] out object TestResult_dbl);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(46)]
        public virtual extern void GetReportPagesVA([In] int handle, [In] [MarshalAs(UnmanagedType.BStr)] string PrintReport, [MarshalAs(UnmanagedType.Struct)] out object NrOfPages);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(47)]
        public virtual extern void qsSTATVersionVA([In] int handle, [MarshalAs(UnmanagedType.Struct)] out object VersionNr);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(48)]
        public virtual extern void EvaluateAllCharsTM([In] int handle, [In] int threadmode);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(49)]
        public virtual extern void EvaluateCharTM([In] int handle, [In] int Part_Nr, [In] int Char_Nr, [In] int threadmode);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(50)]
        public virtual extern void DBOpenTM([In] int handle, [In] [MarshalAs(UnmanagedType.BStr)] string szlSelektionsname, [In] int threadmode);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(51)]
        public virtual extern void TransmitFileExtTM([In] int handle, [In] [MarshalAs(UnmanagedType.Struct)] object packet, [In] int mode, [In] int reserve, [In] int threadmode);

        /// <summary>
        /// Adds two int inputs, mode and threadmode, after OpenFile's filename.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(52)]
        public virtual extern void OpenFileExtTM([In] int handle, [In] [MarshalAs(UnmanagedType.BStr)] string filename, [In] int mode, [In] int threadmode);

        /// <summary>
        /// Takes the same inputs in the same order as GetGraphicExt. The only difference is the
        /// output: a GraphicFileName VARIANT in place of Bitmap.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(53)]
        public virtual extern void GetGraphicExtAsFile([In] int handle, [In] int GraphicNr, [In] int GraphicSubNr, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In] [MarshalAs(UnmanagedType.Struct)] object Group_x, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In] [MarshalAs(UnmanagedType.Struct)] object Group_y, [In] int Width, [In] int Height, [In] int NrOfColumns, [In] int NrOfRows, [In] int ConfigID, [In] int OutputFormat, [MarshalAs(UnmanagedType.Struct)] out object GraphicFileName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(54)]
        public virtual extern void GetReportExtAsFile([In] int handle, [In] [MarshalAs(UnmanagedType.BStr)] string PrintReport, [In] int Part_Nr_x, [In] int Char_Nr_x, [In] int Value_Nr_x, [In] int NrOfValues_x, [In] int Part_Nr_y, [In] int Char_Nr_y, [In] int Value_Nr_y, [In] int NrOfValues_y, [In] int page_nr, [In] int Width, [In] int Height, [In] int Config_id, [In] int OutputFormat, [MarshalAs(UnmanagedType.Struct)] out object GraphicFileName);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(55)]
        public virtual extern void GetReportExt([In] int handle, [In] [MarshalAs(UnmanagedType.BStr)] string PrintReport, [In] int Part_Nr_x, [In] int Char_Nr_x, [In] int Value_Nr_x, [In] int NrOfValues_x, [In] int Part_Nr_y, [In] int Char_Nr_y, [In] int Value_Nr_y, [In] int NrOfValues_y, [In] int page_nr, [In] int Width, [In] int Height, [In] int Config_id, [In] int OutputFormat, [MarshalAs(UnmanagedType.Struct)] out object Bitmap);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(56)]
        public virtual extern void SetLanguageVA([In] int handle, [In] int language, [MarshalAs(UnmanagedType.Struct)] out object LanguageVA);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(57)]
        public virtual extern void ClientConnectExtMDI(out int handle, [In] int ModuleID, [In] int LanguageID, [In] [MarshalAs(UnmanagedType.BStr)] string UserID, [In] [MarshalAs(UnmanagedType.BStr)] string UserPwd, [In] int ClientID, [In] int WELDETRO_PID);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(58)]
        public virtual extern void EvaluateAllCharsAndDrawStartForms([In] int handle);

        /// <summary>
        /// Here GroupNr comes last in each axis (Part, Char, Value, NrOfValues, GroupNr), unlike
        /// GetGraphicExt2. X and Y are ref in both directions and may be changed by the server, and
        /// GetPositionOnly is a byte. The call writes eight position ints and Bitmap, so nine out
        /// variables must be supplied.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(59)]
        public virtual extern void GetDataPositionByCoord([In] int handle, [In] int GraphicNr, [In] int GraphicSubNr, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In] int NrOfColumns, [In] int NrOfRows, [In] byte GetPositionOnly, [In] [Out] ref int X, [In] [Out] ref int Y, [In] int Width, [In] int Height, [In] int ConfigID, [In] int OutputFormat, out int PartNrOut_x, out int GroupNrOut_x, out int CharNrOut_x, out int ValueNrOut_x, out int PartNrOut_y, out int GroupNrOut_y, out int CharNrOut_y, out int ValueNrOut_y, [MarshalAs(UnmanagedType.Struct)] out object Bitmap);

        /// <summary>
        /// The mark start and mark end are four ints each, in the order Part, Group, Char, Value.
        /// This matches the order of the VARIANT axis arguments in this member.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(60)]
        public virtual extern void GetGraphicAndMark([In] int handle, [In] int GraphicNr, [In] int GraphicSubNr, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In] int PartNr_MarkStart, [In] int GroupNr_MarkStart, [In] int CharNr_MarkStart, [In] int ValueNr_MarkStart, [In] int PartNr_MarkEnd, [In] int GroupNr_MarkEnd, [In] int CharNr_MarkEnd, [In] int ValueNr_MarkEnd, [In] int NrOfColumns, [In] int NrOfRows, [In] int Width, [In] int Height, [In] int ConfigID, [In] int OutputFormat, [MarshalAs(UnmanagedType.Struct)] out object Bitmap);

        /// <summary>
        /// Paging inputs PageBlockStart_X and PageBlockStart_Y go in, and NrOfBlocksInPage_X and
        /// NrOfBlocksInPage_Y come out, all placed before OutputFormat. GetGraphicPages (62) takes
        /// the same axes and sizes and writes NrOfPages and BlocksPerPage_X/Y.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(61)]
        public virtual extern void GetGraphicExt2([In] int handle, [In] int GraphicNr, [In] int GraphicSubNr, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In] int PartNr_MarkStart, [In] int GroupNr_MarkStart, [In] int CharNr_MarkStart, [In] int ValueNr_MarkStart, [In] int PartNr_MarkEnd, [In] int GroupNr_MarkEnd, [In] int CharNr_MarkEnd, [In] int ValueNr_MarkEnd, [In] int NrOfColumns, [In] int NrOfRows, [In] int Width, [In] int Height, [In] int ConfigID, [In] int PageBlockStart_X, [In] int PageBlockStart_Y, out int NrOfBlocksInPage_X, out int NrOfBlocksInPage_Y, [In] int OutputFormat, [MarshalAs(UnmanagedType.Struct)] out object Graphic);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(62)]
        public virtual extern void GetGraphicPages([In] int handle, [In] int GraphicNr, [In] int GraphicSubNr, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In] int NrOfColumns, [In] int NrOfRows, [In] int Width, [In] int Height, [In] int ConfigID, out int NrOfPages, out int BlocksPerPage_X, out int BlocksPerPage_Y);

        /// <summary>
        /// SPCEvaluation is the second argument, ahead of threadmode and the part and
        /// characteristic numbers. reserve1 and reserve2 must still be passed positionally.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(63)]
        public virtual extern void EvaluateCharExt([In] int handle, [In] bool SPCEvaluation, [In] int threadmode, [In] int Part_Nr, [In] int Char_Nr, [In] int reserve1, [In] int reserve2);

        /// <summary>
        /// Takes a ParentHandle and writes a new int handle. Unlike the other connect members,
        /// there is no user name or password input.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(64)]
        public virtual extern void ClientConnectAsChild(out int handle, [In] int ParentHandle, [In] int ClientID, [In] int WELDETRO_PID);

        /// <summary>
        /// Prop_Value is a string for every Prop_Key, so numeric or boolean values must be
        /// formatted into text by the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(65)]
        public virtual extern void SetProperty([In] int handle, [In] int Prop_Key, [In] [MarshalAs(UnmanagedType.BStr)] string Prop_Value);

        /// <summary>
        /// Same as GetDataPositionByCoord, plus one out int, ChildHandle, placed after OutputFormat
        /// and before the eight position outputs. Every later positional argument shifts by one.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(66)]
        public virtual extern void GetDataPositionByCoordExt([In] int handle, [In] int GraphicNr, [In] int GraphicSubNr, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In] int NrOfColumns, [In] int NrOfRows, [In] byte GetPositionOnly, [In] [Out] ref int X, [In] [Out] ref int Y, [In] int Width, [In] int Height, [In] int ConfigID, [In] int OutputFormat, out int ChildHandle, out int PartNrOut_x, out int GroupNrOut_x, out int CharNrOut_x, out int ValueNrOut_x, out int PartNrOut_y, out int GroupNrOut_y, out int CharNrOut_y, out int ValueNrOut_y, [MarshalAs(UnmanagedType.Struct)] out object Bitmap);

        /// <summary>
        /// The only member with a non-void return. The server's interface pointer comes back
        /// wrapped as QsSTATApplication, while the handle still arrives through the out parameter.
        /// Username and Password take the place of UserID and UserPwd, and there is no ClientID
        /// input.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(67)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern QsSTATApplication ConnectToApplication(out int handle, [In] int ModuleID, [In] int LanguageID, [In] [MarshalAs(UnmanagedType.BStr)] string Username, [In] [MarshalAs(UnmanagedType.BStr)] string Password, [In] int WELDETRO_PID);

        /// <summary>
        /// The five reserve ints after filetype are all required as positional arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(68)]
        public virtual extern void TransmitFileExt2([In] int handle, [In] [MarshalAs(UnmanagedType.Struct)] object packet, [In] int mode, [In] int threadmode, [In] int filetype, [In] int reserve1, [In] int reserve2, [In] int reserve3, [In] int reserve4, [In] int reserve5);

        /// <summary>
        /// PartNr and CharNr are VARIANT inputs here rather than ints, so an int argument is boxed.
        /// QCCSource stays a plain int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(69)]
        public virtual extern void TakeoverOnlineQCC([In] int handle, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr, [In] int QCCSource);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(70)]
        public virtual extern void SaveToDB([In] int handle);

        /// <summary>
        /// Same handle as SaveToDB, with a threadmode int appended.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(71)]
        public virtual extern void SaveToDB_TM([In] int handle, [In] int threadmode);

        /// <summary>
        /// handle is a VARIANT object here, so an int handle is boxed on the way in. Handle_Mark,
        /// also a VARIANT, sits before the mark ranges; otherwise the arguments follow
        /// GetGraphicExt2's order.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(72)]
        public virtual extern void GetGraphicExt3([In] [MarshalAs(UnmanagedType.Struct)] object handle, [In] int GraphicNr, [In] int GraphicSubNr, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In] [MarshalAs(UnmanagedType.Struct)] object Handle_Mark, [In] int PartNr_MarkStart, [In] int GroupNr_MarkStart, [In] int CharNr_MarkStart, [In] int ValueNr_MarkStart, [In] int PartNr_MarkEnd, [In] int GroupNr_MarkEnd, [In] int CharNr_MarkEnd, [In] int ValueNr_MarkEnd, [In] int NrOfColumns, [In] int NrOfRows, [In] int Width, [In] int Height, [In] int ConfigID, [In] int PageBlockStart_X, [In] int PageBlockStart_Y, out int NrOfBlocksInPage_X, out int NrOfBlocksInPage_Y, [In] int OutputFormat, [MarshalAs(UnmanagedType.Struct)] out object Graphic);

        /// <summary>
        /// Matches GetDataPositionByCoordExt argument for argument, except that handle is a VARIANT
        /// object instead of an int.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(73)]
        public virtual extern void GetDataPositionByCoordExt2([In] [MarshalAs(UnmanagedType.Struct)] object handle, [In] int GraphicNr, [In] int GraphicSubNr, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In] [MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In] [MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In] [MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In] int NrOfColumns, [In] int NrOfRows, [In] byte GetPositionOnly, [In] [Out] ref int X, [In] [Out] ref int Y, [In] int Width, [In] int Height, [In] int ConfigID, [In] int OutputFormat, out int ChildHandle, out int PartNrOut_x, out int GroupNrOut_x, out int CharNrOut_x, out int ValueNrOut_x, out int PartNrOut_y, out int GroupNrOut_y, out int CharNrOut_y, out int ValueNrOut_y, [MarshalAs(UnmanagedType.Struct)] out object Bitmap);

        /// <summary>
        /// Outputs are typed BSTR strings, an int and doubles, as in GetStatResultEx, not VARIANT
        /// objects.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(74)]
        public virtual extern void GetDestraResult([In] int handle, [In] int Part_Nr, [In] int Char_Nr, [In] int Group_Nr, [In] int ResultKey, [In] int ResultSubKey, [In] int OutputType, [In] int TransformationType, [In] int reserve1, [In] int reserve2, [MarshalAs(UnmanagedType.BStr)] out string StatResult_str1, [MarshalAs(UnmanagedType.BStr)] out string StatResult_str2, [MarshalAs(UnmanagedType.BStr)] out string StatResult_str3, [MarshalAs(UnmanagedType.BStr)] out string StatResult_str4, [MarshalAs(UnmanagedType.BStr)] out string StatResult_str5, out int OutputCount, out double StatResult_dbl1, out double StatResult_dbl2, out double StatResult_dbl3, out double StatResult_dbl4, out double StatResult_dbl5);

        // The events of IQsEvents, raised by the server through its connection point.
        public virtual extern event IQsEvents_OnGetAliveStateEventHandler OnGetAliveState;
        /// <summary>
        /// OnDataAvailExt, OnEvaluationDoneExt, OnStatisticalAlarmExt and OnSystemAlarmExt are
        /// separate events with their own delegate types. A handler on a base event does not
        /// receive its Ext counterpart.
        /// </summary>
        public virtual extern event IQsEvents_OnDataAvailEventHandler OnDataAvail;
        public virtual extern event IQsEvents_OnQSSTATInitializedEventHandler OnQSSTATInitialized;
        public virtual extern event IQsEvents_OnEvaluationDoneEventHandler OnEvaluationDone;
        public virtual extern event IQsEvents_OnErrorEventHandler OnError;
        public virtual extern event IQsEvents_OnStatisticalAlarmEventHandler OnStatisticalAlarm;
        public virtual extern event IQsEvents_OnSystemAlarmEventHandler OnSystemAlarm;
        public virtual extern event IQsEvents_OnUploadProgressEventHandler OnUploadProgress;
        public virtual extern event IQsEvents_OnDataAvailExtEventHandler OnDataAvailExt;
        public virtual extern event IQsEvents_OnEvaluationDoneExtEventHandler OnEvaluationDoneExt;
        public virtual extern event IQsEvents_OnStatisticalAlarmExtEventHandler OnStatisticalAlarmExt;
        public virtual extern event IQsEvents_OnSystemAlarmExtEventHandler OnSystemAlarmExt;
        public virtual extern event IQsEvents_OnQueryOpenEventHandler OnQueryOpen;
        /// <summary>
        /// A third form of the statistical alarm, beside OnStatisticalAlarm and
        /// OnStatisticalAlarmExt, with its own delegate type; it must be subscribed to separately.
        /// </summary>
        public virtual extern event IQsEvents_OnStatisticalAlarmExtVAEventHandler OnStatisticalAlarmExtVA;
        public virtual extern event IQsEvents_OnApplicationCloseEventHandler OnApplicationClose;
        public virtual extern event IQsEvents_OnDataSourceBeforeCloseEventHandler OnDataSourceBeforeClose;
        /// <summary>
        /// Every event is extern, so adding or removing a handler is done by the runtime's COM
        /// event support for IQsEvents. No managed code in this class stores the delegates.
        /// </summary>
        public virtual extern event IQsEvents_OnSavingDoneEventHandler OnSavingDone;
    }
}

#pragma warning restore CS1591
