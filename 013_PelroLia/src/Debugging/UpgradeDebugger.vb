' Provides two lazily created singleton loggers built on DebugBase under the upgrader settings
' directory. One writes to Logfiles\Registration with base file RegClientDebug, and the other
' writes to Logfiles with base file UpgradeDebug.
Namespace Debugging
	Public Class RegClientDebugger
		Inherits ADebug.DebugBase

		Private Shared _this As RegClientDebugger
		Public Shared ReadOnly Property This As RegClientDebugger
			Get
				' The first access creates the instance, runs Init and makes it the shared
				' Current; later reads reuse it. Whichever of the two loggers is created last ends
				' up as Current.
				If _this Is Nothing Then
					_this = New RegClientDebugger
					_this.Init()
					Current = _this
				End If

				Return _this
			End Get

		End Property

		Public Overrides Sub Init()

			Dim ComDirpath = DirectoryPathInfo.UpgraderSettingsPath

			' A BasePath that is already set is kept; CreateDirectory also creates any missing
			' parent folders.
			If BasePath = "" Then
				BasePath = System.IO.Path.Combine(ComDirpath, "Logfiles", "Registration")
				System.IO.Directory.CreateDirectory(BasePath)
			End If

			BaseFile = "RegClientDebug"

		End Sub

	End Class
	Public Class UpgradeDebugger
		Inherits ADebug.DebugBase

		Private Shared _this As UpgradeDebugger
		Public Shared ReadOnly Property This As UpgradeDebugger
			Get
				If _this Is Nothing Then
					_this = New UpgradeDebugger
					_this.Init()
					Current = _this
				End If

				Return _this
			End Get

		End Property

		Public Overrides Sub Init()

			Dim ComDirpath = DirectoryPathInfo.UpgraderSettingsPath
			If Not IO.Directory.Exists(ComDirpath) Then
				IO.Directory.CreateDirectory(ComDirpath)
			End If

			If BasePath = "" Then
				BasePath = System.IO.Path.Combine(ComDirpath, "Logfiles")
				System.IO.Directory.CreateDirectory(BasePath)
			End If

			BaseFile = "UpgradeDebug"

		End Sub

	End Class

End Namespace
