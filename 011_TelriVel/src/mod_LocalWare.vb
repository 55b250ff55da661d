'*****************************************************************
'
'  Module Name: Module1.bas
'  Description: Multi Purposes Module
'
'*****************************************************************
Imports VeldaNix.Cenumerators
Imports System.Runtime.InteropServices

Module Module1

    ''' <summary>
    ''' Module name passed to CError.RaiseError as the error source, together with the failing
    ''' function's name.
    ''' </summary>
    Private Const CLASS_NAME As String = "Module1"

    Public Const INTERNAL_VERSION As String = "8.0.2806"

#If ASSESSTECH_BUILD = 0 Then
	''' <summary>
	''' The four answer-display captions are listed in the same order as DisplayAnswerModeEnum
	''' members 1 to 4, ansrWhenComplete through ansrAll.
	''' </summary>
	Public Const WHEN_COMPLETE_TEXT As String = "Do not display any answers until the test is complete."
	Public Const WHEN_PROMPTED_TEXT As String = "Let me ask for each answer."
	Public Const WHEN_INCORRECT_TEXT As String = "Autodisplay answers to incorrect responses."
	Public Const ALL_TEXT As String = "Autodisplay answers to any response."

	''' <summary>
	''' These two captions follow the order of GraphicsDisplayEnum, where enuInline is 1 and
	''' enuSeparate is 2.
	''' </summary>
	Public Const GRAPHICS_INLINE_TEXT As String = "Include graphics on same page as question (inline)"
	Public Const GRAPHICS_SEPARATE_TEXT As String = "Display graphics in a separate window"

	'Report Begin Text
	Public Const CASESTUDY_BEGIN_FORM_CAPTION As String = "Case Study: "
	Public Const EXHIBIT_BEGIN_FORM_CAPTION As String = "Exhibits for Case Study: "

	''' <summary>
	''' Two forms of the same prefix are kept, differing only in the separator, a hyphen in one and
	''' an underscore in the other.
	''' </summary>
	Public Const SPECIAL_LES_REVIEW_VENDOR_PREFIX1 As String = "OR-"
	Public Const SPECIAL_LES_REVIEW_VENDOR_PREFIX2 As String = "OR_"
	'eos
