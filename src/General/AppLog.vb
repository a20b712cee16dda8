Option Strict On
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Diagnostics
Imports System.IO
Imports System.Text

Namespace General
	''' -----------------------------------------------------------------------------
	''' Project	 : Config9000
	''' Class	 : General.AppLog
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' This class serves as application log.
	''' </summary>
	''' -----------------------------------------------------------------------------
	Public Class AppLog
		''' <summary>
		''' NONE turns every call into a no-op; RELEASE drops messages tagged DEBUG; DEBUG writes
		''' everything.
		''' </summary>
		Enum EnumLogMode As Integer
			NONE = 0
			RELEASE = 1
			DEBUG = 2
		End Enum
		Private m_LogFileName As String
		Private m_LogFileMode As IO.FileMode
		Private m_FileStream As IO.FileStream
		Private m_StreamWriter As IO.StreamWriter
		Private m_LogMode As EnumLogMode


		''' <summary>
		''' Set before Open: if the mode is NONE at that point, no stream is created.
		''' </summary>
		Public Property Mode As EnumLogMode
			Get
				Return m_LogMode
			End Get
			Set(Value As EnumLogMode)
				m_LogMode = Value
			End Set
		End Property


		''' <summary>
		''' Open Log File
		''' <param name="logFileName">Log File Name</param>
		''' <param name="logFileMode">Log File Mode</param>
		''' </summary>
		''' <remarks>
		''' Open log stream writer
		''' </remarks>
		Public Sub Open(ByVal logFileName As String, ByVal logFileMode As Integer)
			'Get out if LogMode is OFF
			If m_LogMode = EnumLogMode.NONE Then Return
			'Save log file name and mode
			m_LogFileName = logFileName
			' The integer is taken as a FileMode value, e.g. 6 is FileMode.Append and keeps
			' earlier entries.
			m_LogFileMode = CType(logFileMode, FileMode)
			'Open stream for log file
			m_FileStream = New FileStream(m_LogFileName, m_LogFileMode)
			m_StreamWriter = New StreamWriter(m_FileStream, Encoding.Default)
			' Flush every write so the file stays current even if Close is never reached.
			m_StreamWriter.AutoFlush = True
		End Sub

		''' <summary>
		''' Write to log file.
		''' </summary>
		''' <param name="logText">Log text.</param>
		Public Sub Write(ByVal mode As EnumLogMode, ByVal logText As String)
			' A string literal is interned, so every instance and both write methods lock the same
			' object.
			Dim syncObj As String = "AppLog"
			'Get out if log mode is OFF
			If m_LogMode = EnumLogMode.NONE Then Return
			'Write only debug messages in DEBUG mode
			If mode = EnumLogMode.DEBUG And m_LogMode = EnumLogMode.RELEASE Then Return
			SyncLock (syncObj)
				' Unlike WriteLine, a failure here is not caught and reaches the caller.
				m_StreamWriter.Write(logText)
			End SyncLock
		End Sub

		''' <summary>
		''' Write a line to log file.
		''' If log file is locked, don't write it.
		''' </summary>
		''' <param name="logText">Log text.</param>
		Public Sub WriteLine(ByVal mode As EnumLogMode, ByVal logText As String)
			Dim syncObj As String = "AppLog"
			'Get out if log mode is OFF
			If m_LogMode = EnumLogMode.NONE Then Return
			'Write only debug messages in DEBUG mode
			If mode = EnumLogMode.DEBUG And m_LogMode = EnumLogMode.RELEASE Then Return

			SyncLock (syncObj)
				'Write line to log file - time white space patern is HH:mm:ss.ff
				'			   	   		That is :
				'											  HH - hours
				'											  mm - minutes
				'											  ss - seconds
				'											  ff - hundredths of a second
				Try
					' Example line: "14:05:09.37 Started". Any write exception is swallowed and
					' the line is lost.
					m_StreamWriter.WriteLine(Format(Now, "HH:mm:ss.ff") & " " & logText)
				Catch e As Exception
					'If log file is locked, don't write the line.
				End Try
			End SyncLock
		End Sub

		''' <summary>
		''' Close the application log
		''' </summary>
		Public Sub Close()
			'Get out if log mode is OFF
			If m_LogMode = EnumLogMode.NONE Then Return
			'Close the log file
			m_StreamWriter.Close()
		End Sub
	End Class
End Namespace
