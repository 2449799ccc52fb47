/*
 * Declares the event interface that COM interop binds, through ComEventInterface, to the IQsEvents
 * source interface and to IQsEvents_EventProvider, and adds the cleanup and explicit event members
 * to that provider. Each event member forwards += and -= to the provider's public add_ and remove_
 * method of the same event. Those methods advise or unadvise one sink per handler on the shared
 * connection point. Finalize, called from Dispose, tears down whatever sinks remain, under the
 * same lock.
 */
namespace Qs_stat
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The events of the source interface IQsEvents. On a server object, adding a handler goes
    /// through IQsEvents_EventProvider, which advises an IQsEvents_SinkHelper for it.
    /// </summary>
    [ComEventInterface(typeof(IQsEvents), typeof(IQsEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface IQsEvents_Event
    {
        /// <summary>
        /// Each event stores its handler in its own sink helper field, and removal matches on that
        /// field alone.
        /// </summary>
        event IQsEvents_OnGetAliveStateEventHandler OnGetAliveState;
        event IQsEvents_OnDataAvailEventHandler OnDataAvail;
        event IQsEvents_OnQSSTATInitializedEventHandler OnQSSTATInitialized;
        event IQsEvents_OnEvaluationDoneEventHandler OnEvaluationDone;
        event IQsEvents_OnErrorEventHandler OnError;
        event IQsEvents_OnStatisticalAlarmEventHandler OnStatisticalAlarm;
        event IQsEvents_OnSystemAlarmEventHandler OnSystemAlarm;
        event IQsEvents_OnUploadProgressEventHandler OnUploadProgress;
        event IQsEvents_OnDataAvailExtEventHandler OnDataAvailExt;
        event IQsEvents_OnEvaluationDoneExtEventHandler OnEvaluationDoneExt;
        event IQsEvents_OnStatisticalAlarmExtEventHandler OnStatisticalAlarmExt;
        event IQsEvents_OnSystemAlarmExtEventHandler OnSystemAlarmExt;
        event IQsEvents_OnQueryOpenEventHandler OnQueryOpen;
        event IQsEvents_OnStatisticalAlarmExtVAEventHandler OnStatisticalAlarmExtVA;
        event IQsEvents_OnApplicationCloseEventHandler OnApplicationClose;
        event IQsEvents_OnDataSourceBeforeCloseEventHandler OnDataSourceBeforeClose;
        event IQsEvents_OnSavingDoneEventHandler OnSavingDone;
    }

	/// <summary>Joins each event of IQsEvents_Event to the provider's add and remove pair.</summary>
	internal sealed partial class IQsEvents_EventProvider
	{
#pragma warning disable 465
		/// <summary>
		/// Called by Dispose: unadvises every sink still listed and releases the connection point,
		/// under the same monitor as the add and remove methods.
		/// </summary>
		private void Finalize()
		{
			// Locks the provider object, the same monitor every add_ and remove_ method takes, so
			// teardown cannot interleave with a subscription.
			lock (this)
			{
				// Null before any subscription and after the last removal, so Dispose on an unused
				// provider, or after a completed Dispose, returns here.
				if (null == m_ConnectionPoint)
					return;
				// The list is non-null here because Init and the last removal set and clear it
				// together with the connection point.
				foreach (IQsEvents_SinkHelper aEventSinkHelper in m_aEventSinkHelpers)
				{
					m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
				}
				// Unadvise runs for every sink before this release, which is why the test finds no
				// sinks even when the release throws.
				Marshal.ReleaseComObject(m_ConnectionPoint);
				m_ConnectionPoint = null;
				// With both fields null the provider is back in its initial state, and a later add
				// runs Init again.
				m_aEventSinkHelpers = null;
			}
		}
#pragma warning restore 465

		/// <summary>
		/// Explicit implementation: a += on an IQsEvents_Event reference lands here and calls the
		/// public add_ method, which advises a new sink.
		/// </summary>
		event IQsEvents_OnGetAliveStateEventHandler IQsEvents_Event.OnGetAliveState
		{
			add { add_OnGetAliveState(value); }
			remove { remove_OnGetAliveState(value); }
		}
		event IQsEvents_OnDataAvailEventHandler IQsEvents_Event.OnDataAvail
		{
			add { add_OnDataAvail(value); }
			remove { remove_OnDataAvail(value); }
		}
		event IQsEvents_OnQSSTATInitializedEventHandler IQsEvents_Event.OnQSSTATInitialized
		{
			add { add_OnQSSTATInitialized(value); }
			remove { remove_OnQSSTATInitialized(value); }
		}
		event IQsEvents_OnEvaluationDoneEventHandler IQsEvents_Event.OnEvaluationDone
		{
			add { add_OnEvaluationDone(value); }
			remove { remove_OnEvaluationDone(value); }
		}
		event IQsEvents_OnErrorEventHandler IQsEvents_Event.OnError
		{
			add { add_OnError(value); }
			remove { remove_OnError(value); }
		}
		event IQsEvents_OnStatisticalAlarmEventHandler IQsEvents_Event.OnStatisticalAlarm
		{
			add { add_OnStatisticalAlarm(value); }
			remove { remove_OnStatisticalAlarm(value); }
		}
		event IQsEvents_OnSystemAlarmEventHandler IQsEvents_Event.OnSystemAlarm
		{
			add { add_OnSystemAlarm(value); }
			remove { remove_OnSystemAlarm(value); }
		}
		event IQsEvents_OnUploadProgressEventHandler IQsEvents_Event.OnUploadProgress
		{
			add { add_OnUploadProgress(value); }
			remove { remove_OnUploadProgress(value); }
		}
		/// <summary>
		/// OnDataAvailExt has its own pair, separate from OnDataAvail, so removing one never
		/// touches the other's sinks.
		/// </summary>
		event IQsEvents_OnDataAvailExtEventHandler IQsEvents_Event.OnDataAvailExt
		{
			add { add_OnDataAvailExt(value); }
			remove { remove_OnDataAvailExt(value); }
		}
		event IQsEvents_OnEvaluationDoneExtEventHandler IQsEvents_Event.OnEvaluationDoneExt
		{
			add { add_OnEvaluationDoneExt(value); }
			remove { remove_OnEvaluationDoneExt(value); }
		}
		event IQsEvents_OnStatisticalAlarmExtEventHandler IQsEvents_Event.OnStatisticalAlarmExt
		{
			add { add_OnStatisticalAlarmExt(value); }
			remove { remove_OnStatisticalAlarmExt(value); }
		}
		event IQsEvents_OnSystemAlarmExtEventHandler IQsEvents_Event.OnSystemAlarmExt
		{
			add { add_OnSystemAlarmExt(value); }
			remove { remove_OnSystemAlarmExt(value); }
		}
		event IQsEvents_OnQueryOpenEventHandler IQsEvents_Event.OnQueryOpen
		{
			add { add_OnQueryOpen(value); }
			remove { remove_OnQueryOpen(value); }
		}
		event IQsEvents_OnStatisticalAlarmExtVAEventHandler IQsEvents_Event.OnStatisticalAlarmExtVA
		{
			add { add_OnStatisticalAlarmExtVA(value); }
			remove { remove_OnStatisticalAlarmExtVA(value); }
		}
		event IQsEvents_OnApplicationCloseEventHandler IQsEvents_Event.OnApplicationClose
		{
			add { add_OnApplicationClose(value); }
			remove { remove_OnApplicationClose(value); }
		}
		event IQsEvents_OnDataSourceBeforeCloseEventHandler IQsEvents_Event.OnDataSourceBeforeClose
		{
			add { add_OnDataSourceBeforeClose(value); }
			remove { remove_OnDataSourceBeforeClose(value); }
		}
		/// <summary>
		/// The last of the seventeen pairs forwards the same way as the rest.
		/// </summary>
		event IQsEvents_OnSavingDoneEventHandler IQsEvents_Event.OnSavingDone
		{
			add { add_OnSavingDone(value); }
			remove { remove_OnSavingDone(value); }
		}
	}
}
