' Hosts a ProgressbarApp as its IGrandParent without handling any files itself. Run must be called
' after construction to initialize the app with this host and start it. When the app reports its
' final shutdown, the host tries to start the service named in the startup arguments.
Namespace Progressbar

	Public Class EmptyProgress
		Implements FileClient.IGrandParent

		Dim _args As ProcessStarter.StartupArguments
		Dim _PbApp As PelroLia.ParentApps.ProgressbarApp

		Public Sub New(args As ProcessStarter.StartupArguments)
			_args = args

			_PbApp = New PelroLia.ParentApps.ProgressbarApp()
		End Sub

		Sub Run()
			_PbApp.Init(Me, Nothing, Nothing)
			_PbApp.ConnectandStart()
		End Sub


		''' <summary>
		''' Always reports itself as the upgrader and offers no service name of its own.
		''' </summary>
		Public ReadOnly Property IsUpgraderApp As Boolean Implements FileClient.IGrandParent.IsUpgraderApp
			Get
				Return True
			End Get
		End Property

		Public ReadOnly Property ApplicationName As String Implements FileClient.IGrandParent.ApplicationName
			Get
				Return _args.ApplicationName
			End Get
		End Property

		Public ReadOnly Property ServiceName As String Implements FileClient.IGrandParent.ServiceName
			Get
				Return ""
			End Get
		End Property

		''' <summary>
		''' Both this and the data-received notification are accepted and ignored.
		''' </summary>
		Public Sub Shutdown(wasfromBelow As Boolean) Implements FileClient.IGrandParent.Shutdown

		End Sub

		Public Sub AfterFileDataReceived(filename As String, currenttotal As Long, totalsize As Long) Implements FileClient.IGrandParent.AfterFileDataReceived

		End Sub

		Public Sub AfterFinalShutdown() Implements FileClient.IGrandParent.AfterFinalShutdown
			Dim state As Boolean
			' The returned state is discarded, so a failed service start is not reported.
			_PbApp.Trystartupservice(_args.ServiceRestartName, state)
		End Sub
	End Class


End Namespace
