/*
 * Receives callbacks through the IQsEvents interface and forwards each one to its own public
 * delegate field. Every method checks its field and returns without doing anything when that field
 * is null, so the object does nothing until handlers are stored. Handlers get the arguments
 * exactly as received. Out and ref parameters flow back to the caller through the delegate call.
 */
namespace Qs_stat
{
    using System.Security;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// FHidden marks the class as hidden in the type library. ClassInterfaceType.None means COM
    /// gets no generated class interface, so COM callers reach these methods only through
    /// IQsEvents.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class IQsEvents_SinkHelper : IQsEvents
    {
        /// <summary>
        /// Each delegate field stays null until a caller assigns it, and a null field makes the
        /// matching method a no-op. Because C# delegates are multicast, one field can hold several
        /// handlers combined with +, and all of them run in order on a single callback.
        /// </summary>
        public IQsEvents_OnGetAliveStateEventHandler m_OnGetAliveStateDelegate;
        public IQsEvents_OnDataAvailEventHandler m_OnDataAvailDelegate;
        public IQsEvents_OnQSSTATInitializedEventHandler m_OnQSSTATInitializedDelegate;
        public IQsEvents_OnEvaluationDoneEventHandler m_OnEvaluationDoneDelegate;
        public IQsEvents_OnErrorEventHandler m_OnErrorDelegate;
        public IQsEvents_OnStatisticalAlarmEventHandler m_OnStatisticalAlarmDelegate;
        public IQsEvents_OnSystemAlarmEventHandler m_OnSystemAlarmDelegate;
        public IQsEvents_OnUploadProgressEventHandler m_OnUploadProgressDelegate;
        public IQsEvents_OnDataAvailExtEventHandler m_OnDataAvailExtDelegate;
        public IQsEvents_OnEvaluationDoneExtEventHandler m_OnEvaluationDoneExtDelegate;
        public IQsEvents_OnStatisticalAlarmExtEventHandler m_OnStatisticalAlarmExtDelegate;
        public IQsEvents_OnSystemAlarmExtEventHandler m_OnSystemAlarmExtDelegate;
        public IQsEvents_OnQueryOpenEventHandler m_OnQueryOpenDelegate;
        public IQsEvents_OnStatisticalAlarmExtVAEventHandler m_OnStatisticalAlarmExtVADelegate;
        public IQsEvents_OnApplicationCloseEventHandler m_OnApplicationCloseDelegate;
        public IQsEvents_OnDataSourceBeforeCloseEventHandler m_OnDataSourceBeforeCloseDelegate;
        public IQsEvents_OnSavingDoneEventHandler m_OnSavingDoneDelegate;

        /// <summary>
        /// Set to 0 by the constructor; nothing in this class reads or changes it afterwards.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// With several handlers combined in the field, each must assign state, and the caller
        /// receives only the value left by the last one. For example, handlers that set 1 and then
        /// 0 yield 0.
        /// </summary>
        public void OnGetAliveState(out int state)
        {
            // Needed because an out parameter must be assigned on every path, including the one
            // where no handler is set.
            state = 0;
            if (m_OnGetAliveStateDelegate != null)
            {
                // The delegate takes this as out, so a handler must assign it, and that value goes
                // back to the caller. With no handler, 0 goes back.
                m_OnGetAliveStateDelegate(out state);
                return;
            }
        }

        /// <summary>
        /// The count is passed straight through without a range check, so a handler sees zero or
        /// negative values exactly as sent.
        /// </summary>
        public void OnDataAvail(int NumOfChars)
        {
            if (m_OnDataAvailDelegate != null)
            {
                m_OnDataAvailDelegate(NumOfChars);
                return;
            }
        }

        /// <summary>
        /// Parameterless notifications such as this one and OnEvaluationDone carry no data, so a
        /// handler learns only that the event happened.
        /// </summary>
        public void OnQSSTATInitialized()
        {
            if (m_OnQSSTATInitializedDelegate != null)
            {
                m_OnQSSTATInitializedDelegate();
                return;
            }
        }

        public void OnEvaluationDone()
        {
            if (m_OnEvaluationDoneDelegate != null)
            {
                m_OnEvaluationDoneDelegate();
                return;
            }
        }

        /// <summary>
        /// ErrorCode is forwarded unchanged. The sink neither interprets it nor throws, so an error
        /// callback with no handler is dropped silently.
        /// </summary>
        public void OnError(int ErrorCode)
        {
            if (m_OnErrorDelegate != null)
            {
                m_OnErrorDelegate(ErrorCode);
                return;
            }
        }

        /// <summary>
        /// All ten arguments are forwarded in declared order; the sink neither combines nor checks
        /// the alarm values.
        /// </summary>
        public void OnStatisticalAlarm(uint Alarm_EW_1, uint Alarm_EW_2, uint Alarm_QRK_L, uint Alarm_QRK_S, uint Alarm_CP, uint Alarm_NO_SPC, int Part_Nr, int Char_Nr, int Value_Nr, int Sample_Nr)
        {
            if (m_OnStatisticalAlarmDelegate != null)
            {
                m_OnStatisticalAlarmDelegate(Alarm_EW_1, Alarm_EW_2, Alarm_QRK_L, Alarm_QRK_S, Alarm_CP, Alarm_NO_SPC, Part_Nr, Char_Nr, Value_Nr, Sample_Nr);
                return;
            }
        }

        public void OnSystemAlarm(uint AlarmCode)
        {
            if (m_OnSystemAlarmDelegate != null)
            {
                m_OnSystemAlarmDelegate(AlarmCode);
                return;
            }
        }

        /// <summary>
        /// All fifteen arguments reach the handler in the same order, with strings passed as
        /// received.
        /// </summary>
        public void OnUploadProgress(int UploadChildHandle, int UploadState, string filename, int FileNo, int NumOfFiles, int PartNo, string PartKey, int CharNo, string CharKey, int NumOfChars, int ValueNo, int NumOfValues, int ErrorNo, string ErrorMsg, int TimeStamp)
        {
            if (m_OnUploadProgressDelegate != null)
            {
                m_OnUploadProgressDelegate(UploadChildHandle, UploadState, filename, FileNo, NumOfFiles, PartNo, PartKey, CharNo, CharKey, NumOfChars, ValueNo, NumOfValues, ErrorNo, ErrorMsg, TimeStamp);
                return;
            }
        }

        /// <summary>
        /// The Ext callbacks take a leading handle argument that their plain counterparts lack, and
        /// it is forwarded first, unchanged.
        /// </summary>
        public void OnDataAvailExt(int handle, int NumOfChars)
        {
            if (m_OnDataAvailExtDelegate != null)
            {
                m_OnDataAvailExtDelegate(handle, NumOfChars);
                return;
            }
        }

        public void OnEvaluationDoneExt(int handle)
        {
            if (m_OnEvaluationDoneExtDelegate != null)
            {
                m_OnEvaluationDoneExtDelegate(handle);
                return;
            }
        }

        public void OnStatisticalAlarmExt(int handle, uint Alarm_EW_1, uint Alarm_EW_2, uint Alarm_QRK_L, uint Alarm_QRK_S, uint Alarm_CP, uint Alarm_NO_SPC, int Part_Nr, int Char_Nr, int Value_Nr, int Sample_Nr)
        {
            if (m_OnStatisticalAlarmExtDelegate != null)
            {
                m_OnStatisticalAlarmExtDelegate(handle, Alarm_EW_1, Alarm_EW_2, Alarm_QRK_L, Alarm_QRK_S, Alarm_CP, Alarm_NO_SPC, Part_Nr, Char_Nr, Value_Nr, Sample_Nr);
                return;
            }
        }

        public void OnSystemAlarmExt(int handle, uint AlarmCode)
        {
            if (m_OnSystemAlarmExtDelegate != null)
            {
                m_OnSystemAlarmExtDelegate(handle, AlarmCode);
                return;
            }
        }

        public void OnQueryOpen(int handle, int QueryHandle)
        {
            if (m_OnQueryOpenDelegate != null)
            {
                m_OnQueryOpenDelegate(handle, QueryHandle);
                return;
            }
        }

        /// <summary>
        /// Here the alarm values arrive as object rather than uint and are forwarded without
        /// conversion, so the handler must check their runtime types.
        /// </summary>
        public void OnStatisticalAlarmExtVA(int handle, object Alarm_EW_1, object Alarm_EW_2, object Alarm_QRK_L, object Alarm_QRK_S, object Alarm_CP, object Alarm_NO_SPC, int Part_Nr, int Char_Nr, int Value_Nr, int Sample_Nr)
        {
            if (m_OnStatisticalAlarmExtVADelegate != null)
            {
                m_OnStatisticalAlarmExtVADelegate(handle, Alarm_EW_1, Alarm_EW_2, Alarm_QRK_L, Alarm_QRK_S, Alarm_CP, Alarm_NO_SPC, Part_Nr, Char_Nr, Value_Nr, Sample_Nr);
                return;
            }
        }

        /// <summary>
        /// A handler may overwrite Accept, and the new value returns to the caller. With combined
        /// handlers, each sees the value left by the previous one: if the first sets Accept from 1
        /// to 0, it stays 0 unless a later handler changes it.
        /// </summary>
        public void OnApplicationClose(ref int Accept)
        {
            if (m_OnApplicationCloseDelegate != null)
            {
                m_OnApplicationCloseDelegate(ref Accept);
                return;
            }
        }

        public void OnDataSourceBeforeClose(int handle, int DataSourceType, string Name, ref int Accept)
        {
            if (m_OnDataSourceBeforeCloseDelegate != null)
            {
                // Only Accept is passed by ref, so only it can be answered. With no handler,
                // Accept returns as received.
                m_OnDataSourceBeforeCloseDelegate(handle, DataSourceType, Name, ref Accept);
                return;
            }
        }

        public void OnSavingDone(int handle)
        {
            if (m_OnSavingDoneDelegate != null)
            {
                m_OnSavingDoneDelegate(handle);
                return;
            }
        }

        /// <summary>
        /// Internal, so only code in this assembly can create a sink. The explicit assignments
        /// match the fields' default values, so every callback is a no-op until a handler is
        /// stored.
        /// </summary>
        internal IQsEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_OnGetAliveStateDelegate = null;
            m_OnDataAvailDelegate = null;
            m_OnQSSTATInitializedDelegate = null;
            m_OnEvaluationDoneDelegate = null;
            m_OnErrorDelegate = null;
            m_OnStatisticalAlarmDelegate = null;
            m_OnSystemAlarmDelegate = null;
            m_OnUploadProgressDelegate = null;
            m_OnDataAvailExtDelegate = null;
            m_OnEvaluationDoneExtDelegate = null;
            m_OnStatisticalAlarmExtDelegate = null;
            m_OnSystemAlarmExtDelegate = null;
            m_OnQueryOpenDelegate = null;
            m_OnStatisticalAlarmExtVADelegate = null;
            m_OnApplicationCloseDelegate = null;
            m_OnDataSourceBeforeCloseDelegate = null;
            m_OnSavingDoneDelegate = null;
        }
    }
}
