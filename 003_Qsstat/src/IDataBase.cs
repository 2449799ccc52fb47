/*
 * Declares the managed view of a COM database object so .NET code can call it for stored queries,
 * filters, direct SQL, upload keys, exception reports and data modules. Every method takes an int
 * handle first and returns its results only through out or ref parameters. Create and Load calls
 * hand back int handles for queries, filters, SQL statements or data modules, and later calls pass
 * those handles back in. Matching Free methods release them. GetFirst and GetNext pairs walk
 * result sets one row at a time; because most GetNext calls carry no position argument, the COM
 * object keeps each cursor between calls.
 */
namespace Qs_stat
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The Guid must equal the interface ID in the COM type library, or casting the COM object to
    /// this interface fails. Because the interface is marked dual, early-bound calls go through its
    /// vtable, whose slots follow the order in which the methods are declared here. Inserting,
    /// removing or reordering methods therefore calls the wrong native function, even though each
    /// DispId still names the right method for IDispatch callers. BStr strings and Struct objects
    /// (VARIANTs, which can hold arrays such as Part_Char_List or KResultList) are marshalled by
    /// the runtime. Parameters marked both In and Out are sent to the object and read back after
    /// the call.
    /// </summary>
    [ComImport()]
    [Guid("11853321-12CB-11D5-B22D-00105AD88C31")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IDataBase
    {
        /// <summary>
        ///GetFirstQueryName Method </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstQueryName([In()] int handle, [MarshalAs(UnmanagedType.BStr)] out string QueryName);

        /// <summary>
        ///GetNextQueryName Method</summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextQueryName([In()] int handle, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string QueryName);

        /// <summary>
        ///LoadQuery Method</summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void LoadQuery([In()] int handle, [In()] [MarshalAs(UnmanagedType.BStr)] string QueryName, out int QueryHandle);

        /// <summary>
        ///CreateQuery Method</summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CreateQuery([In()] int handle, out int QueryHandle);

        /// <summary>
        ///AddFilterToQuery Method</summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AddFilterToQuery([In()] int handle, [In()] int QueryHandle, [In()] int FilterHandle, [In()] byte QueryLevel, [In()] int Part_Key, [In()] int Char_Key);
        
        /// <summary>
        ///AddSortToQuery Method</summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AddSortToQuery([In()] int handle, [In()] int QueryHandle, [In()] int SortKey, [In()] byte Direction);

        /// <summary>
        ///AddFunctionToQuery Method</summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AddFunctionToQuery([In()] int handle, [In()] int QueryHandle, [In()] int FunctionHandle, [In()] byte QueryLevel, [In()] int Part_Key, [In()] int Char_Key);

        /// <summary>
        ///AddAutoSelectToQuery Method</summary>
        [DispId(8)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AddAutoSelectToQuery([In()] int handle, [In()] int QueryHandle, [In()] int AutoSelectHandle, [In()] byte QueryLevel, [In()] int Part_Key, [In()] int Char_Key);

        /// <summary>
        ///SaveQuery Method</summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SaveQuery([In()] int handle, [In()] [MarshalAs(UnmanagedType.BStr)] string QueryName, [In()] int QueryHandle);

        /// <summary>
        ///ExecuteQuery Method</summary>
        [DispId(10)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ExecuteQuery([In()] int handle, [In()] int QueryHandle, [In()] [MarshalAs(UnmanagedType.Struct)] object Part_Char_List);
        
        /// <summary>
        ///GetFirstPartQuery Method</summary>
        [DispId(11)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstPartQuery([In()] int handle, [In()] int QueryHandle, [MarshalAs(UnmanagedType.Struct)] [In()] object KFieldList, out int Part_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList);

        /// <summary>
        ///GetNextPartQuery Method</summary>
        [DispId(12)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextPartQuery([In()] int handle, [In()] int QueryHandle, out int Part_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList);

        /// <summary>
        ///SkipPartQuery Method</summary>
        [DispId(13)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SkipPartQuery([In()] int handle, [In()] int QueryHandle, [In()] int num, out int Part_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList);

        /// <summary>
        ///GetFirstCharQuery Method</summary>
        [DispId(14)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstCharQuery([In()] int handle, [In()] int QueryHandle, [MarshalAs(UnmanagedType.Struct)] [In()] object KFieldList, [In()] int Part_Key, out int Char_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList);

        /// <summary>
        ///GetNextCharQuery Method</summary>
        [DispId(15)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextCharQuery([In()] int handle, [In()] int QueryHandle, out int Char_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList);

        /// <summary>
        ///SkipCharQuery Method</summary>
        [DispId(16)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SkipCharQuery([In()] int handle, [In()] int QueryHandle, [In()] int num, out int Char_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList);

        /// <summary>
        ///GetFirstValueQuery Method</summary>
        [DispId(32)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstValueQuery([In()] int handle, [In()] int QueryHandle, [MarshalAs(UnmanagedType.Struct)] [In()] object KFieldList, [In()] int Part_Key, [In()] int Char_Key, out int Value_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList);

        /// <summary>
        ///GetNextValueQuery Method</summary>
        [DispId(48)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextValueQuery([In()] int handle, [In()] int QueryHandle, out int Value_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList);

        /// <summary>
        ///SkipValueQuery Method</summary>
        [DispId(64)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SkipValueQuery([In()] int handle, [In()] int QueryHandle, [In()] int num, out int Value_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList);

        /// <summary>
        ///FreeQuery Method</summary>
        [DispId(80)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void FreeQuery([In()] int handle, [In()] int QueryHandle);

        /// <summary>
        ///GetFirstFilterName Method</summary>
        [DispId(96)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstFilterName([In()] int handle, [MarshalAs(UnmanagedType.BStr)] out string FilterName);

        /// <summary>
        ///GetNextFilterName Method</summary>
        [DispId(112)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextFilterName([In()] int handle, [MarshalAs(UnmanagedType.BStr)] out string FilterName);

        /// <summary>
        ///LoadFilter Method</summary>
        [DispId(128)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void LoadFilter([In()] int handle, [In()] [MarshalAs(UnmanagedType.BStr)] string FilterName, out int FilterHandle);

        /// <summary>
        ///CreateFilterFromFilters Method</summary>
        [DispId(144)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CreateFilterFromFilters([In()] int handle, [In()] byte FilterOperator, [MarshalAs(UnmanagedType.Struct)] [In()] object SourceFilters, out int FilterHandle);

        /// <summary>
        ///CreateFilter Method</summary>
        [DispId(160)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CreateFilter([In()] int handle, [In()] byte k_r_key, [In()] int ausgabepunkt, [In()] [MarshalAs(UnmanagedType.BStr)] string Condition, [In()] byte CompOp, out int FilterHandle);

        /// <summary>
        ///CreateFilterFromSQL Method</summary>
        [DispId(176)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CreateFilterFromSQL([In()] int handle, [In()] [MarshalAs(UnmanagedType.BStr)] string FilterString, out int FilterHandle);

        /// <summary>
        ///SaveFilter Method</summary>
        [DispId(192)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SaveFilter([In()] int handle, [In()] [MarshalAs(UnmanagedType.BStr)] string FilterName, [In()] int FilterHandle);

        /// <summary>
        ///FreeFilter Method</summary>
        [DispId(208)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void FreeFilter([In()] int handle, [In()] int FilterHandle);

        /// <summary>
        ///CreateDirectSQL Method</summary>
        [DispId(224)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CreateDirectSQL([In()] int handle, out int SQLHandle);

        /// <summary>
        ///GetFirstDirectSQLRow Method</summary>
        [DispId(240)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstDirectSQLRow([In()] int handle, [In()] int SQLHandle, [MarshalAs(UnmanagedType.Struct)] out object ResultList);

        /// <summary>
        ///GetNextDirectSQLRow Method</summary>
        [DispId(256)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextDirectSQLRow([In()] int handle, [In()] int SQLHandle, [MarshalAs(UnmanagedType.Struct)] out object ResultList);

        /// <summary>
        ///FreeDirectSQL Method</summary>
        [DispId(512)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void FreeDirectSQL([In()] int handle, [In()] int SQLHandle);

        /// <summary>
        ///RecentSerNo_First Method</summary>
        [DispId(26)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void RecentSerNo_First([In()] int handle, [In()] int PartKey, [MarshalAs(UnmanagedType.BStr)] out string SerialNo);

        /// <summary>
        ///RecentSerNo_Next Method</summary>
        [DispId(27)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void RecentSerNo_Next([In()] int handle, [MarshalAs(UnmanagedType.BStr)] out string SerialNo);

        /// <summary>
        ///Get_n_Buildphases Method</summary>
        [DispId(28)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Get_n_Buildphases([In()] int handle, [MarshalAs(UnmanagedType.Struct)] [In()] object PartKeyList, [In()] int Number, [MarshalAs(UnmanagedType.Struct)] out object BuiltPhaseList);

        /// <summary>
        ///GetBuildphases Method</summary>
        [DispId(29)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetBuildphases([In()] int handle, [In()] [MarshalAs(UnmanagedType.BStr)] string FirstPhase, [In()] [MarshalAs(UnmanagedType.BStr)] string LastPhase, [MarshalAs(UnmanagedType.Struct)] out object BuiltPhaseList);

        /// <summary>
        ///Benchmark Method</summary>
        [DispId(30)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Benchmark([In()] int handle, [In()] [Out()] [MarshalAs(UnmanagedType.Struct)] ref object PartKeyList, [MarshalAs(UnmanagedType.Struct)] [In()] object BuiltPhaseList, [MarshalAs(UnmanagedType.Struct)] [In()] object OutputPointList);

        /// <summary>
        ///OpeningLine2 Method</summary>
        [DispId(31)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void OpeningLine2([In()] int handle, [MarshalAs(UnmanagedType.BStr)] [In()] string SerialNoA, [MarshalAs(UnmanagedType.BStr)] [In()] string SerialNoB, [In()] int PartKeyA, [In()] int PartKeyB, [MarshalAs(UnmanagedType.Struct)] [In()] object CharPairList);
        
        /// <summary>
        ///ExecuteDirectSQL Method</summary>
        [DispId(33)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ExecuteDirectSQL([In()] int handle, [In()] int SQLHandle, [In()] [MarshalAs(UnmanagedType.BStr)] string SQLString, [MarshalAs(UnmanagedType.Struct)] out object FieldList);

        /// <summary>
        ///GetFirstKeyFromLastUpload Method</summary>
        [DispId(34)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstKeyFromLastUpload([In()] int handle, [In()] int DMHandle, [In()] [Out()] ref int UploadKey, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string filename);

        /// <summary>
        ///GetNextKeyFromLastUpload Method</summary>
        [DispId(35)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextKeyFromLastUpload([In()] int handle, [In()] int DMHandle, [In()] [Out()] ref int UploadKey, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string filename);

        /// <summary>
        ///LoadFromLastUpload Method</summary>
        [DispId(36)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void LoadFromLastUpload([In()] int handle, [In()] int QueryHandle, [In()] int UploadKey);

        /// <summary>
        ///CalculateQueryExceptionReports Method</summary>
        [DispId(37)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CalculateQueryExceptionReports([In()] int handle, [In()] int DMHandle, [In()] int OutputFormat, [In()] [MarshalAs(UnmanagedType.BStr)] string CentralUploadDir, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string ErrorMsg, [In()] [Out()] ref int ExceptionCount, [In()] [MarshalAs(UnmanagedType.BStr)] string ConfName, [In()] bool MakePDF, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string AlarmSListe);

        /// <summary>
        ///AddQueryAlarmsToDatabase Method</summary>
        [DispId(38)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AddQueryAlarmsToDatabase([In()] int handle, [In()] int DMHandle, [In()] [MarshalAs(UnmanagedType.BStr)] string filename, [In()] int MAXOPEN, [In()] int MAXCLOSE, [In()] int AUTOEVENT);

        /// <summary>
        ///GetFirstExceptionReport Method</summary>
        [DispId(39)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstExceptionReport([In()] int handle, [In()] int DMHandle, [In()] int AlarmID, out int PageNo, [MarshalAs(UnmanagedType.Struct)] out object Report);

        /// <summary>
        ///GetNextExceptionReport Method</summary>
        [DispId(40)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextExceptionReport([In()] int handle, [In()] int DMHandle, out int PageNo, [MarshalAs(UnmanagedType.Struct)] out object Report);

        /// <summary>
        ///SetQueryProperty Method</summary>
        [DispId(17)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetQueryProperty([In()] int handle, [In()] int QueryHandle, [In()] int PropertyKey, [In()] [MarshalAs(UnmanagedType.BStr)] string PropertyValue);

        /// <summary>
        ///GetFirstReportingReportZuordnung Method</summary>
        [DispId(18)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstReportingReportZuordnung([In()] int handle, [In()] int DMHandle, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string ConfName);

        /// <summary>
        ///GetNextReportingReportZuordnung Method</summary>
        [DispId(19)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextReportingReportZuordnung([In()] int handle, [In()] int DMHandle, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string ConfName);

        /// <summary>
        ///LoadQueryExt Method</summary>
        [DispId(20)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void LoadQueryExt([In()] int handle, [In()] [MarshalAs(UnmanagedType.BStr)] string QueryName, out int QueryHandle, [MarshalAs(UnmanagedType.Struct)] out object Part_Char_List);

        /// <summary>
        ///GetFirstAusgabepunktZuordnung Method</summary>
        [DispId(21)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstAusgabepunktZuordnung([In()] int handle, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string ConfName);

        /// <summary>
        ///GetNextAusgabepunktZuordnung Method</summary>
        [DispId(22)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextAusgabepunktZuordnung([In()] int handle, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string ConfName);

        /// <summary>
        ///Save_Results Method</summary>
        [DispId(23)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Save_Results([In()] int handle, [In()] int QueryHandle, [In()] [MarshalAs(UnmanagedType.BStr)] string ConfName);

        /// <summary>
        ///CreateDataModul Method</summary>
        [DispId(24)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CreateDataModul([In()] int handle, out int DMHandle);

        /// <summary>
        ///FreeDataModul Method</summary>
        [DispId(25)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void FreeDataModul([In()] int handle, [In()] int DMHandle);

        /// <summary>
        ///OpenPartQueryTM Method</summary>
        [DispId(41)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void OpenPartQueryTM([In()] int handle, [In()] int QueryHandle, [MarshalAs(UnmanagedType.Struct)] [In()] object KFieldList, [In()] int threadmode);

        /// <summary>
        ///GetFirstPartQueryTM Method</summary>
        [DispId(42)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstPartQueryTM([In()] int handle, [In()] int QueryHandle, out int Part_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList, [In()] int threadmode);

        /// <summary>
        ///GetNextPartQueryTM Method</summary>
        [DispId(43)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextPartQueryTM([In()] int handle, [In()] int QueryHandle, out int Part_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList, [In()] int threadmode);

        /// <summary>
        ///OpenCharQueryTM Method</summary>
        [DispId(44)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void OpenCharQueryTM([In()] int handle, [In()] int QueryHandle, [MarshalAs(UnmanagedType.Struct)] [In()] object KFieldList, [In()] int Part_Key, [In()] int threadmode);

        /// <summary>
        ///GetFirstCharQueryTM Method</summary>
        [DispId(45)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstCharQueryTM([In()] int handle, [In()] int QueryHandle, out int Char_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList, [In()] int threadmode);

        /// <summary>
        ///GetNextCharQueryTM Method</summary>
        [DispId(46)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextCharQueryTM([In()] int handle, [In()] int QueryHandle, out int Char_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList, [In()] int threadmode);

        /// <summary>
        ///OpenValueQueryTM Method</summary>
        [DispId(47)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void OpenValueQueryTM([In()] int handle, [In()] int QueryHandle, [MarshalAs(UnmanagedType.Struct)] [In()] object KFieldList, [In()] int Part_Key, [In()] int Char_Key, [In()] int threadmode);

        /// <summary>
        ///GetFirstValueQueryTM Method</summary>
        [DispId(49)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstValueQueryTM([In()] int handle, [In()] int QueryHandle, out int Value_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList, [In()] int threadmode);

        /// <summary>
        ///GetNextValueQueryTM Method</summary>
        [DispId(50)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextValueQueryTM([In()] int handle, [In()] int QueryHandle, out int Value_Key, [MarshalAs(UnmanagedType.Struct)] out object KResultList, [In()] int threadmode);

        /// <summary>
        ///CompactDataBase Method</summary>
        [DispId(51)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CompactDataBase([In()] int handle, [In()] int DMHandle);

        /// <summary>
        ///AddPartCharacteristicListToQuery Method</summary>
        [DispId(52)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AddPartCharacteristicListToQuery([In()] int handle, [In()] int QueryHandle, [MarshalAs(UnmanagedType.Struct)] [In()] object Part_Char_List);

        /// <summary>
        ///AddSortByFieldStrToQuery Method</summary>
        [DispId(53)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void AddSortByFieldStrToQuery([In()] int handle, [In()] int QueryHandle, [In()] [MarshalAs(UnmanagedType.BStr)] string SortField, [In()] int Level, [In()] byte Direction);

        /// <summary>
        ///LoadSelectFromLastUpload Method</summary>
        [DispId(54)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void LoadSelectFromLastUpload([In()] int handle, [In()] int QueryHandle, [In()] int UploadKey, [In()] int Filterkey);

        /// <summary>
        ///EMailSchicken Method</summary>
        [DispId(55)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void EMailSchicken([In()] int handle, [MarshalAs(UnmanagedType.BStr)] out string ErrorMsg, [In()] [MarshalAs(UnmanagedType.BStr)] string AN_EMailList, [In()] [MarshalAs(UnmanagedType.BStr)] string Betreff, [In()] [MarshalAs(UnmanagedType.BStr)] string Body, [In()] [MarshalAs(UnmanagedType.BStr)] string Anhang);

        /// <summary>
        ///GetFirstAusgabepunktZuordnung_EXT Method</summary>
        [DispId(56)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstAusgabepunktZuordnung_EXT([In()] int handle, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string ConfName, [In()] [Out()] ref int StratKey);

        /// <summary>
        ///GetNextAusgabepunktZuordnung_EXT Method</summary>
        [DispId(57)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextAusgabepunktZuordnung_EXT([In()] int handle, [In()] [Out()] [MarshalAs(UnmanagedType.BStr)] ref string ConfName, [In()] [Out()] ref int StratKey);

        /// <summary>
        ///ExecuteQueryTM Method</summary>
        [DispId(58)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void ExecuteQueryTM([In()] int handle, [In()] int QueryHandle, [In()] [MarshalAs(UnmanagedType.Struct)] object Part_Char_List, [In()] int threadmode);

        /// <summary>
        ///GetFirstDirectSQLRowAsVariant Method</summary>
        [DispId(59)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstDirectSQLRowAsVariant([In()] int handle, [In()] int SQLHandle, [MarshalAs(UnmanagedType.Struct)] out object ResultList);

        /// <summary>
        ///GetNextDirectSQLRowAsVariant Method</summary>
        [DispId(60)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextDirectSQLRowAsVariant([In()] int handle, [In()] int SQLHandle, [MarshalAs(UnmanagedType.Struct)] out object ResultList);

        /// <summary>
        ///CreateQueryFromXML Method</summary>
        [DispId(61)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void CreateQueryFromXML([In()] int handle, [In()] [MarshalAs(UnmanagedType.BStr)] string XmlLoadQuery, out int QueryHandle);

        /// <summary>
        ///GetFirstFilterNameExt Method</summary>
        [DispId(201)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetFirstFilterNameExt([In()] int handle, out int FilterLevel, out int FilterIdent, [MarshalAs(UnmanagedType.BStr)] out string FilterName);

        /// <summary>
        ///GetNextFilterNameExt Method</summary>
        [DispId(202)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetNextFilterNameExt([In()] int handle, out int FilterLevel, out int FilterIdent, [MarshalAs(UnmanagedType.BStr)] out string FilterName);

        /// <summary>
        ///LoadFilterByID Method</summary>
        [DispId(203)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void LoadFilterByID([In()] int handle, [In()] int FilterIdent, [MarshalAs(UnmanagedType.BStr)] out string FilterName, out int FilterHandle);
    }
}
