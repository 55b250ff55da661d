Imports System.Runtime.InteropServices
Imports MSXML2
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

<ProgId("CFileAccess_NET.CFileAccess")> Public Class CFileAccess
	'**************************************************************
	'* Declare classwide constants
	'**************************************************************
	Private Const DELIMETER As String = "<z|>"
	Private Const CLASS_NAME As String = "CFileAccess"
	
	'**************************************************************
	'* Declare classwide variables
	'**************************************************************
	Private moCommon As CCommon
	Private moError As CError
	
	Private mbInitialized As Boolean
	
	Private mbIsConnected As Boolean
	Private msFileName As String
	Private mlFileID As Integer
	Private msFileMode As String
	Private msTestRecordKey As String
	
	Private mvTestCache(,) As String
	Private mvAnswerCache(,) As String
	Private mvQuestionCache(,) As String
	Private mvObjectiveRefLinkCache(,) As String
	Private mvQuestionRefLinkCache(,) As String
	Private mvReferenceCache(,) As String
	Private mvObjectiveCache(,) As String
	Private mvSubObjectiveCache(,) As String
	Private mvNextKeysCache(,) As String
	Private mvReferenceProductCache(,) As String
	Private mvRecommendationCache(,) As String
	Private mvCaseStudyCache(,) As String
	Private mvCaseStudyQuestionLinksCache(,) As String
	
	Public ReadOnly Property DSNType() As Cenumerators.DSNTypeEnum
		Get
			'**************************************************************
			'* DESC: Returns the type of DSN this object is connected to
			'* (e.g. Access Database or SQL database
			'**************************************************************
			
			DSNType = Cenumerators.DSNTypeEnum.enuFile
		End Get
	End Property
	
	Public ReadOnly Property FileMode() As String
		Get
			'**************************************************************
			'* DESC: Returns the mode of the connection
			'**************************************************************
			
			FileMode = msFileMode
		End Get
	End Property
	
	Public ReadOnly Property FileName() As String
		Get
			'**************************************************************
			'* DESC: Returns the name of file
			'**************************************************************
			
			FileName = msFileName
		End Get
	End Property
	
	Public ReadOnly Property FileID() As Integer
		Get
			'**************************************************************
			'* DESC: Returns the id of the file (used by the system to
			'*       identify a file for reads and writes.
			'**************************************************************
			
			FileID = mlFileID
		End Get
	End Property
	
	Public ReadOnly Property IsConnected() As Boolean
		Get
			'**************************************************************
			'* DESC: Returns whether or not the file is connected
			'**************************************************************
			
			IsConnected = mbIsConnected
		End Get
	End Property
	
	Public ReadOnly Property TestRecordKey() As String
		Get
			'*****************************************************************
			'* Returns the generated key for the last inserted TestRecord.
			'*****************************************************************
			
			TestRecordKey = msTestRecordKey
		End Get
	End Property
	
	Public Sub InsertCaseStudyTestLink(ByRef pvCaseStudyTestLinkArray As Object, Optional ByRef pbFlushToDisk As Boolean = False)
	End Sub
	
	Public Sub Initialize(ByRef psFileName As String, ByRef piMode As Cenumerators.ModesEnum)
		'**************************************************************
		'* DESC: Open the file and store it in the mfFileName data
		'*       member.
		'**************************************************************
		
		On Error GoTo ErrHand
		
		' The handler is turned off so the application error goes straight to the caller instead
		' of through ErrHand.
		If psFileName = "" Then
			On Error GoTo 0
			With moError
				Call .RaiseApplicationErr(CLASS_NAME, "Initialize", CError.ErrorCodesEnum.errNullField, "Invalid or Missing FileName.")
			End With
		End If
		
		msFileName = psFileName
		
		If piMode = Cenumerators.ModesEnum.enuNew Then
			' KillFile returns False instead of raising when there is nothing to delete, so enuNew
			' also works on a new path.
			KillFile(psFileName)
			CreateBlankFile(psFileName)
		End If
		
		If piMode = Cenumerators.ModesEnum.enuOpen Then
			If Not FileExists(psFileName) Then
				On Error GoTo 0
				With moError
					Call .RaiseApplicationErr(CLASS_NAME, "Initialize", CError.ErrorCodesEnum.errNullField, "File not found.")
				End With
			End If
		End If
		
		mbInitialized = True
		Exit Sub
		
ErrHand: 
		' A failed Initialize leaves no file name, and mbInitialized stays False, so IsInitialized
		' rejects later calls.
		msFileName = ""
		With moError
			Call .RaiseError(Err, CLASS_NAME, "Initialize")
		End With
	End Sub
	
	Private Sub IsInitialized()
		'**************************************************************
		'* DESC: This method raises an error is the object has not
		'*       yet been initialized by calling the Initialize method.
		'**************************************************************
		On Error GoTo ErrHand
		
		If Not mbInitialized Then
			On Error GoTo 0
			With Err
				.Description = "Object not initialized."
			End With
			
			With moError
				Call .RaiseError(Err, CLASS_NAME, "IsInitialized")
			End With
		End If
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "IsInitialized")
		End With
	End Sub
	
	Public Sub WriteRecord(ByRef psSection As String, ByRef psKey As String, ByRef psOutput As String)
		'**************************************************************
		'* DESC: This method writes a single record to a disk file.
		'**************************************************************
		On Error GoTo ErrHand
		
		' RetrieveSection turns <zEOL> back into vbCrLf. Each record must stay on one physical
		' line, because every line is read as a separate record.
		With moCommon
			Call .ReplaceString(psOutput, vbCrLf, "<zEOL>")
		End With
		
		Call OpenDBConnection("APPEND")
		
		' The line is appended to the end of the file whatever psSection says. It is read back as
		' part of whichever section header precedes it, which is the last section in the file.
		' RetrieveSection splits at the first "=", so psKey must not contain "=", while psOutput
		' may.
		PrintLine(mlFileID, psKey & "=" & psOutput)
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "WriteRecord")
		End With
	End Sub
	
	Public Function FileExists(ByVal Name As String) As Boolean
		'**************************************************************
		'* DESC: Checks to see if a file exists by reading its
		'*       attributes
		'**************************************************************
		
		On Error GoTo ErrHand
		
		Dim Temp As Object
		Dim lErrors As Integer
		
		FileExists = False
		' GetAttr raises when the path cannot be read. Every such error, not only a missing file,
		' ends at ErrHand and returns False.
		Temp = GetAttr(Name)
		FileExists = True
		
		Exit Function
		
ErrHand: 
	End Function
	
	Public Function KillFile(ByRef Target As String) As Boolean
		'**************************************************************
		'* DESC: Deletes a file if it exists
		'**************************************************************
		
		On Error GoTo ErrHand
		
		' Any failure, including a missing or locked file, returns False instead of raising.
		Kill(Target)
		KillFile = True
		Exit Function
		
ErrHand: 
		KillFile = False
	End Function
	
	Public Function CopyFile(ByVal Source As String, ByVal Target As String) As Boolean
		'**************************************************************
		'* DESC: Copies a system file given the source and target file
		'*       names
		'**************************************************************
		
		On Error GoTo ErrHand
		
		FileCopy(Source, Target)
		CopyFile = True
		Exit Function
		
