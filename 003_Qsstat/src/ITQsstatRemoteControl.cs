/*
 * Declares the managed view of a dual COM interface through which the program drives an external
 * statistics server. The connect methods write out an int handle, and most other members take an
 * int handle as their first argument. A few members, such as ServerConnect and ServerDisconnect,
 * take no handle, and two graphic calls take it as a VARIANT. No member carries PreserveSig, so
 * the runtime turns a failing HRESULT into a thrown exception, and results come back only through
 * out and ref parameters. Many calls come in pairs, where a VA-suffixed twin returns the same
 * outputs boxed in VARIANTs as object instead of BSTR, I4 or R8 values.
 */
namespace Qs_stat
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport with this Guid binds the interface to an existing COM type instead of defining a
    /// new one. FDual plus FDispatchable let callers bind either through the vtable in declaration
    /// order or through IDispatch by DispId. The DispIds cover 1 through 74 with each value used
    /// exactly once, but they are not declared in ascending order. With no InterfaceType attribute,
    /// the runtime lays the interface out as dual, so OpenFile sits at vtable slot 7, after three
    /// IUnknown and four IDispatch slots. Reordering, inserting or removing members therefore
    /// shifts every later slot.
    /// </summary>
    [ComImport, Guid("BF95CF2B-954B-11D4-B1A1-00105AD88C31"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface ITQsstatRemoteControl
    {
        /// <summary>
        /// The file name crosses as a BSTR that the marshaler allocates for the call and frees
        /// afterwards, so the caller's managed string stays its own. OpenFileExtTM at DispId 0x34
        /// takes the same two inputs plus a mode and a threadmode int.
        /// </summary>
        [DispId(1)]
        void OpenFile([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.BStr)] string filename);
        /// <summary>
        /// Takes nothing but the handle and reports nothing back except through a thrown exception
        /// on failure. EvaluateAllCharsTM at 0x30 (48) adds a threadmode int, and
        /// EvaluateAllCharsAndDrawStartForms at 0x3a keeps this one-argument shape.
        /// </summary>
        [DispId(2)]
        void EvaluateAllChars([In, MarshalAs(UnmanagedType.I4)] int handle);
        /// <summary>
        /// One result comes back twice, as BSTR text and as an R8 double. bTransformation is
        /// marshaled as U1, a single byte, so a C# bool cannot be passed directly and needs an
        /// explicit conversion to byte. If the call throws, neither out value carries a server
        /// result.
        /// </summary>
        [DispId(3)]
        void GetStatResult([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int StatResultKey, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.U1)] byte bTransformation, [Out, MarshalAs(UnmanagedType.BStr)] out string StatResult_str, [Out, MarshalAs(UnmanagedType.R8)] out double StatResult_dbl);
        /// <summary>
        /// EvaluateCharTM at 0x31 appends threadmode after Char_Nr. EvaluateCharExt at 0x3f instead
        /// puts Part_Nr and Char_Nr after SPCEvaluation and threadmode, so positional arguments
        /// cannot be copied between these three calls.
        /// </summary>
        [DispId(4)]
        void EvaluateChar([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr);
        /// <summary>
        /// Part_Nr and Char_Nr are In/Out by reference, so the caller must pass assignable
        /// variables. Their values after the call are whatever the server wrote back: a caller that
        /// sends 1 and 1 must reread both variables rather than assume they are still 1.
        /// </summary>
        [DispId(5)]
        void ToggleChar([In, MarshalAs(UnmanagedType.I4)] int handle, [In, Out, MarshalAs(UnmanagedType.I4)] ref int Part_Nr, [In, Out, MarshalAs(UnmanagedType.I4)] ref int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int Toggle);
        /// <summary>
        /// The selection name crosses as a BSTR. DBOpenTM at DispId 50 (0x32) has the same two
        /// inputs followed by a threadmode int.
        /// </summary>
        [DispId(6)]
        void DBOpen([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.BStr)] string szlSelektionsname);
        [DispId(7)]
        void SetModule([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Module);
        /// <summary>
        /// Here the parameter named PrintReport is an I4 int. GetReport, GetReportPages,
        /// GetReportExt and GetReportExtAsFile take a parameter of the same name as a BSTR string,
        /// so values are not interchangeable between them. C# permits a parameter to share its
        /// method's name.
        /// </summary>
        [DispId(8)]
        void PrintReport([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int PrintReport);
        /// <summary>
        /// The language in effect comes back as BSTR text. SetLanguageVA at 0x38 takes the same
        /// inputs and returns that output as a VARIANT object instead.
        /// </summary>
        [DispId(9)]
        void SetLanguage([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int language, [Out, MarshalAs(UnmanagedType.BStr)] out string szlActualLanguage);
        /// <summary>
        /// The version comes back as a BSTR. The VARIANT twin at 0x2f is spelled qsSTATVersionVA
        /// with different letter case; C# treats it as a separate member.
        /// </summary>
        [DispId(10)]
        void QsstatVersion([In, MarshalAs(UnmanagedType.I4)] int handle, [Out, MarshalAs(UnmanagedType.BStr)] out string VersionNr);
        /// <summary>
        /// DispId 12 is declared before 11, 13 and 14, which appear further down. The vtable
        /// follows declaration order, not DispId order. Like GetStatResult, the transformation flag
        /// is a U1 byte rather than a bool.
        /// </summary>
        [DispId(12)]
        void GetValueInfo([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int KFieldNr, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int Value_Nr, [In, MarshalAs(UnmanagedType.U1)] byte bTransformation, [Out, MarshalAs(UnmanagedType.BStr)] out string Value);
        /// <summary>
        /// The answer arrives as a plain I4 through ret. GetGlobalInfoVA at 0x2a returns the same
        /// output as a VARIANT object that must be unboxed or converted before use as an int.
        /// </summary>
        [DispId(15)]
        void GetGlobalInfo([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int Op_code, [Out, MarshalAs(UnmanagedType.I4)] out int ret);
        /// <summary>
        /// DispId 0x10 is 16, so it continues directly after 15. Bitmap is marshaled from a
        /// VARIANT, so its managed type depends on what the server places in that VARIANT, and a
        /// caller should check the type before casting.
        /// </summary>
        [DispId(0x10)]
        void GetGraphic([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Graphic_Nr, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [Out, MarshalAs(UnmanagedType.Struct)] out object Bitmap);
        /// <summary>
        /// Unlike ClientConnect, neither ServerConnect nor ServerDisconnect reads or writes a
        /// handle. The user id and password cross as BSTRs.
        /// </summary>
        [DispId(0x11)]
        void ServerConnect([In, MarshalAs(UnmanagedType.I4)] int ModuleID, [In, MarshalAs(UnmanagedType.I4)] int LanguageID, [In, MarshalAs(UnmanagedType.BStr)] string UserID, [In, MarshalAs(UnmanagedType.BStr)] string UserPwd);
        [DispId(0x12)]
        void ServerDisconnect();
        /// <summary>
        /// packet is marshaled as a VARIANT. A managed byte array travels as a SAFEARRAY of bytes
        /// inside it, and null travels as VT_EMPTY.
        /// </summary>
        [DispId(0x13)]
        void TransmitFile([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.Struct)] object packet);
        /// <summary>
        /// DispId 20 is decimal for 0x14, which sits between 0x13 and 0x15. append has no
        /// MarshalAs, so COM interop marshals it as VARIANT_BOOL: true crosses as -1 and false as
        /// 0.
        /// </summary>
        [DispId(20)]
        void TransmitPartFile([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.Struct)] object packet, [In] bool append);
        /// <summary>
        /// The handle is the first parameter and out, so it is written only on success.
        /// ClientConnectExt and ClientConnectExtMDI add ClientID and WELDETRO_PID after the
        /// password, and ClientConnectAsChild takes a ParentHandle instead of credentials.
        /// </summary>
        [DispId(0x15)]
        void ClientConnect([Out, MarshalAs(UnmanagedType.I4)] out int handle, [In, MarshalAs(UnmanagedType.I4)] int ModuleID, [In, MarshalAs(UnmanagedType.I4)] int LanguageID, [In, MarshalAs(UnmanagedType.BStr)] string UserID, [In, MarshalAs(UnmanagedType.BStr)] string UserPwd);
        [DispId(0x16)]
        void ClientDisconnect([In, MarshalAs(UnmanagedType.I4)] int handle);
        /// <summary>
        /// DispId 13 is declared after 0x16 (22), as the 20th member, so its vtable slot is 7 + 19
        /// = 26. GetPartInfo and GetCharInfo have identical parameter lists, so calling the wrong
        /// one still compiles.
        /// </summary>
        [DispId(13)]
        void GetPartInfo([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int KFieldNr, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [Out, MarshalAs(UnmanagedType.BStr)] out string KFieldValue);
        /// <summary>
        /// DispId 0x17 is 23. GetCharInfoVA at 40 (0x28) returns the same output as a VARIANT
        /// object.
        /// </summary>
        [DispId(0x17)]
        void GetCharInfo([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int KFieldNr, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [Out, MarshalAs(UnmanagedType.BStr)] out string KFieldValue);
        /// <summary>
        /// DispId 11 is declared as the 22nd member, so it occupies vtable slot 7 + 21 = 28 even
        /// though its id is lower than most. The code comes in as an I4 and the text comes back as
        /// a BSTR.
        /// </summary>
        [DispId(11)]
        void DecodeError([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int ErrorCode, [Out, MarshalAs(UnmanagedType.BStr)] out string ErrorStr);
        /// <summary>
        /// Five I4 selectors go in and one BSTR comes out. GetQSStatTextVA at 0x2c takes the same
        /// five inputs and returns the text as a VARIANT object.
        /// </summary>
        [DispId(14)]
        void GetQSStatText([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int TextGroup, [In, MarshalAs(UnmanagedType.I4)] int TextKey, [In, MarshalAs(UnmanagedType.I4)] int TextSubKey, [In, MarshalAs(UnmanagedType.I4)] int SingularPlural, [Out, MarshalAs(UnmanagedType.BStr)] out string Text);
        /// <summary>
        /// Returns a text and a double pair the same way GetStatResult does. GetTestResultVA at
        /// 0x2d wraps both outputs in VARIANTs.
        /// </summary>
        [DispId(0x18)]
        void GetTestResult([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int TestNr, [In, MarshalAs(UnmanagedType.I4)] int TestSubNr, [Out, MarshalAs(UnmanagedType.BStr)] out string TestResult_str, [Out, MarshalAs(UnmanagedType.R8)] out double TestResult_dbl);
        /// <summary>
        /// Takes the same handle, graphic number, part and characteristic inputs as GetGraphic but
        /// no width or height, and returns no output at all.
        /// </summary>
        [DispId(0x19)]
        void SelectNewPicture([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Graphic_Nr, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr);
        /// <summary>
        /// mode is a U1 byte here, while TransmitFileExtTM and TransmitFileExt2 take mode as an I4
        /// int. A value such as 300 fits the later calls, but an unchecked cast to byte turns it
        /// into 300 &amp; 0xFF = 44.
        /// </summary>
        [DispId(0x1a)]
        void TransmitFileExt([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.Struct)] object packet, [In, MarshalAs(UnmanagedType.U1)] byte mode, [In, MarshalAs(UnmanagedType.I4)] int reserve);
        /// <summary>
        /// The selection arguments are objects marshaled as VARIANTs: a boxed int travels as VT_I4
        /// and null as VT_EMPTY. Per axis the order is Part, Char, Value, NrOfValues, Group,
        /// whereas GetGraphicAndMark, GetGraphicExt2 and GetGraphicPages put the group right after
        /// the part.
        /// </summary>
        [DispId(0x1b)]
        void GetGraphicExt([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int GraphicNr, [In, MarshalAs(UnmanagedType.I4)] int GraphicSubNr, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In, MarshalAs(UnmanagedType.Struct)] object Group_x, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In, MarshalAs(UnmanagedType.Struct)] object Group_y, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [In, MarshalAs(UnmanagedType.I4)] int NrOfColumns, [In, MarshalAs(UnmanagedType.I4)] int NrOfRows, [In, MarshalAs(UnmanagedType.I4)] int ConfigID, [In, MarshalAs(UnmanagedType.I4)] int OutputFormat, [Out, MarshalAs(UnmanagedType.Struct)] out object Bitmap);
        /// <summary>
        /// Unlike GetGraphicExt, every selector here is a plain I4 int, and the report is named by
        /// a BSTR string. page_nr is a single int, while PrintReportExt takes its page list as a
        /// BSTR.
        /// </summary>
        [DispId(0x1c)]
        void GetReport([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.BStr)] string PrintReport, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr_x, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr_x, [In, MarshalAs(UnmanagedType.I4)] int Value_Nr_x, [In, MarshalAs(UnmanagedType.I4)] int NrOfValues_x, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr_y, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr_y, [In, MarshalAs(UnmanagedType.I4)] int Value_Nr_y, [In, MarshalAs(UnmanagedType.I4)] int NrOfValues_y, [In, MarshalAs(UnmanagedType.I4)] int page_nr, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [In, MarshalAs(UnmanagedType.I4)] int Config_id, [Out, MarshalAs(UnmanagedType.Struct)] out object Bitmap);
        /// <summary>
        /// Takes the same BSTR report argument as GetReport and returns an I4 count.
        /// GetReportPagesVA at 0x2e returns that count as a VARIANT object.
        /// </summary>
        [DispId(0x1d)]
        void GetReportPages([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.BStr)] string PrintReport, [Out, MarshalAs(UnmanagedType.I4)] out int NrOfPages);
        /// <summary>
        /// DispId 30 is decimal for 0x1e. Decimal and hexadecimal ids are mixed throughout, so
        /// compare values, not spellings, when checking for duplicates.
        /// </summary>
        [DispId(30)]
        void SetEvaluationStrategy([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Study, [In, MarshalAs(UnmanagedType.I4)] int StratNr);
        /// <summary>
        /// Fifteen inputs precede the two outputs. Transformation and Sorted have no MarshalAs and
        /// so cross as VARIANT_BOOL. GetValueInfoExVA at 0x29 has the identical input list but
        /// returns both outputs as VARIANT objects.
        /// </summary>
        [DispId(0x1f)]
        void GetSingleValueEx([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int ResultKey, [In, MarshalAs(UnmanagedType.I4)] int ResultSubKey, [In, MarshalAs(UnmanagedType.I4)] int reserved1, [In, MarshalAs(UnmanagedType.I4)] int reversed2, [In, MarshalAs(UnmanagedType.I4)] int OutputType, [In] bool Transformation, [In] bool Sorted, [In, MarshalAs(UnmanagedType.I4)] int Value_sp_nr, [In, MarshalAs(UnmanagedType.I4)] int gc_n, [In, MarshalAs(UnmanagedType.I4)] int gc_r, [In, MarshalAs(UnmanagedType.I4)] int gc_k, [In, MarshalAs(UnmanagedType.I4)] int gc_l, [Out, MarshalAs(UnmanagedType.BStr)] out string Result_str, [Out, MarshalAs(UnmanagedType.R8)] out double Result_dbl);
        /// <summary>
        /// There are 21 parameters: ten I4 inputs, five BSTR outs, the I4 OutputCount, then five R8
        /// outs. The count sits between the strings and the doubles, so positional out arguments
        /// must follow that order. GetDestraResult at 0x4a has the same signature.
        /// </summary>
        [DispId(0x20)]
        void GetStatResultEx([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int Group_Nr, [In, MarshalAs(UnmanagedType.I4)] int ResultKey, [In, MarshalAs(UnmanagedType.I4)] int ResultSubKey, [In, MarshalAs(UnmanagedType.I4)] int OutputType, [In, MarshalAs(UnmanagedType.I4)] int TransformationType, [In, MarshalAs(UnmanagedType.I4)] int reserve1, [In, MarshalAs(UnmanagedType.I4)] int reserve2, [Out, MarshalAs(UnmanagedType.BStr)] out string StatResult_str1, [Out, MarshalAs(UnmanagedType.BStr)] out string StatResult_str2, [Out, MarshalAs(UnmanagedType.BStr)] out string StatResult_str3, [Out, MarshalAs(UnmanagedType.BStr)] out string StatResult_str4, [Out, MarshalAs(UnmanagedType.BStr)] out string StatResult_str5, [Out, MarshalAs(UnmanagedType.I4)] out int OutputCount, [Out, MarshalAs(UnmanagedType.R8)] out double StatResult_dbl1, [Out, MarshalAs(UnmanagedType.R8)] out double StatResult_dbl2, [Out, MarshalAs(UnmanagedType.R8)] out double StatResult_dbl3, [Out, MarshalAs(UnmanagedType.R8)] out double StatResult_dbl4, [Out, MarshalAs(UnmanagedType.R8)] out double StatResult_dbl5);
        /// <summary>
        /// Takes only the handle. Failure is reported solely by a thrown exception.
        /// </summary>
        [DispId(0x21)]
        void ResetProcess([In, MarshalAs(UnmanagedType.I4)] int handle);
        /// <summary>
        /// RegisterEventService and UnRegisterEventService each take only the handle. The interface
        /// itself declares no event source or callback members.
        /// </summary>
        [DispId(0x22)]
        void RegisterEventService([In, MarshalAs(UnmanagedType.I4)] int handle);
        [DispId(0x23)]
        void UnRegisterEventService([In, MarshalAs(UnmanagedType.I4)] int handle);
        /// <summary>
        /// page_nrs is a BSTR string, while GetReport's page_nr is a single int. Printer_ID,
        /// PrintMode, ColorMode and Orientation are plain I4 values.
        /// </summary>
        [DispId(0x24)]
        void PrintReportExt([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Report_Nr, [In, MarshalAs(UnmanagedType.BStr)] string Report_Filename, [In, MarshalAs(UnmanagedType.I4)] int Printer_ID, [In, MarshalAs(UnmanagedType.BStr)] string page_nrs, [In, MarshalAs(UnmanagedType.I4)] int PrintMode, [In, MarshalAs(UnmanagedType.I4)] int ColorMode, [In, MarshalAs(UnmanagedType.I4)] int Orientation);
        /// <summary>
        /// Same signature as ClientConnectExtMDI at 0x39, so swapping the two compiles without
        /// error. Only the DispId and vtable slot differ.
        /// </summary>
        [DispId(0x25)]
        void ClientConnectExt([Out, MarshalAs(UnmanagedType.I4)] out int handle, [In, MarshalAs(UnmanagedType.I4)] int ModuleID, [In, MarshalAs(UnmanagedType.I4)] int LanguageID, [In, MarshalAs(UnmanagedType.BStr)] string UserID, [In, MarshalAs(UnmanagedType.BStr)] string UserPwd, [In, MarshalAs(UnmanagedType.I4)] int ClientID, [In, MarshalAs(UnmanagedType.I4)] int WELDETRO_PID);
        /// <summary>
        /// The handle comes back as a VARIANT object, not an int. Before passing it to the many
        /// members that take an I4 handle, a caller must unbox or convert it. GetGraphicExt3 and
        /// GetDataPositionByCoordExt2 accept a handle as an object directly.
        /// </summary>
        [DispId(0x26)]
        void ClientConnectExtVA([Out, MarshalAs(UnmanagedType.Struct)] out object handle, [In, MarshalAs(UnmanagedType.I4)] int ModuleID, [In, MarshalAs(UnmanagedType.I4)] int LanguageID, [In, MarshalAs(UnmanagedType.BStr)] string UserID, [In, MarshalAs(UnmanagedType.BStr)] string UserPwd, [In, MarshalAs(UnmanagedType.I4)] int ClientID, [In, MarshalAs(UnmanagedType.I4)] int WELDETRO_PID);
        /// <summary>
        /// DispId 0x27 is 39. The inputs match GetPartInfo, and only the output changes from BSTR
        /// to VARIANT.
        /// </summary>
        [DispId(0x27)]
        void GetPartInfoVA([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int KFieldNr, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [Out, MarshalAs(UnmanagedType.Struct)] out object KFieldValue);
        [DispId(40)]
        void GetCharInfoVA([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int KFieldNr, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [Out, MarshalAs(UnmanagedType.Struct)] out object KFieldValue);
        /// <summary>
        /// The input list matches GetSingleValueEx argument for argument, including the two
        /// VARIANT_BOOL flags. Result_str and Result_dbl both arrive as objects and need
        /// conversion.
        /// </summary>
        [DispId(0x29)]
        void GetValueInfoExVA([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int ResultKey, [In, MarshalAs(UnmanagedType.I4)] int ResultSubKey, [In, MarshalAs(UnmanagedType.I4)] int reserved1, [In, MarshalAs(UnmanagedType.I4)] int reserved2, [In, MarshalAs(UnmanagedType.I4)] int OutputType, [In] bool Transformation, [In] bool Sorted, [In, MarshalAs(UnmanagedType.I4)] int Value_sp_nr, [In, MarshalAs(UnmanagedType.I4)] int gc_n, [In, MarshalAs(UnmanagedType.I4)] int gc_r, [In, MarshalAs(UnmanagedType.I4)] int gc_k, [In, MarshalAs(UnmanagedType.I4)] int gc_l, [Out, MarshalAs(UnmanagedType.Struct)] out object Result_str, [Out, MarshalAs(UnmanagedType.Struct)] out object Result_dbl);
        [DispId(0x2a)]
        void GetGlobalInfoVA([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int Op_code, [Out, MarshalAs(UnmanagedType.Struct)] out object ret);
        /// <summary>
        /// All eleven outputs are VARIANT objects, including OutputCount, so even the count needs
        /// converting, for example with Convert.ToInt32, before it can be used as an int.
        /// </summary>
        [DispId(0x2b)]
        void GetStatResultExVA([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int Group_Nr, [In, MarshalAs(UnmanagedType.I4)] int ResultKey, [In, MarshalAs(UnmanagedType.I4)] int ResultSubKey, [In, MarshalAs(UnmanagedType.I4)] int OutputType, [In, MarshalAs(UnmanagedType.I4)] int TransformationType, [In, MarshalAs(UnmanagedType.I4)] int reserve1, [In, MarshalAs(UnmanagedType.I4)] int reserve2, [Out, MarshalAs(UnmanagedType.Struct)] out object StatResult_str1, [Out, MarshalAs(UnmanagedType.Struct)] out object StatResult_str2, [Out, MarshalAs(UnmanagedType.Struct)] out object StatResult_str3, [Out, MarshalAs(UnmanagedType.Struct)] out object StatResult_str4, [Out, MarshalAs(UnmanagedType.Struct)] out object StatResult_str5, [Out, MarshalAs(UnmanagedType.Struct)] out object OutputCount, [Out, MarshalAs(UnmanagedType.Struct)] out object StatResult_dbl1, [Out, MarshalAs(UnmanagedType.Struct)] out object StatResult_dbl2, [Out, MarshalAs(UnmanagedType.Struct)] out object StatResult_dbl3, [Out, MarshalAs(UnmanagedType.Struct)] out object StatResult_dbl4, [Out, MarshalAs(UnmanagedType.Struct)] out object StatResult_dbl5);
        [DispId(0x2c)]
        void GetQSStatTextVA([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int TextGroup, [In, MarshalAs(UnmanagedType.I4)] int TextKey, [In, MarshalAs(UnmanagedType.I4)] int TextSubKey, [In, MarshalAs(UnmanagedType.I4)] int SingularPlural, [Out, MarshalAs(UnmanagedType.Struct)] out object Text);
        [DispId(0x2d)]
        void GetTestResultVA([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int TestNr, [In, MarshalAs(UnmanagedType.I4)] int TestSubNr, [Out, MarshalAs(UnmanagedType.Struct)] out object TestResult_str, [Out, MarshalAs(UnmanagedType.Struct)] out object TestResult_dbl);
        [DispId(0x2e)]
        void GetReportPagesVA([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.BStr)] string PrintReport, [Out, MarshalAs(UnmanagedType.Struct)] out object NrOfPages);
        [DispId(0x2f)]
        void qsSTATVersionVA([In, MarshalAs(UnmanagedType.I4)] int handle, [Out, MarshalAs(UnmanagedType.Struct)] out object VersionNr);
        /// <summary>
        /// DispId 0x30 is 48. It adds a threadmode int to EvaluateAllChars.
        /// </summary>
        [DispId(0x30)]
        void EvaluateAllCharsTM([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int threadmode);
        [DispId(0x31)]
        void EvaluateCharTM([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int threadmode);
        /// <summary>
        /// DispId 50 is decimal for 0x32, between 0x31 and 0x33.
        /// </summary>
        [DispId(50)]
        void DBOpenTM([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.BStr)] string szlSelektionsname, [In, MarshalAs(UnmanagedType.I4)] int threadmode);
        /// <summary>
        /// mode and reserve are I4 here, unlike the U1 mode of TransmitFileExt. threadmode follows
        /// them as the last argument.
        /// </summary>
        [DispId(0x33)]
        void TransmitFileExtTM([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.Struct)] object packet, [In, MarshalAs(UnmanagedType.I4)] int mode, [In, MarshalAs(UnmanagedType.I4)] int reserve, [In, MarshalAs(UnmanagedType.I4)] int threadmode);
        [DispId(0x34)]
        void OpenFileExtTM([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.BStr)] string filename, [In, MarshalAs(UnmanagedType.I4)] int mode, [In, MarshalAs(UnmanagedType.I4)] int threadmode);
        /// <summary>
        /// Takes the same inputs as GetGraphicExt. The single output is named GraphicFileName and,
        /// like Bitmap there, arrives as a VARIANT object.
        /// </summary>
        [DispId(0x35)]
        void GetGraphicExtAsFile([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int GraphicNr, [In, MarshalAs(UnmanagedType.I4)] int GraphicSubNr, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In, MarshalAs(UnmanagedType.Struct)] object Group_x, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In, MarshalAs(UnmanagedType.Struct)] object Group_y, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [In, MarshalAs(UnmanagedType.I4)] int NrOfColumns, [In, MarshalAs(UnmanagedType.I4)] int NrOfRows, [In, MarshalAs(UnmanagedType.I4)] int ConfigID, [In, MarshalAs(UnmanagedType.I4)] int OutputFormat, [Out, MarshalAs(UnmanagedType.Struct)] out object GraphicFileName);
        /// <summary>
        /// Takes the same inputs as GetReport plus an OutputFormat int before the VARIANT output.
        /// </summary>
        [DispId(0x36)]
        void GetReportExtAsFile([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.BStr)] string PrintReport, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr_x, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr_x, [In, MarshalAs(UnmanagedType.I4)] int Value_Nr_x, [In, MarshalAs(UnmanagedType.I4)] int NrOfValues_x, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr_y, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr_y, [In, MarshalAs(UnmanagedType.I4)] int Value_Nr_y, [In, MarshalAs(UnmanagedType.I4)] int NrOfValues_y, [In, MarshalAs(UnmanagedType.I4)] int page_nr, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [In, MarshalAs(UnmanagedType.I4)] int Config_id, [In, MarshalAs(UnmanagedType.I4)] int OutputFormat, [Out, MarshalAs(UnmanagedType.Struct)] out object GraphicFileName);
        /// <summary>
        /// Has a parameter list identical to GetReportExtAsFile apart from the output's name, so
        /// the compiler cannot catch a call made to the wrong one of the two.
        /// </summary>
        [DispId(0x37)]
        void GetReportExt([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.BStr)] string PrintReport, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr_x, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr_x, [In, MarshalAs(UnmanagedType.I4)] int Value_Nr_x, [In, MarshalAs(UnmanagedType.I4)] int NrOfValues_x, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr_y, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr_y, [In, MarshalAs(UnmanagedType.I4)] int Value_Nr_y, [In, MarshalAs(UnmanagedType.I4)] int NrOfValues_y, [In, MarshalAs(UnmanagedType.I4)] int page_nr, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [In, MarshalAs(UnmanagedType.I4)] int Config_id, [In, MarshalAs(UnmanagedType.I4)] int OutputFormat, [Out, MarshalAs(UnmanagedType.Struct)] out object Bitmap);
        [DispId(0x38)]
        void SetLanguageVA([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int language, [Out, MarshalAs(UnmanagedType.Struct)] out object LanguageVA);
        /// <summary>
        /// Same parameters as ClientConnectExt. The handle is again written as an I4 out value.
        /// </summary>
        [DispId(0x39)]
        void ClientConnectExtMDI([Out, MarshalAs(UnmanagedType.I4)] out int handle, [In, MarshalAs(UnmanagedType.I4)] int ModuleID, [In, MarshalAs(UnmanagedType.I4)] int LanguageID, [In, MarshalAs(UnmanagedType.BStr)] string UserID, [In, MarshalAs(UnmanagedType.BStr)] string UserPwd, [In, MarshalAs(UnmanagedType.I4)] int ClientID, [In, MarshalAs(UnmanagedType.I4)] int WELDETRO_PID);
        [DispId(0x3a)]
        void EvaluateAllCharsAndDrawStartForms([In, MarshalAs(UnmanagedType.I4)] int handle);
        /// <summary>
        /// There are 31 parameters. X and Y are In/Out by reference and may be rewritten by the
        /// server. GetPositionOnly is a U1 byte. The outputs list Part, Group, Char, Value per
        /// axis, while the VARIANT inputs list Part, Char, Value, NrOfValues, Group, so positions
        /// do not line up between the two groups.
        /// </summary>
        [DispId(0x3b)]
        void GetDataPositionByCoord([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int GraphicNr, [In, MarshalAs(UnmanagedType.I4)] int GraphicSubNr, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In, MarshalAs(UnmanagedType.I4)] int NrOfColumns, [In, MarshalAs(UnmanagedType.I4)] int NrOfRows, [In, MarshalAs(UnmanagedType.U1)] byte GetPositionOnly, [In, Out, MarshalAs(UnmanagedType.I4)] ref int X, [In, Out, MarshalAs(UnmanagedType.I4)] ref int Y, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [In, MarshalAs(UnmanagedType.I4)] int ConfigID, [In, MarshalAs(UnmanagedType.I4)] int OutputFormat, [Out, MarshalAs(UnmanagedType.I4)] out int PartNrOut_x, [Out, MarshalAs(UnmanagedType.I4)] out int GroupNrOut_x, [Out, MarshalAs(UnmanagedType.I4)] out int CharNrOut_x, [Out, MarshalAs(UnmanagedType.I4)] out int ValueNrOut_x, [Out, MarshalAs(UnmanagedType.I4)] out int PartNrOut_y, [Out, MarshalAs(UnmanagedType.I4)] out int GroupNrOut_y, [Out, MarshalAs(UnmanagedType.I4)] out int CharNrOut_y, [Out, MarshalAs(UnmanagedType.I4)] out int ValueNrOut_y, [Out, MarshalAs(UnmanagedType.Struct)] out object Bitmap);
        /// <summary>
        /// DispId 60 is 0x3c. The selection VARIANTs put the group second, after the part. The mark
        /// start and end are eight plain I4 ints.
        /// </summary>
        [DispId(60)]
        void GetGraphicAndMark([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int GraphicNr, [In, MarshalAs(UnmanagedType.I4)] int GraphicSubNr, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In, MarshalAs(UnmanagedType.I4)] int PartNr_MarkStart, [In, MarshalAs(UnmanagedType.I4)] int GroupNr_MarkStart, [In, MarshalAs(UnmanagedType.I4)] int CharNr_MarkStart, [In, MarshalAs(UnmanagedType.I4)] int ValueNr_MarkStart, [In, MarshalAs(UnmanagedType.I4)] int PartNr_MarkEnd, [In, MarshalAs(UnmanagedType.I4)] int GroupNr_MarkEnd, [In, MarshalAs(UnmanagedType.I4)] int CharNr_MarkEnd, [In, MarshalAs(UnmanagedType.I4)] int ValueNr_MarkEnd, [In, MarshalAs(UnmanagedType.I4)] int NrOfColumns, [In, MarshalAs(UnmanagedType.I4)] int NrOfRows, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [In, MarshalAs(UnmanagedType.I4)] int ConfigID, [In, MarshalAs(UnmanagedType.I4)] int OutputFormat, [Out, MarshalAs(UnmanagedType.Struct)] out object Bitmap);
        /// <summary>
        /// NrOfBlocksInPage_X and NrOfBlocksInPage_Y are outs placed before the input OutputFormat.
        /// Arguments must follow this interleaved order exactly, as the marshaler matches them by
        /// position.
        /// </summary>
        [DispId(0x3d)]
        void GetGraphicExt2([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int GraphicNr, [In, MarshalAs(UnmanagedType.I4)] int GraphicSubNr, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In, MarshalAs(UnmanagedType.I4)] int PartNr_MarkStart, [In, MarshalAs(UnmanagedType.I4)] int GroupNr_MarkStart, [In, MarshalAs(UnmanagedType.I4)] int CharNr_MarkStart, [In, MarshalAs(UnmanagedType.I4)] int ValueNr_MarkStart, [In, MarshalAs(UnmanagedType.I4)] int PartNr_MarkEnd, [In, MarshalAs(UnmanagedType.I4)] int GroupNr_MarkEnd, [In, MarshalAs(UnmanagedType.I4)] int CharNr_MarkEnd, [In, MarshalAs(UnmanagedType.I4)] int ValueNr_MarkEnd, [In, MarshalAs(UnmanagedType.I4)] int NrOfColumns, [In, MarshalAs(UnmanagedType.I4)] int NrOfRows, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [In, MarshalAs(UnmanagedType.I4)] int ConfigID, [In, MarshalAs(UnmanagedType.I4)] int PageBlockStart_X, [In, MarshalAs(UnmanagedType.I4)] int PageBlockStart_Y, [Out, MarshalAs(UnmanagedType.I4)] out int NrOfBlocksInPage_X, [Out, MarshalAs(UnmanagedType.I4)] out int NrOfBlocksInPage_Y, [In, MarshalAs(UnmanagedType.I4)] int OutputFormat, [Out, MarshalAs(UnmanagedType.Struct)] out object Graphic);
        /// <summary>
        /// Uses the same selection VARIANTs as GetGraphicExt2 but no mark range and no output
        /// format. It returns three I4 counts and no graphic.
        /// </summary>
        [DispId(0x3e)]
        void GetGraphicPages([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int GraphicNr, [In, MarshalAs(UnmanagedType.I4)] int GraphicSubNr, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In, MarshalAs(UnmanagedType.I4)] int NrOfColumns, [In, MarshalAs(UnmanagedType.I4)] int NrOfRows, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [In, MarshalAs(UnmanagedType.I4)] int ConfigID, [Out, MarshalAs(UnmanagedType.I4)] out int NrOfPages, [Out, MarshalAs(UnmanagedType.I4)] out int BlocksPerPage_X, [Out, MarshalAs(UnmanagedType.I4)] out int BlocksPerPage_Y);
        /// <summary>
        /// SPCEvaluation crosses as VARIANT_BOOL. Part_Nr and Char_Nr come after threadmode here,
        /// unlike in EvaluateCharTM.
        /// </summary>
        [DispId(0x3f)]
        void EvaluateCharExt([In, MarshalAs(UnmanagedType.I4)] int handle, [In] bool SPCEvaluation, [In, MarshalAs(UnmanagedType.I4)] int threadmode, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int reserve1, [In, MarshalAs(UnmanagedType.I4)] int reserve2);
        /// <summary>
        /// Writes a new I4 handle from an existing ParentHandle, with no module, language or
        /// credentials.
        /// </summary>
        [DispId(0x40)]
        void ClientConnectAsChild([Out, MarshalAs(UnmanagedType.I4)] out int handle, [In, MarshalAs(UnmanagedType.I4)] int ParentHandle, [In, MarshalAs(UnmanagedType.I4)] int ClientID, [In, MarshalAs(UnmanagedType.I4)] int WELDETRO_PID);
        /// <summary>
        /// The property value is always sent as a BSTR string, so numeric values have to be
        /// formatted as text before the call.
        /// </summary>
        [DispId(0x41)]
        void SetProperty([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Prop_Key, [In, MarshalAs(UnmanagedType.BStr)] string Prop_Value);
        /// <summary>
        /// Same as GetDataPositionByCoord except for an extra ChildHandle out int, placed before
        /// the per-axis position outputs.
        /// </summary>
        [DispId(0x42)]
        void GetDataPositionByCoordExt([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int GraphicNr, [In, MarshalAs(UnmanagedType.I4)] int GraphicSubNr, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In, MarshalAs(UnmanagedType.I4)] int NrOfColumns, [In, MarshalAs(UnmanagedType.I4)] int NrOfRows, [In, MarshalAs(UnmanagedType.U1)] byte GetPositionOnly, [In, Out, MarshalAs(UnmanagedType.I4)] ref int X, [In, Out, MarshalAs(UnmanagedType.I4)] ref int Y, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [In, MarshalAs(UnmanagedType.I4)] int ConfigID, [In, MarshalAs(UnmanagedType.I4)] int OutputFormat, [Out, MarshalAs(UnmanagedType.I4)] out int ChildHandle, [Out, MarshalAs(UnmanagedType.I4)] out int PartNrOut_x, [Out, MarshalAs(UnmanagedType.I4)] out int GroupNrOut_x, [Out, MarshalAs(UnmanagedType.I4)] out int CharNrOut_x, [Out, MarshalAs(UnmanagedType.I4)] out int ValueNrOut_x, [Out, MarshalAs(UnmanagedType.I4)] out int PartNrOut_y, [Out, MarshalAs(UnmanagedType.I4)] out int GroupNrOut_y, [Out, MarshalAs(UnmanagedType.I4)] out int CharNrOut_y, [Out, MarshalAs(UnmanagedType.I4)] out int ValueNrOut_y, [Out, MarshalAs(UnmanagedType.Struct)] out object Bitmap);
        /// <summary>
        /// The only member with a return value. The interface pointer it returns is wrapped in a
        /// runtime callable wrapper that holds a COM reference until released. The handle is also
        /// written out as an I4.
        /// </summary>
        [DispId(0x43)]
        [return: MarshalAs(UnmanagedType.Interface)]
        QsSTATApplication ConnectToApplication([Out, MarshalAs(UnmanagedType.I4)] out int handle, [In, MarshalAs(UnmanagedType.I4)] int ModuleID, [In, MarshalAs(UnmanagedType.I4)] int LanguageID, [In, MarshalAs(UnmanagedType.BStr)] string Username, [In, MarshalAs(UnmanagedType.BStr)] string Password, [In, MarshalAs(UnmanagedType.I4)] int WELDETRO_PID);
        /// <summary>
        /// mode and threadmode are I4, followed by filetype and five reserve ints, ten parameters
        /// in all.
        /// </summary>
        [DispId(0x44)]
        void TransmitFileExt2([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.Struct)] object packet, [In, MarshalAs(UnmanagedType.I4)] int mode, [In, MarshalAs(UnmanagedType.I4)] int threadmode, [In, MarshalAs(UnmanagedType.I4)] int filetype, [In, MarshalAs(UnmanagedType.I4)] int reserve1, [In, MarshalAs(UnmanagedType.I4)] int reserve2, [In, MarshalAs(UnmanagedType.I4)] int reserve3, [In, MarshalAs(UnmanagedType.I4)] int reserve4, [In, MarshalAs(UnmanagedType.I4)] int reserve5);
        /// <summary>
        /// PartNr and CharNr are VARIANT objects here, unlike the I4 part and characteristic
        /// numbers of most per-item calls.
        /// </summary>
        [DispId(0x45)]
        void TakeoverOnlineQCC([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.Struct)] object PartNr, [In, MarshalAs(UnmanagedType.Struct)] object CharNr, [In, MarshalAs(UnmanagedType.I4)] int QCCSource);
        /// <summary>
        /// DispId 70 is decimal for 0x46. SaveToDB_TM at 0x47 adds a threadmode int.
        /// </summary>
        [DispId(70)]
        void SaveToDB([In, MarshalAs(UnmanagedType.I4)] int handle);
        [DispId(0x47)]
        void SaveToDB_TM([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int threadmode);
        /// <summary>
        /// The handle is a VARIANT object, so an int handle is boxed when passed. Handle_Mark is an
        /// extra VARIANT ahead of the mark range. Otherwise the parameters follow GetGraphicExt2,
        /// including the outs placed before OutputFormat.
        /// </summary>
        [DispId(0x48)]
        void GetGraphicExt3([In, MarshalAs(UnmanagedType.Struct)] object handle, [In, MarshalAs(UnmanagedType.I4)] int GraphicNr, [In, MarshalAs(UnmanagedType.I4)] int GraphicSubNr, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In, MarshalAs(UnmanagedType.Struct)] object Handle_Mark, [In, MarshalAs(UnmanagedType.I4)] int PartNr_MarkStart, [In, MarshalAs(UnmanagedType.I4)] int GroupNr_MarkStart, [In, MarshalAs(UnmanagedType.I4)] int CharNr_MarkStart, [In, MarshalAs(UnmanagedType.I4)] int ValueNr_MarkStart, [In, MarshalAs(UnmanagedType.I4)] int PartNr_MarkEnd, [In, MarshalAs(UnmanagedType.I4)] int GroupNr_MarkEnd, [In, MarshalAs(UnmanagedType.I4)] int CharNr_MarkEnd, [In, MarshalAs(UnmanagedType.I4)] int ValueNr_MarkEnd, [In, MarshalAs(UnmanagedType.I4)] int NrOfColumns, [In, MarshalAs(UnmanagedType.I4)] int NrOfRows, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [In, MarshalAs(UnmanagedType.I4)] int ConfigID, [In, MarshalAs(UnmanagedType.I4)] int PageBlockStart_X, [In, MarshalAs(UnmanagedType.I4)] int PageBlockStart_Y, [Out, MarshalAs(UnmanagedType.I4)] out int NrOfBlocksInPage_X, [Out, MarshalAs(UnmanagedType.I4)] out int NrOfBlocksInPage_Y, [In, MarshalAs(UnmanagedType.I4)] int OutputFormat, [Out, MarshalAs(UnmanagedType.Struct)] out object Graphic);
        /// <summary>
        /// Same as GetDataPositionByCoordExt except that the handle is taken as a VARIANT object
        /// rather than an I4.
        /// </summary>
        [DispId(0x49)]
        void GetDataPositionByCoordExt2([In, MarshalAs(UnmanagedType.Struct)] object handle, [In, MarshalAs(UnmanagedType.I4)] int GraphicNr, [In, MarshalAs(UnmanagedType.I4)] int GraphicSubNr, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_x, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_x, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_x, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_x, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_x, [In, MarshalAs(UnmanagedType.Struct)] object PartNr_y, [In, MarshalAs(UnmanagedType.Struct)] object CharNr_y, [In, MarshalAs(UnmanagedType.Struct)] object ValueNr_y, [In, MarshalAs(UnmanagedType.Struct)] object NrOfValues_y, [In, MarshalAs(UnmanagedType.Struct)] object GroupNr_y, [In, MarshalAs(UnmanagedType.I4)] int NrOfColumns, [In, MarshalAs(UnmanagedType.I4)] int NrOfRows, [In, MarshalAs(UnmanagedType.U1)] byte GetPositionOnly, [In, Out, MarshalAs(UnmanagedType.I4)] ref int X, [In, Out, MarshalAs(UnmanagedType.I4)] ref int Y, [In, MarshalAs(UnmanagedType.I4)] int Width, [In, MarshalAs(UnmanagedType.I4)] int Height, [In, MarshalAs(UnmanagedType.I4)] int ConfigID, [In, MarshalAs(UnmanagedType.I4)] int OutputFormat, [Out, MarshalAs(UnmanagedType.I4)] out int ChildHandle, [Out, MarshalAs(UnmanagedType.I4)] out int PartNrOut_x, [Out, MarshalAs(UnmanagedType.I4)] out int GroupNrOut_x, [Out, MarshalAs(UnmanagedType.I4)] out int CharNrOut_x, [Out, MarshalAs(UnmanagedType.I4)] out int ValueNrOut_x, [Out, MarshalAs(UnmanagedType.I4)] out int PartNrOut_y, [Out, MarshalAs(UnmanagedType.I4)] out int GroupNrOut_y, [Out, MarshalAs(UnmanagedType.I4)] out int CharNrOut_y, [Out, MarshalAs(UnmanagedType.I4)] out int ValueNrOut_y, [Out, MarshalAs(UnmanagedType.Struct)] out object Bitmap);
        /// <summary>
        /// Shares the 21-parameter shape of GetStatResultEx. It is the last declared member and has
        /// the highest DispId, 0x4a (74), so appending after it leaves every earlier vtable slot
        /// unchanged.
        /// </summary>
        [DispId(0x4a)]
        void GetDestraResult([In, MarshalAs(UnmanagedType.I4)] int handle, [In, MarshalAs(UnmanagedType.I4)] int Part_Nr, [In, MarshalAs(UnmanagedType.I4)] int Char_Nr, [In, MarshalAs(UnmanagedType.I4)] int Group_Nr, [In, MarshalAs(UnmanagedType.I4)] int ResultKey, [In, MarshalAs(UnmanagedType.I4)] int ResultSubKey, [In, MarshalAs(UnmanagedType.I4)] int OutputType, [In, MarshalAs(UnmanagedType.I4)] int TransformationType, [In, MarshalAs(UnmanagedType.I4)] int reserve1, [In, MarshalAs(UnmanagedType.I4)] int reserve2, [Out, MarshalAs(UnmanagedType.BStr)] out string StatResult_str1, [Out, MarshalAs(UnmanagedType.BStr)] out string StatResult_str2, [Out, MarshalAs(UnmanagedType.BStr)] out string StatResult_str3, [Out, MarshalAs(UnmanagedType.BStr)] out string StatResult_str4, [Out, MarshalAs(UnmanagedType.BStr)] out string StatResult_str5, [Out, MarshalAs(UnmanagedType.I4)] out int OutputCount, [Out, MarshalAs(UnmanagedType.R8)] out double StatResult_dbl1, [Out, MarshalAs(UnmanagedType.R8)] out double StatResult_dbl2, [Out, MarshalAs(UnmanagedType.R8)] out double StatResult_dbl3, [Out, MarshalAs(UnmanagedType.R8)] out double StatResult_dbl4, [Out, MarshalAs(UnmanagedType.R8)] out double StatResult_dbl5);
    }
}
