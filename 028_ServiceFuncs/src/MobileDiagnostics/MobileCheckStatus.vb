' Lists the outcomes a diagnostic check can report, valued 0 (Pass) to 4 (Fail).
Namespace MobileDiagnostics

	Public Enum MobileCheckStatus
		Pass
		Info
		Skipped
		Warn
		Fail
	End Enum
End Namespace
