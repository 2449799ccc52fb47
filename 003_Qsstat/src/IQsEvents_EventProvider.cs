using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;
using System.Security.Permissions;

namespace Qs_stat
{
	#pragma warning disable 108

	/// <SUMMARY>
	/// IQsEvents_EventProvider class.
	/// </SUMMARY>

	internal sealed partial class IQsEvents_EventProvider : Qs_stat.IQsEvents_Event, System.IDisposable
	{
			
		/// <summary>
		///  Member variables
		/// </summary>
		
		private IConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// One sink helper per subscription, across all event kinds. It is null before the first
		/// subscription and again after the last one is removed.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Null until the first subscription calls Init, and null again after the last sink is
		/// unadvised. A null value is what makes the next add run Init.
		/// </summary>
		private IConnectionPoint m_ConnectionPoint;

		/// <summary>
		/// IQsEvents_EventProvider : constructor
		/// Takes an Rcw as a parameter and keeps it as the IConnectionPointContainer.
		/// </summary>

		public IQsEvents_EventProvider (object rcw)
		{
			// An object without IConnectionPointContainer throws InvalidCastException here. A null
			// argument is stored as it is and fails only at the first subscription, when Init
			// calls FindConnectionPoint on it.
			m_ConnectionPointContainer = (IConnectionPointContainer)rcw;
		}

		/// <summary>
		///  Init() method : 
		/// 	Searches the connnectionpoints supported by the COMdbject for the interface marked [source] in its COM object definition.
		///  
		/// </summary>

		private void Init()
		{
			// Runs only when m_ConnectionPoint is null, and only under the lock taken by an add
			// method. It sets the connection point together with a fresh, empty sink list, so the
			// two fields are set and cleared as a pair.
			IConnectionPoint pCP = null;
			// IID of the event interface looked up in the container. If the container does not
			// expose it, FindConnectionPoint fails, the interop layer throws a COMException, and
			// m_ConnectionPoint stays null so the next add retries.
			Guid _IQsEvents = new Guid (0xbf95cf2f, 0x954b, 0x11d4, 0xb1, 0xa1, 0x00, 0x10, 0x5a, 0xd8, 0x8c, 0x31);
			m_ConnectionPointContainer.FindConnectionPoint(ref _IQsEvents, out pCP);
			m_ConnectionPoint = pCP;	
			// The list is replaced rather than cleared, because after the last removal it is null.
			m_aEventSinkHelpers = new ArrayList();
		}

		#region IQsEvents_Event Implementation
			
