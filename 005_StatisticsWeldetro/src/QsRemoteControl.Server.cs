using System;
using Qs_stat;

namespace Statistics.Weldetro
{
    public partial class QsRemoteControl
    {
        /// <summary>
        /// Creates the statistics server from its COM type and attaches the three server events
        /// that the plug-in passes on to the host.
        /// </summary>
        private void CreateQsStat(Type t)
        {
            _qsStatServer = (TQsstatRemoteControl)Activator.CreateInstance(t);
            _qsStatServer.OnQSSTATInitialized += _qsStatServer_OnQSSTATInitialized;
            _qsStatServer.OnDataAvailExt += _qsStatServer_OnDataAvailExt;
            _qsStatServer.OnEvaluationDone += _qsStatServer_OnEvaluationDone;
        }
    }
}
