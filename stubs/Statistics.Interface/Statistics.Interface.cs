// Stand-in for the contract that the program loading the statistics plug-in hands in, which
// can't be had here: only what 005's plug-in implements or uses.
using System;

namespace Statistics.Interface
{
    /// <summary>What a host gets from a statistics plug-in composed through MEF.</summary>
    public interface IRemoteControl
    {
        event EventHandler OnQstatInitialized;
        event EventHandler OnDataAvailable;
        event EventHandler OnEvaluationDone;

        bool ClientConnet();
        bool AddDataSet(string filePath, bool bAppend = false);
        bool AddDataSet(byte[] fileStream, bool bAppend = false);
        void EvaluateAllChar();
        bool GetGraphic(int indexOfChar, int width, int height, out object bmpObj);
        bool GetGraphicExt(int graphicNr, int graphicSubNr, int charNr1, int charNr2, int width, int height, out object bmpObj);
        double GetValue(int indexOfChar, int kField);
        string GetCharInfo(int indexOfChar, int kField);
        StatResult GetStatResult(int indexOfChar, int resultKey);
        void SetLanguage(int langID = 0);
        void SetGraphicType(int typeID, int subTypeID = 0);
        void SetStatsModule(int moduleId);
        void Reconnect();
        string GetVersion();
        bool ActivateLicense(int type);
    }

    /// <summary>A statistical result as the server gives it: its text and its value.</summary>
    public class StatResult
    {
        public StatResult(string text, double value)
        {
            Text = text;
            Value = value;
        }

        public string Text { get; }
        public double Value { get; }
    }

    /// <summary>Sent with OnDataAvailable: the session handle and the number of characteristics.</summary>
    public class QstatEventArgs : EventArgs
    {
        public QstatEventArgs(int handle, int numOfChars)
        {
            Handle = handle;
            NumOfChars = numOfChars;
        }

        public int Handle { get; }
        public int NumOfChars { get; }
    }

    /// <summary>The statistics a host asks a plug-in for.</summary>
    public enum qsStatisticKey
    {
        Mean,
    }
}
