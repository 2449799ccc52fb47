/*
 * Declares managed views of COM interfaces so the program can receive notifications from a
 * statistics component and enumerate its catalogues, database selections, database field
 * definitions and evaluation strategies. The event sink is reached only through IDispatch by
 * DispId. The four enumerator interfaces carry no InterfaceType attribute, so the runtime treats
 * them as dual and calls each member through a vtable slot set by declaration order, after the
 * three IUnknown and four IDispatch slots. Every enumerator member takes an int handle first.
 * Members return void, so a failing HRESULT arrives as a COMException rather than as a return
 * value.
 */
namespace Qs_stat {
    using System.Runtime;
    using System;
    using System.Runtime.InteropServices.ComTypes;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    /// Dispatch-only event sink, being InterfaceIsIDispatch: the component calls these members by
    /// DispId, so the numbers must stay as they are while names and order can change.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [Guid("BF95CF2C-954B-11D4-B1A1-00105AD88C31")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComImport()]
    public interface IDispQsEvents {
        
        /// <summary>
        /// A handler must assign state before returning, as C# requires for out parameters; the
        /// component reads the value after the call.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnGetAliveState(out int state);
        
        /// <summary>
        /// Carries only a count, while OnDataAvailExt at DispId 9 passes the same count behind an
        /// int handle.
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnDataAvail([In()] int NumOfChars);
        
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnQSSTATInitialized();
        
        /// <summary>
        /// Takes no arguments; OnEvaluationDoneExt at DispId 10 is the form that names a handle.
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnEvaluationDone();
        
        /// <summary>
        /// Keep ErrorCode as int: the runtime converts the incoming dispatch argument to the
        /// declared parameter type.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnError([In()] int ErrorCode);
        
        /// <summary>
        /// The six alarm arguments arrive as uint and the four position numbers as signed int; the
        /// Ext forms at DispIds 11 and 14 pass the same six alarms as VARIANTs instead.
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnStatisticalAlarm([In()] uint Alarm_EW_1, [In()] uint Alarm_EW_2, [In()] uint Alarm_QRK_L, [In()] uint Alarm_QRK_S, [In()] uint Alarm_CP, [In()] uint Alarm_NO_SPC, [In()] int Part_Nr, [In()] int Char_Nr, [In()] int Value_Nr, [In()] int Sample_Nr);
        
        /// <summary>
        /// OnSystemAlarmExt at DispId 12 sends the same unsigned code with a handle ahead of it.
        /// </summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnSystemAlarm([In()] uint AlarmCode);
        
