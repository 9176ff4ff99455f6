/*
 * Waits for a given process to exit, copies an extracted folder over the directory holding this
 * program, deletes that folder and then starts an application. Main calls the parameterless
 * Restart, which reads and checks the command-line arguments (process ID, wait time in
 * milliseconds, application path, extracted folder, then any arguments to forward) and hands them
 * to the four-argument Restart. The extracted folder path is kept in a static field set by the
 * first Restart and read by the second, so that order must hold. Errors are shown in a message
 * box.
 */
using Microsoft.VisualBasic.CompilerServices;
namespace GalteNex
{
	[StandardModule]
	internal sealed class RestartApp
	{
		// アプリのデータが保存されているフォルダ
		private static string mstrExtractPath;

		[System.STAThread()]
		public static void Main()
		{
			try
			{
				Restart();
			}
			catch (System.Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Microsoft.VisualBasic.Interaction.MsgBox("Fail to execute program update process." + Microsoft.VisualBasic.Constants.vbCrLf + Microsoft.VisualBasic.Constants.vbCrLf + "Error: " + ex.Message, Microsoft.VisualBasic.MsgBoxStyle.OkOnly, null);
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// プログラムの上書き処理を実行
		/// </summary>
		private static void Restart()
		{
			try
			{
				// コマンドラインを取得
				string[] strRestartParams = System.Environment.GetCommandLineArgs();
				// Index 0 is this program's own path, so 5 entries means at least four real
				// arguments. Only indexes 1 to 4 are named here, and everything from index 5 on is
				// forwarded.
				if (strRestartParams.Length < 5)
				{
					throw new System.ArgumentException("Invalid command line parameters.");
				}
				// プロセスIDを取得
				int intProcessId;
				try
				{
					// int.Parse throws on text that is not a whole number or is out of range for
					// int; the exception is rethrown with a message naming which argument was bad.
					intProcessId = int.Parse(strRestartParams[1]);
				}
				catch (System.Exception ex)
				{
					ProjectData.SetProjectError(ex);
					throw new System.ArgumentException("Invalid process ID.", ex);
				}
				// 待ち時間を取得
				int intWaitTime;
				try
				{
					intWaitTime = int.Parse(strRestartParams[2]);
				}
				catch (System.Exception ex)
				{
					ProjectData.SetProjectError(ex);
					throw new System.ArgumentException("Invalid wait time.", ex);
				}

				// The wait time must be from 1 up to the MAX_WAITE setting, inclusive, in
				// milliseconds; for example a setting of 300000 makes the error text read "Max
				// waite time is 5 minutes."
				if (intWaitTime < 1 || Conversions.ToInteger(System.Configuration.ConfigurationManager.AppSettings["MAX_WAITE"]) < intWaitTime)
				{
					throw new System.ArgumentException("Max waite time is " + Conversions.ToString(Conversions.ToInteger(System.Configuration.ConfigurationManager.AppSettings["MAX_WAITE"]) / 60000d) + " minutes.");
				}
				// 実行ファイルが存在するかどうか
				string strExePath = strRestartParams[3];
				if (!System.IO.File.Exists(strExePath))
				{
					throw new System.ArgumentException("There is no application file.");
				}

				// 解凍パスが存在するかどうか(アプリは必ず解凍したファイルを実行する)
				mstrExtractPath = strRestartParams[4];
				if (!System.IO.Directory.Exists(mstrExtractPath))
				{
					throw new System.ArgumentException("There is no copy files.");
				}
				// アプリに渡すべきパラメータが存在する場合は文字列に格納しておく
				string strCommandLine = "";
				// Each forwarded argument is wrapped in double quotes and joined with single
				// spaces, so forwarded arguments a and b become "a" "b".
				for (int i = 5; i < strRestartParams.Length; i++)
				{
					if (5 < i)
					{
						strCommandLine += " ";
					}
					strCommandLine += "\"" + strRestartParams[i] + "\"";
				}

				Restart(intProcessId, intWaitTime, strExePath, strCommandLine);
			}
			catch (System.Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Microsoft.VisualBasic.Interaction.MsgBox(ex.Message, Microsoft.VisualBasic.MsgBoxStyle.OkOnly, null);
				System.Console.Write(ex.Message);
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// プログラムの上書き処理を実行
		/// </summary>
		///<param name="exitProcessId">終了するプロセスのID</param>
		///<param name="exitWaitTime">終了するまでの最大待ち時間(ミリ秒)</param>
		///<param name="exePath">上書き後に起動するアプリのパス</param>
		///<param name="commandLine">上書き後に起動するアプリに渡すコマンドライン引数</param>
		private static void Restart(int exitProcessId, int exitWaitTime, string exePath, string commandLine)
		{
			// 親アプリは終了しているか?
			System.Diagnostics.Process objProcess;
			try
			{
				// GetProcessById throws ArgumentException when no process has that ID, which is
				// taken to mean the process has already exited; other exceptions are not caught
				// here.
				objProcess = System.Diagnostics.Process.GetProcessById(exitProcessId);
			}
			catch (System.ArgumentException ex)
			{
				ProjectData.SetProjectError(ex);
				objProcess = null;
				ProjectData.ClearProjectError();
			}

			// 親アプリが終了していなければ終了を待つ
			if (objProcess != null)
			{
				// Mono's WaitForExit returns at once for a process this one did not start, so the
				// wait polls HasExited until the wait time is over.
				System.DateTime waitEnd = System.DateTime.Now.AddMilliseconds(exitWaitTime);
				// Polls every 100 ms until the process exits or the deadline passes, so a 5000 ms
				// wait checks about 50 times.
				while (!objProcess.HasExited && System.DateTime.Now < waitEnd)
				{
					System.Threading.Thread.Sleep(100);
				}
				if (!objProcess.HasExited)
				{
					Microsoft.VisualBasic.Interaction.MsgBox("Cannot stop application", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, null);
					// Throwing here stops the update before any file is copied.
					throw new System.Exception("Cannot stop application.");
				}
				objProcess.Close();
			}

			// 終了してない状態の可能性もあるので、指定秒待つ
			System.Threading.Thread.Sleep(Conversions.ToInteger(System.Configuration.ConfigurationManager.AppSettings["SLEEP_TIME"]));

			// Files from the extracted folder replace those in the entry assembly's directory; on
			// failure the message is written and the exception rethrown, so the folder is neither
			// deleted nor the application started.
			try
			{
				// ファイルを上書き
				My.MyProject.Computer.FileSystem.CopyDirectory(mstrExtractPath, System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location), true);
			}
			catch (System.Exception ex)
			{
				ProjectData.SetProjectError(ex);
				System.Console.WriteLine(ex.Message);
				ProjectData.ClearProjectError();
				throw;
			}

			// 解凍フォルダを削除
			System.IO.DirectoryInfo objDirectoryInfo = new System.IO.DirectoryInfo(mstrExtractPath);
			// Deletes the extracted folder and everything in it, and runs only after the copy has
			// succeeded.
			objDirectoryInfo.Delete(true);

			// アプリを通常起動
			System.Diagnostics.Process.Start(exePath, commandLine);
		}
	}
}
