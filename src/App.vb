' Gathers shared, read-only facts about the running program from the startup folder, assembly
' metadata and the process table, and defines an exception that carries only a reason message.
Imports System.IO

Friend Class App
	Public Shared ReadOnly Property Path() As String
		Get
			Return System.Windows.Forms.Application.StartupPath
		End Get
	End Property

	Public Shared ReadOnly Property EXEName() As String
		Get
			Return My.Application.Info.AssemblyName
		End Get
	End Property

	Public Shared ReadOnly Property Version() As String
		Get
			Return My.Application.Info.Version.ToString()
		End Get
	End Property

	Public Shared ReadOnly Property Title() As String
		Get
			Return My.Application.Info.Title
		End Get
	End Property

	Public Shared ReadOnly Property UpdateDate() As String
		Get
			' Assumes the executable is named after the assembly, with an .exe suffix, in the
			' startup folder.
			Dim exePath As String = Path + "\" & EXEName & ".exe"
			Dim info As System.IO.FileInfo
			info = New FileInfo(exePath)
			Return Format(info.LastWriteTime, "yyyy-MM-dd HH:mm:ss")
		End Get
	End Property

	Public Shared ReadOnly Property PrevInstance() As Boolean
		Get
			Dim processName As String = EXEName
			' This process counts itself, so more than one match means another same-named copy is
			' running.
			If Process.GetProcessesByName(processName).Length > 1 Then
				Return True
			End If
			Return False
		End Get
	End Property

End Class

Friend Class CommException
	Inherits ApplicationException
	Public Sub New(ByVal Reason As String)
		MyBase.New(Reason)
	End Sub
End Class