#End If
	'Custom Enumerated Data Types
	Public Enum CustomizedAppErrsEnum
		''' <summary>
		''' These equal vbObjectError + 1 and vbObjectError + 2, which places them in the range
		''' Visual Basic sets aside for application-defined error numbers.
		''' </summary>
		enuMissingGraphicFileName = -2147221503
		enuNoScenarioInfo = -2147221502
	End Enum

	''' <summary>
	''' Held in giApplicationMode; normal mode is 0, so a global that was never set reads as
	''' enuAppNormalMode.
	''' </summary>
	Public Enum AppExecutionModeEnum
		enuAppNormalMode = 0
		enuAppObjectiveReviewMode = 1
		enuAppLessonReviewMode = 2
	End Enum

	''' <summary>
	''' Module-level globals shared across the program; each starts as Nothing or False, so code
	''' that fills them has to run before any code that reads them.
	''' </summary>
	Public goTest As VeldaNix.CTest
	Public gsTestFilePath As String
	Public gbDemoTest As Boolean
	Public goPrivateLabel As CPrivateLabel
	Public goUserProfile As CUserProfile
	Public goLastSessionTestRecord As VeldaNix.CTestRecord

	Public Const UI_WIDTH As Short = 10200
	Public Const UI_HEIGHT As Short = 8700   'In case control sizing changes are needed all UI locations can be centralized here. This would include Grid Coulmn widths too

        ''' <summary>
        ''' These are the Windows ShowWindow codes; Execute passes 1, the SW_SHOWNORMAL value, as
        ''' the show command to ShellExecute.
        ''' </summary>
        Public Const SW_HIDE As Short = 0
        Public Const SW_SHOWNORMAL As Short = 1
        Public Const SW_SHOWMINIMIZED As Short = 2
        Public Const SW_SHOWMAXIMIZED As Short = 3
        Public Const SW_RESTORE As Short = 9
	''' <summary>
	''' GetDeviceCaps index that returns the display's colour depth in bits per pixel.
	''' </summary>
	Public Const BITSPIXEL As Short = 12
	''' <summary>
	''' List-box message that sets the scrollable width in pixels, sent through SendMessageByNum so
	''' a horizontal scroll bar can appear when items are wider than the box.
	''' </summary>
	Public Const LB_SETHORIZONTALEXTENT As Short = &H194

	Public Const PROFILE_ADD As Short = 1
	Public Const PROFILE_EDIT As Short = 2
	' Mode codes of the test options screen's Study and Custom tabs.
	Public Const STUDY_OPTIONS_MODE As Short = 1
	Public Const CUSTOM_OPTIONS_MODE As Short = 3

#If ASSESSTECH_BUILD = 0 Then
	'Constants related to 24/Seven item
	Public Const MENTOR_24_SEVEN_HTM_NAME As String = "Kp.htm"
	Public Const MENTOR_24_SEVEN_URL_NONDEMO As String = "http://www.testvendor.example/test/mentor.asp"
	Public Const MENTOR_24_SEVEN_WID As String = "YOUR_MENTOR_WID"
	Public Const MENTOR_24_DUMMY_PARAM1 As String = "DX=CEXMUAP3"
	Public Const MENTOR_24_DUMMY_PARAM2 As String = "UE=18383JKDY"
	Public Const MENTOR_24_SEVEN_URL_DEMO As String = "http://www.testvendor.example/site/Display_Article.asp"
	Public Const MENTER_24_SEVEN_ARTICLE_CHAT As String = "483"
	Public Const MENTER_24_SEVEN_ARTICLE_FAQ As String = "484"
	Public Const MENTER_24_SEVEN_ARTICLE_MSGBBS As String = "485"
        'eos
#End If
    Public Const ROW_HEIGHT As Short = 350

	''' <summary>
	''' Aliased to the ANSI SendMessageA with every argument typed as Integer, so lParam carries a
	''' plain number rather than a string.
	''' </summary>
	Public Declare Function SendMessageByNum Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
	Public Declare Function GetDeviceCaps Lib "gdi32" (ByVal hDC As Integer, ByVal nIndex As Integer) As Integer
	Public Const CHARS_PER_ROW As Short = 120
	Public Const TEST_TREE_INFO_1ST_DIMENSION As Short = 3

	Public gvarrTestTreeInfo(,) As String
	Public gsDbConnectStr As String
	Public gsDbAltConnectStr As String
	Public goDbAccess As VeldaNix.CDbAccess
	Public giApplicationMode As AppExecutionModeEnum
	Public gbTestHistoryFound As Boolean
	Public gbShowCalculator As Boolean
	Public gsCommandlineArgs As String
	Public orgLabelLeft As Integer

	''' <summary>
	''' Numbering starts at 1 and rises by one, so enuCorrectBig is 17; each member needs its own
	''' Case in GetApplicationImage, or that function returns Nothing for it.
	''' </summary>
	Public Enum AppImagesEnum 'for GetApplicationImage use only
		enuCheckedWhite = 1
		enuUnCheckedWhite
		enuCheckedGrey
		enuUnCheckedGrey
		enuSelectedWhite
		enuUnSelectedWhite
		enuSelectedGrey
		enuUnSelectedGrey
		enuBoxChecked
		enuUnAnswered
		enuUnAnsweredBig
		enuInCorrectUnAns
		enuInCorrectUnAnsBig
		enuInCorrect
		enuInCorrectBig
		enuCorrect
		enuCorrectBig
	End Enum
	''' <summary>
	''' One CError instance shared by the error handlers of GetApplicationImage and IsFormLoaded.
	''' </summary>
	Private moError As New CError

	''' <summary>
	''' Loads a bitmap from the Images folder beside the executable, building the path with forward
	''' slashes, which Windows accepts. A value with no Case leaves the result Nothing. A load error
	''' is sent to ReRaiseErr when CError classes it as an application error, and otherwise to
	''' RaiseError with this module and function name.
	''' </summary>
	Public Function GetApplicationImage(ByRef pvImageType As AppImagesEnum) As System.Drawing.Image
		On Error GoTo ErrorHandler

		Dim loRetImage As System.Drawing.Image = Nothing

		Select Case pvImageType
			Case AppImagesEnum.enuCheckedWhite
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/checked-white.bmp")
			Case AppImagesEnum.enuUnCheckedWhite
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/unchecked-white.bmp")
			Case AppImagesEnum.enuCheckedGrey
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/checked-grey.bmp")
			Case AppImagesEnum.enuUnCheckedGrey
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/unchecked-grey.bmp")
			Case AppImagesEnum.enuSelectedWhite
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/selected-white.bmp")
			Case AppImagesEnum.enuUnSelectedWhite
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/unselected-white.bmp")
			Case AppImagesEnum.enuSelectedGrey
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/selected-grey.bmp")
			Case AppImagesEnum.enuUnSelectedGrey
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/unselected-grey.bmp")
			Case AppImagesEnum.enuBoxChecked
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/box_checked.bmp")
			Case AppImagesEnum.enuUnAnswered
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/unanswered.bmp")
			Case AppImagesEnum.enuUnAnsweredBig
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/unansweredbig.bmp")
			Case AppImagesEnum.enuInCorrectUnAns
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/IncorrectUnans.bmp")
			Case AppImagesEnum.enuInCorrectUnAnsBig
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/IncorrectUnansbig.bmp")
			Case AppImagesEnum.enuInCorrect
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/incorrect.bmp")
			Case AppImagesEnum.enuInCorrectBig
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/incorrectbig.bmp")
			Case AppImagesEnum.enuCorrect
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/correct.bmp")
			Case AppImagesEnum.enuCorrectBig
				loRetImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/Images/correctbig.bmp")
		End Select

		' Clearing the local does not dispose the image; the function result still refers to it.
		GetApplicationImage = loRetImage
		loRetImage = Nothing
		Exit Function
