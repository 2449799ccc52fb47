using System.Collections.Generic;
using Statistics.Interface;

namespace Statistics.Weldetro
{
    /// <summary>
    /// The plug-in's names for the statistics server's tokens: only those the plug-in passes.
    /// </summary>
    public static class QsTokens
    {
        /// <summary>Evaluation modules, set by ClientConnect and SetModule.</summary>
        public enum qsModuleID
        {
            qssmDetail = 1,
        }

        /// <summary>Graphic types for GetGraphic.</summary>
        public enum qsGraphicType
        {
            qsgtLSTMMain = 1,
        }

        /// <summary>GetGlobalInfo op codes: the capability column and the base and add-on licences.</summary>
        public enum qsGlobalInfo
        {
            qsgiCap = 1,
            qsgiBase = 2,
            qsgiAdd = 3,
        }

        /// <summary>Characteristic fields for GetCharInfo.</summary>
        public enum qsSearchID
        {
            qsclName = 1,
        }

        /// <summary>The server's statistic number of each key a host asks for.</summary>
        public static readonly Dictionary<qsStatisticKey, int> StatisticKeyDictionary = new Dictionary<qsStatisticKey, int>
        {
            { qsStatisticKey.Mean, 1000 },
        };
    }
}
