/*
 * Wraps a COM statistics server behind IRemoteControl so callers can open a session, send data
 * files, run evaluations and read back graphics, values and results. ClientConnet creates the
 * server object on first use and opens a session, whose handle every later call passes back to the
 * server. Connection settings (module, language, credentials) live in fields, so setters that
 * change them also shape the next ClientConnect or Reconnect. Almost every method turns a server
 * exception into false, NaN, null or a silent return instead of rethrowing. Server callbacks are
 * relayed to this class's own events.
 */
using System;
using System.ComponentModel.Composition;
using Microsoft.VisualBasic;
using Statistics.Interface;
using Qs_stat;

namespace Statistics.Weldetro
{
    [Export(typeof(IRemoteControl))]
    public partial class QsRemoteControl : IRemoteControl
    {
        private TQsstatRemoteControl _qsStatServer;
        /// <summary>
        /// Session handle from ClientConnect; 0 means no session, and methods that check it treat
        /// any value at or below 0 as not connected.
        /// </summary>
        private int _qsHandle;
        private string _qsClsID;
        private string _qsUID;
        private string _qsPWD;
        private QsTokens.qsModuleID _qsModule;
        private int _qsLanguage;

        private QsTokens.qsGraphicType _qsGraphic;
        private int _qsGraphicSub;

        /// <summary>
        /// Raised from the private relay methods at the end of the class, each of which also logs
        /// to the console.
        /// </summary>
        public event EventHandler OnQstatInitialized;
        public event EventHandler OnDataAvailable;
        public event EventHandler OnEvaluationDone;

        /// <summary>
        /// Defaults used for the first ClientConnect; SetStatsModule, SetLanguage and
        /// SetGraphicType replace the matching fields later.
        /// </summary>
        public QsRemoteControl()
        {
            _qsClsID = "BF95CF3A-954B-11D4-B1A1-00105AD88C31";
            _qsUID = "SuperUser";
            _qsPWD = "<qs-stat-password>";
            _qsModule = QsTokens.qsModuleID.qssmDetail;
            _qsGraphic = QsTokens.qsGraphicType.qsgtLSTMMain;
            _qsGraphicSub = 0;

            _qsLanguage = 44;
        }

        public bool ClientConnet()
        {
            try
            {
                // An open handle makes repeated calls cheap and avoids opening a second session.
                if (_qsHandle > 0)
                {
                    return true;
                }

                if (_qsStatServer == null)
                {
                    var t = Type.GetTypeFromCLSID(new Guid(_qsClsID), true);
                    CreateQsStat(t);
                    // CreateQsStat is expected to assign _qsStatServer; if it is still null, no
                    // connection is attempted.
                    if (null == _qsStatServer)
                    {
                        return false;
                    }
                }
                _qsStatServer.ClientConnect(out _qsHandle, (int)_qsModule, _qsLanguage, _qsUID, _qsPWD);
                Console.WriteLine("ClientConnect -- Handle: {0}, module:{1}, language:{2}, Userid:{3}", _qsHandle, _qsModule, _qsLanguage, _qsUID);
                // The server reports success through the handle, so a handle of 0 or less means
                // the connect failed even without an exception.
                return _qsHandle > 0;
            }
            catch(Exception ex)
            {
                Console.WriteLine(ex.Message);
                return false;
            }
        }

        public bool AddDataSet(string filePath, bool bAppend = false)
        {
            try
            {
                // The server receives 2 when appending to the data already sent and 0 otherwise.
                byte appendType = (byte)(bAppend ? 2 : 0);
                byte[] filecontent = GetFileContentsAsStream(filePath);
                if (null == filecontent)
                {
                    return false;
                }

                // A null server or a rejected transfer throws here and becomes false, so true only
                // means the call returned.
                _qsStatServer.TransmitFileExt(_qsHandle, filecontent, appendType, 0);
                Console.WriteLine("TransmitFileExt - File: {0}, AppendType: {1}", filePath, appendType);
                return true;
            }
            catch
            {
                return false;
            }
        }