ErrorHandler:
		loRetImage = Nothing
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "GetApplicationImage")
			End If
		End With
	End Function

	''' <summary>
	''' GetAttr raises an error for a path it cannot find, so reaching the next line means the path
	''' exists. Any error, including an empty or malformed name, yields False. A directory path also
	''' returns True.
	''' </summary>
	Public Function FileExists(ByVal psName As String) As Boolean
		On Error GoTo ErrorHandler

		FileExists = False

		GetAttr((psName))
		FileExists = True
		Exit Function
ErrorHandler:
		FileExists = False
	End Function

	'************************************************************************************************
	' Description:
	'
	'***********************************************************************************************
	Public Function GetPicture(ByRef psPictureName As String) As System.Drawing.Image
		' Returns the named picture, or images/missing.gif from the application folder when
		' FileExists finds no such path; backslashes become forward slashes before loading. A load
		' error is swallowed and the result is Nothing.
		On Error GoTo ErrorHandler

		If FileExists(psPictureName) Then
			GetPicture = System.Drawing.Image.FromFile(Replace(psPictureName, "\", "/"))
		Else
			GetPicture = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "/images/missing.gif")
		End If

		Exit Function
ErrorHandler:
	End Function

	'************************************************************************************************
	' Description:
	'
	'***********************************************************************************************
	Sub CenterForm(ByRef Window As System.Windows.Forms.Form)
		'only center the window if window is VB_window_state_normal
		If Window.WindowState = System.Windows.Forms.FormWindowState.Normal Then
			' Centres on the primary screen only. The twip round trip gives the same result as
			' halving the pixel difference: a 1024-pixel-wide screen and an 800-pixel-wide form
			' give Left = 112. Maximised and minimised forms are not moved.
			Window.Left = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsX((Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(Window.Width)) / 2)
			Window.Top = Microsoft.VisualBasic.Compatibility.VB6.TwipsToPixelsY((Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(Window.Height)) / 2)
		End If
	End Sub

	'************************************************************************************************
	' Description:
	'
	'***********************************************************************************************
	Public Sub AddEndSlash(ByRef psInstring As String)
		' ByRef, so the caller's string is trimmed and changed in place: "C:\Temp " becomes
		' "C:\Temp\", an empty string becomes "\", and a string that already ends in "\" is only
		' trimmed.
		On Error GoTo ErrorHandler

		'get rid of any leading and trailing spaces
		psInstring = Trim(psInstring)

		If Right(psInstring, 1) <> "\" Then
			psInstring = psInstring & "\"
		End If

		Exit Sub
ErrorHandler:
	End Sub

	'************************************************************************************************
	' Description:
	'
	'***********************************************************************************************
	Public Sub AddFrontSlash(ByRef psInstring As String)
		' Works like AddEndSlash but at the front: " data" becomes "\data", and an empty string
		' becomes "\".
		On Error GoTo ErrorHandler

		'get rid of any leading and trailing spaces
		psInstring = Trim(psInstring)

		If Left(psInstring, 1) <> "\" Then
			psInstring = "\" & psInstring
		End If

		Exit Sub
ErrorHandler:
	End Sub

	'*************************************************************************************************
	' FUNCTION NAME:
	'  ReplaceCharacter
	'
	' DESCRIPTION:
	'  This function replaces all occurrences of a given character in a string with a different
	'  character.  For example, if the character "a" needs to be replaced with "x" in the string
	'  "bananas", this function will return the string "bxnxnxs".
	'
	' ARGUMENTS:
	'  psString - The original string the ReplaceCharacter function will search to find the character that
	'             needs to be replaced.
	'  psCurrentCharacter - The character in the original string that will be replaced.
	'  psNewCharacter - The character that will take the place of the current character.
	'
	' RETURN VALUE:
	'  The return value is the string with all occurrences of the psCurrentCharacter replaced by the
	'  psNewCharacter.
	'
	' USED BY:
	'  User interface objects that allow editing of text.
	'
	'**************************************************************************************************
	Public Function ReplaceCharacter(ByVal psString As String, ByRef psCurrentCharacter As String, ByRef psNewCharacter As String) As String
		' psString is ByVal, so the Mid statement edits a private copy one position at a time and
		' the caller's string is left untouched. If an error occurs the result is Nothing.
		On Error GoTo ErrorHandler

		Dim intCount As Short

		For intCount = 1 To Len(psString)
			If Mid(psString, intCount, 1) = psCurrentCharacter Then
				Mid(psString, intCount, 1) = psNewCharacter
			End If
		Next intCount

		'return the resulting string
		ReplaceCharacter = psString

		Exit Function
ErrorHandler:
	End Function

	''' <summary>
	''' Opens psFilePath with the program associated with it through ShellExecute. It passes an
	''' empty verb and empty parameters, uses the application folder as the working directory, and
	''' sends show command 1. The return code is ignored and errors are swallowed, so a failed
	''' launch is silent.
	''' </summary>
	Public Sub Execute(ByRef plngHwnd As Integer, ByRef psFilePath As String)
		On Error GoTo ErrorHandler

		Dim lsShowCmd As String
		Dim lsDefaultDirectory As String
		Dim liRet As Integer

		lsShowCmd = "1"
		lsDefaultDirectory = My.Application.Info.DirectoryPath
                liRet = ShellExecute(plngHwnd, "", psFilePath, "", lsDefaultDirectory, CInt(lsShowCmd))
	Exit Sub
ErrorHandler:
	End Sub

	''' <summary>
	''' Rounds up by working on text: the Single is formatted in the current culture and split at
	''' that culture's decimal separator. For 2.25 the text is "2.25", the separator sits at
	''' position 2, and the fraction "25" is above 0, so 2 becomes 3. A whole number such as 4
	''' formats without a separator and is returned unchanged. Errors return 0.
	''' </summary>
	Public Function RoundUp(ByRef psingNumber As Single) As Short
		On Error GoTo ErrorHandler

		Dim lsNum As String
		Dim liPos As Short
		Dim liParts As Double
		Dim liNumber As Short

		lsNum = psingNumber
		' Using the culture's own separator keeps the split correct where it is a comma, as in
		' "2,25".
		liPos = InStr(1, lsNum, System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)

		If liPos > 0 Then
			' Number contains decimals
			liParts = Mid(lsNum, liPos + 1)
			liNumber = Left(lsNum, liPos - 1)
			If liParts > 0 Then
				' Up to next whole number
				liNumber = liNumber + 1
            End If
			RoundUp = liNumber
        Else
			' Already whole number
            RoundUp = psingNumber
        End If

		Exit Function
ErrorHandler:
	End Function

	'**************************************************************************************************
	'* INPUT PARAMETERS:
	'*   -- psCaption - Caption of the form that is being searched for in the forms collection
	'* RETURN VALUE:
	'*   -- BOOLEAN - True if form found in the forms collection, False if not
	'**************************************************************************************************
	Public Function IsFormLoaded(ByRef psCaption As String) As Boolean
		On Error GoTo ErrorHandler

                IsFormLoaded = False
                Dim liIndex As Short
                For liIndex = 0 To My.Application.OpenForms.Count - 1
			' Matches on a substring, not on equality: a form titled "Case Study: Network" is
			' found with psCaption "Case Study: ". The loop stops at the first match.
			If InStr(1, My.Application.OpenForms.Item(liIndex).Text, psCaption) > 0 Then
				IsFormLoaded = True
				Exit For
			End If
		Next liIndex

		Exit Function
ErrorHandler:
		With moError
			If .IsApplicationError(Err) Then
				.ReRaiseErr(Err)
			Else
				.RaiseError(Err, CLASS_NAME, "IsFormLoaded")
			End If
		End With
	End Function

	''' <summary>
	''' Example: "R&amp;D" becomes "R&amp;&amp;D", which a label or button shows as "R&amp;D".
	''' </summary>
	Public Function ReplaceAmpersand(ByVal psStringValue As String) As String
		On Error GoTo ErrorHandler

		'------------------------------------------------------------
		'   Replace any occurrence of & with &&.  This is required so
		'   the & does not cause the following character
		'   to be underlined.
		'------------------------------------------------------------
		ReplaceAmpersand = Replace(psStringValue, "&", "&&")

		Exit Function