        /// <summary>
        /// Fourteen arguments, four of them BSTRs that the runtime turns into managed strings;
        /// dispatch arguments are matched by position, so their order must stay as declared even
        /// though names may change.
        /// </summary>
        [DispId(8)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnUploadProgress([In()] int UploadChildHandle, [In()] int UploadState, [In()] [MarshalAs(UnmanagedType.BStr)] string filename, [In()] int FileNo, [In()] int NumOfFiles, [In()] int PartNo, [In()] [MarshalAs(UnmanagedType.BStr)] string PartKey, [In()] int CharNo, [In()] [MarshalAs(UnmanagedType.BStr)] string CharKey, [In()] int NumOfChars, [In()] int ValueNo, [In()] int NumOfValues, [In()] int ErrorNo, [In()] [MarshalAs(UnmanagedType.BStr)] string ErrorMsg);
        
        /// <summary>
        /// Same count as OnDataAvail, with the handle placed first.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnDataAvailExt([In()] int handle, [In()] int NumOfChars);
        
        [DispId(10)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnEvaluationDoneExt([In()] int handle);
        
        /// <summary>
        /// MarshalAs Struct on object means each alarm arrives as a VARIANT unwrapped into whatever
        /// type it holds, so a handler should check the runtime type before casting instead of
        /// assuming uint.
        /// </summary>
        [DispId(11)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnStatisticalAlarmExt([In()] int handle, [In()] [MarshalAs(UnmanagedType.Struct)] object Alarm_EW_1, [In()] [MarshalAs(UnmanagedType.Struct)] object Alarm_EW_2, [In()] [MarshalAs(UnmanagedType.Struct)] object Alarm_QRK_L, [In()] [MarshalAs(UnmanagedType.Struct)] object Alarm_QRK_S, [In()] [MarshalAs(UnmanagedType.Struct)] object Alarm_CP, [In()] [MarshalAs(UnmanagedType.Struct)] object Alarm_NO_SPC, [In()] int Part_Nr, [In()] int Char_Nr, [In()] int Value_Nr, [In()] int Sample_Nr);
        
        /// <summary>
        /// Unlike the alarms in OnStatisticalAlarmExt, AlarmCode stays a plain uint here.
        /// </summary>
        [DispId(12)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnSystemAlarmExt([In()] int handle, [In()] uint AlarmCode);
        
        /// <summary>
        /// Two ints with the same type, handle first then QueryHandle; swapping them still
        /// compiles.
        /// </summary>
        [DispId(13)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnQueryOpen([In()] int handle, [In()] int QueryHandle);
        
        /// <summary>
        /// Its signature matches DispId 11 exactly, so only the DispId tells the two calls apart,
        /// and a sink needs both members to receive both.
        /// </summary>
        [DispId(14)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnStatisticalAlarmExtVA([In()] int handle, [In()] [MarshalAs(UnmanagedType.Struct)] object Alarm_EW_1, [In()] [MarshalAs(UnmanagedType.Struct)] object Alarm_EW_2, [In()] [MarshalAs(UnmanagedType.Struct)] object Alarm_QRK_L, [In()] [MarshalAs(UnmanagedType.Struct)] object Alarm_QRK_S, [In()] [MarshalAs(UnmanagedType.Struct)] object Alarm_CP, [In()] [MarshalAs(UnmanagedType.Struct)] object Alarm_NO_SPC, [In()] int Part_Nr, [In()] int Char_Nr, [In()] int Value_Nr, [In()] int Sample_Nr);
        
        /// <summary>
        /// Accept travels both ways: the handler sees the value the component passed and may
        /// overwrite it, and whatever is left there on return goes back to the component.
        /// </summary>
        [DispId(15)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnApplicationClose([In()] [Out()] ref int Accept);
        
        /// <summary>
        /// Accept works as in OnApplicationClose; DataSourceType and the BSTR Name arrive as inputs
        /// only.
        /// </summary>
        [DispId(16)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnDataSourceBeforeClose([In()] int handle, [In()] int DataSourceType, [In()] [MarshalAs(UnmanagedType.BStr)] string Name, [In()] [Out()] ref int Accept);
        
        [DispId(17)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void OnSavingDone([In()] int handle);
    }
    
    /// <summary>
    /// Enumerator over catalogues, walked with First then Next calls on the same handle; the dual
    /// and dispatchable type-library flags mean calls may arrive either through the vtable or
    /// through IDispatch.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [Guid("08D52F64-8D44-4C5B-AD0A-8EE723457006")]
    [ComImport()]
    public interface IEnumCatalogue {
        
        /// <summary>
        /// ColumnKeyList comes back as a VARIANT unwrapped into an object, so its actual shape has
        /// to be checked at run time; the other three outputs are plain values.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetFirstCatalog([In()] int handle, out int CatalogKey, [MarshalAs(UnmanagedType.Struct)] out object ColumnKeyList, out int SubCatalogs, [MarshalAs(UnmanagedType.BStr)] out string CatalogName);
        
        /// <summary>
        /// Takes only the handle and returns the same four outputs as GetFirstCatalog.
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNextCatalog([In()] int handle, out int CatalogKey, [MarshalAs(UnmanagedType.Struct)] out object ColumnKeyList, out int SubCatalogs, [MarshalAs(UnmanagedType.BStr)] out string CatalogName);
        
        /// <summary>
        /// CatalogKey is an input here, of the kind GetFirstCatalog and GetNextCatalog return.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetFirstSubCatalog([In()] int handle, [In()] int CatalogKey, out int SubCatalog, [MarshalAs(UnmanagedType.BStr)] out string SubCatalogName);
        
        [DispId(4)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNextSubCatalog([In()] int handle, [In()] int CatalogKey, out int SubCatalog, [MarshalAs(UnmanagedType.BStr)] out string SubCatalogName);
        
        /// <summary>
        /// Narrows by catalogue, sub-catalogue and column key, returning one entry key and its
        /// text.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetFirstCatalogEntry([In()] int handle, [In()] int CatalogKey, [In()] int SubCatalog, [In()] int ColKey, out int EntryKey, [MarshalAs(UnmanagedType.BStr)] out string OutStr);
        
        /// <summary>
        /// Drops CatalogKey and SubCatalog, so the catalogue context comes from the earlier
        /// GetFirstCatalogEntry call on the same handle.
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNextCatalogEntry([In()] int handle, [In()] int ColKey, out int EntryKey, [MarshalAs(UnmanagedType.BStr)] out string OutStr);
        
        /// <summary>
        /// Its parameters match GetNextCatalogEntry exactly, so calling one in place of the other
        /// compiles without complaint.
        /// </summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetAnotherColumn([In()] int handle, [In()] int ColKey, out int EntryKey, [MarshalAs(UnmanagedType.BStr)] out string OutStr);
        
        /// <summary>
        /// Returns four strings per entry in one call, instead of one column per call as in
        /// GetFirstCatalogEntry.
        /// </summary>
        [DispId(8)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetFirstCatalogEntryComplete([In()] int handle, [In()] int CatalogKey, [In()] int SubCatalog, out int EntryKey, [MarshalAs(UnmanagedType.BStr)] out string NumberStr, [MarshalAs(UnmanagedType.BStr)] out string NameStr, [MarshalAs(UnmanagedType.BStr)] out string String3, [MarshalAs(UnmanagedType.BStr)] out string String4);
        
        /// <summary>
        /// Like GetNextCatalogEntry, it takes no catalogue keys and relies on the preceding
        /// Complete call for that handle.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNextCatalogEntryComplete([In()] int handle, out int EntryKey, [MarshalAs(UnmanagedType.BStr)] out string NumberStr, [MarshalAs(UnmanagedType.BStr)] out string NameStr, [MarshalAs(UnmanagedType.BStr)] out string String3, [MarshalAs(UnmanagedType.BStr)] out string String4);
    }
    
    /// <summary>
    /// Dual interface: vtable slots follow declaration order, not DispIds, so members must not be
    /// reordered.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [Guid("BF95CF2D-954B-11D4-B1A1-00105AD88C31")]
    [ComImport()]
    public interface IEnumDBSelectionName {
        
        /// <summary>
        /// Only the selection name comes back; no key or count is returned.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetFirstDBSelection([In()] int handle, [MarshalAs(UnmanagedType.BStr)] out string BsSelName);
        
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNextDBSelection([In()] int handle, [MarshalAs(UnmanagedType.BStr)] out string BsSelName);
        
        /// <summary>
        /// Both arguments are inputs and nothing is returned, so the new position is seen only
        /// through the next GetNextDBSelection.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SkipDBSelection([In()] int handle, [In()] int num);
        
        /// <summary>
        /// Its DispIds run 1, 2, 3, 5, yet as the fourth declared member it is still called through
        /// the fourth slot after IDispatch's.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void CloseDBSelection([In()] int handle);
    }
    
    /// <summary>
    /// Three First/Next pairs, for part, characteristic and value fields, share one parameter list
    /// of seven in/out values after the handle.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [Guid("EF6F92BE-9133-4110-AF93-D285F456AFB0")]
    [ComImport()]
    public interface IEnumDatabaseFields {
        
        /// <summary>
        /// Every output is ref rather than out, so the caller must initialise all seven variables
        /// before the call, and the values passed are marshalled in as well as out, the name as a
        /// BSTR both ways.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetFirstDBPartField([In()] int handle, [In()] [Out()] ref int KFieldNo, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string DBFieldName, [In()] [Out()] ref int DBFieldNo, [In()] [Out()] ref int DBFieldType, [In()] [Out()] ref int DBFieldLen, [In()] [Out()] ref int DBTableKey, [In()] [Out()] ref int ListIndex);
        
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNextDBPartField([In()] int handle, [In()] [Out()] ref int KFieldNo, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string DBFieldName, [In()] [Out()] ref int DBFieldNo, [In()] [Out()] ref int DBFieldType, [In()] [Out()] ref int DBFieldLen, [In()] [Out()] ref int DBTableKey, [In()] [Out()] ref int ListIndex);
        
        /// <summary>
        /// Same parameter list as the part-field pair; only the member and its slot differ.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetFirstDBCharacteristicField([In()] int handle, [In()] [Out()] ref int KFieldNo, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string DBFieldName, [In()] [Out()] ref int DBFieldNo, [In()] [Out()] ref int DBFieldType, [In()] [Out()] ref int DBFieldLen, [In()] [Out()] ref int DBTableKey, [In()] [Out()] ref int ListIndex);
        
        [DispId(4)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNextDBCharacteristicField([In()] int handle, [In()] [Out()] ref int KFieldNo, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string DBFieldName, [In()] [Out()] ref int DBFieldNo, [In()] [Out()] ref int DBFieldType, [In()] [Out()] ref int DBFieldLen, [In()] [Out()] ref int DBTableKey, [In()] [Out()] ref int ListIndex);
        
        /// <summary>
        /// Same parameter list again, for value fields.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetFirstDBValueField([In()] int handle, [In()] [Out()] ref int KFieldNo, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string DBFieldName, [In()] [Out()] ref int DBFieldNo, [In()] [Out()] ref int DBFieldType, [In()] [Out()] ref int DBFieldLen, [In()] [Out()] ref int DBTableKey, [In()] [Out()] ref int ListIndex);
        
        [DispId(6)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNextDBValueField([In()] int handle, [In()] [Out()] ref int KFieldNo, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string DBFieldName, [In()] [Out()] ref int DBFieldNo, [In()] [Out()] ref int DBFieldType, [In()] [Out()] ref int DBFieldLen, [In()] [Out()] ref int DBTableKey, [In()] [Out()] ref int ListIndex);
    }
    
    /// <summary>
    /// After the handle, each member takes Modul, and all but GetDefaultEvaluationStrategy take
    /// Study as well.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [Guid("7284B001-8733-11D5-A75B-00105A274BB6")]
    [ComImport()]
    public interface IEnumEvaluationStrategy {
        
        /// <summary>
        /// Returns a strategy number and name for the given Modul and Study.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetFirstEvaluationStrategy([In()] int handle, [In()] int Modul, [In()] int Study, out int StratNr, [MarshalAs(UnmanagedType.BStr)] out string StratName);
        
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetNextEvaluationStrategy([In()] int handle, [In()] int Modul, [In()] int Study, out int StratNr, [MarshalAs(UnmanagedType.BStr)] out string StratName);
        
        /// <summary>
        /// Unlike SkipDBSelection, it also returns the StratNr and name, and takes num ahead of
        /// Modul and Study.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SkipEvaluationStrategy([In()] int handle, [In()] int num, [In()] int Modul, [In()] int Study, out int StratNr, [MarshalAs(UnmanagedType.BStr)] out string StratName);
        
        /// <summary>
        /// StratNr is an input here, so this looks up one strategy rather than returning the next
        /// one.
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetEvaluationStrategy([In()] int handle, [In()] int Modul, [In()] int Study, [In()] int StratNr, [MarshalAs(UnmanagedType.BStr)] out string StratName);
        
        /// <summary>
        /// Takes Modul but no Study, and returns both the number and the name.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetDefaultEvaluationStrategy([In()] int handle, [In()] int Modul, out int StratNr, [MarshalAs(UnmanagedType.BStr)] out string StratName);
    }
}