		/// <summary>
		///  OnGetAliveState member
		/// </summary>
		public void add_OnGetAliveState(IQsEvents_OnGetAliveStateEventHandler IQsEvents_OnGetAliveStateDelegateToAdd)
		{
			// Each call advises a new sink helper, even for a delegate that is already subscribed.
			// Subscribing the same handler twice gives two helpers with separate cookies, and two
			// removals are needed to drop both.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			// Serializes with every other add and remove on this instance, so the lazy Init, the
			// list and the connection point never change concurrently.
			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				// Advise comes first: if it throws, the helper never reaches the list and there is
				// no cookie to undo.
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				// The cookie is the only handle Unadvise accepts, so it is stored with the helper
				// that owns the connection.
				aEventSinkHelper.m_dwCookie = nCookie;
				// Only this one delegate field is set. Removal finds the helper by this field, so
				// each helper serves exactly one event kind.
				aEventSinkHelper.m_OnGetAliveStateDelegate = IQsEvents_OnGetAliveStateDelegateToAdd;
				// Listed last, after the connection exists, so every listed helper holds a cookie
				// from a successful Advise.
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnGetAliveState member
		/// </summary>
		public void remove_OnGetAliveState(IQsEvents_OnGetAliveStateEventHandler IQsEvents_OnGetAliveStateDelegateToRemove)
		{

			// Removes at most one matching sink per call. A handler that was never added, or a
			// null argument, matches nothing and the call does nothing.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			// Uses the same monitor as the add methods, so a removal cannot interleave with a lazy
			// Init or another add or remove. The null check below also covers a provider that
			// never had a subscription.
			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				// The count is read once before the loop, and the loop breaks right after
				// RemoveAt, so the shrinking list is never indexed past its end.
				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					// Matching uses Delegate.Equals, which compares type, target, method and
					// invocation list. Helpers created for other event kinds have a null field
					// here and are skipped.
					if (null != aEventSinkHelper.m_OnGetAliveStateDelegate && (aEventSinkHelper.m_OnGetAliveStateDelegate.Equals(IQsEvents_OnGetAliveStateDelegateToRemove)))
					{
						// The helper leaves the list before Unadvise is called, so if Unadvise
						// throws, the helper is already gone from the list while the connection
						// point is still held.
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						// nEventSinkCount is the size before RemoveAt, so 1 means the list is now
						// empty across all event kinds, not only this one. For example, one
						// OnDataAvail sink and one OnError sink give a count of 2, so removing
						// either leaves the connection point held.
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							// Clearing both fields returns the provider to its initial state; the
							// next add sees m_ConnectionPoint null and runs Init again.
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						// Stops after the first match, so when identical subscriptions exist, the
						// others stay advised.
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnDataAvail member
		/// </summary>
		public void add_OnDataAvail(IQsEvents_OnDataAvailEventHandler IQsEvents_OnDataAvailDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState: lazy Init, then a new advised sink holding only
			// the OnDataAvail delegate.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnDataAvailDelegate = IQsEvents_OnDataAvailDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnDataAvail member
		/// </summary>
		public void remove_OnDataAvail(IQsEvents_OnDataAvailEventHandler IQsEvents_OnDataAvailDelegateToRemove)
		{

			// Same steps as remove_OnGetAliveState: the first matching OnDataAvail sink is
			// unadvised, and the connection is released only when no sink of any kind remains.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnDataAvailDelegate && (aEventSinkHelper.m_OnDataAvailDelegate.Equals(IQsEvents_OnDataAvailDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnQSSTATInitialized member
		/// </summary>
		public void add_OnQSSTATInitialized(IQsEvents_OnQSSTATInitializedEventHandler IQsEvents_OnQSSTATInitializedDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnQSSTATInitialized delegate in
			// a new advised sink.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnQSSTATInitializedDelegate = IQsEvents_OnQSSTATInitializedDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnQSSTATInitialized member
		/// </summary>
		public void remove_OnQSSTATInitialized(IQsEvents_OnQSSTATInitializedEventHandler IQsEvents_OnQSSTATInitializedDelegateToRemove)
		{

			// Unadvises the first matching OnQSSTATInitialized sink; the connection point is
			// released only with the last sink overall.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnQSSTATInitializedDelegate && (aEventSinkHelper.m_OnQSSTATInitializedDelegate.Equals(IQsEvents_OnQSSTATInitializedDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnEvaluationDone member
		/// </summary>
		public void add_OnEvaluationDone(IQsEvents_OnEvaluationDoneEventHandler IQsEvents_OnEvaluationDoneDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState; a duplicate OnEvaluationDone handler gets its own
			// sink and cookie.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnEvaluationDoneDelegate = IQsEvents_OnEvaluationDoneDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnEvaluationDone member
		/// </summary>
		public void remove_OnEvaluationDone(IQsEvents_OnEvaluationDoneEventHandler IQsEvents_OnEvaluationDoneDelegateToRemove)
		{

			// Unadvises one matching OnEvaluationDone sink per call; unknown or null handlers
			// change nothing.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnEvaluationDoneDelegate && (aEventSinkHelper.m_OnEvaluationDoneDelegate.Equals(IQsEvents_OnEvaluationDoneDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnError member
		/// </summary>
		public void add_OnError(IQsEvents_OnErrorEventHandler IQsEvents_OnErrorDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnError delegate in a new
			// advised sink.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnErrorDelegate = IQsEvents_OnErrorDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnError member
		/// </summary>
		public void remove_OnError(IQsEvents_OnErrorEventHandler IQsEvents_OnErrorDelegateToRemove)
		{

			// Unadvises the first matching OnError sink; the connection point is released only
			// when the list holds nothing else.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnErrorDelegate && (aEventSinkHelper.m_OnErrorDelegate.Equals(IQsEvents_OnErrorDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnStatisticalAlarm member
		/// </summary>
		public void add_OnStatisticalAlarm(IQsEvents_OnStatisticalAlarmEventHandler IQsEvents_OnStatisticalAlarmDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnStatisticalAlarm delegate.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnStatisticalAlarmDelegate = IQsEvents_OnStatisticalAlarmDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnStatisticalAlarm member
		/// </summary>
		public void remove_OnStatisticalAlarm(IQsEvents_OnStatisticalAlarmEventHandler IQsEvents_OnStatisticalAlarmDelegateToRemove)
		{

			// Unadvises one matching OnStatisticalAlarm sink; sinks for other event kinds keep the
			// connection point alive.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnStatisticalAlarmDelegate && (aEventSinkHelper.m_OnStatisticalAlarmDelegate.Equals(IQsEvents_OnStatisticalAlarmDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnSystemAlarm member
		/// </summary>
		public void add_OnSystemAlarm(IQsEvents_OnSystemAlarmEventHandler IQsEvents_OnSystemAlarmDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnSystemAlarm delegate.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnSystemAlarmDelegate = IQsEvents_OnSystemAlarmDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnSystemAlarm member
		/// </summary>
		public void remove_OnSystemAlarm(IQsEvents_OnSystemAlarmEventHandler IQsEvents_OnSystemAlarmDelegateToRemove)
		{

			// Unadvises one matching OnSystemAlarm sink; the release happens only when it was the
			// last sink of any kind.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnSystemAlarmDelegate && (aEventSinkHelper.m_OnSystemAlarmDelegate.Equals(IQsEvents_OnSystemAlarmDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnUploadProgress member
		/// </summary>
		public void add_OnUploadProgress(IQsEvents_OnUploadProgressEventHandler IQsEvents_OnUploadProgressDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnUploadProgress delegate.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnUploadProgressDelegate = IQsEvents_OnUploadProgressDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnUploadProgress member
		/// </summary>
		public void remove_OnUploadProgress(IQsEvents_OnUploadProgressEventHandler IQsEvents_OnUploadProgressDelegateToRemove)
		{

			// Unadvises one matching OnUploadProgress sink; a call after the last release returns
			// at the null check.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnUploadProgressDelegate && (aEventSinkHelper.m_OnUploadProgressDelegate.Equals(IQsEvents_OnUploadProgressDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnDataAvailExt member
		/// </summary>
		public void add_OnDataAvailExt(IQsEvents_OnDataAvailExtEventHandler IQsEvents_OnDataAvailExtDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnDataAvailExt delegate,
			// separate from OnDataAvail.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnDataAvailExtDelegate = IQsEvents_OnDataAvailExtDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnDataAvailExt member
		/// </summary>
		public void remove_OnDataAvailExt(IQsEvents_OnDataAvailExtEventHandler IQsEvents_OnDataAvailExtDelegateToRemove)
		{

			// Matches only on the OnDataAvailExt field, so an OnDataAvail subscription of the same
			// handler is left in place.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnDataAvailExtDelegate && (aEventSinkHelper.m_OnDataAvailExtDelegate.Equals(IQsEvents_OnDataAvailExtDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnEvaluationDoneExt member
		/// </summary>
		public void add_OnEvaluationDoneExt(IQsEvents_OnEvaluationDoneExtEventHandler IQsEvents_OnEvaluationDoneExtDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnEvaluationDoneExt delegate.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnEvaluationDoneExtDelegate = IQsEvents_OnEvaluationDoneExtDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnEvaluationDoneExt member
		/// </summary>
		public void remove_OnEvaluationDoneExt(IQsEvents_OnEvaluationDoneExtEventHandler IQsEvents_OnEvaluationDoneExtDelegateToRemove)
		{

			// Matches only on the OnEvaluationDoneExt field; other fields of the same helper type
			// are ignored.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnEvaluationDoneExtDelegate && (aEventSinkHelper.m_OnEvaluationDoneExtDelegate.Equals(IQsEvents_OnEvaluationDoneExtDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnStatisticalAlarmExt member
		/// </summary>
		public void add_OnStatisticalAlarmExt(IQsEvents_OnStatisticalAlarmExtEventHandler IQsEvents_OnStatisticalAlarmExtDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnStatisticalAlarmExt delegate.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnStatisticalAlarmExtDelegate = IQsEvents_OnStatisticalAlarmExtDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnStatisticalAlarmExt member
		/// </summary>
		public void remove_OnStatisticalAlarmExt(IQsEvents_OnStatisticalAlarmExtEventHandler IQsEvents_OnStatisticalAlarmExtDelegateToRemove)
		{

			// Matches only on the OnStatisticalAlarmExt field, not on OnStatisticalAlarm or
			// OnStatisticalAlarmExtVA.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnStatisticalAlarmExtDelegate && (aEventSinkHelper.m_OnStatisticalAlarmExtDelegate.Equals(IQsEvents_OnStatisticalAlarmExtDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnSystemAlarmExt member
		/// </summary>
		public void add_OnSystemAlarmExt(IQsEvents_OnSystemAlarmExtEventHandler IQsEvents_OnSystemAlarmExtDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnSystemAlarmExt delegate.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnSystemAlarmExtDelegate = IQsEvents_OnSystemAlarmExtDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnSystemAlarmExt member
		/// </summary>
		public void remove_OnSystemAlarmExt(IQsEvents_OnSystemAlarmExtEventHandler IQsEvents_OnSystemAlarmExtDelegateToRemove)
		{

			// Matches only on the OnSystemAlarmExt field; an OnSystemAlarm subscription stays
			// advised.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnSystemAlarmExtDelegate && (aEventSinkHelper.m_OnSystemAlarmExtDelegate.Equals(IQsEvents_OnSystemAlarmExtDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnQueryOpen member
		/// </summary>
		public void add_OnQueryOpen(IQsEvents_OnQueryOpenEventHandler IQsEvents_OnQueryOpenDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnQueryOpen delegate.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnQueryOpenDelegate = IQsEvents_OnQueryOpenDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnQueryOpen member
		/// </summary>
		public void remove_OnQueryOpen(IQsEvents_OnQueryOpenEventHandler IQsEvents_OnQueryOpenDelegateToRemove)
		{

			// Unadvises one matching OnQueryOpen sink; the connection point is released only with
			// the last sink overall.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnQueryOpenDelegate && (aEventSinkHelper.m_OnQueryOpenDelegate.Equals(IQsEvents_OnQueryOpenDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnStatisticalAlarmExtVA member
		/// </summary>
		public void add_OnStatisticalAlarmExtVA(IQsEvents_OnStatisticalAlarmExtVAEventHandler IQsEvents_OnStatisticalAlarmExtVADelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnStatisticalAlarmExtVA
			// delegate.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnStatisticalAlarmExtVADelegate = IQsEvents_OnStatisticalAlarmExtVADelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnStatisticalAlarmExtVA member
		/// </summary>
		public void remove_OnStatisticalAlarmExtVA(IQsEvents_OnStatisticalAlarmExtVAEventHandler IQsEvents_OnStatisticalAlarmExtVADelegateToRemove)
		{

			// Matches only on the OnStatisticalAlarmExtVA field; the other statistical alarm
			// subscriptions are untouched.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnStatisticalAlarmExtVADelegate && (aEventSinkHelper.m_OnStatisticalAlarmExtVADelegate.Equals(IQsEvents_OnStatisticalAlarmExtVADelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnApplicationClose member
		/// </summary>
		public void add_OnApplicationClose(IQsEvents_OnApplicationCloseEventHandler IQsEvents_OnApplicationCloseDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnApplicationClose delegate.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnApplicationCloseDelegate = IQsEvents_OnApplicationCloseDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnApplicationClose member
		/// </summary>
		public void remove_OnApplicationClose(IQsEvents_OnApplicationCloseEventHandler IQsEvents_OnApplicationCloseDelegateToRemove)
		{

			// Unadvises one matching OnApplicationClose sink; the connection point is released
			// only when no sink remains.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnApplicationCloseDelegate && (aEventSinkHelper.m_OnApplicationCloseDelegate.Equals(IQsEvents_OnApplicationCloseDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnDataSourceBeforeClose member
		/// </summary>
		public void add_OnDataSourceBeforeClose(IQsEvents_OnDataSourceBeforeCloseEventHandler IQsEvents_OnDataSourceBeforeCloseDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnDataSourceBeforeClose
			// delegate.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnDataSourceBeforeCloseDelegate = IQsEvents_OnDataSourceBeforeCloseDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnDataSourceBeforeClose member
		/// </summary>
		public void remove_OnDataSourceBeforeClose(IQsEvents_OnDataSourceBeforeCloseEventHandler IQsEvents_OnDataSourceBeforeCloseDelegateToRemove)
		{

			// Unadvises one matching OnDataSourceBeforeClose sink; other event kinds keep the
			// connection point held.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnDataSourceBeforeCloseDelegate && (aEventSinkHelper.m_OnDataSourceBeforeCloseDelegate.Equals(IQsEvents_OnDataSourceBeforeCloseDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}

		/// <summary>
		///  OnSavingDone member
		/// </summary>
		public void add_OnSavingDone(IQsEvents_OnSavingDoneEventHandler IQsEvents_OnSavingDoneDelegateToAdd)
		{
			// Same steps as add_OnGetAliveState, storing only the OnSavingDone delegate.
			IQsEvents_SinkHelper aEventSinkHelper;
			int nCookie = 0;

			lock (this)
			{
				//Initialize the event if not already done.
				//This initialization is deferred to keep the memory footprint low. It would make sense to do this in ctor if 
				//events were always hooked up by most clients.
				if (null == m_ConnectionPoint)
				{
					Init();
				}

				aEventSinkHelper = new IQsEvents_SinkHelper();
				m_ConnectionPoint.Advise(aEventSinkHelper, out nCookie);
				aEventSinkHelper.m_dwCookie = nCookie;
				aEventSinkHelper.m_OnSavingDoneDelegate = IQsEvents_OnSavingDoneDelegateToAdd;
				m_aEventSinkHelpers.Add(aEventSinkHelper);
			}
		}

		/// <summary>
		/// OnSavingDone member
		/// </summary>
		public void remove_OnSavingDone(IQsEvents_OnSavingDoneEventHandler IQsEvents_OnSavingDoneDelegateToRemove)
		{

			// Unadvises one matching OnSavingDone sink; the last removal of any kind releases the
			// connection point and the list.
			int nEventSinkCount;
			IQsEvents_SinkHelper aEventSinkHelper;

			lock(this)
			{
				//if already disconnected by another thread return immediatly...
				if (null == m_aEventSinkHelpers)
					return;

				//Loop and try to find the delegate that is already advised.. Unadvise it if found...
				nEventSinkCount = m_aEventSinkHelpers.Count;

				for (int i = 0 ; i < nEventSinkCount ; ++i)
				{
					aEventSinkHelper = (IQsEvents_SinkHelper) m_aEventSinkHelpers[i];

					if (null != aEventSinkHelper.m_OnSavingDoneDelegate && (aEventSinkHelper.m_OnSavingDoneDelegate.Equals(IQsEvents_OnSavingDoneDelegateToRemove)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(aEventSinkHelper.m_dwCookie);
						if (nEventSinkCount == 1)
						{
							//Last Sink, Release Connection Point
							//Need to release the ConnectionPoint, otherwise the AppDomain will not unload.
							Marshal.ReleaseComObject(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}						
				}
			}

		}
		#endregion

		/// <summary>
		/// Dispose member
		/// </summary>
		public void Dispose()
		{
			Finalize();
			// Finalization is suppressed after the explicit call, so the runtime does not run the
			// finalizer again for this object.
			GC.SuppressFinalize(this);
		}
	}

	#pragma warning restore 108
}