ErrorHandler:
		' On error the input is returned unchanged, so the caller still gets usable text.
		ReplaceAmpersand = psStringValue
	End Function

	'******************************************************************
	'* INPUT PARAMETERS:
	'*   -- pByteArray - the Byte Array to be updated
	'*   -- pstrData - A String to be PACKED into a byte array
	'*   -- pblnPackingPostData - if True, packing data object for Posting data. Space will convert to '+' as it's an agreement between sending site and receiving site
	'* RETURN VALUE:
	'*   -- NONE
	'* DESCRIPTION:
	'*   -- This procedure packs a string variable into an array of Bytes.
	'******************************************************************
	Public Sub PackBytes(ByRef pByteArray() As Byte, ByVal pstrData As String, ByVal pblnPackingPostData As Boolean)
		'******************************************************************
		Dim intIndex As Short
		Dim intCount As Short
		Dim strTempChar As String

		' Len minus 1 is the last zero-based index, so "a b" gives 2 and a three-byte array. An
		' empty string gives -1 and the sub returns without resizing, so the caller's array keeps
		' what it already held.
		intCount = Len(pstrData) - 1

		If intCount < 0 Then Exit Sub

		' Create byte array of appropriate size
		ReDim pByteArray(intCount)

		' Pack characters into byte array
		For intIndex = 0 To intCount
			' Mid is one-based, hence intIndex + 1. With pblnPackingPostData set to True, "a b" is
			' packed as the bytes of "a+b".
			strTempChar = Mid(pstrData, (intIndex + 1), 1)
			If pblnPackingPostData = True Then
				If strTempChar = Space(1) Then
					strTempChar = "+"
				End If
			End If
			' Asc returns the character code under the current code page, and that code is stored
			' as one byte per character.
			pByteArray(intIndex) = Asc(strTempChar)
		Next intIndex
	End Sub