        public bool AddDataSet(byte[] fileStream, bool bAppend = false)
        {
            if (null == fileStream)
            {
                return false;
            }

            try
            {
                var length = fileStream.Length;
                // Two extra bytes carry CR LF, so the buffer matches what GetFileContentsAsStream
                // builds from a file: 10 input bytes become 12, with 13 at index 10 and 10 at
                // index 11.
                var output = new byte[length + 2];
                Array.Copy(fileStream, output, length);
                output[length] = 13; //'\r'
                output[length + 1] = 10; //'\n'
                byte appendType = (byte)(bAppend ? 2 : 0);
                _qsStatServer.TransmitFileExt(_qsHandle, output, appendType, 0);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        public void EvaluateAllChar()
        {
            try
            {
                // Errors are swallowed, so callers learn of completion only through
                // OnEvaluationDone, not from this method.
                _qsStatServer.EvaluateAllChars(_qsHandle);
                Console.WriteLine("EvaluateAllChar ---- handle: {0}", _qsHandle);
            }
            catch
            {
            }
        }

        public bool GetGraphic(int indexOfChar, int width, int height, out object bmpObj)
        {
            bmpObj = null;
            try
            {
                if (_qsHandle <= 0) { 
                    return false;
                }
                // Uses the graphic type last set by SetGraphicType; a null result counts as
                // failure.
                _qsStatServer.GetGraphic(_qsHandle, (int)_qsGraphic, 1, indexOfChar, width, height, out bmpObj);
                return bmpObj != null;
            }
            catch
            {
                return false;
            }
        }

        public bool GetGraphicExt(int graphicNr, int graphicSubNr, int charNr1, int charNr2, int width, int height, out object bmpObj)
        {
            bmpObj = null;
            try
            {
                if (_qsHandle <= 0) return false;
                // The null-conditional call leaves bmpObj null when there is no server object, so
                // the method returns false instead of throwing.
                _qsStatServer?.GetGraphicExt(_qsHandle, graphicNr, graphicSubNr, 1,charNr1, 0,0,0, 1,charNr2, 0,0,0, width, height, 0,0,0, 0, out bmpObj);
                return bmpObj != null;
            }
            catch
            {
                return false;
            }
        }

        public double GetValue(int indexOfChar, int kField)
        {
            string val = null;
            int kColumn = 0;

            try
            {
                // Only the key mapped to the mean is looked up; any other kField gives NaN without
                // contacting the server.
                if (kField == QsTokens.StatisticKeyDictionary[qsStatisticKey.Mean])
                {
                    // The column for the value is read from the server first and then used as the
                    // column argument of GetValueInfo.
                    _qsStatServer.GetGlobalInfo(_qsHandle, 1, indexOfChar, (int)QsTokens.qsGlobalInfo.qsgiCap, out kColumn);
                    _qsStatServer.GetValueInfo(_qsHandle, kField, 1, indexOfChar, kColumn, 0, out val);
                    // Double.Parse uses the current culture; a text the server returns that does
                    // not parse is caught below and gives NaN.
                    return Double.Parse(val);
                }
                return double.NaN;
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.Message);
                return double.NaN;
            }
        }

        public string GetCharInfo(int indexOfChar, int kField)
        {
            string val = null;
            try
            {
                _qsStatServer.GetCharInfo(_qsHandle, (int)QsTokens.qsSearchID.qsclName, 1, indexOfChar, out val);

                return val;
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.Message);
                return null;
            }
        }

        public StatResult GetStatResult(int indexOfChar, int resultKey)
        {
            // Unlike most methods there is no try block, so server exceptions reach the caller;
            // only a missing handle yields null.
            if (_qsHandle <= 0) return null;
            string sID = String.Empty;
            double dG = Double.NaN;
            this._qsStatServer.GetStatResult(_qsHandle, resultKey, 1, indexOfChar, 0, out sID, out dG);
            return new StatResult(sID, dG);
        }

        public void SetLanguage(int langID = 0)
        {
            string ErrCode = null;
            try
            {
                // The field is stored before the server call, so even if that call throws, the
                // next ClientConnect or Reconnect uses the new language.
                _qsLanguage = langID;
                _qsStatServer.SetLanguage(_qsHandle, langID, out ErrCode);
            }
            catch
            {
            }
        }

        public void SetGraphicType(int typeID, int subTypeID = 0)
        {
            try
            {
                // Enum.Parse accepts any integer text, so values with no named member are stored
                // as well.
                _qsGraphic = (QsTokens.qsGraphicType)Enum.Parse(typeof(QsTokens.qsGraphicType), typeID.ToString());
                _qsGraphicSub = subTypeID;
            }
            catch
            {
            }
        }

