Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
''' <summary>
''' Default instances shared across the program.
''' </summary>
Module UpgradeSupport
	'''<summary>
	''' Global reference to the CCommon object
	''' </summary>
	Friend CCommon_definst As New CCommon()
	
    ''' <summary>
    ''' Created when this module is first accessed.
    ''' </summary>
    Friend VeldaNixCTest_definst As New VeldaNix.CTest
End Module
