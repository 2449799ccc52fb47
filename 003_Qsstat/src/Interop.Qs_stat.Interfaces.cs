/*
 * Declares the managed views of a COM server's interfaces so .NET code can enumerate tests, test
 * parameters and users, open and feed data sources, position application windows, run simulations
 * and receive the server's callbacks. Each interface is matched to its COM counterpart by its
 * Guid. DispIds serve late-bound calls, while declaration order fixes the vtable slots for early
 * binding. Each IQsEvents method has a ComVisible(false) delegate with the same parameters, giving
 * .NET subscribers a typed handler for every callback.
 */
using System;
using System.Runtime.InteropServices;

namespace Qs_stat
{
    /// <summary>
    /// No InterfaceType attribute is given, so the CLR treats this interface as dual. Method order
    /// here therefore defines the vtable slots, and inserting or reordering members shifts every
    /// later call onto the wrong slot.
    /// </summary>
    [ComImport]
    [Guid("7896C0A1-C049-11D4-B1C0-00105AD88C31")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface IEnumTest
    {
        /// <summary>
        /// Each test comes back as a number plus a name. The name is marshaled as a BSTR into a
        /// managed string.
        /// </summary>
        [DispId(1)]
        void GetFirstTest([In] int handle, out int TestNr, [MarshalAs(UnmanagedType.BStr)] out string TestName);

        /// <summary>
        /// Only the handle goes in, so the position this advances from is not passed by the caller.
        /// </summary>
        [DispId(2)]
        void GetNextTest([In] int handle, out int TestNr, [MarshalAs(UnmanagedType.BStr)] out string TestName);

        /// <summary>
        /// The num argument is the only thing that distinguishes this from GetNextTest. The landing
        /// test is returned through the same pair of out parameters.
        /// </summary>
        [DispId(3)]
        void SkipTest([In] int handle, [In] int num, out int TestNr, [MarshalAs(UnmanagedType.BStr)] out string TestName);

        /// <summary>
        /// Looks up a name directly by TestNr instead of stepping, so it needs no prior enumeration
        /// call on the handle.
        /// </summary>
        [DispId(4)]
        void GetTestName([In] int handle, [In] int TestNr, [MarshalAs(UnmanagedType.BStr)] out string TestName);
    }

    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [Guid("7896C0A3-C049-11D4-B1C0-00105AD88C31")]
    public interface IEnumTestParameter
    {
        /// <summary>
        /// Only the first call takes a TestNr. The next and skip calls below receive just the
        /// handle, so they continue from whatever test the first call selected.
        /// </summary>
        [DispId(1)]
        void GetFirstTestParamter([In] int handle, [In] int TestNr, out int TestSubNr, [MarshalAs(UnmanagedType.BStr)] out string TestSubName);

        [DispId(2)]
        void GetNextTestParamter([In] int handle, out int TestSubNr, [MarshalAs(UnmanagedType.BStr)] out string TestSubName);

        [DispId(3)]
        void SkipTestParamter([In] int handle, [In] int num, out int TestSubNr, [MarshalAs(UnmanagedType.BStr)] out string TestSubName);

        /// <summary>
        /// Addresses a parameter directly by test number and sub-number, in the same way
        /// GetTestName does for tests.
        /// </summary>
        [DispId(4)]
        void GetTestParameterName([In] int handle, [In] int TestNr, [In] int TestSubNr, [MarshalAs(UnmanagedType.BStr)] out string TestSubName);
    }

    [ComImport]
    [Guid("8FCFCBEF-D258-4665-9CC9-5334CB3C56BD")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface IEnumUser
    {
        /// <summary>
        /// UnmanagedType.Struct marshals the object as a VARIANT, so the list arrives as whatever
        /// variant content the server fills in.
        /// </summary>
        [DispId(1)]
        void GetAllUsers([MarshalAs(UnmanagedType.Struct)] out object UserList);

        /// <summary>
        /// Unlike the other enumerators, the user cursor takes no handle argument.
        /// </summary>
        [DispId(2)]
        void GetFirstUser([MarshalAs(UnmanagedType.BStr)] out string Username);

        [DispId(3)]
        void GetNextUser([MarshalAs(UnmanagedType.BStr)] out string Username);

        /// <summary>
        /// The result comes back as an int through AccessAllowed rather than as a return value.
        /// </summary>
        [DispId(4)]
        void CheckUserAccess([In] int handle, [In][MarshalAs(UnmanagedType.BStr)] string Username, [In] int AccessCode, out int AccessAllowed);
    }

    /// <summary>
    /// This is the only interface here without DispId attributes and without the FDual flag. Its
    /// methods are the callbacks the server raises.
    /// </summary>
    [ComImport]
    [Guid("BF95CF2F-954B-11D4-B1A1-00105AD88C31")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FOleAutomation)]
    public interface IQsEvents
    {
        /// <summary>
        /// A handler must assign state, because out parameters are required to be set before
        /// returning.
        /// </summary>
        void OnGetAliveState(out int state);

        void OnDataAvail([In] int NumOfChars);

        void OnQSSTATInitialized();

        void OnEvaluationDone();

        void OnError([In] int ErrorCode);

        /// <summary>
        /// The six alarm words arrive as unsigned 32-bit values, followed by the part,
        /// characteristic, value and sample numbers they refer to.
        /// </summary>
        void OnStatisticalAlarm([In] uint Alarm_EW_1, [In] uint Alarm_EW_2, [In] uint Alarm_QRK_L, [In] uint Alarm_QRK_S, [In] uint Alarm_CP, [In] uint Alarm_NO_SPC, [In] int Part_Nr, [In] int Char_Nr, [In] int Value_Nr, [In] int Sample_Nr);

        void OnSystemAlarm([In] uint AlarmCode);

        void OnUploadProgress([In] int UploadChildHandle, [In] int UploadState, [In][MarshalAs(UnmanagedType.BStr)] string filename, [In] int FileNo, [In] int NumOfFiles, [In] int PartNo, [In][MarshalAs(UnmanagedType.BStr)] string PartKey, [In] int CharNo, [In][MarshalAs(UnmanagedType.BStr)] string CharKey, [In] int NumOfChars, [In] int ValueNo, [In] int NumOfValues, [In] int ErrorNo, [In][MarshalAs(UnmanagedType.BStr)] string ErrorMsg, [In] int TimeStamp);

        void OnDataAvailExt([In] int handle, [In] int NumOfChars);

        void OnEvaluationDoneExt([In] int handle);

        /// <summary>
        /// Same payload as OnStatisticalAlarm, prefixed with the handle it belongs to.
        /// </summary>
        void OnStatisticalAlarmExt([In] int handle, [In] uint Alarm_EW_1, [In] uint Alarm_EW_2, [In] uint Alarm_QRK_L, [In] uint Alarm_QRK_S, [In] uint Alarm_CP, [In] uint Alarm_NO_SPC, [In] int Part_Nr, [In] int Char_Nr, [In] int Value_Nr, [In] int Sample_Nr);

        void OnSystemAlarmExt([In] int handle, [In] uint AlarmCode);

        void OnQueryOpen([In] int handle, [In] int QueryHandle);

        /// <summary>
        /// Same shape as OnStatisticalAlarmExt, but each alarm arrives as a VARIANT object instead
        /// of a uint. Handlers must inspect the runtime type.
        /// </summary>
        void OnStatisticalAlarmExtVA([In] int handle, [In][MarshalAs(UnmanagedType.Struct)] object Alarm_EW_1, [In][MarshalAs(UnmanagedType.Struct)] object Alarm_EW_2, [In][MarshalAs(UnmanagedType.Struct)] object Alarm_QRK_L, [In][MarshalAs(UnmanagedType.Struct)] object Alarm_QRK_S, [In][MarshalAs(UnmanagedType.Struct)] object Alarm_CP, [In][MarshalAs(UnmanagedType.Struct)] object Alarm_NO_SPC, [In] int Part_Nr, [In] int Char_Nr, [In] int Value_Nr, [In] int Sample_Nr);

        /// <summary>
        /// Accept is in/out, so the value a handler leaves in it is marshaled back to the server.
        /// </summary>
        void OnApplicationClose([In][Out] ref int Accept);

        void OnDataSourceBeforeClose([In] int handle, [In] int DataSourceType, [In][MarshalAs(UnmanagedType.BStr)] string Name, [In][Out] ref int Accept);

        void OnSavingDone([In] int handle);
    }

    /// <summary>
    /// These delegates stay invisible to COM. They exist only as managed handler types, and each
    /// copies the parameter list and marshaling of its IQsEvents method.
    /// </summary>
    [ComVisible(false)]
    public delegate void IQsEvents_OnApplicationCloseEventHandler([In][Out] ref int Accept);

    [ComVisible(false)]
    public delegate void IQsEvents_OnDataAvailEventHandler([In] int NumOfChars);

    [ComVisible(false)]
    public delegate void IQsEvents_OnDataAvailExtEventHandler([In] int handle, [In] int NumOfChars);

    [ComVisible(false)]
    public delegate void IQsEvents_OnDataSourceBeforeCloseEventHandler([In] int handle, [In] int DataSourceType, [In][MarshalAs(UnmanagedType.BStr)] string Name, [In][Out] ref int Accept);

    [ComVisible(false)]
    public delegate void IQsEvents_OnErrorEventHandler([In] int ErrorCode);

    [ComVisible(false)]
    public delegate void IQsEvents_OnEvaluationDoneEventHandler();

    [ComVisible(false)]
    public delegate void IQsEvents_OnEvaluationDoneExtEventHandler([In] int handle);

    [ComVisible(false)]
    public delegate void IQsEvents_OnGetAliveStateEventHandler(out int state);

    [ComVisible(false)]
    public delegate void IQsEvents_OnQSSTATInitializedEventHandler();

    [ComVisible(false)]
    public delegate void IQsEvents_OnQueryOpenEventHandler([In] int handle, [In] int QueryHandle);

    [ComVisible(false)]
    public delegate void IQsEvents_OnSavingDoneEventHandler([In] int handle);

    [ComVisible(false)]
    public delegate void IQsEvents_OnStatisticalAlarmEventHandler([In] uint Alarm_EW_1, [In] uint Alarm_EW_2, [In] uint Alarm_QRK_L, [In] uint Alarm_QRK_S, [In] uint Alarm_CP, [In] uint Alarm_NO_SPC, [In] int Part_Nr, [In] int Char_Nr, [In] int Value_Nr, [In] int Sample_Nr);

    [ComVisible(false)]
    public delegate void IQsEvents_OnStatisticalAlarmExtEventHandler([In] int handle, [In] uint Alarm_EW_1, [In] uint Alarm_EW_2, [In] uint Alarm_QRK_L, [In] uint Alarm_QRK_S, [In] uint Alarm_CP, [In] uint Alarm_NO_SPC, [In] int Part_Nr, [In] int Char_Nr, [In] int Value_Nr, [In] int Sample_Nr);

    [ComVisible(false)]
    public delegate void IQsEvents_OnStatisticalAlarmExtVAEventHandler([In] int handle, [In][MarshalAs(UnmanagedType.Struct)] object Alarm_EW_1, [In][MarshalAs(UnmanagedType.Struct)] object Alarm_EW_2, [In][MarshalAs(UnmanagedType.Struct)] object Alarm_QRK_L, [In][MarshalAs(UnmanagedType.Struct)] object Alarm_QRK_S, [In][MarshalAs(UnmanagedType.Struct)] object Alarm_CP, [In][MarshalAs(UnmanagedType.Struct)] object Alarm_NO_SPC, [In] int Part_Nr, [In] int Char_Nr, [In] int Value_Nr, [In] int Sample_Nr);

    [ComVisible(false)]
    public delegate void IQsEvents_OnSystemAlarmEventHandler([In] uint AlarmCode);

    [ComVisible(false)]
    public delegate void IQsEvents_OnSystemAlarmExtEventHandler([In] int handle, [In] uint AlarmCode);

    [ComVisible(false)]
    public delegate void IQsEvents_OnUploadProgressEventHandler([In] int UploadChildHandle, [In] int UploadState, [In][MarshalAs(UnmanagedType.BStr)] string filename, [In] int FileNo, [In] int NumOfFiles, [In] int PartNo, [In][MarshalAs(UnmanagedType.BStr)] string PartKey, [In] int CharNo, [In][MarshalAs(UnmanagedType.BStr)] string CharKey, [In] int NumOfChars, [In] int ValueNo, [In] int NumOfValues, [In] int ErrorNo, [In][MarshalAs(UnmanagedType.BStr)] string ErrorMsg, [In] int TimeStamp);

    /// <summary>
    /// DispIds here run 17, 18, 19, 2, 9 while the vtable follows declaration order. Late-bound and
    /// early-bound callers therefore address each method by different numbers.
    /// </summary>
    [Guid("894B4055-CC5C-49A8-A635-05E850427384")]
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface IQsSTATApplication
    {
        [DispId(17)]
        void BringToFront();

        [DispId(18)]
        void SendToBack();

        [DispId(19)]
        void ShowStartupWindows();

        /// <summary>
        /// The x and y triples each name a part, characteristic and value. The last four arguments
        /// give the window rectangle.
        /// </summary>
        [DispId(2)]
        void ShowGraphic([In] int GraphicKey, [In] int GraphicSubkey, [In] int PartNo_x, [In] int CharNo_x, [In] int ValueNo_x, [In] int PartNo_y, [In] int CharNo_y, [In] int ValueNo_y, [In] int Left, [In] int Top, [In] int Width, [In] int Height);

        [DispId(9)]
        void ShowReport([In][MarshalAs(UnmanagedType.BStr)] string ReportName, [In] int PageNo, [In] int Left, [In] int Top, [In] int Width, [In] int Height);
    }

    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [Guid("3CC248B0-D54A-496C-A92F-BBD48F9B8EBF")]
    public interface IQsSTATDataSource
    {
        /// <summary>
        /// Takes a file path marshaled as a BSTR.
        /// </summary>
        [DispId(4)]
        void AppendValuesFromFile([In][MarshalAs(UnmanagedType.BStr)] string filename);

        /// <summary>
        /// Callers that omit filetype pass 3. Data is marshaled as a VARIANT.
        /// </summary>
        [DispId(5)]
        void AppendValuesFromStream([In][MarshalAs(UnmanagedType.Struct)] object Data, [In] int filetype = 3);
    }

    /// <summary>
    /// Inherits IEnumerable so C# foreach can walk the collection through the GetEnumerator
    /// redeclared below.
    /// </summary>
    [ComImport]
    [Guid("1DB36055-6004-4CC2-B33C-E1475C2CE554")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface IQsSTATDataSources : System.Collections.IEnumerable
    {
        /// <summary>
        /// Only append and the three reserve objects carry [Optional], so those are the only
        /// arguments C# callers can skip. An omitted reserve object is sent as Type.Missing.
        /// DefaultParameterValue on the earlier ints records a default in metadata but does not
        /// make them optional for C#.
        /// </summary>
        [DispId(3)]
        void OpenFile([In] int handle, [In][MarshalAs(UnmanagedType.BStr)] string filename, [In][DefaultParameterValue(0)] int ReadOnly, [In][DefaultParameterValue(0)] int ShowMESelect, [In][DefaultParameterValue(0)] int AddToRecentFile, [In][DefaultParameterValue(1)] int AllowToSave, [In][DefaultParameterValue(0)][Optional] int append, [In][MarshalAs(UnmanagedType.Struct)][Optional] object reserve1, [In][MarshalAs(UnmanagedType.Struct)][Optional] object reserve2, [In][MarshalAs(UnmanagedType.Struct)][Optional] object reserve3);

        /// <summary>
        /// Data travels as a VARIANT. As in OpenFile, only the reserve objects are optional from
        /// C#, even though the ints carry defaults.
        /// </summary>
        [DispId(4)]
        void TransmitFile([In] int handle, [In][MarshalAs(UnmanagedType.Struct)] object Data, [In][DefaultParameterValue(0)] int ReadOnly, [In][DefaultParameterValue(0)] int ShowMESelect, [In][DefaultParameterValue(1)] int AllowToSave, [In][DefaultParameterValue(0)] int AppendMode, [In][DefaultParameterValue(3)] int filetype, [In][MarshalAs(UnmanagedType.Struct)][Optional] object reserve1, [In][MarshalAs(UnmanagedType.Struct)][Optional] object reserve2, [In][MarshalAs(UnmanagedType.Struct)][Optional] object reserve3);

        /// <summary>
        /// Omitting SaveChanges passes 0.
        /// </summary>
        [DispId(5)]
        void CloseAll([In] int handle, [In] int SaveChanges = 0);

        /// <summary>
        /// DispId -4 is the standard COM new-enum identifier. The custom marshaler wraps the
        /// returned IEnumVARIANT as a managed IEnumerator. The new modifier hides
        /// IEnumerable.GetEnumerator so this COM-bound version is used.
        /// </summary>
        [DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }

    [ComImport]
    [Guid("AE656CF1-BC71-11D4-A686-00105A274BB6")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    public interface IQsSTATSimulation
    {
        /// <summary>
        /// Each byte flag precedes its double (bUsl before Usl, bLsl before Lsl). Param1 through
        /// Param10 are passed positionally, so their order must match the server's declaration.
        /// </summary>
        [DispId(1)]
        void SimulateDistributionModel([In] int handle, [In] int DistributionModel, [In] int NrOfValues, [In] int SampleSize, [In] byte bUsl, [In] double Usl, [In] byte bLsl, [In] double Lsl, [In] int Decimals, [In] double Param1, [In] double Param2, [In] double Param3, [In] double Param4, [In] double Param5, [In] double Param6, [In] double Param7, [In] double Param8, [In] double Param9, [In] double Param10);
    }
}