        public void SetStatsModule(int moduleId)
        {
            try
            {
                // The module is stored before SetModule, so even if that call fails, the next
                // connect opens with the new module.
                _qsModule = (QsTokens.qsModuleID)Enum.Parse(typeof(QsTokens.qsModuleID), moduleId.ToString());
                _qsStatServer.SetModule(_qsHandle, (int)_qsModule);
            }
            catch
            {
            }
        }

        public void Reconnect()
        {
            if (_qsStatServer != null)
            {
                // Exceptions here propagate; the handle is reset to 0 first, so a failed reconnect
                // leaves the object seen as unconnected.
                _qsStatServer.ClientDisconnect(_qsHandle);
                _qsHandle = 0;
                _qsStatServer.ClientConnect(out _qsHandle, (int)_qsModule, _qsLanguage, _qsUID, _qsPWD);
            }
        }

        public string GetVersion()
        {
            string sVersion = null;
            if (_qsStatServer != null)
            {
                _qsStatServer.QsstatVersion(_qsHandle, out sVersion);
                Console.WriteLine("Get version of Qstats... {0}", sVersion);
                return sVersion;
            }
            // An empty string means no server object, as opposed to whatever the server returns
            // for a live one.
            return String.Empty;
        }

        /// <summary>
        /// Returns the file bytes followed by CR LF. A missing or unreadable file yields null, so
        /// that nothing is transmitted for it.
        /// </summary>
        private byte[] GetFileContentsAsStream(string filepath)
        {
            if (!System.IO.File.Exists(filepath))
            {
                return null;
            }

            int dataFile = FileSystem.FreeFile();
            try
            {
                FileSystem.FileOpen(dataFile, filepath, OpenMode.Binary, OpenAccess.Default, OpenShare.Default, -1);
                // LOF gives the byte count, so length is the last index: a 10-byte file gives 9, a
                // 10-byte read buffer and a 12-byte output.
                var length = (int)FileSystem.LOF(dataFile) - 1;

                var FileContents = Array.CreateInstance(typeof(byte), length + 1);
                FileSystem.FileGet(dataFile, ref FileContents, 1L);

                byte[] output = new byte[length + 3];
                Array.Copy(FileContents, output, FileContents.Length);
                output[length + 1] = 13; //'\r'
                output[length + 2] = 10; //'\n'
                return output;
            }
            catch
            {
                return null;
            }
            finally
            {
                // The file number from FreeFile is closed on every path, including a failed read.
                FileSystem.FileClose(dataFile);
            }
        }
        public bool ActivateLicense(int type)
        {
            try
            {
                if (_qsHandle <= 0)
                {
                    // Without a session no check can be made and the license is reported as
                    // active.
                    return true;
                }
                // Stays -1 when there is no server object, so the method then returns false; only
                // a reported 0 counts as licensed.
                int licCheck = -1;
                if (_qsStatServer != null)
                {
                    // A type of 1 queries the base token; every other value queries the add token.
                    int tokenNr = type == 1 ? (int)QsTokens.qsGlobalInfo.qsgiBase : (int)QsTokens.qsGlobalInfo.qsgiAdd;
                    _qsStatServer.GetGlobalInfo(_qsHandle, 0, 0, tokenNr, out licCheck);
                }
                return licCheck == 0;
            }
            catch (Exception)
            {
                return false;
            }
        }

        private void _qsStatServer_OnQSSTATInitialized()
        {
            Console.WriteLine("Qstat server initialized...");
            OnQstatInitialized?.Invoke(this, null);
        }

        private void _qsStatServer_OnDataAvailExt(int handle, int NumOfChars)
        {
            Console.WriteLine("Qstat OnDataAvailExt ...handle: {0}, NumOfChars: {1}", handle, NumOfChars);
            OnDataAvailable?.Invoke(this, new QstatEventArgs(handle, NumOfChars));
        }

        private void _qsStatServer_OnEvaluationDone()
        {
            Console.WriteLine("Qstat server OnEvaluationDone...");
            OnEvaluationDone?.Invoke(this, null);
        }

    }
}
