/*
 * Wraps one native licence job per instance. The constructor sets the class id that every error
 * code carries, creates the lock object and then calls CreateJob. CloseJob, under that same lock,
 * checks in any feature still held and frees the native job. The Throw helpers prefix a message
 * with a coded id and raise the chosen exception type.
 */
using System;
using System.Reflection;

namespace Lorvelio.Licensing
{
	public partial class CLicenseMgr
	{
		private string m_strClassName;  
		private string m_strClassId;
		private object m_objMonitorObject;
		private string m_strFeatureName;
		private string m_strFeatureLabel;
		/// <summary>
		/// When true, CloseJob checks in m_strFeatureName and m_strFeatureLabel before it frees the
		/// job.
		/// </summary>
		private bool	 m_blnCheckOut;				
		/// <summary>
		/// This is the native job handle; CloseJob frees it and sets it to null.
		/// </summary>
		private unsafe lm_handle* m_lm_job;

		public unsafe CLicenseMgr()
		{
			m_strClassId			= "001";
			m_strClassName			= "CLicenseMgr";
			// The lock object is created before CreateJob so that CloseJob always has an object to
			// lock.
			m_objMonitorObject  = new System.Object();
			CreateJob();
		}


			public unsafe void CloseJob()
		{
			System.Threading.Monitor.Enter(m_objMonitorObject);							
			try
			{				
				if (m_blnCheckOut == true)
				{					
					CheckIn(m_strFeatureName, m_strFeatureLabel);
				}
			}
			catch(System.Exception)
			{
			}
			finally
			{
				if (m_lm_job != null)
				{
					Module.lc_free_job(m_lm_job);
				}				
				// Nulling the handle stops a second CloseJob call from freeing the same job again.
				m_lm_job = null;					
				System.Threading.Monitor.Exit(m_objMonitorObject);					
			}
		}


		private void ThrowAE(int intFunctionId, string strMessage, string strError)
		{
			string strErrorCode = GetErrorCode(intFunctionId);
			string strErrorValue = string.Format("{0} Failed to {1} - {2}", strErrorCode, strMessage, strError);
			throw new ApplicationException(strErrorValue);

		}


		private void ThrowARGE(int intFunctionId, string strMessage, string strError)
		{
			string strErrorCode = GetErrorCode(intFunctionId);
			string strErrorValue = string.Format("{0} Failed to {1} - {2}", strErrorCode, strMessage, strError);
			throw new ArgumentOutOfRangeException(strErrorValue);

		}

		private void ThrowNE(int intFunctionId, string strMessage, string strError)
		{
			string strErrorCode = GetErrorCode(intFunctionId);
			string strErrorValue = string.Format("{0} Failed to {1} - {2}", strErrorCode, strMessage, strError);
			throw new NotSupportedException(strErrorValue);

		}

		private string GetErrorCode(int intErrorCode)
		{
			// Numeric format specifiers have no effect on string arguments, so each part is
			// inserted as is. For example, function id 1234 gives "E0108" + "001" + "1234" =
			// "E01080011234".
			return string.Format("E{0:0000}{1:000}{2:0000}", "0108", m_strClassId, intErrorCode.ToString());
		}

		private string GetExceptionErrorCode(int intErrorCode)
		{
			// Offsetting by 5000 keeps exception codes apart from plain codes, so 12 gives
			// "E01080015012".
			intErrorCode = intErrorCode + 5000;
			return string.Format("E{0:0000}{1:000}{2:0000}", "0108", m_strClassId, intErrorCode.ToString());
		}

		private string GetErrorNumberFromErrorMessage(string strErrorCode)
		{
			// This returns the first 12 characters, which is exactly the length of a code built
			// from a four-digit id. Input shorter than 12 characters makes Substring throw
			// ArgumentOutOfRangeException.
			return strErrorCode.Substring(0,12);
		}

	}
}