End Module

Class MsCEnumerators
	''' <summary>
	''' enuIgnoreQuestionOptions uses -99, a value outside the 0 to 2 range used by the real print
	''' modes.
	''' </summary>
	Public Enum ePrintModeEnum
		enuIgnoreQuestionOptions = -99
		enuPrintCurrentQuestion = 0
		enuPrintRangeOfQuestions = 1
		enuPrintCustomSortQuestions = 2
	End Enum

	''' <summary>
	''' One-based indices 1 to 13, from enuUserID to enuVendorTest; the order matters wherever these
	''' values index a score-history record.
	''' </summary>
	Public Enum eScoreHistoryInfoNdxsEnum
		enuUserID = 1
		enuTestName
		enuDateStarted
		enuDateEnded
		enuElapsedTime
		enuTestMode
		enuTotalQues
		enuOverallCorrQues
		enuOverallQuePct
		enuPassingMinCorrectQues
		enuPassingPct
		enuPassed
		enuVendorTest
	End Enum

	''' <summary>
	''' Also one-based, running 1 to 6 from enuObjName to enuObjID.
	''' </summary>
	Public Enum eScoreHistoryObjNdxsEnum
		enuObjName = 1
		enuTotalQuesForObj
		enuCorrectQuesForObj
		enuCorrectPct
		enuPosition
		enuObjID
	End Enum
End Class

''' <summary>
''' Plain holder for a graphic's name and size with no validation; width and height are Short, so
''' neither can exceed 32767.
''' </summary>
Class MsCSelectAPicInfo
	Private mstrGraphicName As String
	Private mintGraphicWidth As Short
	Private mintGraphicHeight As Short

	Public Property GraphicName() As String
		Get
			GraphicName = mstrGraphicName
		End Get
		Set(ByVal Value As String)
			mstrGraphicName = Value
		End Set
	End Property
	Public Property GraphicWidth() As Short
		Get
			GraphicWidth = mintGraphicWidth
		End Get
		Set(ByVal Value As Short)
			mintGraphicWidth = Value
		End Set
	End Property
	Public Property GraphicHeight() As Short
		Get
			GraphicHeight = mintGraphicHeight
		End Get
		Set(ByVal Value As Short)
			mintGraphicHeight = Value
		End Set
	End Property
End Class

Class PrivCenumerators
#If ASSESSTECH_BUILD = 0 Then
	''' <summary>
	''' Members are numbered 1 to 3 in the order chat, FAQ, message board, which is the same order
	''' as the three article constants near the top of the module.
	''' </summary>
	Public Enum Mentor24SevenLIDEnum
		enuChat = 1
		enuFAQ
		enuMsgBBS
	End Enum
#End If
	Public Enum ModesEnum
		enuNew = 1
		enuOpen
	End Enum

	''' <summary>
	''' Values run from 1 to 10 and then jump to 13, so enuQuesCommandLine is 14,
	''' enuQuesMultipleHotspot 15, enuQuesHotArea 16 and enuQuesLiveScreen 17; 11 and 12 are not
	''' assigned.
	''' </summary>
	Public Enum QuestionTypeEnum
		enuQuesSingle = 1
		enuQuesMultiple
		enuQuesBlank
		enuQuesHotSpot
		enuQuesDropAndConnect
		enuQuesCreateTree
		enuQuesSelectAndPlace
		enuQuesBuildList
		enuQuesReorderList
		enuQuesBuildAndReorder
		enuQuesConsole = 13
		enuQuesCommandLine
		enuQuesMultipleHotspot 'v4.0
		enuQuesHotArea 'v4.0
		enuQuesLiveScreen 'v8.0
	End Enum

	Public Enum DifficultiesEnum
		enuDifficultyLow = 1
		enuDifficultyMedium
		enuDifficultyHigh
	End Enum

	''' <summary>
	''' Members are column widths, not indices, so they are not consecutive: they run from 650 for
	''' enuID up to 8150 for enu2XtraLarge.
	''' </summary>
	Public Enum GridWithsEnum
		enuID = 650
		enuTiny = 1100
		enuSmall = 1700
		enuMedium = 3000
		enuLarge = 3500
		enuXtraLarge = 5500
		enu2XtraLarge = 8150
	End Enum

	Public Enum DSNTypeEnum
		enuAccess = 1
		enuSQLServer = 2
		enuFile = 3
	End Enum

	' Enumeration to specify sql data types - use with AddToWhereClause method of atcls_Dataaccess
	Public Enum SQLConstantsEnum
		sqlChar = 1
		sqlNumber
		sqlDate
		sqlDateTime
		sqlBoolean
	End Enum

	''' <summary>
	''' SQL_FALSE is 0 and SQL_TRUE is 1, the numeric form a boolean takes in a SQL statement.
	''' </summary>
	Public Enum SqlValueEnum
		SQL_TRUE = 1
		SQL_FALSE = 0
	End Enum

	Public Enum HelpFileIndEnum
		enuTestHelp = 1
		enuHowToHelp
		enuCaseStudyHelp
		enuMsgBoardHelp
	End Enum

	Public Enum NavOrderTypeEnum
		enuDefault = 1
		enuObjective
		enuMarked
		enuCustom
	End Enum

	Public Enum DisplayAnswerModeEnum
		ansrWhenComplete = 1
		ansrWhenPrompted
		ansrWhenIncorrect
		ansrAll
	End Enum

	Public Enum TestingModeEnum
		tstStudy = 1
		tstCert
		tstCustom
		tstAdaptive
	End Enum

	Public Enum TestHistoryLevelEnum
		enuNoHistory = 1
		enuTestHistory
		enuObjectiveHistory
		enuQuestionHistory
	End Enum

	Public Enum GraphicsDisplayEnum
		enuInline = 1
		enuSeparate
	End Enum

	''' <summary>
	''' enuUnspecified has no explicit value and so is 0, enuInternal is 1 and enuExternal is 2;
	''' counting restarts at enuMOC = 11 and ends with eunPatternsAndPractices = 15.
	''' </summary>
	Public Enum ReferenceTypeEnum
		enuUnspecified
		enuInternal
		enuExternal
		enuMOC = 11
		enuPress
		enuTechNet
		enuMSDN
                eunPatternsAndPractices
	End Enum

	Public Enum TimerModeEnum
		timrOff = 1
		timrText
		timrGraphics
	End Enum

	''' <summary>
	''' Success is 0 and failure is 1, so compare results against these members rather than treating
	''' the value as a Boolean.
	''' </summary>
	Public Enum ReturnTypeEnum
		enuSUCCESS = 0
		enuFAILURE = 1
	End Enum

	Public Enum BloomLevelsEnum
		enuKnowledge = 1
		enuComprehension
		enuApplication
		enuAnalysis
		enuSynthesis
		enuEvaluation
	End Enum

	''' <summary>
	''' Numbered 1 to 3, from enuLocalWare to enuAssesstech.
	''' </summary>
	Public Enum ApplicationTypesEnum
		enuLocalWare = 1
		enuAuthorWare
		enuAssesstech
	End Enum
End Class
