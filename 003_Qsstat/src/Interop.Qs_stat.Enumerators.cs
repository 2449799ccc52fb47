#pragma warning disable 1591

namespace Qs_stat
{
    /// <summary>
    /// The flags are FDispatchable plus FDual: callers can bind either through IDispatch by DispId
    /// or through the vtable. The GUID and ComImport tie this declaration to the registered type
    /// library interface, so the GUID must stay exactly as it is.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual)]
    [System.Runtime.InteropServices.GuidAttribute("BF95CF2E-954B-11D4-B1A1-00105AD88C31")]
    [System.Runtime.InteropServices.ComImport()]
    public interface IEnumFieldKeyName
    {
        /// <summary>
        /// Every DispId and the order of declarations in this interface must match the server's
        /// type library. Late-bound callers dispatch by the DispId numbers, and early-bound callers
        /// use the vtable slot given by declaration order. Renumbering, reordering or inserting a
        /// method sends calls to the wrong server method without any compile error.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstPartField([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int fieldKey, [System.Runtime.InteropServices.InAttribute()] int TextSubKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string fieldName);

        /// <summary>
        /// This method has the same signature as the First method above and differs only in its
        /// DispId. Both key and name are passed in as well as out, so the caller should feed back
        /// the values it received from the previous call unless it means otherwise.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetNextPartField([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int fieldKey, [System.Runtime.InteropServices.InAttribute()] int TextSubKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string fieldName);

        /// <summary>
        /// Characteristic fields take DispIds 3 and 4, between the part pair and the value pair. As
        /// with every method here, InternalCall means there is no managed body: the runtime routes
        /// the call through the COM interface, and a failing HRESULT surfaces as an exception, not
        /// as a return value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstCharacteristicField([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int fieldKey, [System.Runtime.InteropServices.InAttribute()] int TextSubKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string fieldName);

        /// <summary>
        /// fieldName is marshalled as a BSTR in both directions. The caller's string is sent in,
        /// and the BSTR the server leaves replaces it on return, so the caller's variable is
        /// overwritten after the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetNextCharacteristicField([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int fieldKey, [System.Runtime.InteropServices.InAttribute()] int TextSubKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string fieldName);

        /// <summary>
        /// Value fields take DispIds 5 and 6. All six enumerator methods share one parameter list,
        /// so calling the value pair where the characteristic pair was meant compiles cleanly but
        /// walks a different set of fields.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstValueField([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int fieldKey, [System.Runtime.InteropServices.InAttribute()] int TextSubKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string fieldName);

        /// <summary>
        /// TextSubKey is passed by value and never comes back. Across a Next call, only fieldKey
        /// and fieldName can change in the caller's variables.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetNextValueField([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int fieldKey, [System.Runtime.InteropServices.InAttribute()] int TextSubKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string fieldName);

        /// <summary>
        /// The name lookups take FieldSubKey where the First and Next enumerators take TextSubKey.
        /// fieldKey is still a two-way ref here, so the key the caller passes in may come back
        /// changed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetPartFieldName([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int fieldKey, [System.Runtime.InteropServices.InAttribute()] int FieldSubKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string fieldName);

        /// <summary>
        /// The name lookups are numbered Part 7, Value 8 and Char 9. That is not the part,
        /// characteristic, value order the enumerators use at DispIds 1 to 6, so a DispId worked
        /// out from the enumerator order would reach GetValueFieldName when the characteristic
        /// lookup was wanted.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetValueFieldName([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int fieldKey, [System.Runtime.InteropServices.InAttribute()] int FieldSubKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string fieldName);

        /// <summary>
        /// The characteristic lookup is named GetCharFieldName, not GetCharacteristicFieldName like
        /// its enumerators, though its parameters match the other two lookups exactly.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetCharFieldName([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref int fieldKey, [System.Runtime.InteropServices.InAttribute()] int FieldSubKey, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string fieldName);
    }

    /// <summary>
    /// Graphics are listed within a Module. It is passed as an int, the same type as the Module
    /// output of the IEnumModule enumerators.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual)]
    [System.Runtime.InteropServices.GuidAttribute("7D9DF507-AF0E-11D4-B1AE-00105AD88C31")]
    [System.Runtime.InteropServices.ComImport()]
    public interface IEnumGraphic
    {
        /// <summary>
        /// The First and Next graphic calls are scoped by Module as well as by handle. The graphic
        /// number and name are pure outputs, so their prior values are ignored.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstGraphic([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int Module, out int GraphicNr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string GraphicName);

