' Provides one shared default instance each of CCommon and CTest for module-wide use.
Option Strict Off
Option Explicit On
Friend Module UpgradeSupport
	Friend CCommon_definst As New CCommon
	Friend CTest_definst As New CTest
End Module
