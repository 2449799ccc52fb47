using System;
using System.Runtime.InteropServices;

namespace Lorvelio.Licensing
{
	public partial class CLicenseMgr
	{
		private const int FN_CREATE_JOB = 1001;
		private const int FN_CHECK_OUT = 1002;

		private unsafe void CreateJob()
		{
			lm_handle* job = null;
			vendorcode7 code = new vendorcode7();
			int status = Module.lc_new_job(null, 0, &code, &job);
			if (status != 0 || job == null)
			{
				ThrowAE(FN_CREATE_JOB, "create the licence job", "status " + status.ToString());
			}
			m_lm_job = job;
		}

		/// <summary>
		/// Checks one licence of the feature out on this job; CloseJob checks it back in.
		/// A refusal throws the class's ApplicationException with the library's error text.
		/// </summary>
		public unsafe void CheckOut(string strFeatureName, string strFeatureLabel)
		{
			System.Threading.Monitor.Enter(m_objMonitorObject);
			IntPtr feature = Marshal.StringToHGlobalAnsi(strFeatureName);
			IntPtr label = Marshal.StringToHGlobalAnsi(strFeatureLabel);
			try
			{
				vendorcode7 code = new vendorcode7();
				int status = Module.lc_checkout(m_lm_job, (sbyte*)feature, (sbyte*)label, 1, 0, &code, 0);
				if (status != 0)
				{
					ThrowAE(FN_CHECK_OUT, "check out " + strFeatureName, new string(Module.lc_errstring(m_lm_job)));
				}
				m_strFeatureName = strFeatureName;
				m_strFeatureLabel = strFeatureLabel;
				m_blnCheckOut = true;
			}
			finally
			{
				Marshal.FreeHGlobal(feature);
				Marshal.FreeHGlobal(label);
				System.Threading.Monitor.Exit(m_objMonitorObject);
			}
		}

		/// <summary>Checks the feature back in; the label names the check-out it ends.</summary>
		public unsafe void CheckIn(string strFeatureName, string strFeatureLabel)
		{
			IntPtr feature = Marshal.StringToHGlobalAnsi(strFeatureName);
			try
			{
				Module.lc_checkin(m_lm_job, (sbyte*)feature, 0);
				m_blnCheckOut = false;
			}
			finally
			{
				Marshal.FreeHGlobal(feature);
			}
		}
	}
}
