namespace Qs_stat
{
    using System.Security;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// Receives the application's COM event calls and forwards each to the matching delegate field.
    /// A null field means no subscriber, so that event is dropped with no effect.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class IQsEvents_SinkHelper : IQsEvents
    {
        /// <summary>
        /// The fields are public so subscription code can combine handlers into them or remove
        /// them. The field is read once per check, so removal from another thread between the check
        /// and the call is not guarded here.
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
        /// Zero until set by code outside this class. It lets the connection this sink belongs to
        /// be identified later.
        /// </summary>
        public int m_dwCookie;

        public void OnGetAliveState(out int a)
        {
            a = 0;
            // An exception thrown by the handler is not caught here and propagates back across the
            // COM call.
            if (m_OnGetAliveStateDelegate != null)
            {
                // The delegate takes this as out, so a handler must assign it, and that value goes
                // back to the caller. With no handler, 0 goes back.
                m_OnGetAliveStateDelegate(out a);
                return;
            }
        }

        public void OnDataAvail(int a)
        {
            if (m_OnDataAvailDelegate != null)
            {
                m_OnDataAvailDelegate(a);
                return;
            }
        }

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

        public void OnError(int a)
        {
            if (m_OnErrorDelegate != null)
            {
                m_OnErrorDelegate(a);
                return;
            }
        }

        public void OnStatisticalAlarm(uint a, uint b, uint c, uint d, uint e, uint f, int g, int h, int i, int j)
        {
            if (m_OnStatisticalAlarmDelegate != null)
            {
                m_OnStatisticalAlarmDelegate(a, b, c, d, e, f, g, h, i, j);
                return;
            }
        }

        public void OnSystemAlarm(uint a)
        {
            if (m_OnSystemAlarmDelegate != null)
            {
                m_OnSystemAlarmDelegate(a);
                return;
            }
        }

        /// <summary>
        /// All fifteen arguments are passed in the same order as received, so the delegate's
        /// parameter order must match this method's exactly.
        /// </summary>
        public void OnUploadProgress(int a, int b, string c, int d, int e, int f, string g, int h, string i, int j, int k, int l, int m, string n, int o)
        {
            if (m_OnUploadProgressDelegate != null)
            {
                m_OnUploadProgressDelegate(a, b, c, d, e, f, g, h, i, j, k, l, m, n, o);
                return;
            }
        }

        public void OnDataAvailExt(int a, int b)
        {
            if (m_OnDataAvailExtDelegate != null)
            {
                m_OnDataAvailExtDelegate(a, b);
                return;
            }
        }

        public void OnEvaluationDoneExt(int a)
        {
            if (m_OnEvaluationDoneExtDelegate != null)
            {
                m_OnEvaluationDoneExtDelegate(a);
                return;
            }
        }

        public void OnStatisticalAlarmExt(int a, uint b, uint c, uint d, uint e, uint f, uint g, int h, int i, int j, int k)
        {
            if (m_OnStatisticalAlarmExtDelegate != null)
            {
                m_OnStatisticalAlarmExtDelegate(a, b, c, d, e, f, g, h, i, j, k);
                return;
            }
        }

        public void OnSystemAlarmExt(int a, uint b)
        {
            if (m_OnSystemAlarmExtDelegate != null)
            {
                m_OnSystemAlarmExtDelegate(a, b);
                return;
            }
        }

        public void OnQueryOpen(int a, int b)
        {
            if (m_OnQueryOpenDelegate != null)
            {
                m_OnQueryOpenDelegate(a, b);
                return;
            }
        }

        /// <summary>
        /// The object parameters carry whatever the interop layer marshalled from the caller's
        /// variant arguments. They are passed on without any conversion.
        /// </summary>
        public void OnStatisticalAlarmExtVA(int a, object b, object c, object d, object e, object f, object g, int h, int i, int j, int k)
        {
            if (m_OnStatisticalAlarmExtVADelegate != null)
            {
                m_OnStatisticalAlarmExtVADelegate(a, b, c, d, e, f, g, h, i, j, k);
                return;
            }
        }

        public void OnApplicationClose(ref int a)
        {
            if (m_OnApplicationCloseDelegate != null)
            {
                // The handler may change the value, and it flows back to the application. With
                // several handlers combined, each sees the value the previous one left.
                m_OnApplicationCloseDelegate(ref a);
                return;
            }
        }

        public void OnDataSourceBeforeClose(int a, int b, string c, ref int d)
        {
            if (m_OnDataSourceBeforeCloseDelegate != null)
            {
                // Only d is passed by ref, so only it can be answered. With no handler, d returns
                // as received.
                m_OnDataSourceBeforeCloseDelegate(a, b, c, ref d);
                return;
            }
        }

        public void OnSavingDone(int a)
        {
            if (m_OnSavingDoneDelegate != null)
            {
                m_OnSavingDoneDelegate(a);
                return;
            }
        }

        /// <summary>
        /// Only code in this assembly can create a sink. Every handler starts null, so no event
        /// reaches a client until a delegate is attached.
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
