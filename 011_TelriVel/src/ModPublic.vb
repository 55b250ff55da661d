''' <summary>
''' These tags exist only when ASSESSTECH_BUILD is 0, so any code that refers to them must be
''' compiled under the same condition.
''' </summary>
Module ModPublic
#If ASSESSTECH_BUILD = 0 Then
	'MsLocal only Public Header and Font Information.  If these are changed,
	'also change them in frmPreviewRpt.frm and VeldaNix.ModPrintReports.bas
	Public Const TAG_CENTER_LINE As String = "[Ctr]"
	Public Const TAG_REGULAR_HEADER As String = "[RegHeader]"
	Public Const TAG_MEDIUM_HEADER As String = "[MedHeader]"
	Public Const TAG_BIG_HEADER As String = "[BigHeader]"
	Public Const TAG_REGULAR_FONT As String = "[Reg]" 'Font Size 10
	Public Const TAG_MEDIUM_FONT As String = "[Med]" 'Font Size 11
	Public Const TAG_BIG_FONT As String = "[Big]" 'Font Size 12
	Public Const TAG_REGULAR_BOLD_FONT As String = "[RegBold]"
	Public Const TAG_MEDIUM_BOLD_FONT As String = "[MedBold]"
	Public Const TAG_BIG_BOLD_FONT As String = "[BigBold]"
	Public Const TAG_PAGE_BREAK As String = "[PageBreak]" 'add for MS Word 97
#End If
End Module
