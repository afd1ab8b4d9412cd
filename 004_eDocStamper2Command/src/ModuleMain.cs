/*
 * Command-line entry point that stamps documents by running one or more named batch settings over
 * a list of input files, and returns an exit code. Main loads the configuration, checks the
 * product licence and the `-p` names and file arguments, and writes the files into a per-process
 * file-list database. It then routes messages to the console and runs each setting in turn through
 * AppExecClass against that shared database. The static fields carry state between the steps:
 * mDbFilePath, mFileCount, mExecuteSettings and mMsg must all be set before Execute runs. The
 * database file is deleted on every exit path.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using BelvoRo;
using eDocStamper2Lib;

namespace eDocStamper2Command
{
    [StandardModule]
    internal sealed class ModuleMain
    {
        /// <summary>
        /// Filled by SetIniFile in Main. GetProcList reads the batch list from it, and it is handed
        /// to every AppExecClass.
        /// </summary>
        public static eDocStamper2Lib.TreeDBClass gConfig;
        /// <summary>
        /// Filled alongside gConfig and used only for the product-ID check.
        /// </summary>
        public static eDocStamper2Lib.TreeDBClass gConfigInfo;
        /// <summary>
        /// Its ProcIniFileName folder is the root for the temp folders, and its file name becomes
        /// the database name prefix.
        /// </summary>
        public static AppIniFileClass gIni = new AppIniFileClass();

        private static MessageControlClass _mMsg;

        /// <summary>
        /// The setter detaches the handler from the previous instance before attaching it to the
        /// new one, so the console handler never fires twice. Assigning null just detaches it.
        /// </summary>
        private static MessageControlClass mMsg
        {
            get
            {
                return _mMsg;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // One delegate for mMsg_eMessageOut serves both -= and +=. Delegates compare equal
                // by target and method, so the removal matches the earlier subscription.
                MessageControlClass.eMessageOutEventHandler obj = mMsg_eMessageOut;
                MessageControlClass mMessageControlClass = _mMsg;
                if (mMessageControlClass != null)
                {
                    mMessageControlClass.eMessageOut -= obj;
                }

                _mMsg = value;
                mMessageControlClass = _mMsg;
                if (mMessageControlClass != null)
                {
                    mMessageControlClass.eMessageOut += obj;
                }
            }
        }

        private static FileSystemClass _mFileSys = new FileSystemClass();

        private static FileSystemClass mFileSys
        {
            get
            {
                return _mFileSys;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _mFileSys = value;
            }
        }

        /// <summary>
        /// The exit code returned by Main. It stays 0 unless an argument, licence or setup check,
        /// or one of Main's catch blocks, sets a negative code. Errors inside Execute are only
        /// reported through mMsg and leave it unchanged.
        /// </summary>
        private static int mRetrunValue;
        private static AppExecClass mAppExec;
        private static AppFileListClass mFileList;
        /// <summary>
        /// This counts the files added to the database and doubles as each row's sequence value.
        /// Exec receives the final count.
        /// </summary>
        private static long mFileCount = 0L;
        /// <summary>
        /// This stays null until the arguments are validated. File.Exists(null) returns false, so
        /// the cleanup in Main skips deletion on early exits.
        /// </summary>
        private static string mDbFilePath;
        /// <summary>
        /// Holds the `-p` names in command-line order, which is the order Execute runs them.
        /// </summary>
        private static List<string> mExecuteSettings = new List<string>();

        [STAThread]
        public static int Main(string[] args)
        {
            // Arithmetic in this block throws OverflowException instead of wrapping, and Main's
            // outer catch turns that into -99.
            checked
            {
                int result;
                try
                {
                    CommonLibClass.SetGregorianCalendar();
                    mRetrunValue = 0;
                    // The map gives each switch its argument count: "?" takes none and "p" takes
                    // one. Main reads the setting names from key "p" and the file paths from key
                    // "". For example, `-p A -p B x.xdw y.xdw` is used as p=[A,B] and
                    // ""=[x.xdw,y.xdw].
                    Dictionary<string, List<string>> dictionary = CommandLineClass.ParseArgs(args, new Dictionary<string, int>
                    {
                        {
                            "?",
                            0
                        },
                        {
                            "p",
                            1
                        }
                    });
                    // Help returns before any ini file is read, so it works without configuration
                    // and always exits with 0.
                    if (dictionary.ContainsKey("?"))
                    {
                        Console.WriteLine("◆使用方法");
                        Console.WriteLine("書式 : eDocStamper2Command.exe -p 実行する設定名 [-p 実行する設定名] ... ファイル名 [ファイル名] ...");
                        Console.WriteLine("");
                        Console.WriteLine("-pオプションで実行する設定名を指定します。複数指定可能。");
                        Console.WriteLine("");
                        Console.WriteLine("例1 : eDocStamper2Command.exe -p 社印貼り付け D:\\Stamp\\in\\test.xdw");
                        Console.WriteLine("例2 : eDocStamper2Command.exe -p 社印貼り付け -p 担当印貼り付け D:\\Stamp\\in\\test1.xdw D:\\Stamp\\in\\test2.xdw");
                        Console.WriteLine("");
                        Console.WriteLine("◆リターンコード");
                        Console.WriteLine("Code: 0 正常");
                        Console.WriteLine("Code:-1 Message:pスイッチは必ず指定してください。");
                        Console.WriteLine("Code:-2 Message:pスイッチで指定された設定名が見つかりません。");
                        Console.WriteLine("Code:-3 Message:pスイッチ引数は必ず指定してください。");
                        Console.WriteLine("Code:-4 Message:対象ファイルは1つ以上指定してください。");
                        Console.WriteLine("Code:-90 Message:設定ファイルの読み込みエラー。");
                        Console.WriteLine("Code:-91 Message:試用期限を過ぎています。");
                        Console.WriteLine("Code:-99 Message:予期せぬエラーが発生しました。");
                        result = mRetrunValue;
                    }
                    else
                    {
                        // Any exception escaping this block becomes -90, not only configuration
                        // failures. That covers licence, argument, database and temp-folder errors
                        // too. Execute catches its own exceptions, so those never reach here.
                        try
                        {
                            AppCommonClass.SetIniFile(gIni, ref gConfig, ref gConfigInfo);
                            // An empty result means the licence is fine. A message containing the
                            // trial-period phrase is printed and the run continues. Any other
                            // non-empty message stops the run with -91 before the arguments are
                            // examined.
                            string text = AppCommonClass.CheckProductID(gIni.InfoIniFileName, gConfigInfo);
                            if (Operators.CompareString(text, "", TextCompare: false) != 0)
                            {
                                if (0 <= text.IndexOf("試用期間中です。"))
                                {
                                    Console.WriteLine(text);
                                }
                                else
                                {
                                    Console.WriteLine(text);
                                    mRetrunValue = -91;
                                    result = mRetrunValue;
                                    return result;
                                }
                            }

                            // The argument checks run in a fixed order: no `-p` gives -1, `-p`
                            // without a value gives -3, and no file argument gives -4.
                            if (!dictionary.ContainsKey("p"))
                            {
                                Console.WriteLine("pスイッチは必ず指定してください。");
                                mRetrunValue = -1;
                                result = mRetrunValue;
                            }
                            else if (dictionary["p"].Count == 0)
                            {
                                Console.WriteLine("pスイッチ引数は必ず指定してください。");
                                mRetrunValue = -3;
                                result = mRetrunValue;
                            }
                            else if (!dictionary.ContainsKey(""))
                            {
                                Console.WriteLine("対象ファイルは1つ以上指定してください。");
                                mRetrunValue = -4;
                                result = mRetrunValue;
                            }
                            else
                            {
                                // Every name is validated before any temp folder or database is
                                // created. An unknown second name therefore stops the run before
                                // the first setting executes.
                                Dictionary<string, string> procList = GetProcList();
                                foreach (string item in dictionary["p"])
                                {
                                    if (!procList.ContainsKey(item))
                                    {
                                        Console.WriteLine("pスイッチで指定された設定名が見つかりません。設定名:" + item);
                                        mRetrunValue = -2;
                                        result = mRetrunValue;
                                        return result;
                                    }
                                }

                                // The folder resolves to temp\filelist beside the process ini
                                // file.
                                string aFolderName = CreateTempFolder("filelist");
                                Process currentProcess = Process.GetCurrentProcess();
                                // For example, ProcIniFileName C:\App\Proc.ini and process id 1234
                                // give C:\App\temp\filelist\Proc_FileList_1234.db. The process id
                                // keeps concurrent runs from sharing a file.
                                mDbFilePath = Path.Combine(aFolderName, Path.GetFileNameWithoutExtension(gIni.ProcIniFileName) + "_FileList_" + Conversions.ToString(currentProcess.Id) + ".db");
                                // This must come before Execute, because each AppExecClass opens
                                // the database at mDbFilePath and reads the input files from it.
                                AddFileToDb(dictionary);
                                foreach (string item2 in dictionary["p"])
                                {
                                    mExecuteSettings.Add(item2);
                                }

                                // Assigning through the property hooks eMessageOut, so from here
                                // on messages sent to the "Console" object go to mMsg_eMessageOut.
                                // The normal and error channels, and the errors meant for the screen
                                // only (a log that cannot be set up), are routed to the console.
                                mMsg = new MessageControlClass();
                                mMsg.RegisterObject("正常", "Console");
                                mMsg.RegisterObject("エラー", "Console");
                                mMsg.RegisterObject("エラー画面のみ", "Console");
                                try
                                {
                                    // A failed version check is only printed, and the run
                                    // continues.
                                    DocuWorks.CheckVersionExceptionOnlyUnexpectedErrors();
                                }
                                catch (Exception ex)
                                {
                                    ProjectData.SetProjectError(ex);
                                    Console.WriteLine("予期せぬエラー" + ex.Message);
                                    ProjectData.ClearProjectError();
                                }

                                try
                                {
                                    try
                                    {
                                        // Each setup step has its own try, so a failure in one
                                        // still lets the others and Execute run.
                                        DocuWorks.WorkFolder = CreateTempFolder("docuworks_class");
                                    }
                                    catch (Exception ex)
                                    {
                                        ProjectData.SetProjectError(ex);
                                        Console.WriteLine("予期せぬエラー" + ex.Message);
                                        ProjectData.ClearProjectError();
                                    }

                                    try
                                    {
                                        DocuWorks.InitializeResidentStaThread();
                                    }
                                    catch (Exception ex)
                                    {
                                        ProjectData.SetProjectError(ex);
                                        Console.WriteLine("予期せぬエラー" + ex.Message);
                                        ProjectData.ClearProjectError();
                                    }

                                    Execute();
                                }
                                finally
                                {
                                    // Finalization sits in a finally so the resident STA thread is
                                    // shut down even if Execute throws.
                                    try
                                    {
                                        DocuWorks.FinalizeResidentStaThread();
                                    }
                                    catch (Exception ex)
                                    {
                                        ProjectData.SetProjectError(ex);
                                        Console.WriteLine("予期せぬエラー" + ex.Message);
                                        ProjectData.ClearProjectError();
                                    }
                                }

                                // Execute swallows its own errors, so this is 0 unless something
                                // earlier changed it.
                                result = mRetrunValue;
                            }
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            Console.WriteLine("設定ファイルの読み込みエラー" + ex.Message);
                            mRetrunValue = -90;
                            result = mRetrunValue;
                            ProjectData.ClearProjectError();
                        }
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    Console.WriteLine("予期せぬエラー" + ex.Message);
                    mRetrunValue = -99;
                    result = mRetrunValue;
                    ProjectData.ClearProjectError();
                }
                finally
                {
                    // This runs on every exit path, help and early returns included. Errors while
                    // deleting are discarded, so cleanup never changes the exit code.
                    try
                    {
                        if (File.Exists(mDbFilePath))
                        {
                            File.Delete(mDbFilePath);
                        }
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }
                }

                return result;
            }
        }

        /// <summary>
        /// Opens the file list at mDbFilePath and adds one "InputFileList" row per positional
        /// argument, split into folder and file name with the running count as the sequence. For
        /// example, D:\Stamp\in\test.xdw as the first file becomes ("D:\Stamp\in", "test.xdw",
        /// "1"). The finally commits and disconnects whenever the list object was created, even
        /// after a failed insert. The exception is rethrown and Main reports it as -90.
        /// </summary>
        private static void AddFileToDb(Dictionary<string, List<string>> param)
        {
            checked
            {
                try
                {
                    mFileList = new AppFileListClass(mDbFilePath);
                    mFileList.BeginTransaction();
                    foreach (string item in param[""])
                    {
                        mFileCount++;
                        mFileList.AddFileList("InputFileList", Path.GetDirectoryName(item), Path.GetFileName(item), Conversions.ToString(mFileCount));
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    throw ex;
                }
                finally
                {
                    if (mFileList != null)
                    {
                        mFileList.Commit();
                        mFileList.DisConnect();
                    }
                }
            }
        }

        /// <summary>
        /// Runs each requested setting in order, each with a fresh AppExecClass bound to the same
        /// database, mMsg, gConfig and gIni. The `using` disposes each instance before the next is
        /// created.
        /// </summary>
        private static void Execute()
        {
            checked
            {
                try
                {
                    int num = 1;
                    foreach (string mExecuteSetting in mExecuteSettings)
                    {
                        using (mAppExec = new AppExecClass(mExecuteSetting, "", mMsg, mDbFilePath, gConfig, gIni))
                        {
                            mMsg.MessageOut("eDocStamper2Commandからの実行", "正常", "");
                            // The flag is true for every setting but the last. With three settings
                            // the calls pass true, true, false.
                            Execute(num != mExecuteSettings.Count);
                            num++;
                        }
                    }
                }
                catch (Exception ex)
                {
                    // An exception raised while creating or disposing an AppExecClass skips the
                    // remaining settings. It is reported on the error channel, and the exit code
                    // is untouched.
                    ProjectData.SetProjectError(ex);
                    mMsg.MessageOut(ex.Message, "エラー", "");
                    ProjectData.ClearProjectError();
                }
                finally
                {
                    // Drops the file-list reference once all settings have run.
                    mFileList = null;
                }
            }
        }

        /// <summary>
        /// Any exception from Exec is reported with its stack trace and swallowed. The loop in
        /// Execute() then moves on to the next setting.
        /// </summary>
        private static void Execute(bool aNotClearFileList)
        {
            try
            {
                // The cast is checked, so a count above int.MaxValue throws here and is reported
                // like any other Exec failure.
                mAppExec.Exec(checked((int)mFileCount), aNotClearFileList);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mMsg.MessageOut(ex.Message + "\r\n" + ex.StackTrace, "エラー", "");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Maps each entry's display "Text" to its key under \Home\BatchList\, taking only
        /// thread entries tagged "BatchType". If the path is missing the map is empty, so
        /// every -p name fails with -2. Two entries with the same Text make Add throw, which Main
        /// reports as -90.
        /// </summary>
        private static Dictionary<string, string> GetProcList()
        {
            Dictionary<string, string> result;
            Dictionary<string, string> dictionary = new Dictionary<string, string>();
            // A missing BatchList path yields the empty map rather than an exception.
            if (!gConfig.ExistsOfPath("\\Home\\BatchList\\"))
            {
                result = dictionary;
            }
            else
            {
                TreeDBClass thread = gConfig.get_ThreadOfPath("\\Home\\BatchList\\");
                {
                    foreach (string item in thread.Keys())
                    {
                        // Only sub-threads can be batch entries; plain values under BatchList are
                        // skipped.
                        if (thread.get_DataType(item) == TreeDBClass.eDataType.Thread)
                        {
                            TreeDBClass thread2 = thread.get_Thread(item);
                            if (thread2.Exists("Tag") && Operators.CompareString(thread2.get_DataValue("Tag"), "BatchType", TextCompare: false) == 0)
                            {
                                dictionary.Add(thread2.get_DataValue("Text"), item);
                            }
                        }
                    }
                }
                result = dictionary;
            }

            return result;
        }

        /// <summary>
        /// Builds the path as a temp subfolder beside the process ini file, creating it only if it
        /// is absent and otherwise reusing it. For example, C:\App\Proc.ini with "filelist" gives
        /// C:\App\temp\filelist. Main uses it for both the file-list and DocuWorks work folders.
        /// </summary>
        public static string CreateTempFolder(string aFolderName)
        {
            string text = Path.Combine(Path.GetDirectoryName(gIni.ProcIniFileName) + "\\temp\\", aFolderName);
            if (!Directory.Exists(text))
            {
                Directory.CreateDirectory(text);
            }

            return text;
        }

        /// <summary>
        /// Only messages addressed to the "Console" target are printed. Each line is prefixed with
        /// the current local time formatted year/month/day hour:minute:second plus hundredths, then
        /// the channel name and the text. Other target names are ignored.
        /// </summary>
        private static void mMsg_eMessageOut(string vName, string vContorlName, string vMessage)
        {
            if (Operators.CompareString(vContorlName, "Console", TextCompare: false) == 0)
            {
                Console.WriteLine(Strings.Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss ff") + " " + vName + " " + vMessage);
            }
        }
    }
}
