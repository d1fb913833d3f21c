/*
 * Thin wrapper over an NLog logger: createLogger gets the named NLog logger, and each level method
 * forwards to Log, which can append a source location before calling NLog.
 */
using System;
using NLog;

namespace CalraVia.BtCommLib.Trace
{
	/// <summary>
	/// Summary description for BTLibLogger.
	/// </summary>
	public class BTLibLogger 
	{
		private NLog.Logger _nlogger=null;

		#region public structure
		// Single constructor.
		private BTLibLogger(Logger nlogger)
		{
			this._nlogger=nlogger;
		}
		
		/// <summary>
		/// The name passed becomes the NLog logger name, so NLog configuration rules match on it;
		/// each class shown here keeps one static instance.
		/// </summary>
		public static BTLibLogger createLogger(string classToLog)
		{
			return new BTLibLogger(LogManager.GetLogger(classToLog));
		}

		public void Trace(string msg)
		{
			Log(LogLevel.Trace, msg, false);
		}

		public void Trace(string msg,bool advancedMsgFormatting)
		{
			Log(LogLevel.Trace, msg, advancedMsgFormatting);
		}

		public void Debug(string msg)
		{
			Log(LogLevel.Debug, msg, false);
		}

		public void Debug(string msg,bool advancedMsgFormatting)
		{
			Log(LogLevel.Debug, msg, advancedMsgFormatting);
		}

		public void Info(string msg)
		{
			Log(LogLevel.Info, msg, false);
		}

		public void Info(string msg,bool advancedMsgFormatting)
		{
			Log(LogLevel.Info, msg, advancedMsgFormatting);
		}

		public void Warn(string msg)
		{
			Log(LogLevel.Warn, msg, false);
		}

		public void Warn(string msg,bool advancedMsgFormatting)
		{
			Log(LogLevel.Warn, msg, advancedMsgFormatting);
		}

		public void Error(string msg)
		{
			Log(LogLevel.Error, msg, false);
		}

		public void Error(string msg,bool advancedMsgFormatting)
		{
			Log(LogLevel.Error, msg, advancedMsgFormatting);
		}
	
		public void Fatal(string msg)
		{
			Log(LogLevel.Fatal, msg, false);
		}

		public void Fatal(string msg,bool advancedMsgFormatting)
		{
			Log(LogLevel.Fatal, msg, advancedMsgFormatting);
		}

		#endregion

		#region private structure

		/// <summary>
		/// Formatting runs only when asked, since building a StackFrame with file information is
		/// costly.
		/// </summary>
		private void Log(LogLevel level, string msg,bool advancedMsgFormatting)
		{
			if (advancedMsgFormatting)
			{
				msg=FormatMsg(msg);
			}

			_nlogger.Log(level,msg);
		}


		/// <summary>
		/// Appends the file name and line of the stack frame two levels above this method. Without
		/// debug symbols GetFileName gives null and GetFileLineNumber gives 0, so the text ends ",
		/// File: , Line: 0".
		/// </summary>
		private string FormatMsg(string msg)
		{
			System.Diagnostics.StackFrame theStackFrame = new System.Diagnostics.StackFrame(2, true);
			return String.Concat(msg,", File: ", theStackFrame.GetFileName(), ", Line: ", theStackFrame.GetFileLineNumber().ToString());
		}

		#endregion
	}
}