        /// <summary>
        /// GraphicNr and GraphicName are out parameters, so the compiler needs no initial values,
        /// and the same variables can be reused from the First call through each Next call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetNextGraphic([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int Module, out int GraphicNr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string GraphicName);

        /// <summary>
        /// The Skip methods take a count num, and the method signature places no limit on it. The
        /// item reached is returned through the out parameters.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SkipGraphic([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int Module, [System.Runtime.InteropServices.InAttribute()] int num, out int GraphicNr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string GraphicName);

        /// <summary>
        /// This lookup takes GraphicNr as an int input, the type the enumerators hand out, and
        /// returns only the name. Module is required again alongside the number.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetGraphicName([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int Module, [System.Runtime.InteropServices.InAttribute()] int GraphicNr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string GraphicName);
    }

    /// <summary>
    /// Each language entry comes back as three outputs: a long string, a short string and an int
    /// number. Only GetFirstLanguageExt has an Ext form here; no Next, Skip or lookup is keyed by
    /// WeldeTroTool and WeldeTroID.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual)]
    [System.Runtime.InteropServices.GuidAttribute("7D9DF501-AF0E-11D4-B1AE-00105AD88C31")]
    [System.Runtime.InteropServices.ComImport()]
    public interface IEnumLanguage
    {
        /// <summary>
        /// The outputs come in this order: long text, short text, then the number. Both strings
        /// arrive as BSTRs converted to .NET strings.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstLanguage([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string language_str, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string language_shortStr, out int language);

        /// <summary>
        /// Same signature as GetFirstLanguage, differing only in DispId 2, so the two can be
        /// swapped by mistake without a compile error.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetNextLanguage([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string language_str, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string language_shortStr, out int language);

        /// <summary>
        /// num sits between handle and the three outputs, the same place it takes in SkipModule,
        /// SkipPrinter and SkipReport.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SkipLanguage([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int num, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string language_str, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string language_shortStr, out int language);

        /// <summary>
        /// This lookup takes LanguageNr in and still returns a language number as its last output.
        /// It therefore yields the same three values for one entry as the enumerators do.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetLanguageName([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int LanguageNr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string language_str, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string language_shortStr, out int language);

        /// <summary>
        /// The Ext variants take WeldeTroTool and WeldeTroID in place of handle. The parameter list
        /// does not show whether a handle is still involved.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstLanguageExt([System.Runtime.InteropServices.InAttribute()] int WeldeTroTool, [System.Runtime.InteropServices.InAttribute()] int WeldeTroID, [System.Runtime.InteropServices.InAttribute()] int Modul, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string language_str, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string language_shortStr, out int language);
    }

    /// <summary>
    /// This interface mixes module enumeration with availability checks, fifteen methods in all.
    /// Declaration order follows DispId order from 1 to 15. ISRepSysLTFree is the exception in
    /// grouping: it comes after the two Ext methods, not among the other checks, and a new check
    /// must not be inserted before it.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual)]
    [System.Runtime.InteropServices.GuidAttribute("7D9DF503-AF0E-11D4-B1AE-00105AD88C31")]
    [System.Runtime.InteropServices.ComImport()]
    public interface IEnumModule
    {
        /// <summary>
        /// The module name comes back in a parameter named fieldName, while GetModuleName calls it
        /// ModuleName. Calls through this interface pass arguments by position, so the differing
        /// names do not change the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstModule([System.Runtime.InteropServices.InAttribute()] int handle, out int Module, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string fieldName);

        /// <summary>
        /// Module is an output only here, so the caller has no way to ask for the module that
        /// follows a given one; the Next position is not an argument.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetNextModule([System.Runtime.InteropServices.InAttribute()] int handle, out int Module, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string fieldName);

        /// <summary>
        /// Module is an output here. In SkipGraphic and SkipStatResult, Module is an input that
        /// scopes the walk, so the three Skip methods are not interchangeable even where the types
        /// line up.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SkipModule([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int num, out int Module, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string fieldName);

        /// <summary>
        /// Takes the Module number back in and returns only its name, with no field key involved.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetModuleName([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int Module, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string ModuleName);

        /// <summary>
        /// ISOptionAvailable returns void, so its answer can only reach the caller as the HRESULT.
        /// A failing HRESULT arrives as a COMException, which means callers have to catch that
        /// exception to read a negative result. This holds equally for the Is...Free methods that
        /// follow.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ISOptionAvailable([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int Option_ID);

        /// <summary>
        /// Each Is...Free check takes only the handle and no option number, unlike
        /// ISOptionAvailable, so each method stands for one fixed check.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ISRepUplFree([System.Runtime.InteropServices.InAttribute()] int handle);

        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ISVertAFree([System.Runtime.InteropServices.InAttribute()] int handle);

        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ISRepSysFree([System.Runtime.InteropServices.InAttribute()] int handle);