ErrHand: 
		CopyFile = False
	End Function
	
	Public Function RetrieveSection(ByRef psSection As String) As String(,)
		'**************************************************************
		'* DESC: Retrieves a section of records at once and returns
		'*       the data to the calling object as a MultiArray
		'**************************************************************
		On Error GoTo ErrHand
		
		' The (0,0) starting size is the empty marker that AddToMultiArray checks for. Index 0 in
		' both dimensions never holds data.
		Dim Temp(,) As String = New String(0, 0) {} ' Dim temp as a dynamically sized
		'  array
		Dim lTemp As String
		Dim strTemp As String
		Dim lTemp2 As Short
		Dim TmpDT() As String
		Dim KeyName As String
		
		' If the section is missing, AdvanceToSection leaves the file at EOF, the loop below does
		' not run, and the (0,0) array is returned. Callers treat a UBound of 0 as "no rows".
		Call OpenDBConnection("READ")
		Call AdvanceToSection(psSection)
		
		Do Until EOF(mlFileID)
			lTemp = LineInput(mlFileID)
			
			' Any line starting with "[" ends the section, and lines with no "=" are skipped.
			If VB.Left(lTemp, 1) = "[" Then
				Exit Do
			Else
				lTemp2 = InStr(1, lTemp, "=")
				If lTemp2 > 0 Then
					KeyName = VB.Left(lTemp, lTemp2 - 1)
					strTemp = VB.Mid(lTemp, lTemp2 + 1)
					
					' A value starting with "*" is a row marked deleted by RemoveFromCache, whose
					' first field became "*". Such rows are dropped on read.
					If VB.Left(strTemp, 1) <> "*" Then
						Call MakeArray(strTemp, TmpDT, KeyName)
						
						Call CheckForString(TmpDT, "<zEOL>", vbCrLf)
						
						' Older files have 19 fields per test record. Padding to index 21 gives
						' them the empty slot that UpdateTestRecord writes to.
						If psSection = "TestRecords" And UBound(TmpDT) = 20 Then
							' Handle legacy code by adding a couple extra fields
							ReDim Preserve TmpDT(21)
						End If
						
						Call AddToMultiArray(TmpDT, Temp)
					End If
				End If
			End If
		Loop 
		
		RetrieveSection = Temp
		Exit Function
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveSection")
		End With
	End Function
	
	''' <summary>
	''' Index 0 is unused, index 1 holds the key, and each delimited field follows from index 2,
	''' trimmed. Example: key "7" with value "a &lt;z|&gt;b" gives (1)="7", (2)="a", (3)="b". A
	''' value with no delimiter still yields one field. The text after the last delimiter is always
	''' kept, even when empty. psInstring is shortened as it is split, so afterwards the caller's
	''' variable holds only the last field.
	''' </summary>
	Private Sub MakeArray(ByRef psInstring As String, ByRef psTempArray() As String, ByRef psKey As String)
		'**************************************************************
		'* DESC: Goes through a job file formatted string and converts
		'*       it to a string array based on the DELIMETER
		'**************************************************************
		On Error GoTo ErrHand
		
		ReDim psTempArray(1)
		psTempArray(1) = psKey
		
		Dim i As Short
		Dim iCounter As Short
		
		iCounter = 2
		i = InStr(psInstring, DELIMETER)
		
		Do While i
			ReDim Preserve psTempArray(iCounter)
			psTempArray(iCounter) = Trim(VB.Left(psInstring, i - 1))
			psInstring = VB.Mid(psInstring, i + Len(DELIMETER))
			iCounter = iCounter + 1
			i = InStr(psInstring, DELIMETER)
		Loop 
		
		ReDim Preserve psTempArray(iCounter)
		psTempArray(iCounter) = Trim(psInstring)
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "MakeArray")
		End With
	End Sub
	
	Private Sub CheckForString(ByRef inArray() As String, ByRef psCheckString As String, ByRef psReplaceString As String)
		'**************************************************************
		'* DESC: Loops through all array elements and replaces the
		'*       CheckString with the ReplaceString
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		For i = 1 To UBound(inArray)
			With moCommon
				Call .ReplaceString(inArray(i), psCheckString, psReplaceString)
			End With
		Next i
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "CheckForString")
		End With
	End Sub
	
	''' <summary>
	''' Rows are stored as columns: the first dimension is the field index and the second is the
	''' row, because ReDim Preserve can only grow the last dimension. The first row fixes the field
	''' count. A later row with a different UBound makes ReDim Preserve raise, so every row in a
	''' section must have as many fields as the first.
	''' </summary>
	Private Sub AddToMultiArray(ByRef psSingleArray() As String, ByRef pvMultiArray(,) As String)
		'**************************************************************
		'* DESC: Increments the multiarray by one and adds the data
		'*       in the single array to the most recent element of the
		'*       multiarray.
		'* ASSUMES: The first element of the single array contains the
		'*          field name. In the case of a job file, that name
		'*          would be something like 'JobID' not 'JobName'.
		'* NOTE: The way this method is implemented is to minimize
		'*       the number of times REDIM PRESERVE is called. It turns
		'*       out that calling REDIM PRESERVE only when we change
		'*       the second dimension of the array reduces the overhead
		'*       and this routine is about 4 times faster as a result.
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim j As Short
		Dim First As Short
		Dim Last As Short
		
		First = 1
		Last = UBound(psSingleArray)
		
		If IsNothing(pvMultiArray) Then
			ReDim pvMultiArray(Last, 1)
		Else
			' A first dimension of 0 is the (0,0) empty marker, so the array is created fresh
			' instead of preserved.
			If UBound(pvMultiArray, 1) = 0 Then
				ReDim pvMultiArray(Last, 1)
			Else
				ReDim Preserve pvMultiArray(Last, UBound(pvMultiArray, 2) + 1)
			End If
		End If
		
		j = UBound(pvMultiArray, 2)
		
		For i = First To Last
			pvMultiArray(i, j) = psSingleArray(i)
		Next i
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "AddToMultiArray")
		End With
	End Sub
	
	Public Function RetrieveRecord(ByRef psSection As String, ByRef psKeyName As String, ByRef psDefault As String) As String
		'**************************************************************
		'* DESC: This method will retrieve a single record from a
		'*       disk file.
		'* ARGUMENTS: psKeyname - the name of the data member value to
		'*                        return.
		'*            psDefault - the value to return if the keyname
		'*                        is not found.
		'**************************************************************
		Dim i As Short
		Dim sKeyString As String
		Dim lTemp As Integer
		Dim readline As Object
		Dim strTransfered As Object
		Dim sKeyword As Object
		
		On Error GoTo ErrHand
		
		RetrieveRecord = psDefault
		
		Call OpenDBConnection("READ")
		
		If AdvanceToSection(psSection) Then
			sKeyString = LineInput(mlFileID)
			
			Do While Not EOF(mlFileID)
				' This checks to see if the end of a section has been reached.
				' When the end of a section is reached, exit without finding the
				' key we are looking for
				If VB.Left(sKeyString, 1) = "[" Then
					RetrieveRecord = psDefault
					Exit Function
				End If
				
				If VB.Left(sKeyString, Len(psKeyName) + 1) = psKeyName & "=" Then
					i = InStr(1, sKeyString, "=")
					RetrieveRecord = VB.Mid(sKeyString, i + 1)
					Exit Function
				End If
				
				sKeyString = LineInput(mlFileID)
			Loop 
		End If
		
		Exit Function
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveRecord")
		End With
	End Function
	
	Public Function GetNextAvailableKey(ByRef psSection As String) As Short
		'**************************************************************
		'* DESC: Returns the next available unique number that can be
		'*       used as a key for a newly inserted row in the indicated
		'*       section of the data file
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim ReturnVariable As Short
		Dim i As Short
		
		' 1 is returned when the key table is not loaded or has no entry for the section. Until
		' RetrieveTest loads it, inserts build a fresh table through IncrementNextKey, and a full
		' write replaces the stored NextKeys section with that table.
		ReturnVariable = 1
		
		If IsNothing(mvNextKeysCache) Then
		Else
			For i = 1 To UBound(mvNextKeysCache, 2)
				If UCase(mvNextKeysCache(1, i)) = UCase(psSection) Then
					ReturnVariable = mvNextKeysCache(2, i)
					Exit For
				End If
			Next 
		End If
		
		GetNextAvailableKey = ReturnVariable
		Exit Function
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "GetNextAvailableKey")
		End With
	End Function
	
	Public Sub WriteSection(ByRef psSection As String)
		'**************************************************************
		'* DESC: Writes out a bracketed section header to the current
		'*       position of the file.
		'**************************************************************
		On Error GoTo ErrHand
		
		Call OpenDBConnection("APPEND")
		PrintLine(FileID, "[" & psSection & "]")
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "WriteSection")
		End With
	End Sub
	
	Public Sub RetrieveTest(ByRef plTestID As Integer, ByRef pvPropertyArray(,) As String)
		'**************************************************************
		'* DESC: Retrieves the requested test record as a name/value
		'*       pair MultiArray
		'**************************************************************
		
		On Error GoTo ErrHand
		
		' One record with indices 1 to 24. Index 0 is unused in both dimensions.
		Dim MyArray(24, 1) As String
		'Specify a 1-based String array, 25 deep
		
		Call IsInitialized()
		
		If IsNothing(mvTestCache) Then
			pvPropertyArray = RetrieveSection("Test")
			If UBound(pvPropertyArray, 1) > 0 Then
				' A 20-wide test record comes from an older layout. It is copied into the 24-wide
				' layout with defaults for indices 21 to 24: "2", "1,2,3", empty and "1". Only
				' column 1 is kept, since the Test section holds a single record.
				If UBound(pvPropertyArray, 1) = 20 Then
					MyArray(1, 1) = pvPropertyArray(1, 1)
					MyArray(2, 1) = pvPropertyArray(2, 1)
					MyArray(3, 1) = pvPropertyArray(3, 1)
					MyArray(4, 1) = pvPropertyArray(4, 1)
					MyArray(5, 1) = pvPropertyArray(5, 1)
					MyArray(6, 1) = pvPropertyArray(6, 1)
					MyArray(7, 1) = pvPropertyArray(7, 1)
					MyArray(8, 1) = pvPropertyArray(8, 1)
					MyArray(9, 1) = pvPropertyArray(9, 1)
					MyArray(10, 1) = pvPropertyArray(10, 1)
					MyArray(11, 1) = pvPropertyArray(11, 1)
					MyArray(12, 1) = pvPropertyArray(12, 1)
					MyArray(13, 1) = pvPropertyArray(13, 1)
					MyArray(14, 1) = pvPropertyArray(14, 1)
					MyArray(15, 1) = pvPropertyArray(15, 1)
					MyArray(16, 1) = pvPropertyArray(16, 1)
					MyArray(17, 1) = pvPropertyArray(17, 1)
					MyArray(18, 1) = pvPropertyArray(18, 1)
					MyArray(19, 1) = pvPropertyArray(19, 1)
					MyArray(20, 1) = pvPropertyArray(20, 1)
					MyArray(21, 1) = 2
					MyArray(22, 1) = "1,2,3"
					MyArray(23, 1) = vbNullString
					MyArray(24, 1) = 1
					pvPropertyArray = VB6.CopyArray(MyArray)
				End If
				
				'Legacy code handling for new fields
				If pvPropertyArray(22, 1) = "" Then
					pvPropertyArray(22, 1) = "1,2,3" 'DefaultIntelligenceTypesCommaDelimited
				End If
			End If
			' .NET arrays are reference types, so the cache and the caller's pvPropertyArray are
			' now the same array. Changes the caller makes show in the cache and in the next full
			' write.
			mvTestCache = pvPropertyArray
		Else
			pvPropertyArray = mvTestCache
		End If
		
		' This is the only place the stored NextKeys section is loaded. GetNextAvailableKey and
		' IncrementNextKey see stored keys only after this runs.
		If IsNothing(mvNextKeysCache) Then
			mvNextKeysCache = RetrieveSection("NextKeys")
		End If
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveTest")
		End With
	End Sub
	
	Public Sub RetrieveTestRecords(ByRef pvTestRecordArray(,) As String)
		'**************************************************************
		'* DESC: Returns all TestRecords in the Tests file in ZENSAVEX
		'*       as a MultiArray
		'**************************************************************
		On Error GoTo ErrHand
		
		pvTestRecordArray = RetrieveSection("TestRecords")
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveTestRecords")
		End With
	End Sub
	
	Public Function GetNumberofFreeQuestions(ByRef plTestID As Integer) As Short
		'***************************************************************
		'* DESC: Returns the number of free questions that are
		'*       available for this test.
		'* ASSUMES: IsFreeQuestion is element 6 (1-based)
		'***************************************************************
		
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim iCount As Short
		Dim vQuestions(,) As String
		If IsNothing(mvQuestionCache) Then
			vQuestions = RetrieveQuestionsSection
			mvQuestionCache = vQuestions
		Else
			vQuestions = mvQuestionCache
		End If
		
		iCount = 0
		
		If IsNothing(vQuestions) Then
		Else
			For i = 1 To UBound(vQuestions, 2)
				' CBool raises on an empty or non-Boolean field 6, and the handler passes that
				' error to the caller. An empty section gives 0.
				If CBool(vQuestions(6, i)) Then iCount = iCount + 1
			Next 
		End If
		
		GetNumberofFreeQuestions = iCount
		Exit Function
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "GetNumberofFreeQuestions")
		End With
	End Function
	
	Public Sub RetrieveObjectives(ByRef plTestID As Integer, ByRef pbFreeTest As Boolean, ByRef pvPropertyArray(,) As String)
		'*******************************************************************
		'* DESC: Returns all objectives (non-hierarchical) for given
		'*       test and job in a MultiArray.
		'*******************************************************************
		
		On Error GoTo ErrHand
		
		If IsNothing(mvObjectiveCache) Then
			pvPropertyArray = RetrieveSection("Objectives")
			mvObjectiveCache = pvPropertyArray
		Else
			pvPropertyArray = mvObjectiveCache
		End If
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveObjectives")
		End With
	End Sub
	
	Public Sub RetrieveRecommendations(ByRef plTestID As Integer, ByRef pvPropertyArray(,) As String, Optional ByRef plResellerID As Integer = 0)
		'*******************************************************************
		'* DESC: Returns all recommendations that match the given
		'*       parameters into a MultiDimensioned datatype
		'*******************************************************************
		
		On Error GoTo ErrHand
		
		If IsNothing(mvRecommendationCache) Then
			pvPropertyArray = RetrieveSection("Recommendations")
			mvRecommendationCache = pvPropertyArray
		Else
			pvPropertyArray = mvRecommendationCache
		End If
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveRecommendations")
		End With
	End Sub
	
	Public Sub RetrieveReferenceProducts(ByRef plTestID As Integer, ByRef pvPropertyArray(,) As String)
		'*******************************************************************
		'* DESC: Returns all reference products relevent to the current
		'*       job order from the zensavex.references table.
		'* OPTIMIZATIONS AND ASSUMPTIONS: If you need to optimize any
		'*       version of this object, it may be worthwhile to
		'*       the sort the references in this routine by ID
		'*       because the references file is stored sequetially
		'*       by ID. Changing this will have no affect on the
		'*       file in any case but will speed up lookups if
		'*       we can assume that the ID is in descending order
		'*       so we can use a binary search instead of serial
		'*       search for lookups into the reference array.
		'*******************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim vReferences(,) As String
		
		If IsNothing(mvReferenceProductCache) Then
			pvPropertyArray = RetrieveSection("ReferenceProducts")
			' Older files have 15 fields per product, and the 16th is filled with plTestID for
			' every row.
			If UBound(pvPropertyArray, 1) = 15 Then ' pre SP3 file format, patch it on the fly
				ReDim vReferences(16, UBound(pvPropertyArray, 2))
				For i = 1 To UBound(pvPropertyArray, 2)
					vReferences(1, i) = pvPropertyArray(1, i)
					vReferences(2, i) = pvPropertyArray(2, i)
					vReferences(3, i) = pvPropertyArray(3, i)
					vReferences(4, i) = pvPropertyArray(4, i)
					vReferences(5, i) = pvPropertyArray(5, i)
					vReferences(6, i) = pvPropertyArray(6, i)
					vReferences(7, i) = pvPropertyArray(7, i)
					vReferences(8, i) = pvPropertyArray(8, i)
					vReferences(9, i) = pvPropertyArray(9, i)
					vReferences(10, i) = pvPropertyArray(10, i)
					vReferences(11, i) = pvPropertyArray(11, i)
					vReferences(12, i) = pvPropertyArray(12, i)
					vReferences(13, i) = pvPropertyArray(13, i)
					vReferences(14, i) = pvPropertyArray(14, i)
					vReferences(15, i) = pvPropertyArray(15, i)
					vReferences(16, i) = plTestID
				Next 
				pvPropertyArray = VB6.CopyArray(vReferences)
			End If
			mvReferenceProductCache = pvPropertyArray
		Else
			pvPropertyArray = mvReferenceProductCache
		End If
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveReferenceProducts")
		End With
	End Sub
	
	Public Sub GetQuestionIDsForObjectives(ByRef poObjectives As CObjectives, ByRef pbFreeTest As Boolean, ByRef pvQuestionIDArray(,) As String)
		'*******************************************************************
		'* DESC: Returns a MultiArray of Question IDs that are referenced
		'*       by the given array of Objective IDs. The pbFreeTestOnly
		'*       variable may be used to restrict the questions to only
		'*       free questions.
		'*******************************************************************
		On Error GoTo ErrHand
		
		Dim bAdd As Boolean
		Dim i As Short
		Dim lCount As Short
		Dim vObjectiveIDs() As String
		Dim vTmp(,) As String
		Dim k As Short
		Dim vQuestions(,) As String
		Dim sObjectiveID As String
		With poObjectives
			' vObjectiveIDs(0) is left empty, and the IDs sit at 1 to Count.
			ReDim vObjectiveIDs(poObjectives.Count)
			For i = 1 To poObjectives.Count
				vObjectiveIDs(i) = poObjectives(i, "").ObjectiveID
			Next 
		End With
		
		If IsNothing(mvQuestionCache) Then
			vQuestions = RetrieveQuestionsSection
			mvQuestionCache = vQuestions
		Else
			vQuestions = mvQuestionCache
		End If
		
		' Output columns hold QuestionID, ObjectiveID and QuestionOrder. With no match the array
		' stays (3,0).
		ReDim pvQuestionIDArray(3, 0)
		lCount = 1
		
		If IsNothing(vQuestions) Then
		Else
			For i = 1 To UBound(vQuestions, 2)
				With moCommon
					If .IsInArray(vQuestions(3, i), vObjectiveIDs) Then
						If pbFreeTest Then
							' Field 6 is converted from text to Boolean, and a value that does not
							' convert raises.
							If vQuestions(6, i) Then
								bAdd = True
							Else
								bAdd = False
							End If
						Else
							bAdd = True
						End If
						
						If bAdd Then
							ReDim Preserve pvQuestionIDArray(3, lCount)
							pvQuestionIDArray(1, lCount) = vQuestions(2, i)
							pvQuestionIDArray(2, lCount) = vQuestions(3, i)
							pvQuestionIDArray(3, lCount) = vQuestions(8, i) ' _
							' QuestionOrder
							lCount = lCount + 1
						End If
					End If
				End With
			Next 
		End If
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "GetQuestionIDsForObjectives")
		End With
	End Sub
	
	Public Sub RetrieveQuestions(ByRef pcolQuestionList As Collection, ByRef pvQuestionArray(,) As String, Optional ByRef pbReturnNonFormatted As Boolean = False)
		On Error GoTo ErrHand
		
		Dim lCount As Short
		Dim i As Short
		Dim vQuestionIDs() As String
		Dim colQuestionList As Object
		Dim oQuestion As CQuestionListItem
		Dim k As Short
		Dim vQuestions(,) As String
		Dim sQuestionID As String
		With pcolQuestionList
			ReDim vQuestionIDs(pcolQuestionList.Count)
			For i = 1 To pcolQuestionList.Count
				oQuestion = pcolQuestionList(i)
				vQuestionIDs(i) = oQuestion.QuestionID
			Next i
		End With
		
		If IsNothing(mvQuestionCache) Then
			vQuestions = RetrieveQuestionsSection()
			mvQuestionCache = vQuestions
		Else
			vQuestions = mvQuestionCache
		End If
		
		ReDim pvQuestionArray(16, 0)
		lCount = 1
		
		If IsNothing(vQuestions) Then
		Else
			For i = 1 To UBound(vQuestions, 2)
				With moCommon
					If .IsInArray(vQuestions(2, i), vQuestionIDs) Then
						ReDim Preserve pvQuestionArray(16, lCount)
						
						pvQuestionArray(1, lCount) = vQuestions(1, i)
						pvQuestionArray(2, lCount) = vQuestions(2, i)
						pvQuestionArray(3, lCount) = vQuestions(3, i)
						pvQuestionArray(4, lCount) = vQuestions(4, i)
						pvQuestionArray(5, lCount) = vQuestions(5, i)
						pvQuestionArray(6, lCount) = vQuestions(6, i)
						pvQuestionArray(7, lCount) = vQuestions(7, i)
						pvQuestionArray(8, lCount) = vQuestions(8, i)
						pvQuestionArray(9, lCount) = vQuestions(9, i)
						pvQuestionArray(10, lCount) = vQuestions(10, i)
						pvQuestionArray(11, lCount) = vQuestions(11, i)
						pvQuestionArray(12, lCount) = vQuestions(12, i)
						pvQuestionArray(13, lCount) = vQuestions(13, i)
						pvQuestionArray(14, lCount) = vQuestions(14, i)
						pvQuestionArray(15, lCount) = vQuestions(15, i)
						' Field 16 is copied only when the source rows are wider than 15.
						' Otherwise it stays empty.
						If UBound(vQuestions, 1) > 15 Then
							pvQuestionArray(16, lCount) = vQuestions(16, i)
						End If
						lCount = lCount + 1
					End If
				End With
			Next i
		End If
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveQuestions")
		End With
	End Sub
	
	Public Sub RetrieveAnswers(ByRef psQuestionID As String, ByRef pvAnswerArray(,) As String, Optional ByRef pbReturnNonFormatted As Boolean = False)
		'*******************************************************************
		'* DESC: Returns an array of Answers given a QuestionID.
		'*******************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim lCount As Short
		Dim k As Short
		Dim vAnswers(,) As String
		
		If IsNothing(mvAnswerCache) Then
			vAnswers = RetrieveSection("Answers")
			mvAnswerCache = vAnswers
		Else
			vAnswers = mvAnswerCache
		End If
		
		ReDim pvAnswerArray(6, 0)
		lCount = 1
		
		If IsNothing(vAnswers) Then
		Else
			For i = 1 To UBound(vAnswers, 2)
				' Answers are matched on field 3 against psQuestionID as strings. With no match
				' the output stays (6,0).
				If vAnswers(3, i) = psQuestionID Then
					ReDim Preserve pvAnswerArray(6, lCount)
					pvAnswerArray(1, lCount) = vAnswers(1, i)
					pvAnswerArray(2, lCount) = vAnswers(2, i)
					pvAnswerArray(3, lCount) = vAnswers(3, i)
					pvAnswerArray(4, lCount) = vAnswers(4, i)
					pvAnswerArray(5, lCount) = vAnswers(5, i)
					pvAnswerArray(6, lCount) = vAnswers(6, i) ' NumberOfTimesChosen
					lCount = lCount + 1
				End If
			Next 
		End If
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveAnswers")
		End With
	End Sub
	
	Public Sub RetrieveSubObjectives(ByRef psObjectiveID As String, ByRef pvSubObjectiveArray(,) As String)
		'*******************************************************************
		'* DESC: Returns an array of SubObjectives given an ObjectiveID
		'*******************************************************************
		On Error GoTo ErrHand
		
		Dim lCount As Short
		Dim i As Short
		Dim k As Short
		Dim vTmp(,) As String
		Dim vSubObjectives(,) As String
		
		If IsNothing(mvSubObjectiveCache) Then
			vSubObjectives = RetrieveSection("SubObjectives")
			' Older 4-wide rows get index 5 set to "0".
			If UBound(vSubObjectives, 1) = 4 Then
				ReDim vTmp(5, 0)
				For i = 1 To UBound(vSubObjectives, 2)
					ReDim Preserve vTmp(5, i)
					vTmp(1, i) = vSubObjectives(1, i)
					vTmp(2, i) = vSubObjectives(2, i)
					vTmp(3, i) = vSubObjectives(3, i)
					vTmp(4, i) = vSubObjectives(4, i)
					vTmp(5, i) = 0
				Next 
				vSubObjectives = vTmp
				vTmp = Nothing
			End If
			mvSubObjectiveCache = vSubObjectives
		Else
			vSubObjectives = mvSubObjectiveCache
		End If
		
		ReDim pvSubObjectiveArray(5, 0)
		lCount = 1
		
		If IsNothing(vSubObjectives) Then
		Else
			For i = 1 To UBound(vSubObjectives, 2)
				' Sub-objectives are matched on field 4. With no match the output stays (5,0).
				If vSubObjectives(4, i) = psObjectiveID Then
					ReDim Preserve pvSubObjectiveArray(5, lCount)
					pvSubObjectiveArray(1, lCount) = vSubObjectives(1, i)
					pvSubObjectiveArray(2, lCount) = vSubObjectives(2, i)
					pvSubObjectiveArray(3, lCount) = vSubObjectives(3, i)
					pvSubObjectiveArray(4, lCount) = vSubObjectives(4, i)
					pvSubObjectiveArray(5, lCount) = vSubObjectives(5, i)
					lCount = lCount + 1
				End If
			Next 
		End If
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveSubObjectives")
		End With
	End Sub
	
	Public Sub InsertTestRecord(ByRef pvTestRecordArray() As String)
		'*******************************************************************
		'* DESC: Inserts an answer from the Test and returns the ID if
		'*       successful.
		'*******************************************************************
		
		On Error GoTo ErrHand
		
		Dim sTRDL As String
		Dim vTestRecords(,) As String
		
		Call IsInitialized()
		
		vTestRecords = RetrieveSection("TestRecords")
		If IsNothing(vTestRecords) Then
			msTestRecordKey = 1
		Else
			' The key is the row count plus one, not the highest key plus one: with three stored
			' rows the new key is 4. An empty section comes back as a (0,0) array, whose
			' second-dimension UBound is 0, which gives key 1.
			msTestRecordKey = UBound(vTestRecords, 2) + 1
		End If
		
		' After MakeArray puts the key at index 1, items 1 to 3 land at indices 2 to 4, items 4 to
		' 7 at 9 to 12, and items 8 and 9 at 19 and 20. The trailing delimiter leaves index 21
		' empty, so a new row has UBound 21 like a padded older row. Indices 5, 6, 7, 13 and 21
		' are the ones UpdateTestRecord fills in later.
		sTRDL = pvTestRecordArray(1) & DELIMETER & pvTestRecordArray(2) & DELIMETER & pvTestRecordArray(3) & "<z|><z|><z|><z|><z|>" & pvTestRecordArray(4) & DELIMETER & pvTestRecordArray(5) & DELIMETER & pvTestRecordArray(6) & DELIMETER & pvTestRecordArray(7) & "<z|><z|><z|><z|><z|><z|><z|>" & pvTestRecordArray(8) & DELIMETER & pvTestRecordArray(9) & DELIMETER
		Call WriteRecord("TestRecords", msTestRecordKey, sTRDL)
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "InsertTestRecord")
		End With
	End Sub
	
	Public Sub UpdateTestRecord(ByRef pvTestRecordUpdateArray() As String)
		'*******************************************************************
		'* DESC: Updates just the Answer field in the Test_Record file
		'*******************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sTRDL As String
		Dim vTestRecords(,) As String
		
		Call IsInitialized()
		
		vTestRecords = RetrieveSection("TestRecords")
		' Opening in WRITE truncates the whole file. After this loop the file holds only the
		' TestRecords section, built from the rows read above.
		Call OpenDBConnection("WRITE")
		Call WriteSection("TestRecords")
		Call CloseDBConnection()
		
		For i = 1 To UBound(vTestRecords, 2)
			' A row is identified by its first three stored fields (indices 2 to 4), matched
			' against items 4 to 6 of the update array. Every row that matches is updated, not
			' only the first.
			If vTestRecords(2, i) & vTestRecords(3, i) & vTestRecords(4, i) = pvTestRecordUpdateArray(4) & pvTestRecordUpdateArray(5) & pvTestRecordUpdateArray(6) Then
				vTestRecords(5, i) = Now
				vTestRecords(6, i) = pvTestRecordUpdateArray(1)
				vTestRecords(7, i) = pvTestRecordUpdateArray(2)
				vTestRecords(13, i) = pvTestRecordUpdateArray(3)
				vTestRecords(21, i) = pvTestRecordUpdateArray(7)
			End If
			
			' Indices 2 to 21 are written back in order. Index 21 exists for every row because
			' RetrieveSection pads 20-wide rows to 21.
			sTRDL = vTestRecords(2, i) & DELIMETER & vTestRecords(3, i) & DELIMETER & vTestRecords(4, i) & DELIMETER & vTestRecords(5, i) & DELIMETER & vTestRecords(6, i) & DELIMETER & vTestRecords(7, i) & DELIMETER & vTestRecords(8, i) & DELIMETER & vTestRecords(9, i) & DELIMETER & vTestRecords(10, i) & DELIMETER & vTestRecords(11, i) & DELIMETER & vTestRecords(12, i) & DELIMETER & vTestRecords(13, i) & DELIMETER & vTestRecords(14, i) & DELIMETER & vTestRecords(15, i) & DELIMETER & vTestRecords(16, i) & DELIMETER & vTestRecords(17, i) & DELIMETER & vTestRecords(18, i) & DELIMETER & vTestRecords(19, i) & DELIMETER & vTestRecords(20, i) & DELIMETER & vTestRecords(21, i)
			
			Call WriteRecord("TestRecords", vTestRecords(1, i), sTRDL)
		Next 
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "UpdateTestRecord")
		End With
	End Sub
	
	Public Sub RetrieveReferences(ByRef psID As String, ByRef psType As String, ByRef pvReferenceArray(,) As String, Optional ByRef psPublisher As String = "")
		'**************************************************************
		'* DESC: Returns all elements of the requested reference in
		'*       a multiarray.
		'* NOTE: PublisherID is optional. If it is passed,
		'*       then only references from the passed publisher
		'*       will be returned.
		'**************************************************************
		
		On Error GoTo ErrHand
		
		Dim bAdd As Boolean
		Dim i As Short
		Dim j As Short
		Dim k As Short
		Dim lProductID As Integer
		Dim vRefLinks(,) As String
		Dim vReferences(,) As String
		Dim vProduct() As String
		
		' GetReferenceProduct reads only mvReferenceProductCache, so RetrieveReferenceProducts
		' must have loaded it before this runs.
		Call GetReferenceIDs(psID, psType, vRefLinks)
		
		If IsNothing(mvReferenceCache) Then
			vReferences = RetrieveSection("References")
			mvReferenceCache = vReferences
		Else
			vReferences = mvReferenceCache
		End If
		
		' Output has 17 fields per column. With no match it stays (17,0).
		ReDim pvReferenceArray(17, 0)
		j = 1
		
		If IsNothing(vReferences) Then
		Else
			For i = 1 To UBound(vReferences, 2)
				With moCommon
					' Field 2 of a reference is its reference ID, matched against column 1 of the
					' link rows built by GetReferenceIDs.
					If .IsIn2DimensionedArray(vReferences(2, i), vRefLinks, 1, 0) Then
						Call GetReferenceProduct(vReferences(3, i), vProduct)
						
						If psPublisher = "" Then
							bAdd = True
						ElseIf vProduct(3) <> psPublisher Then 'Pub ID is element 3
							bAdd = False
						Else
							bAdd = True
						End If
						
						If bAdd Then
							ReDim Preserve pvReferenceArray(17, j)
							pvReferenceArray(1, j) = vReferences(1, i)
							pvReferenceArray(2, j) = vReferences(2, i)
							pvReferenceArray(3, j) = vReferences(3, i)
							
							If Len(vReferences(4, i)) > 0 Then
								' vReferences is the same array object as mvReferenceCache.
								' Stripping line breaks and tabs here changes the cached rows, and
								' the cleaned text is what the next full write stores.
								vReferences(4, i) = Replace(vReferences(4, i), vbCr, "")
								vReferences(4, i) = Replace(vReferences(4, i), vbLf, "")
								vReferences(4, i) = Replace(vReferences(4, i), vbCrLf, "")
								vReferences(4, i) = Replace(vReferences(4, i), vbTab, "")
							End If
							
							pvReferenceArray(4, j) = vReferences(4, i)
							pvReferenceArray(5, j) = vReferences(5, i)
							pvReferenceArray(6, j) = vReferences(6, i)
							pvReferenceArray(7, j) = vReferences(7, i)
							pvReferenceArray(8, j) = vReferences(8, i)
							
							If Len(vReferences(9, i)) > 0 Then
								vReferences(9, i) = Replace(vReferences(9, i), vbCr, "")
								vReferences(9, i) = Replace(vReferences(9, i), vbLf, "")
								vReferences(9, i) = Replace(vReferences(9, i), vbCrLf, "")
								vReferences(9, i) = Replace(vReferences(9, i), vbTab, "")
							End If
							
							pvReferenceArray(9, j) = vReferences(9, i)
							
							' Index 10 gets the key of the first link row for this reference.
							For k = 1 To UBound(vRefLinks, 2)
								If vRefLinks(1, k) = pvReferenceArray(2, j) Then
									pvReferenceArray(10, j) = vRefLinks(2, k)
									Exit For
								End If
							Next 
							
							pvReferenceArray(11, j) = vProduct(4)
							pvReferenceArray(12, j) = vProduct(3)
							pvReferenceArray(13, j) = vProduct(9)
							pvReferenceArray(14, j) = vProduct(11)
							
							If Len(vProduct(10)) > 0 Then
								vProduct(10) = Replace(vProduct(10), vbCr, "")
								vProduct(10) = Replace(vProduct(10), vbLf, "")
								vProduct(10) = Replace(vProduct(10), vbCrLf, "")
								vProduct(10) = Replace(vProduct(10), vbTab, "")
							End If
							
							pvReferenceArray(15, j) = vProduct(10)
							pvReferenceArray(16, j) = vProduct(6)
							pvReferenceArray(17, j) = vProduct(7)
							
							j = j + 1
						End If
					End If
				End With
			Next 
		End If
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveReferences")
		End With
	End Sub
	
	Private Sub GetReferenceIDs(ByRef psID As String, ByRef psType As String, ByRef pvReferenceLinkArray(,) As String)
		'**************************************************************
		'* DESC: Returns all ReferenceIDs for the given Type and ID
		'* Arguments: psID - This variable holds either a QuestionID
		'*                   or an ObjectiveID
		'*            psType - This variable holds either the word
		'*                     'Question' or 'Objective' to indicate
		'*                     which type of ID was passed to this
		'*                     method.
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim j As Short
		Dim vLinks(,) As String
		
		' Any psType other than "Objective", in any case, reads the question links.
		If UCase(psType) = "OBJECTIVE" Then
			If IsNothing(mvObjectiveRefLinkCache) Then
				vLinks = RetrieveSection("ObjectiveReferenceLinks")
				mvObjectiveRefLinkCache = vLinks
			Else
				vLinks = mvObjectiveRefLinkCache
			End If
		Else
			If IsNothing(mvQuestionRefLinkCache) Then
				vLinks = RetrieveSection("QuestionReferenceLinks")
				mvQuestionRefLinkCache = vLinks
			Else
				vLinks = mvQuestionRefLinkCache
			End If
		End If
		
		ReDim pvReferenceLinkArray(2, 0)
		j = 1
		
		If IsNothing(vLinks) Then
		Else
			For i = 1 To UBound(vLinks, 2)
				' Link rows hold the key at 1, the owning question or objective ID at 2, and the
				' reference ID at 3. The output puts the reference ID at 1 and the link key at 2.
				If vLinks(2, i) = psID Then 'psID is either the QuestionID or
					'ObjectiveID
					ReDim Preserve pvReferenceLinkArray(2, j)
					
					pvReferenceLinkArray(1, j) = vLinks(3, i) 'ReferenceID
					pvReferenceLinkArray(2, j) = vLinks(1, i) 'The key into the
					'ObjectiveReferenceLinks file. The key really
					'has no business logic value.
					j = j + 1
				End If
			Next 
		End If
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "GetReferenceIDs")
		End With
	End Sub
	
	Private Sub GetReferenceProduct(ByRef plReferenceProductID As Integer, ByRef pvReferenceProductArray() As String)
		'**************************************************************
		'* DESC: Returns the ReferenceProduct given a productID
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim vProducts(,) As String
		
		vProducts = mvReferenceProductCache
		If IsNothing(vProducts) Then
		Else
			For i = 1 To UBound(vProducts, 2)
				If vProducts(2, i) = plReferenceProductID Then
					ReDim pvReferenceProductArray(16)
					pvReferenceProductArray(1) = vProducts(1, i)
					pvReferenceProductArray(2) = vProducts(2, i)
					pvReferenceProductArray(3) = vProducts(3, i)
					pvReferenceProductArray(4) = vProducts(4, i)
					pvReferenceProductArray(5) = vProducts(5, i)
					pvReferenceProductArray(6) = vProducts(6, i)
					pvReferenceProductArray(7) = vProducts(7, i)
					pvReferenceProductArray(8) = vProducts(8, i)
					pvReferenceProductArray(9) = vProducts(9, i)
					pvReferenceProductArray(10) = vProducts(10, i)
					pvReferenceProductArray(11) = vProducts(11, i)
					pvReferenceProductArray(12) = vProducts(12, i)
					pvReferenceProductArray(13) = vProducts(13, i)
					pvReferenceProductArray(14) = vProducts(14, i)
					pvReferenceProductArray(15) = vProducts(15, i)
					pvReferenceProductArray(16) = vProducts(16, i)
					Exit For
				End If
			Next 
		End If
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "GetReferenceProduct")
		End With
	End Sub
	
	Public Sub InsertTest(ByRef pvTestArray(,) As String, Optional ByRef pbFlushToDisk As Boolean = False)
		'**************************************************************
		'* DESC: Stores the test in the test cache.
		'**************************************************************
		
		On Error GoTo ErrHand
		
		' The whole test cache is replaced, not merged, and FlushTestCache expects 24 rows in
		' column 1.
		mvTestCache = pvTestArray
		If pbFlushToDisk Then WriteAllCachesToDisk()
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "InsertTest")
		End With
	End Sub
	
	Public Sub InsertAnswer(ByRef pvAnswerArray(,) As String, Optional ByRef pbFlushToDisk As Boolean = False)
		'**************************************************************
		'* DESC: Inserts a record into the answers cache
		'**************************************************************
		
		On Error GoTo ErrHand
		
		Call AddToCache(mvAnswerCache, pvAnswerArray, 6)
		Call IncrementNextKey("Answers", pvAnswerArray(1, 1)) 'AnswerID
		
		If pbFlushToDisk Then WriteAllCachesToDisk()
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "InsertAnswer")
		End With
	End Sub
	
	Public Sub InsertObjective(ByRef pvObjectiveArray(,) As String, Optional ByRef pbFlushToDisk As Boolean = False)
		'**************************************************************
		'* DESC: Inserts a record into the objectives cache
		'**************************************************************
		
		On Error GoTo ErrHand
		
		Call AddToCache(mvObjectiveCache, pvObjectiveArray, 9)
		Call IncrementNextKey("Objectives", pvObjectiveArray(1, 1)) 'ObjectiveID
		
		If pbFlushToDisk Then WriteAllCachesToDisk()
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "InsertObjective")
		End With
	End Sub
	
	Public Sub InsertRecommendation(ByRef pvRecommendationArray(,) As String, Optional ByRef pbFlushToDisk As Boolean = False)
		'**************************************************************
		'* DESC: Inserts a record into the recommendations cache
		'**************************************************************
		
		On Error GoTo ErrHand
		
		Call AddToCache(mvRecommendationCache, pvRecommendationArray, 10, True)
		Call IncrementNextKey("Recommendations", pvRecommendationArray(1, 1)) 'RecommendationID
		
		If pbFlushToDisk Then WriteAllCachesToDisk()
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "InsertRecommendation")
		End With
	End Sub
	
	Public Sub InsertQuestion(ByRef pvQuestionArray(,) As String, Optional ByRef pbFlushToDisk As Boolean = False)
		'**************************************************************
		'* DESC: Inserts a record into the questions cache
		'**************************************************************
		
		On Error GoTo ErrHand
		
		Call AddToCache(mvQuestionCache, pvQuestionArray, 16)
		Call IncrementNextKey("Questions", pvQuestionArray(1, 1)) 'QuestionID
		
		If pbFlushToDisk Then WriteAllCachesToDisk()
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "InsertQuestion")
		End With
	End Sub
	
	Public Function InsertReference(ByRef pvReferenceArray(,) As String, ByRef psID As String, ByRef psRefType As String, Optional ByRef pbFlushToDisk As Boolean = False) As Integer
		'**************************************************************
		'* DESC: Inserts references into the References file which
		'*       do not already exist based on ID.
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim lReturnCode As Integer
		Dim vLinkArray(3, 1) As String
		
		Call AddToCache(mvReferenceCache, pvReferenceArray, 9)
		Call IncrementNextKey("References", pvReferenceArray(1, 1)) 'ReferenceID
		
		If UCase(psRefType) = "QUESTION" Then
			' The link key comes from the link section's own NextKeys entry, and IncrementNextKey
			' then moves that entry past it.
			vLinkArray(1, 1) = CStr(GetNextAvailableKey("QuestionReferenceLinks"))
			vLinkArray(2, 1) = psID
			vLinkArray(3, 1) = pvReferenceArray(2, 1)
			Call AddToCache(mvQuestionRefLinkCache, vLinkArray, 3, True)
			Call IncrementNextKey("QuestionReferenceLinks", vLinkArray(1, 1))
		Else
			vLinkArray(1, 1) = CStr(GetNextAvailableKey("ObjectiveReferenceLinks"))
			vLinkArray(2, 1) = psID
			vLinkArray(3, 1) = pvReferenceArray(2, 1)
			Call AddToCache(mvObjectiveRefLinkCache, vLinkArray, 3, True)
			Call IncrementNextKey("ObjectiveReferenceLinks", vLinkArray(1, 1))
		End If
		
		If pbFlushToDisk Then WriteAllCachesToDisk()
		
		' Returns field 2 of the inserted reference, the value that link rows store as the
		' reference ID.
		InsertReference = pvReferenceArray(2, 1)
		
		Exit Function
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "InsertReference")
		End With
	End Function
	
	Public Function InsertReferenceProduct(ByRef pvReferenceProductArray(,) As String, Optional ByRef pbFlushToDisk As Boolean = False) As Integer
		'**************************************************************
		'* DESC: Inserts a record into the referenceproduct table.
		'**************************************************************
		On Error GoTo ErrHand
		
		Call AddToCache(mvReferenceProductCache, pvReferenceProductArray, 16)
		Call IncrementNextKey("ReferenceProducts", pvReferenceProductArray(1, 1)) 'ProductID
		
		If pbFlushToDisk Then WriteAllCachesToDisk()
		
		InsertReferenceProduct = pvReferenceProductArray(2, 1)
		Exit Function
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "InsertReferenceProduct")
		End With
	End Function
	
	Private Sub AddToCache(ByRef pvCache(,) As String, ByRef pvNewElementArray(,) As String, ByRef piNumElements As Short, Optional ByRef pbDuplicatesOK As Boolean = False)
		' pvnewElementArray always consists only of one element
		' pinumElements tells you what the first dimension returned by  _
		' ubound(pvcache) will be
		'CACHE       KeyFieldName()         KeyFieldValue()
		'Answers     Answer                 pvNewElementArray(2,1)
		'Objectives  Objective              pvNewElementArray(3,1)
		'Questions   Question               pvNewElementArray(3,1)
		'References  ZENSAVEXRef_ID             pvNewElementArray(1,1)
		'RefLinks    Various                pvNewElementArray(2,1)
		'TestRecords LineText               pvNewElementArray(1,1)
		'Tests       TestID                 pvNewElementArray(1,1) 'but there will
		'be only one record
		'SubObjectives ZENSAVEXObjective_ID     pvNewElementArray(3,1)
		
		
		On Error GoTo ErrHand
		
		Dim bIsRepeat As Boolean
		Dim lArrayHi As Short
		Dim i As Short
		Dim sFoo As String
		Dim iSecondElement As Short
		
		' Without pbDuplicatesOK, a row whose field 2 is already in the cache counts as a repeat.
		' The copy loop then writes into column lArrayHi as left by IsIn2DimensionedArray, instead
		' of a new column. InsertReference passes True because field 2 of a link row is the owning
		' question or objective ID, which many links share.
		If pbDuplicatesOK Then
		Else
			With moCommon
				bIsRepeat = .IsIn2DimensionedArray(pvNewElementArray(2, 1), pvCache, 2, lArrayHi)
			End With
		End If
		
		If Not bIsRepeat Then
			If IsNothing(pvCache) Then
				lArrayHi = 1
				
				ReDim pvCache(piNumElements, lArrayHi)
			Else
				'define as a one element array if integer variable is clear
				If UBound(pvCache, 2) = 0 Then
					lArrayHi = 1 '(another way of defining upper bound)
					ReDim pvCache(piNumElements, lArrayHi) '(1-based)2 element deep
					'array
				Else
					' piNumElements must equal the cache's existing first dimension, whether that
					' came from the file or an earlier insert, because ReDim Preserve cannot
					' change it.
					lArrayHi = UBound(pvCache, 2) + 1 '(another way of defining upper
					'bound)
					ReDim Preserve pvCache(piNumElements, lArrayHi) '(1-based)4 element
					'deep array
				End If
			End If
		End If
		
		' The copy runs over every field of the cache, so the new element array needs at least
		' that many rows in its first dimension. Only column 1 of it is read.
		For iSecondElement = 1 To UBound(pvCache, 1)
			pvCache(iSecondElement, lArrayHi) = pvNewElementArray(iSecondElement, 1)
		Next 
		
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "AddToCache")
		End With
	End Sub
	
	Public Sub InsertSubObjective(ByRef pvSubObjectiveArray(,) As String, Optional ByRef pbFlushToDisk As Boolean = False)
		'**************************************************************
		'* DESC: Inserts a record into the subobjectives cache
		'**************************************************************
		
		On Error GoTo ErrHand
		
		Call AddToCache(mvSubObjectiveCache, pvSubObjectiveArray, 5)
		Call IncrementNextKey("SubObjectives", pvSubObjectiveArray(1, 1)) 'SubObjectiveID
		
		If pbFlushToDisk Then WriteAllCachesToDisk()
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "InsertSubObjective")
		End With
	End Sub
	
	Public Sub UpdateRecommendation(ByRef pvRecommendationArray As Object) ' Any vartype may be returned
	End Sub
	
	Public Sub UpdateReferenceProduct(ByRef pvReferenceProductArray As Object) ' Any vartype may be returned
	End Sub
	
	Public Sub DeleteRecommendation(ByRef plTestID As Integer, ByRef plResellerID As Integer, ByRef psObjectiveID As String, ByRef plBottomRange As Integer, ByRef plTopRange As Integer)
		'**************************************************************
		'* DESC: Deletes a recommendation based on the key parameters
		'**************************************************************
		
	End Sub
	
	Public Sub DeleteReferenceProduct(ByRef pReferenceProductID As Integer)
	End Sub
	
	Public Sub DeleteRow(ByRef psSection As String, ByRef psWhereString As String)
		'**************************************************************
		'* DESC: Selects the correct cache based on the passed Section
		'* name and removes the element whose ID matches the passed
		'* string id
		'**************************************************************
		On Error GoTo ErrHand
		
		Select Case psSection
			Case "Answers"
				Call RemoveFromCache(psWhereString, mvAnswerCache)
			Case "Questions"
				Call RemoveFromCache(psWhereString, mvQuestionCache)
			Case "ObjectiveReferenceLinks"
				Call RemoveFromCache(psWhereString, mvObjectiveRefLinkCache)
			Case "QuestionReferenceLinks"
				Call RemoveFromCache(psWhereString, mvQuestionRefLinkCache)
			Case "References"
				Call RemoveFromCache(psWhereString, mvReferenceCache)
			Case "Objectives"
				Call RemoveFromCache(psWhereString, mvObjectiveCache)
			Case "SubObjectives"
				Call RemoveFromCache(psWhereString, mvSubObjectiveCache)
			Case "ReferenceProducts"
				Call RemoveFromCache(psWhereString, mvReferenceProductCache)
		End Select
		
		' Every delete rewrites the file from the caches. An unknown section name still triggers
		' the rewrite.
		Call WriteAllCachesToDisk()
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "DeleteRow")
		End With
	End Sub
	
	Private Sub RemoveFromCache(ByRef psID As String, ByRef pvCache(,) As String)
		'**************************************************************
		'* DESC: Removes an element from the given Cache based on the
		'* criteria supplied in the passed ID.
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		
		If IsNothing(pvCache) Then
		Else
			For i = 1 To UBound(pvCache, 2)
				If pvCache(2, i) = psID Then
					' The row stays in the cache and is still counted by UBound. Only field 2
					' becomes "*", which makes the written value start with "*", so
					' RetrieveSection skips it on the next read. Only the first match is marked.
					pvCache(2, i) = "*"
					Exit For
				End If
			Next 
		End If
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RemoveFromCache")
		End With
	End Sub
	
	
	Private Sub IncrementNextKey(ByRef psKeyName As String, ByRef psKeyAdded As String)
		'**************************************************************
		'* DESC: Adds an entry to the NextKey cache to reflect
		'*       a newly added record. If the record is already
		'*       in the NextKey cache, it's value is incremented if
		'*       it is equal to the new keyname. If the entry is
		'*       not in the Cache, it is added to the Cache with
		'*       the value of the key inserted incremented by one.
		'* NOTES: NextKey values are stored as string
		'*       values in the DB and returned as Shorts from that
		'*       cache. Therefore, when we increment a key here,
		'*       it's value id casted to an Integer in order to
		'*       increment it and then converted back to a string
		'*       again upon storage back into the cache.
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim lArrayHi As Short
		Dim bKeyFound As Boolean
		
		If IsNothing(mvNextKeysCache) Then
			' A new entry starts at 2 whatever key was added.
			ReDim mvNextKeysCache(2, 1)
			mvNextKeysCache(1, 1) = psKeyName
			mvNextKeysCache(2, 1) = 2 ' We saved the userID at 1 so the next one
			'available at this point is 2
		Else
			If UBound(mvNextKeysCache, 2) = 0 Then
				ReDim mvNextKeysCache(2, 1) ' We saved the userID at 1 so the next
				'one available at this point is 2
				mvNextKeysCache(1, 1) = psKeyName
				mvNextKeysCache(2, 1) = 2 ' We saved the userID at 1 so the next
				'one available at this point is 2
			Else
				' Search to see of the key entry is already in the cache.
				' If it is, then verify that the next available key is
				' equal to or less than the key that was inserted.
				' If it is, increment the next available key by one
				' because the one just added is taking that number
				For i = 1 To UBound(mvNextKeysCache, 2)
					' Section names are compared exactly here, while GetNextAvailableKey compares
					' them in upper case.
					If mvNextKeysCache(1, i) = psKeyName Then
						' Example: with 5 stored, adding key 5 stores 6, while adding key 3 leaves
						' 5. CShort raises for keys above 32767 or non-numeric keys, and the
						' handler passes the error on.
						If CShort(mvNextKeysCache(2, i)) <= CShort(psKeyAdded) Then
							mvNextKeysCache(2, i) = psKeyAdded + 1
						End If
						bKeyFound = True
						Exit For
					End If
				Next 
				
				If Not bKeyFound Then
					lArrayHi = UBound(mvNextKeysCache, 2)
					ReDim Preserve mvNextKeysCache(2, lArrayHi + 1)
					mvNextKeysCache(1, lArrayHi + 1) = psKeyName
					mvNextKeysCache(2, lArrayHi + 1) = 2 ' We saved the userID at 1
					'so the next one available at this point is 2
				End If
			End If
		End If
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "IncrementNextKey")
		End With
	End Sub
	
	Private Function AdvanceToSection(ByRef psSection As String) As Boolean
		'************************************************************************
		'* DESC: Advances the file pointer to the passed section in the file
		'************************************************************************
		On Error GoTo ErrHand
		
		Dim sTmp As String
		sTmp = ""
		AdvanceToSection = False
		
		Call OpenDBConnection("READ")
		
		' The reset is needed because OpenDBConnection returns early when the file is already open
		' for READ, which leaves the position wherever the last read stopped.
		Seek(mlFileID, 1) ' Set the file pointer to the beginning of the file
		
		Do While Not EOF(mlFileID)
			' The header must start the line and match case exactly. Comparing Len + 2 characters
			' keeps "[Test]" from matching "[TestRecords]", whose first six characters are
			' "[TestR".
			If VB.Left(sTmp, Len(psSection) + 2) = "[" & psSection & "]" Then
				' On True, the next LineInput returns the first line after the header.
				AdvanceToSection = True
				Exit Function
			Else
				sTmp = LineInput(mlFileID)
			End If
		Loop 
		Exit Function
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "AdvanceToSection")
		End With
	End Function
	
	Public Sub OpenDBConnection(ByRef psMode As String)
		'***************************************************************
		'* DESC: Opens the file for reading, writing or appending.
		'* ARGUMENTS: psMode - Must be 'APPEND' or 'WRITE' or 'READ'
		'***************************************************************
		
		On Error GoTo ErrHand
		
		' Asking for the mode already open does nothing and keeps the current file position. Any
		' other mode closes and reopens the file.
		If IsConnected And UCase(psMode) = UCase(FileMode) Then Exit Sub
		If IsConnected Then Call CloseDBConnection()
		
		mlFileID = FreeFile() ' retrieve a free file id
		
		' Open the file in the specified mode
		Select Case UCase(psMode)
			Case "APPEND"
				FileOpen(mlFileID, FileName, OpenMode.Append, OpenAccess.Default, OpenShare.Default, 2000)
			Case "WRITE"
				FileOpen(mlFileID, FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, 2000)
			Case "READ"
				FileOpen(mlFileID, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default, 2000)
		End Select
		
		msFileMode = UCase(psMode)
		mbIsConnected = True
		Exit Sub
		
ErrHand: 
		With moError
			' CloseDBConnection has its own handler, which clears Err. Caching first and restoring
			' afterwards makes the original open error the one raised.
			.CacheErr(Err.Number, Err.Source, Err.Description)
			Call CloseDBConnection()
			.RestoreError(Err)
			Call .RaiseError(Err, CLASS_NAME, "OpenDBConnection")
		End With
	End Sub
	
	Public Sub CloseDBConnection()
		'**************************************************************
		'* DESC: Closes the file and frees the file id for another
		'*       use.
		'* NOTE: Error handling but no error raising occurs if the
		'*       underlying file was not open. All other errors are
		'*       raised.
		'**************************************************************
		
		On Error GoTo ErrHand
		
		' FileClose takes the file number as a one-element array.
		Dim iFileList(0) As Integer
		iFileList(0) = mlFileID
		FileClose(iFileList)
		' Resetting the state makes the next OpenDBConnection reopen the file instead of returning
		' early.
		mbIsConnected = False
		msFileMode = "NONE"
		mlFileID = 0
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "CloseDBConnection")
		End With
	End Sub
	
	Public Sub CreateBlankFile(ByRef psFileName As String)
		
		'**************************************************************
		'* DESC: Creates a text file on disk given the path
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim iTempID As Short
		
		iTempID = FreeFile()
		FileOpen(iTempID, psFileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
		
		Dim iFileList(0) As Integer
		iFileList(0) = iTempID
		FileClose(iFileList)
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "CreateBlankFile")
		End With
	End Sub
	
	Public Sub WriteAllCachesToDisk()
		'**************************************************************
		'* DESC: Writes each of the class level cache arrays to disk
		'**************************************************************
		
		Dim oFileAccessTemp As New CFileAccess
		
		Call CloseDBConnection()
		
		' While the sections are rewritten, this copy is the only other copy of the data. It is
		' deleted only after the last flush returns. This method has no error handler, so on
		' failure the error reaches the caller and the .tmp file stays on disk.
		Call CopyFile(FileName, FileName & ".tmp")
		' Opening in WRITE truncates the file. The first WriteSection then reopens it in APPEND,
		' and every later line is appended. Any cache that is still Nothing here is not written
		' back, so its section is gone from the file.
		Call OpenDBConnection("WRITE")
		
		' Sections are written in this order, but AdvanceToSection scans from the top of the file
		' for every read, so readers do not depend on it. No TestRecords section is written here,
		' so after a full write the file holds only the cached sections listed below.
		Call FlushNextKeysCache(Me)
		Call FlushTestCache(Me)
		Call FlushObjectiveCache(Me)
		Call FlushSubObjectiveCache(Me)
		Call FlushReferenceProductCache(Me)
		Call FlushReferenceCache(Me)
		Call FlushQuestionCache(Me)
		Call FlushAnswerCache(Me)
		Call FlushObjectiveRefLinkCache(Me)
		Call FlushQuestionRefLinkCache(Me)
		Call FlushRecommendationCache(Me)
		Call FlushCaseStudyCache(Me)
		Call FlushCaseStudyQuestionLinkCache(Me)
		Call CloseDBConnection()
		
		Call KillFile(FileName & ".tmp")
	End Sub
	
	Private Sub FlushTestCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the Test Cache Array to Disk
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim sTDL As String
		
		If IsNothing(mvTestCache) Then Exit Sub
		
		Call WriteSection("Test")
		' The test is always written under key "1" with indices 2 to 24, so the cache must be 24
		' rows deep. RetrieveTest reads it back as column 1.
		sTDL = _
			mvTestCache(2, 1) & DELIMETER & mvTestCache(3, 1) & DELIMETER & _
			mvTestCache(4, 1) & DELIMETER & mvTestCache(5, 1) & DELIMETER & _
			mvTestCache(6, 1) & DELIMETER & mvTestCache(7, 1) & DELIMETER & _
			mvTestCache(8, 1) & DELIMETER & mvTestCache(9, 1) & DELIMETER & _
			mvTestCache(10, 1) & DELIMETER & mvTestCache(11, 1) & DELIMETER & _
			mvTestCache(12, 1) & DELIMETER & mvTestCache(13, 1) & DELIMETER & _
			mvTestCache(14, 1) & DELIMETER & mvTestCache(15, 1) & DELIMETER & _
			mvTestCache(16, 1) & DELIMETER & mvTestCache(17, 1) & DELIMETER & _
			mvTestCache(18, 1) & DELIMETER & mvTestCache(19, 1) & DELIMETER & _
			mvTestCache(20, 1) & DELIMETER & mvTestCache(21, 1) & DELIMETER & _
			mvTestCache(22, 1) & DELIMETER & mvTestCache(23, 1) & DELIMETER & _
			mvTestCache(24, 1)
		
		Call poFileAccess.WriteRecord("Test", "1", sTDL)
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushTestCache")
		End With
	End Sub
	
	Private Sub FlushObjectiveCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the Objective Cache Array to Disk
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sObjectiveDL As String
		
		If IsNothing(mvObjectiveCache) Then Exit Sub
		
		Call WriteSection("Objectives")
		
		For i = 1 To UBound(mvObjectiveCache, 2)
			sObjectiveDL = _
				mvObjectiveCache(2, i) & DELIMETER & mvObjectiveCache(3, i) & _
				DELIMETER & mvObjectiveCache(4, i) & DELIMETER & _
				mvObjectiveCache(5, i) & DELIMETER & mvObjectiveCache(6, i) & _
				DELIMETER & mvObjectiveCache(7, i) & DELIMETER & mvObjectiveCache(8, i) & _
				DELIMETER & mvObjectiveCache(9, i)
			Call poFileAccess.WriteRecord("Objectives", mvObjectiveCache(1, i), _
				sObjectiveDL)
		Next 
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushObjectiveCache")
		End With
	End Sub
	
	Private Sub FlushSubObjectiveCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the SubObjective Cache Array to Disk
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sRecordDL As String
		
		If IsNothing(mvSubObjectiveCache) Then Exit Sub
		
		Call WriteSection("SubObjectives")
		
		For i = 1 To UBound(mvSubObjectiveCache, 2)
			sRecordDL = _
				mvSubObjectiveCache(2, i) & DELIMETER & mvSubObjectiveCache(3, i) & _
				DELIMETER & mvSubObjectiveCache(4, i) & DELIMETER & _
				mvSubObjectiveCache(5, i)
			Call poFileAccess.WriteRecord("SubObjectives", mvSubObjectiveCache(1, _
				i), sRecordDL)
		Next 
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushSubObjectiveCache")
		End With
	End Sub
	
	Private Sub FlushNextKeysCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the NextKeys Cache Array to
		'*       Disk
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sKeyDL As String
		
		If IsNothing(mvNextKeysCache) Then Exit Sub
		
		Call WriteSection("NextKeys")
		
		For i = 1 To UBound(mvNextKeysCache, 2)
			' Each NextKeys line is "section=next key".
			sKeyDL = mvNextKeysCache(2, i)
			Call poFileAccess.WriteRecord("NextKeys", mvNextKeysCache(1, i), _
				sKeyDL)
		Next 
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushNextKeysCache")
		End With
	End Sub
	
	Private Sub FlushReferenceProductCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the ReferenceProducts Cache Array
		'*       to Disk
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sReferenceDL As String
		Dim mvTmp(,) As String
		
		If IsNothing(mvReferenceProductCache) Then Exit Sub
		
		Call WriteSection("ReferenceProducts")
		
		For i = 1 To UBound(mvReferenceProductCache, 2)
			sReferenceDL = _
				mvReferenceProductCache(2, i) & DELIMETER & mvReferenceProductCache(3, _
				i) & DELIMETER & mvReferenceProductCache(4, i) & DELIMETER & _
				mvReferenceProductCache(5, i) & DELIMETER & mvReferenceProductCache(6, _
				i) & DELIMETER & mvReferenceProductCache(7, i) & DELIMETER & _
				mvReferenceProductCache(8, i) & DELIMETER & mvReferenceProductCache(9, _
				i) & DELIMETER & mvReferenceProductCache(10, i) & DELIMETER & _
				mvReferenceProductCache(11, i) & DELIMETER & mvReferenceProductCache(12, _
				i) & DELIMETER & mvReferenceProductCache(13, i) & DELIMETER & _
				mvReferenceProductCache(14, i) & DELIMETER & mvReferenceProductCache(15, _
				i) & DELIMETER & mvReferenceProductCache(16, i)
			Call poFileAccess.WriteRecord("ReferenceProducts", _
				mvReferenceProductCache(1, i), sReferenceDL)
		Next 
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushReferenceProductCache")
		End With
	End Sub
	
	Private Sub FlushReferenceCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the References Cache Array to Disk
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sReferenceDL As String
		
		If IsNothing(mvReferenceCache) Then Exit Sub
		
		Call WriteSection("References")
		
		For i = 1 To UBound(mvReferenceCache, 2)
			sReferenceDL = _
				mvReferenceCache(2, i) & DELIMETER & mvReferenceCache(3, i) & _
				DELIMETER & mvReferenceCache(4, i) & DELIMETER & mvReferenceCache(5, i) & _
				DELIMETER & mvReferenceCache(6, i) & DELIMETER & _
				mvReferenceCache(7, i) & DELIMETER & mvReferenceCache(8, i) & DELIMETER & _
				mvReferenceCache(9, i)
			Call poFileAccess.WriteRecord("References", mvReferenceCache(1, i), _
				sReferenceDL)
		Next 
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushReferenceCache")
		End With
	End Sub
	
	Private Sub FlushQuestionCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the Question Cache Array to
		'*       Disk
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sQuestionDL As String
		
		If IsNothing(mvQuestionCache) Then Exit Sub
		
		Call WriteSection("Questions")
		
		For i = 1 To UBound(mvQuestionCache, 2)
			sQuestionDL = _
				mvQuestionCache(2, i) & DELIMETER & mvQuestionCache(3, i) & _
				DELIMETER & mvQuestionCache(4, i) & DELIMETER & mvQuestionCache(5, i) & _
				DELIMETER & mvQuestionCache(6, i) & DELIMETER & mvQuestionCache(7, i) & _
				DELIMETER & mvQuestionCache(8, i) & DELIMETER & mvQuestionCache(9, i) & _
				DELIMETER & mvQuestionCache(10, i) & DELIMETER & mvQuestionCache(11, i) & _
				DELIMETER & mvQuestionCache(12, i) & DELIMETER & mvQuestionCache(13, _
				i) & DELIMETER & mvQuestionCache(14, i) & DELIMETER & _
				mvQuestionCache(15, i) & DELIMETER & mvQuestionCache(16, i)
			
			Call poFileAccess.WriteRecord("Questions", mvQuestionCache(1, i), _
				sQuestionDL)
		Next 
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushQuestionCache")
		End With
	End Sub
	
	Private Sub FlushRecommendationCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the Recommendations Cache Array
		'*       to
		'*       Disk
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sDL As String
		
		If IsNothing(mvRecommendationCache) Then Exit Sub
		
		Call WriteSection("Recommendations")
		
		For i = 1 To UBound(mvRecommendationCache, 2)
			sDL = _
				mvRecommendationCache(2, i) & DELIMETER & mvRecommendationCache(3, i) & _
				DELIMETER & mvRecommendationCache(4, i) & DELIMETER & _
				mvRecommendationCache(5, i) & DELIMETER & mvRecommendationCache(6, i) & _
				DELIMETER & mvRecommendationCache(7, i) & DELIMETER & _
				mvRecommendationCache(8, i) & DELIMETER & mvRecommendationCache(9, i) & _
				DELIMETER & mvRecommendationCache(10, i)
			Call poFileAccess.WriteRecord("Recommendations", _
				mvRecommendationCache(1, i), sDL)
		Next 
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushRecommendationCache")
		End With
	End Sub
	
	Private Sub FlushAnswerCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the Answer Cache Array to Disk
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sAnswerDL As String
		
		If IsNothing(mvAnswerCache) Then Exit Sub
		
		Call WriteSection("Answers")
		
		For i = 1 To UBound(mvAnswerCache, 2)
			sAnswerDL = _
				mvAnswerCache(2, i) & DELIMETER & mvAnswerCache(3, i) & DELIMETER & _
				mvAnswerCache(4, i) & DELIMETER & mvAnswerCache(5, i) & DELIMETER & _
				mvAnswerCache(6, i)
			Call poFileAccess.WriteRecord("Answers", mvAnswerCache(1, i), sAnswerDL)
		Next 
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushAnswerCache")
		End With
	End Sub
	
	Private Sub FlushObjectiveRefLinkCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the ObjectiveRefLink Cache Array to
		'* Disk
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sDL As String
		
		If IsNothing(mvObjectiveRefLinkCache) Then Exit Sub
		
		Call WriteSection("ObjectiveReferenceLinks")
		
		For i = 1 To UBound(mvObjectiveRefLinkCache, 2)
			sDL = mvObjectiveRefLinkCache(2, i) & DELIMETER & _
				mvObjectiveRefLinkCache(3, i)
			Call poFileAccess.WriteRecord("ObjectiveReferenceLinks", _
				mvObjectiveRefLinkCache(1, i), sDL)
		Next 
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushObjectiveRefLinkCache")
		End With
	End Sub
	
	Private Sub FlushQuestionRefLinkCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the QuestionRefLink Cache Array to
		'* Disk
		'**************************************************************
		
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sDL As String
		
		If IsNothing(mvQuestionRefLinkCache) Then Exit Sub
		
		Call WriteSection("QuestionReferenceLinks")
		
		For i = 1 To UBound(mvQuestionRefLinkCache, 2)
			sDL = mvQuestionRefLinkCache(2, i) & DELIMETER & _
				mvQuestionRefLinkCache(3, i)
			Call poFileAccess.WriteRecord("QuestionReferenceLinks", _
				mvQuestionRefLinkCache(1, i), sDL)
		Next 
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushQuestionRefLinkCache")
		End With
	End Sub
	
	Private Function RetrieveQuestionsSection() As String(,)
		'**************************************************************
		'* DESC: This function is a wrapper for RetrieveSection in
		'*       the case that you just want the questions for a given
		'*       test.
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim vTemp(,) As String
		Dim vQuestions(,) As String
		
		vTemp = RetrieveSection("Questions")
		
		' Rows 14 wide are copied into a 16-wide array so callers can index 15 and 16.
		If UBound(vTemp, 1) = 14 Then
			ReDim vQuestions(16, 0)
			For i = 1 To UBound(vTemp, 2)
				ReDim Preserve vQuestions(16, i)
				vQuestions(1, i) = vTemp(1, i)
				vQuestions(2, i) = vTemp(2, i)
				vQuestions(3, i) = vTemp(3, i)
				vQuestions(4, i) = vTemp(4, i)
				vQuestions(5, i) = vTemp(5, i)
				vQuestions(6, i) = vTemp(6, i)
				vQuestions(7, i) = vTemp(7, i)
				vQuestions(8, i) = vTemp(8, i)
				vQuestions(9, i) = vTemp(9, i)
				vQuestions(10, i) = vTemp(10, i)
				vQuestions(11, i) = vTemp(11, i)
				vQuestions(12, i) = vTemp(12, i)
				vQuestions(13, i) = vTemp(13, i)
				vQuestions(14, i) = vTemp(14, i)
				vQuestions(15, i) = 0
				vQuestions(16, i) = vbNullString
			Next 
			vTemp = vQuestions
			vQuestions = Nothing
		End If
		RetrieveQuestionsSection = vTemp
		Exit Function
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveQuestionsSection")
		End With
	End Function
	
	Public Function GetTestXMLContentTypes(ByRef plTestID As Integer) As String
		'*************************************************************
		'* DESC: Returns a list of each question type contained in
		'*       a given test.
		'*************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sList As String
		Dim vQuestions(,) As String
		
		' Unlike the other question readers, this one does not keep the loaded section in
		' mvQuestionCache.
		If IsNothing(mvQuestionCache) Then
			vQuestions = RetrieveQuestionsSection
		Else
			vQuestions = mvQuestionCache
		End If
		
		' The list starts with a comma and every value is followed by one, so the InStr test
		' matches whole values only: "4" is not found inside ",14,". Example: values 5, 14, 5, 4
		' build ",5,14,4," and come out as "5,14,4".
		sList = ","
		If IsNothing(vQuestions) Then
		Else
			For i = 1 To UBound(vQuestions, 2)
				' Field 12 is compared as a number, and only values 4 to 17 inclusive are listed.
				If vQuestions(12, i) >= 4 And vQuestions(12, i) <= 17 Then 'XMLContentType
					' values. Range is inclusive.
					If InStr(1, sList, "," & vQuestions(12, i) & ",") > 0 Then
						'Do nothing, it is already in the list
					Else
						sList = sList & vQuestions(12, i) & ","
					End If
				End If
			Next 
		End If
		
		sList = Mid(sList, 2)
		If sList <> "" Then
			sList = Mid(sList, 1, Len(sList) - 1)
			' Strip off the trailing comma
		End If
		
		GetTestXMLContentTypes = sList
		Exit Function
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "GetTestXMLContentTypes")
		End With
	End Function
	
	Public Sub RetrieveCaseStudys(ByRef plTestID As Integer, ByRef pvPropertyArray(,) As String)
		'*******************************************************************
		'* DESC: Returns all case studys relative to the current JobID.
		'*******************************************************************
		On Error GoTo ErrHand
		
		If IsNothing(mvCaseStudyCache) Then
			pvPropertyArray = RetrieveSection("CaseStudies")
			mvCaseStudyCache = pvPropertyArray
		Else
			pvPropertyArray = mvCaseStudyCache
		End If
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveCaseStudys")
		End With
	End Sub
	
	Private Sub Class_Initialize_Renamed()
		' moError must exist before any method runs, since every error handler calls it.
		Me.moCommon = New CCommon
		Me.moError = New CError
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		Call CloseDBConnection()
		
		moCommon = Nothing
		moError = Nothing
	End Sub
	
	Public Sub ReleaseResources()
		Call CloseDBConnection()
	End Sub
	
	Public Sub RetrieveCaseStudyQuestionLink(ByRef plTestID As Integer, ByRef pvPropertyArray(,) As String)
		On Error GoTo ErrHand
		
		If IsNothing(mvCaseStudyQuestionLinksCache) Then
			pvPropertyArray = RetrieveSection("QuestionCaseStudyLinks")
			mvCaseStudyQuestionLinksCache = pvPropertyArray
		Else
			pvPropertyArray = mvCaseStudyQuestionLinksCache
		End If
		
		Exit Sub
		
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "RetrieveCaseStudyQuestionLink")
		End With
	End Sub
	
	Public Sub InsertCaseStudy(ByRef pvCaseStudyArray(,) As String, Optional ByRef pbFlushToDisk As Boolean = False)
		'**************************************************************
		'* DESC: Inserts a record into the case studies cache
		'**************************************************************
		
		On Error GoTo ErrHand
		
		Call AddToCache(mvCaseStudyCache, pvCaseStudyArray, 4)
		Call IncrementNextKey("CaseStudies", pvCaseStudyArray(1, 1)) 'CaseStudyID
		
		If pbFlushToDisk Then WriteAllCachesToDisk()
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "InsertCaseStudy")
		End With
	End Sub
	
	Public Sub InsertCaseStudyQuestionLink(ByRef pvCaseStudyQuestionLinkArray(,) As String, Optional ByRef pbFlushToDisk As Boolean = False)
		'**************************************************************
		'* DESC: Inserts a record into the case study question link
		'*       cache
		'**************************************************************
		
		On Error GoTo ErrHand
		
		Call AddToCache(mvCaseStudyQuestionLinksCache, pvCaseStudyQuestionLinkArray, 3, True)
		Call IncrementNextKey("QuestionCaseStudyLinks", pvCaseStudyQuestionLinkArray(1, 1))
		
		If pbFlushToDisk Then WriteAllCachesToDisk()
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "InsertCaseStudyQuestionLink")
		End With
	End Sub
	
	Private Sub FlushCaseStudyCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the CaseStudy Cache Array to Disk
		'**************************************************************
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sDL As String
		
		If IsNothing(mvCaseStudyCache) Then Exit Sub
		
		Call WriteSection("CaseStudies")
		
		For i = 1 To UBound(mvCaseStudyCache, 2)
			sDL = mvCaseStudyCache(2, i) & DELIMETER & mvCaseStudyCache(3, i) & DELIMETER & mvCaseStudyCache(4, i)
			Call poFileAccess.WriteRecord("CaseStudies", mvCaseStudyCache(1, i), sDL)
		Next 
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushCaseStudyCache")
		End With
	End Sub
	
	Private Sub FlushCaseStudyQuestionLinkCache(ByRef poFileAccess As CFileAccess)
		'**************************************************************
		'* DESC: Writes all elements of the CaseStudyQuestionLink Cache Array
		'* to Disk
		'**************************************************************
		
		On Error GoTo ErrHand
		
		Dim i As Short
		Dim sDL As String
		
		If IsNothing(mvCaseStudyQuestionLinksCache) Then Exit Sub
		
		Call WriteSection("QuestionCaseStudyLinks")
		
		For i = 1 To UBound(mvCaseStudyQuestionLinksCache, 2)
			sDL = mvCaseStudyQuestionLinksCache(2, i) & DELIMETER & mvCaseStudyQuestionLinksCache(3, i) ' QuestionId,CaseStudyID
			Call poFileAccess.WriteRecord("QuestionCaseStudyLinks", mvCaseStudyQuestionLinksCache(1, i), sDL)
		Next 
		
		Exit Sub
ErrHand: 
		With moError
			Call .RaiseError(Err, CLASS_NAME, "FlushCaseStudyQuestionLinkCache")
		End With
	End Sub
	
	
End Class