        [System.Runtime.InteropServices.DispIdAttribute(9)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ISRepSysDEMOFree([System.Runtime.InteropServices.InAttribute()] int handle);

        [System.Runtime.InteropServices.DispIdAttribute(10)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ISAllDBFree([System.Runtime.InteropServices.InAttribute()] int handle);

        /// <summary>
        /// The prefix casing changes from IS to Is at this method and the next one. C# callers must
        /// use the names exactly as declared here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void IsPVSPCFree([System.Runtime.InteropServices.InAttribute()] int handle);

        [System.Runtime.InteropServices.DispIdAttribute(12)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void IsPVMoniFree([System.Runtime.InteropServices.InAttribute()] int handle);

        /// <summary>
        /// Like GetFirstLanguageExt, this method is keyed by WeldeTroTool and WeldeTroID instead of
        /// handle, and it returns the module number and name as outputs.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstModuleExt([System.Runtime.InteropServices.InAttribute()] int WeldeTroTool, [System.Runtime.InteropServices.InAttribute()] int WeldeTroID, out int Module, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string ModuleName);

        /// <summary>
        /// This repeats the parameters of GetFirstModuleExt: two int inputs in the order
        /// WeldeTroTool, WeldeTroID, then the module number and name as outputs. Unlike
        /// GetFirstLanguageExt, there is no Modul input.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetNextModuleExt([System.Runtime.InteropServices.InAttribute()] int WeldeTroTool, [System.Runtime.InteropServices.InAttribute()] int WeldeTroID, out int Module, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string ModuleName);

        /// <summary>
        /// DispId 15 is declared last, after the Ext methods at 13 and 14, so it occupies the final
        /// vtable slot of this interface.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void ISRepSysLTFree([System.Runtime.InteropServices.InAttribute()] int handle);
    }

    /// <summary>
    /// Printers are listed per handle with no Module scope. Each entry is an int number with a BSTR
    /// name.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual)]
    [System.Runtime.InteropServices.GuidAttribute("2F62DDB0-E245-11D4-B1EB-00105AD88C31")]
    [System.Runtime.InteropServices.ComImport()]
    public interface IEnumPrinter
    {
        /// <summary>
        /// Printer enumeration follows the same First, Next, Skip and name-lookup pattern, keyed by
        /// handle and a printer number.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstPrinter([System.Runtime.InteropServices.InAttribute()] int handle, out int PrinterNr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string PrinterName);

        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetNextPrinter([System.Runtime.InteropServices.InAttribute()] int handle, out int PrinterNr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string PrinterName);

        /// <summary>
        /// num is a signed int, so a negative count compiles and is passed to the server as given.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SkipPrinter([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int num, out int PrinterNr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string PrinterName);

        /// <summary>
        /// Takes the PrinterNr the enumerators returned and gives back only the name.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetPrinterName([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int PrinterNr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string PrinterName);
    }

    /// <summary>
    /// Reports are listed per handle only, with no Module scope, unlike graphics and statistical
    /// results.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual)]
    [System.Runtime.InteropServices.GuidAttribute("7D9DF509-AF0E-11D4-B1AE-00105AD88C31")]
    [System.Runtime.InteropServices.ComImport()]
    public interface IEnumReport
    {
        /// <summary>
        /// Each report entry yields three outputs: a number, a display name and a file name.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstReport([System.Runtime.InteropServices.InAttribute()] int handle, out int Report_Nr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string Report_Name, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string Report_Filename);

        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetNextReport([System.Runtime.InteropServices.InAttribute()] int handle, out int Report_Nr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string Report_Name, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string Report_Filename);

        /// <summary>
        /// Skip returns all three outputs of the entry it reaches, in the same order as the First
        /// and Next calls.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SkipReport([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int num, out int Report_Nr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string Report_Name, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string Report_Filename);

        /// <summary>
        /// The lookup by Report_Nr returns both the display name and the file name, so a caller
        /// holding only the number can recover both strings.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetReportName([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int Report_Nr, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string Report_Name, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string Report_Filename);
    }

    /// <summary>
    /// The six Alarm_ inputs of GetHeavyStatAlarmText have the same names and order as the uint
    /// arguments of the event sink's OnStatisticalAlarm. Passing those values boxed into object
    /// makes each one an unsigned 32-bit VARIANT.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual)]
    [System.Runtime.InteropServices.GuidAttribute("05455C5E-4942-4D67-BE5A-A14985681124")]
    [System.Runtime.InteropServices.ComImport()]
    public interface IEnumStatAlarm
    {
        /// <summary>
        /// The UnmanagedType.Struct marshalling on object maps these parameters to COM VARIANTs.
        /// The concrete .NET type of each returned value depends on the VARIANT type the server
        /// sets, so callers must test the type before casting. The reserve parameter is passed
        /// through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstStatAlarmText([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int reserve, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object AlarmSection, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object AlarmCode, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object AlarmText, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object UserDefAlarmText);

        /// <summary>
        /// Same signature as GetFirstStatAlarmText. Because the outputs are object, an entry the
        /// server leaves empty comes back as null, and a numeric one comes back boxed rather than
        /// as a string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetNextStatAlarmText([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int reserve, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object AlarmSection, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object AlarmCode, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object AlarmText, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object UserDefAlarmText);

        /// <summary>
        /// AlarmSection and AlarmCode are VARIANT inputs here. A boxed int, a string or null each
        /// marshal to a different VARIANT type, so the value passed has to match what the server
        /// expects.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetStatAlarmText([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object AlarmSection, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object AlarmCode, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object AlarmText, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object UserDefAlarmText);

        /// <summary>
        /// The six Alarm_ inputs are all VARIANTs whose order is fixed by position. Swapping two of
        /// them still compiles, but the server receives the wrong values.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetHeavyStatAlarmText([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Alarm_EW_1, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Alarm_EW_2, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Alarm_QRK_L, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Alarm_QRK_S, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Alarm_CP, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Alarm_NO_SPC, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object AlarmSection, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object AlarmCode, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object AlarmText, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] out object AlarmUserText);
    }

    /// <summary>
    /// Statistical results are scoped by Module, as graphics are. The key and name are pure outputs
    /// of the First, Next and Skip calls.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual)]
    [System.Runtime.InteropServices.GuidAttribute("7D9DF505-AF0E-11D4-B1AE-00105AD88C31")]
    [System.Runtime.InteropServices.ComImport()]
    public interface IEnumStatResults
    {
        /// <summary>
        /// Statistical results are listed per Module, and each is identified by a StatResultKey
        /// that GetStatResultName accepts back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstStatResult([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int Module, out int StatResultKey, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string StatResultName);

        /// <summary>
        /// Module is passed again on each Next call, as on First. The signature itself does not tie
        /// the two calls to the same module.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetNextStatResult([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int Module, out int StatResultKey, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string StatResultName);

        /// <summary>
        /// In SkipStatResult, num comes before Module. In SkipGraphic, Module comes before num.
        /// Both are ints, so mixing up the two orders still compiles and passes wrong values.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SkipStatResult([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int num, [System.Runtime.InteropServices.InAttribute()] int Module, out int StatResultKey, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string StatResultName);

        /// <summary>
        /// The lookup takes handle, Module and StatResultKey in that order, so a key from the
        /// enumerators is used together with the Module it was listed under.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetStatResultName([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int Module, [System.Runtime.InteropServices.InAttribute()] int StatResultKey, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string StatResultName);
    }

    /// <summary>
    /// System alarm texts are indexed by an unsigned number and returned as BSTR text, with no
    /// Module or reserve argument.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FDual)]
    [System.Runtime.InteropServices.GuidAttribute("7D5DDFF1-F296-11D4-B1FF-00105AD88C31")]
    [System.Runtime.InteropServices.ComImport()]
    public interface IEnumSystemAlarmText
    {
        /// <summary>
        /// The alarm text index is an unsigned 32-bit value. Casting it to int wraps values above
        /// int.MaxValue to negative numbers.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetFirstAlarmText([System.Runtime.InteropServices.InAttribute()] int handle, out uint index, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string Text);

        /// <summary>
        /// For example, an index of 3000000000 fits in uint, but cast to int in an unchecked
        /// context it becomes -1294967296. The index has the same uint type as the AlarmCode that
        /// the event sink's OnSystemAlarm delivers.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetNextAlarmText([System.Runtime.InteropServices.InAttribute()] int handle, out uint index, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string Text);

        /// <summary>
        /// The skip count num is a signed int, while the index it yields is unsigned.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void SkipAlarmText([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] int num, out uint index, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string Text);

        /// <summary>
        /// GetAlarmText takes the same uint index that the enumerators return, so an index obtained
        /// from those methods can be passed back here directly.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void GetAlarmText([System.Runtime.InteropServices.InAttribute()] int handle, [System.Runtime.InteropServices.InAttribute()] uint index, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string Text);
    }

}

#pragma warning restore 1591
