Imports System.Windows.Forms

''' <summary>
''' Shared string, list and keystroke helpers, registered for COM under this ProgId. Most routines
''' pass errors to moError.RaiseError with the class and routine name. FileExists, PadString,
''' ReturnRandomizeList and GetSStack instead return a fallback value.
''' </summary>
<System.Runtime.InteropServices.ProgId("CCommon_NET.CCommon")> Public Class CCommon



    '********************************************************************************
    'Description:  This class module contains common functions that can be used wi-
    '              thin any application
    'Parameters:
    'Returns:
    'Created:      07/07/2003 03:49:48 PM
    'Modified:
    '********************************************************************************

    Private Const CLASS_NAME As String = "CCommon"
    Private moError As CError

    Public Sub New()
        MyBase.New()
        ' Created once per instance; every On Error handler that calls moError depends on it.
        moError = New CError
    End Sub

    Public ReadOnly Property ListBoxDelimeter() As String
        Get
            ' List items are stored as visible text, then this 501-character delimiter, then the
            ' hidden ID. Every Find* lookup splits on it, so changing it breaks matching for items
            ' added with the old value.
            ListBoxDelimeter = Space(500) & "^"
        End Get
    End Property

    Public Sub RestrictToNumeric(ByRef piKeyAscii As Short)

        'Description:  This procedure will restrict the entry to numbers only.
        'Parameters: piKeyAscii as Short - This is the ascii value of the key that was pressed.
        'Created:    07/07/2003 03:50:15 PM
        'Modified:

        On Error GoTo L0

        ' Setting piKeyAscii to 0 is how the caller learns to discard the key. Backspace (8) is
        ' kept so the user can still delete.
        Select Case piKeyAscii
            Case 8 'backspace
            Case Else
                If Not IsNumeric(Chr(piKeyAscii)) Then
                    piKeyAscii = 0
                End If
        End Select
        Exit Sub

L0:
        moError.RaiseError(Err, CLASS_NAME, "RestrictToNumeric")
    End Sub

    Public Sub RestrictToCurrency(ByRef piKeyAscii As Short)
        'Description: Procedure  accepts only keyboard presses of 'backspace', 'n',
        '            comma, period and numeric values. This is used for entering
        '            currency values into a text box.
        'DATE:       2/97
        'Created:    07/07/2003 03:53:23 PM
        'Modified:
        'Parameters: piKeyAscii as Short - ascii value of the key pressed
        '-------------------------------------------------------------------------------
        On Error GoTo L0


        ' Cases with no body leave the key unchanged because Select Case does not fall through, so
        ' 8, 110, 44 and 46 are all accepted alike.
        Select Case piKeyAscii
            Case 8  'chr(8) = backspace
            Case 110 ' chr(110) = "n"
            Case 44 ' chr(44) = comma
                Exit Sub
            Case 46 ' chr(46) = period

            Case Else
                If Not IsNumeric(Chr(piKeyAscii)) Then
                    piKeyAscii = 0
                End If
        End Select
        Exit Sub

L0:
        moError.RaiseError(Err, CLASS_NAME, "RestrictToCurrency")
    End Sub

    Public Sub RestrictToSingleFileName(ByRef piKeyAscii As Short)

        'Description: Procedure will allow only the entry of a continuous group of
        '             characters.  This is used for file name entry.
        'DATE:        2/97
        'Created:    07/07/2003 03:59:49 PM
        'Modified:
        'Parameters: piKeyAscii as number 0-9, A - Z, a - z or backspace
        '*-------------------------------------------------------------------------------
        On Error GoTo L0

        Select Case piKeyAscii
            ' ASCII 48-57 are digits, and 65-90 and 97-122 are letters. Spaces, periods,
            ' underscores and every other key are cancelled, so an extension cannot be typed.
            Case 48 To 57, 65 To 90, 97 To 122, 8
            Case Else
                piKeyAscii = 0
        End Select
        Exit Sub

L0:
        moError.RaiseError(Err, CLASS_NAME, "RestrictToSingleFileName")
    End Sub


    Public Sub ReplaceString(ByRef psString As String, ByRef psStringToFind As String, ByRef psNewString As String, Optional ByRef piPos As Short = 0)
        'Description: Procedure will find the character or characters specified
        '             within psString and attempt to replace it with the characters
        '             specified in psNewString.
        'Created:    07/07/2003 04:02:01 PM
        'Modified:
        'Parameters: psString - string to search
        '            psStringToFind - string to find
        '            psNewString - string that will be used to replace
        'DATE:       2/97
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        ' Skipping equal find and replace strings keeps the loop below from finding the
        ' replacement again forever.
        If psStringToFind <> psNewString Then
            ' A piPos of 0 means replace every occurrence, resuming the search just after each
            ' inserted replacement. Example: "a-b-c" with "-" to "+" gives "a+b+c". piPos is ByRef and
            ' comes back as 0.
            If piPos = 0 Then
                If psStringToFind <> "" Then piPos = InStr(1, psString, psStringToFind)
                Do While piPos > 0
                    psString = Mid(psString, 1, piPos - 1) & psNewString & Mid(psString, piPos + Len(psStringToFind))
                    piPos = InStr(piPos + Len(psNewString), psString, psStringToFind)
                Loop
            Else
                ' A nonzero piPos is taken as the 1-based start of psStringToFind. The text there
                ' is not checked, so Len(psStringToFind) characters are replaced whatever they
                ' are.
                psString = Mid(psString, 1, piPos - 1) & psNewString & Mid(psString, piPos + Len(psStringToFind))
            End If
        End If
        Exit Sub

L0:
        moError.RaiseError(Err, CLASS_NAME, "ReplaceString")
    End Sub

    Public Sub AddDOSBeginSlash(ByRef psInstring As String)
        'Description:Procedure will add a backslash character (\) to the beginning
        '            of psInstring.
        'DATE:       2/97
        'Created:    07/07/2003 04:05:30 PM
        'Modified:
        'Parameters: psInString as String - string to add the slash to
        '-------------------------------------------------------------------------------

        On Error GoTo L0

        ' Trimming first keeps leading spaces from hiding an existing backslash; an empty string
        ' becomes "\".
        psInstring = Trim(psInstring)
        If Left(psInstring, 1) <> "\" Then
            psInstring = "\" & psInstring
        End If
        Exit Sub

L0:
        moError.RaiseError(Err, CLASS_NAME, "AddDOSBeginSlash")
    End Sub

    Public Function ReplaceCharacter(ByVal psString As String, ByRef psCurrentCharacter As String, ByRef psNewCharacter As String) As String
        'Descriptions: This procedure will replace a character or characters within
        '              the string psString
        'DATE:         2/97
        'Created:    07/07/2003 04:08:31 PM
        'Modified:
        'Parameters: psString as string - String to search
        '            psCurrentCharacter as string - string to find
        '            psNewCharacter as string - string to replace psoldCharacter(s)
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        Dim liCount As Integer

        ' psString is ByVal, so the caller's string is untouched. The Mid statement overwrites
        ' exactly one character. Only the first character of psNewCharacter is used, an empty one
        ' changes nothing, and a psCurrentCharacter longer than one character never matches.
        ' Example: "a.b.c", ".", "_" gives "a_b_c".
        For liCount = 1 To Len(psString)
            If Mid(psString, liCount, 1) = psCurrentCharacter Then
                Mid(psString, liCount, 1) = psNewCharacter
            End If
        Next
        ReplaceCharacter = psString
        Exit Function

L0:
        moError.RaiseError(Err, CLASS_NAME, "ReplaceCharacter")
    End Function

    Public Function IsInArray(ByRef psElement As String, ByRef pvInArray() As String) As Boolean
        'Description: This function will attempt to find the element in the
        '             in the array pVinarray
        'Parameters: psElement - element(string) to find
        '            pVInArray - array to search
        'DATE:       2/97
        'Created:    07/07/2003 04:11:01 PM
        'Modified:
        '-------------------------------------------------------------------------------

        On Error GoTo L0

        Dim liCounter As Short
        IsInArray = False

        ' An unallocated array returns False instead of failing in LBound.
        If IsNothing(pvInArray) Then Exit Function

        For liCounter = LBound(pvInArray) To UBound(pvInArray)
            If pvInArray(liCounter) = psElement Then
                IsInArray = True
                Exit Function
            End If
        Next
        Exit Function


L0:
        moError.RaiseError(Err, CLASS_NAME, "IsInArray")
    End Function

    Public Function IsIn2DimensionedArray(ByRef psElement As String, ByRef pvInArray(,) As String, ByRef piElement As Short, Optional ByRef piPositionToReturn As Short = 0) As Boolean
        'Description: This function will attempt to find the element within
        '                 the specified array pVInArray.  If the element is found
        '                   the function will return true.  If it is not found, the
        '                   function will return false
        'Parameters: psElement - element to find (string)
        '            pVInArray - array to search (string)
        'DATE:       2/97
        'Created:    07/07/2003 04:14:49 PM
        'Modified:
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        Dim liCounter As Short

        IsIn2DimensionedArray = False

        If IsNothing(pvInArray) Then Exit Function

        ' piElement selects a row in the first dimension, and the search runs across the second. A
        ' row past the upper bound returns False without searching.
        If UBound(pvInArray, 1) >= piElement Then
            For liCounter = LBound(pvInArray, 2) To UBound(pvInArray, 2)
                If pvInArray(piElement, liCounter) = psElement Then
                    IsIn2DimensionedArray = True
                    ' Left unchanged when nothing matches, so read it only after a True result.
                    piPositionToReturn = liCounter
                    Exit For
                End If
            Next
        End If
        Exit Function

L0:
        moError.RaiseError(Err, CLASS_NAME, "IsIn2DimensionedArray")
    End Function

    Public Sub SortArray(ByRef pvInArray() As Object, ByRef pbArrayContainsNumbersOnly As Boolean)
        'Description: This procedure acts as an ascending sort procedure.  The
        '             array specified in pvInarray() will be sorted in ascending order.
        'DATE:         2/97
        'Created:    07/07/2003 04:18:49 PM
        'Modified:
        'Parameters: pvInArray() as Variant()) = Array to sort
        '            pbArrayContainsNumbersOnly:  determines whether or not the
        '                                     array contains Values or Strings
        '-------------------------------------------------------------------------------

        On Error GoTo L0

        Dim liCounter0 As Short
        Dim liNumTemp As Object
        Dim lsCharTemp As String

        ' Each swap restarts the whole pass from the first element by resetting the loop counter,
        ' so the sort ends only after a pass with no swaps. The comparison is a late-bound Object
        ' comparison.
        For liCounter0 = 0 To UBound(pvInArray, 1) - 1
            If pvInArray(liCounter0) > (pvInArray(liCounter0 + 1)) Then
                If pbArrayContainsNumbersOnly Then
                    liNumTemp = pvInArray(liCounter0)
                    pvInArray(liCounter0) = pvInArray(liCounter0 + 1)
                    pvInArray(liCounter0 + 1) = liNumTemp
                    liCounter0 = -1
                Else
                    lsCharTemp = pvInArray(liCounter0)
                    pvInArray(liCounter0) = pvInArray(liCounter0 + 1)
                    pvInArray(liCounter0 + 1) = lsCharTemp
                    liCounter0 = -1
                End If
            End If
        Next

        Exit Sub
L0:
        ' Errors here go to DisplayErrMessage with vbInformation rather than being raised to the
        ' caller.
        moError.DisplayErrMessage(Err, CLASS_NAME, "SortArray", vbInformation)
    End Sub

    Public Sub SortAlphaArray(ByRef pvInArray() As String)
        'Description: This procedure acts as an ascending sort procedure.  The
        '             array specified in pvInarray() will be sorted in ascending order.
        'DATE:         2/97
        'Created:    07/07/2003 04:18:49 PM
        'Modified:
        'Parameters: pvInArray() as String() = Array to sort
        '-------------------------------------------------------------------------------

        On Error GoTo L0

        Dim liCounter0 As Short
        Dim lsCharTemp As String

        For liCounter0 = 0 To UBound(pvInArray, 1) - 1
            If StrComp(pvInArray(liCounter0), pvInArray(liCounter0 + 1)) > 0 Then
                lsCharTemp = pvInArray(liCounter0)
                pvInArray(liCounter0) = pvInArray(liCounter0 + 1)
                pvInArray(liCounter0 + 1) = lsCharTemp
                SortArray(pvInArray, False)
            End If
        Next

        Exit Sub
L0:
        moError.DisplayErrMessage(Err, CLASS_NAME, "SortAlphaArray", vbInformation)
    End Sub

    Public Sub AddBeginSlash(ByRef psInstring As String)
        'Decription: Procedure will add a slash character (/) to the beginning of
        '            psInstring.
        '
        'DATE:       2/97
        'Created:    07/07/2003 04:24:33 PM
        'Modified:
        'Parameters: psInstring
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        ' Trimming first keeps leading spaces from hiding an existing slash; an empty string
        ' becomes "/".
        psInstring = Trim(psInstring)
        If Left(psInstring, 1) <> "/" Then
            psInstring = "/" & psInstring
        End If

        Exit Sub

L0:
        moError.RaiseError(Err, CLASS_NAME, "AddBeginSlash")
    End Sub

    Public Sub RemoveBeginSlash(ByRef psInstring As String)
        'Description: Procedure will remove the backslash character (\) of the beginning
        '             of psInstring.
        'DATE:         2/97
        'Created:    07/07/2003 04:05:30 PM
        'Modified:
        'Parameters: psInString as String - string to remove the slash from
        '-------------------------------------------------------------------------------
        On Error GoTo L0

        ' Only one leading backslash is removed, so "\\x" becomes "\x".
        psInstring = Trim(psInstring)
        If Left(psInstring, 1) = "\" Then
            psInstring = Mid(psInstring, 2)
        End If

        Exit Sub

L0:
        moError.RaiseError(Err, CLASS_NAME, "RemoveBeginSlash")
    End Sub
    Public Sub MakeArray(ByRef psInstring As String, ByRef pvTempArray() As String)
        'Purpose:  Parse a comma delimeted string into an array
        'DATE:      6/97
        'Created:    07/07/2003 04:27:36 PM
        'Modified:
        'Parameters:  psInstring - comma delimited string to parse
        '             pvTempArray - Array that contains psInString elements
        '------------------------------------------------------------------------------
        On Error GoTo L0

        Dim liIndex As Short
        Dim iComma As Short 'Holds the position of the comma.


        ' Items start at index 1. Index 0 is never written here; ParsePermittedModes uses it for
        ' the count.
        liIndex = 1
        'Find the first occurance of a comma
        iComma = InStr(psInstring, ",")
        ' psInstring is ByRef and is consumed, so on return it holds only the text after the last
        ' comma. Example: "1, 2,3" fills (1)="1", (2)="2", (3)="3" and leaves psInstring as "3". A
        ' string without commas gives one element at index 1, and an empty string gives (1)="".
        ' Each ReDim Preserve keeps the earlier elements.
        Do Until iComma = 0
            'REDIM The variable array (leaving the values)
            ReDim Preserve pvTempArray(liIndex)

            'Load the value into the array
            pvTempArray(liIndex) = Trim(Left(psInstring, iComma - 1))

            'Remove the value from Psinstring
            psInstring = Mid(psInstring, iComma + 1)

            'find the next occurance of comma
            iComma = InStr(psInstring, ",")

            'increment the variable array counter
            liIndex = liIndex + 1
        Loop
        'Make room for the last entry into the array
        ReDim Preserve pvTempArray(liIndex)

        'Load the last array with the last string entry
        pvTempArray(liIndex) = Trim(psInstring)

        Exit Sub

L0:
        moError.RaiseError(Err, CLASS_NAME, "MakeArray")
    End Sub

    Public Sub ReturnRandom(ByRef piReturnArray() As Short, ByRef piNum As Short)
        'Description:  Returns an array of unique random numbers starting with 1, ending with piNum
        'DATE:         7/97
        'Created:    07/07/2003 04:30:22 PM
        'Modified:
        'Parameters: piReturnArray - values to be returned
        '            piNum - Number starting at 1 and ending with this number
        '-------------------------------------------------------------------------

        On Error GoTo L0
        ' Zero or negative counts return with piReturnArray unchanged.
        If piNum <= 0 Then Exit Sub
        Dim liTempCount As Short
        Dim liCounter1 As Short
        Dim liCounter2 As Short
        Dim liSmallNum As Short
        ' The result is a random permutation of 1..piNum. Each slot gets a random key, the slot
        ' with the smallest key gets 1, the next smallest gets 2, and so on. Example: keys (.7,
        ' .2, .5) give (3, 1, 2).
        ReDim piReturnArray(piNum - 1)
        Dim lfArray() As Single
        ReDim lfArray(piNum - 1)

        'Enter random, identically distributed values into the array
        Randomize()
        For liCounter1 = 0 To piNum - 1
            lfArray(liCounter1) = Rnd()
        Next

        'For each iteration of the first loop, find the smallest number and put liTempCount into piReturnArray() at its position
        For liTempCount = 1 To piNum
            liSmallNum = GetSmallest(lfArray)
            piReturnArray(liSmallNum) = liTempCount
            ' Rnd returns values below 1, and GetSmallest only accepts values below 1, so setting
            ' a used slot to 1 excludes it from later searches.
            lfArray(liSmallNum) = 1
        Next

        Exit Sub

L0:
        moError.RaiseError(Err, CLASS_NAME, "ReturnRandom")
    End Sub

    Public Function ReturnRandomNumber(ByRef piStart As Short, ByRef piEnd As Short) As Short
        'Description: This function will return a random number between piStart and piEnd
        'DATE:        7/97
        'Created:    07/07/2003 04:32:14 PM
        'Modified:
        'Parameters: piStart - Starting number
        '            piEnd - Ending number
        'Return: ReturnRandomNumber
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        ReturnRandomNumber = CShort(Int((piEnd - piStart + 1) * Rnd() + piStart))
        Exit Function

L0:
        moError.RaiseError(Err, CLASS_NAME, "ReturnRandomNumber")
    End Function

    Private Function GetSmallest(ByRef pvInArray() As Single) As Short
        'Description: This function will return the position of the smallest number
        '             of an array of Singles.
        'DATE:        7/97
        'Created:    07/07/2003 04:34:30 PM
        'Modified:
        'Parameters: pvInArray - Array to be searched
        'Return:     GetSmallest
        '-------------------------------------------------------------------------------

        On Error GoTo L0

        Dim liCounter1 As Short
        Dim liPosition As Short
        Dim lfSmallNum As Single
        ' Starting at 1 relies on every value being below 1; when none is, position 0 is returned.
        lfSmallNum = 1
        For liCounter1 = 0 To UBound(pvInArray)
            If pvInArray(liCounter1) < lfSmallNum Then
                lfSmallNum = pvInArray(liCounter1)
                liPosition = liCounter1
            End If
        Next
        GetSmallest = liPosition
        Exit Function

L0:
        moError.RaiseError(Err, CLASS_NAME, "GetSmallest")
    End Function


    Public Function ParsePermittedModes(ByRef psModeString As String) As String()
        'Description: This function will parse the list of permited modes that appear
        '             on the program group for the current program
        'DATE:        7/97
        'Created:    07/07/2003 04:48:14 PM
        'Modified:
        'Parameters: psModeString - string to parse
        'Return :    ParsePermittedModes
        '-------------------------------------------------------------------------------
        On Error GoTo L0

        Dim lvTempArray() As String
        Dim liArrayItem As Short

        ' Comparing with Nothing is also true for "", so both an empty and a missing string
        ' default to modes 1, 2 and 3.
        If psModeString = Nothing Then psModeString = "1,2,3"
        ' psModeString is ByRef and MakeArray consumes it, so the caller's variable ends up
        ' holding only the last mode.
        MakeArray(psModeString, lvTempArray)
        ' Element 0 holds the item count as text, and the modes start at index 1. Example: "1,2,3"
        ' gives {"3", "1", "2", "3"}.
        lvTempArray(0) = UBound(lvTempArray)
        For liArrayItem = 1 To UBound(lvTempArray)
            ' The round trip through Short sends non-numeric modes to the error handler and
            ' normalizes text such as "02" to "2".
            lvTempArray(liArrayItem) = CType(lvTempArray(liArrayItem), Short)
        Next
        ParsePermittedModes = lvTempArray
        Exit Function
L0:
        moError.RaiseError(Err, CLASS_NAME, "ParsePermittedModes")
    End Function

    Public Function CheckDates(ByRef psStartDate As String, ByRef psEndDate As String) As Boolean
        'Description: This function compares psStartDate and psEndDate to make
        '             sure that psstartdate is before psEndDate
        'DATE:        7/97
        'Created:    07/07/2003 04:53:25 PM
        'Modified:
        'Parameters: psStartDate - Start date
        '            psEndDate - End date
        'Return:      checkdates
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        CheckDates = False
        ' Equal dates count as valid. CDate parses with the current culture's date format, and
        ' unparsable text goes to the error handler.
        If CDate(psStartDate) <= CDate(psEndDate) Then
            CheckDates = True
        End If
        Exit Function
L0:
        moError.RaiseError(Err, CLASS_NAME, "CheckDates")
    End Function


    Public Sub AddEndSlash(ByRef psInstring As String)
        'Description: Procedure will add a slash character (/) to the end of psInstring
        'DATE:       2/97
        'Created:    07/07/2003 05:06:30 PM
        'Modified:
        'Parameters: psInString as String - string to add the slash to
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        psInstring = Trim(psInstring)
        ' Blank or empty input becomes "/".
        If Right(psInstring, 1) <> "/" Then
            psInstring = psInstring & "/"
        End If
        Exit Sub

L0:
        moError.RaiseError(Err, CLASS_NAME, "AddEndSlash")
    End Sub

    Public Sub AddDOSEndSlash(ByRef psInstring As String)
        'Description: Procedure will add a backslash character (\) to the end of psInstring
        'DATE:       2/97
        'Created:    07/07/2003 05:06:30 PM
        'Modified:
        'Parameters: psInString as String - string to add the slash to
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        psInstring = Trim(psInstring)
        ' Blank or empty input becomes "\".
        If Right(psInstring, 1) <> "\" Then
            psInstring = psInstring & "\"
        End If
        Exit Sub

L0:
        moError.RaiseError(Err, CLASS_NAME, "AddEndSlash")
    End Sub

    Public Function FileExists(ByVal psName As String) As Boolean
        'Description: Function tests for the existence of the file name passed to it
        'Parameter: psName - Fully qualified of the file name that you want to test
        'DATE:       2/97
        'Created:    07/07/2003 05:23:26 PM
        'Modified:
        'Returns:    boolean: true if file exists, false if not
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        FileExists = False
        ' GetAttr raises when the path cannot be read, so any error, not only a missing file,
        ' returns False. An existing directory returns True.
        GetAttr(psName)
        FileExists = True
        Exit Function

L0:
        FileExists = False
    End Function

    Public Function FindStringIDFromListIndex(ByRef poControl As Object) As String
        'Description: This function will return the associated id of the current
        '             list item for the indicated control.  For example, it will
        '             look at the value of listindex for a combobox, find it, and
        '             and return the corresponding id
        'Parameters: poControl - control to find id
        'DATE:        7/97
        'Created:    07/07/2003 05:33:31 PM
        'Modified:
        'Returns:    Functions on ListBoxDelimeter
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        FindStringIDFromListIndex = Nothing
        Dim liValueStart As Short
        Dim lsString As String
        ' poControl is late-bound and must expose SelectedIndex and Items.Item(index), as a ListBox,
        ' CheckedListBox or ComboBox does; the searches below also need Items.Count.
        With poControl
            ' Returns Nothing when nothing is selected or the item has no delimiter. The ID is
            ' everything after the delimiter, untrimmed.
            If poControl.SelectedIndex <> -1 Then
                lsString = poControl.Items.Item(poControl.SelectedIndex)
                liValueStart = InStr(1, lsString, ListBoxDelimeter)
                If liValueStart > 0 Then
                    FindStringIDFromListIndex = Mid(lsString, liValueStart + Len(ListBoxDelimeter))
                End If
            End If
        End With
        Exit Function
L0:
        moError.RaiseError(Err, CLASS_NAME, "FindStringIDFromListIndex")
    End Function

    Public Function FindListTextFromListIndex(ByRef poControl As Object) As String
        'Description: This function returns the user visible part of the current list index of
        'a combo box.
        'Parameters: poControl -  ComboBox with the user visible text and underlying ID.
        'DATE:        7/97
        'Created:    07/07/2003 05:52:13 PM
        'Modified:
        'Returns: FindListTextFromListIndex as list
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        FindListTextFromListIndex = Nothing
        Dim liValueStart As Short
        Dim lsString As String
        With poControl
            If poControl.SelectedIndex <> -1 Then
                lsString = poControl.Items.Item(poControl.SelectedIndex)
                liValueStart = InStr(1, lsString, ListBoxDelimeter)
                If liValueStart > 0 Then
                    ' Left takes liValueStart characters, one more than the visible text. That
                    ' extra character is the delimiter's first space, which Trim removes along
                    ' with any padding.
                    FindListTextFromListIndex = Trim(Left(lsString, liValueStart))
                End If
            End If
        End With
        Exit Function
L0:
        moError.RaiseError(Err, CLASS_NAME, "FindListTextFromListIndex")
    End Function

    Public Function FindListIndexFromListText(ByRef poControl As Object, ByRef psListText As String) As Integer
        'Description: This function will locate the numeric index of an item in a listbox
        'or combobox, given the value to search.  The function will locate the text,
        'regardless of the underlying id value that is hidden from the user
        'Parameters: poControl - Listbox or combobox to search
        '            psListText - text to find
        'Return:      FindListIndexFromListText
        'DATE:        7/97
        'Created:    07/07/2003 05:56:05 PM
        'Modified:
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        FindListIndexFromListText = -1
        Dim liValueStart As Short
        Dim liCounter As Integer
        Dim lsString As String
        With poControl
            For liCounter = 0 To poControl.Items.Count - 1
                lsString = poControl.Items.Item(liCounter)
                liValueStart = InStr(1, lsString, ListBoxDelimeter)
                ' An item without a delimiter gives liValueStart 0 and compares as empty text, so
                ' an empty psListText matches it. Both sides are trimmed, and the first match
                ' wins.
                lsString = Trim(Left(lsString, liValueStart))
                If lsString = Trim(psListText) Then
                    FindListIndexFromListText = liCounter
                    Exit For
                End If
            Next liCounter
        End With
        Exit Function
L0:
        moError.RaiseError(Err, CLASS_NAME, "FindListIndexFromListText")
    End Function

    Public Function FindListIndexFromStringID(ByRef poControl As Object, ByRef psStringID As String) As Integer
        'Description: This function will locate the numeric index of an item in a listbox
        'or combobox, given the underlying id value that is hidden from the user.
        'Parameters: poControl - Listbox or combobox to search
        '            psStringID - id to find
        'Return:     FindListIndexFromStringID
        'DATE:        7/97
        'Created:    07/07/2003 06:01:05 PM
        'Modified:
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        FindListIndexFromStringID = -1
        Dim liValueStart As Short
        Dim liCounter As Integer
        Dim lsString As String
        With poControl
            For liCounter = 0 To poControl.Items.Count - 1
                lsString = poControl.Items.Item(liCounter)
                liValueStart = InStr(1, lsString, ListBoxDelimeter)
                ' For an item without a delimiter, liValueStart is 0, so the ID is read from
                ' character 501 on. That is empty unless the item is longer.
                lsString = Trim(Mid(lsString, liValueStart + Len(ListBoxDelimeter)))
                If lsString = Trim(psStringID) Then
                    FindListIndexFromStringID = liCounter
                    Exit For
                End If
            Next liCounter
        End With
        Exit Function
L0:
        moError.RaiseError(Err, CLASS_NAME, "FindListIndexFromStringID")
    End Function

    Public Function CalcListboxHorizontalExtent(ByRef poListBox As ListBox, ByRef pbTextBeforeDelimiter As Boolean, ByRef psDelimiter As String, ByRef pbAddCheckBox As Boolean) As Integer
        'Description: Returns the width in pixels of the widest item of a listbox, for its
        '             HorizontalExtent, so the scrollbar reaches the end of every item.
        'Parameters: poListBox - listbox to measure
        '            pbTextBeforeDelimiter - measure only the text before psDelimiter
        '            psDelimiter - delimiter between the visible text and the hidden id
        '            pbAddCheckBox - add the width of the check box of a CheckedListBox
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        Dim lsString As String
        Dim liValueStart As Integer
        CalcListboxHorizontalExtent = 0
        For Each lsString In poListBox.Items
            liValueStart = InStr(1, lsString, psDelimiter)
            If pbTextBeforeDelimiter And liValueStart > 0 Then lsString = Left(lsString, liValueStart - 1)
            If TextRenderer.MeasureText(lsString, poListBox.Font).Width > CalcListboxHorizontalExtent Then
                CalcListboxHorizontalExtent = TextRenderer.MeasureText(lsString, poListBox.Font).Width
            End If
        Next
        If pbAddCheckBox Then CalcListboxHorizontalExtent = CalcListboxHorizontalExtent + SystemInformation.MenuCheckSize.Width
        Exit Function
L0:
        moError.RaiseError(Err, CLASS_NAME, "CalcListboxHorizontalExtent")
    End Function

    Public Sub HighLightSubText(ByRef poTextBox As TextBox, ByRef psSubText As String, Optional ByRef piPos As Short = 0)
        'Description: This procedure will highlight the occurring piPos of psSubText
        'within the textbox poTextBox
        'Purpose:    This is used for searching a wordwrap field for a partial string
        '            It just acts as a find and highlight feature.
        'Parameters: poTextBox - name of the microsoft textbox control to be searched
        '            psSubText - partial string to find
        '            piPos - position of the string to highlight
        'Created:    07/07/2003 05:08:12 PM
        'Modified:
        '-------------------------------------------------------------------------------

        On Error GoTo L0

        ' A piPos of 0 means highlight the first occurrence. piPos is ByRef and comes back holding
        ' the position found.
        If piPos = 0 Then
            piPos = InStr(1, poTextBox.Text, psSubText)
        End If
        If piPos > 0 Then
            ' InStr positions are 1-based and SelectionStart is 0-based. When nothing is found,
            ' the current selection is left as it is.
            poTextBox.SelectionStart = piPos - 1
            poTextBox.SelectionLength = Len(psSubText)
        End If
        Exit Sub
L0:
        moError.RaiseError(Err, CLASS_NAME, "HighLightSubText")
    End Sub

    Public Function PadString(ByVal psString As String, ByVal pbFromLeftToRight As Boolean, ByVal psPadChar As String, ByVal piLength As Short) As String
        'Description: This function will return psstring padded from the right or
        '             the left with psPadchar until the length of the string is
        '             equal to piLength
        'Parameters: psString - string to be modified
        '            pbFromLeftToRight - true if pad from left, false if pad from right
        '            psPadChar - string that is use to pad psString
        '            piLength - Final length
        'Created:    07/07/2003 05:09:12 PM
        'Modified:
        'Return:     PadString
        '-------------------------------------------------------------------------------

        On Error GoTo L0
        Dim lsTemp As String
        PadString = psString
        lsTemp = psString
        ' Strings already at or past piLength come back unchanged and are never truncated. A
        ' multi-character psPadChar can overshoot: "7" padded on the left with "ab" to 4 gives
        ' "abab7". Example: "7", True, "0", 3 gives "007".
        Do While Len(lsTemp) < piLength
            If pbFromLeftToRight Then
                lsTemp = psPadChar & lsTemp
            Else
                lsTemp = lsTemp & psPadChar
            End If
        Loop
        PadString = lsTemp
        Exit Function
L0:
        PadString = psString
    End Function

    Public Function ReturnRandomizeList(ByRef pstrString As String, ByRef pstrDelimiter As String) As String
        'Description: This function will attempt to randomize the values of a list
        '             that uses a delimiter.
        'DATE:        7/97
        'Created:    07/07/2003 05:09:54 PM
        'Modified:
        'Parameters: pstrString - string to randomize
        '            pstrDelimiter - delimiter to use to separate items in string
        'Return:
        '-------------------------------------------------------------------------------
        On Error GoTo L0
        Dim liCounter As Short
        Dim lvArray() As Short
        Dim lstrReturn As String

        lstrReturn = ""
        If pstrString <> "" Then
            Dim vArray() As String = Split(pstrString, pstrDelimiter)
            ' ReturnRandom yields 1-based positions, hence the - 1 when indexing the zero-based
            ' Split result.
            ReturnRandom(lvArray, UBound(vArray) + 1)
            For liCounter = 0 To UBound(lvArray)
                lstrReturn = lstrReturn & vArray(lvArray(liCounter) - 1) & pstrDelimiter
            Next liCounter
            ' Drops the trailing delimiter added after the last item. Example: "a,b,c" with
            ' positions (2, 3, 1) gives "b,c,a". Empty input returns "", and any error returns the
            ' input unchanged.
            If lstrReturn <> "" Then lstrReturn = Mid(lstrReturn, 1, Len(lstrReturn) - Len(pstrDelimiter))
        End If
        ReturnRandomizeList = lstrReturn
        Exit Function
L0:
        ReturnRandomizeList = pstrString
    End Function

    Public Function GetSStack(ByRef pstrStackKey As String, ByRef pcolSStack As Collection) As CSStack
        'Description: This procedure will use pstrStackKey to find the stack that
        '             it represents in the collection pcolStack
        'Parameters: pstrStackKey - value of the key to find
        '            pColSStack - Collection to search
        'DATE:        8/97
        'Created:    07/07/2003 05:20:14 PM
        'Modified:
        'Return: CSStack object
        '-------------------------------------------------------------------------------
        On Error GoTo L0
        ' An empty collection returns Nothing without calling Item. A missing key raises in Item
        ' and also returns Nothing through the handler. Collection keys match without regard to
        ' case.
        If pcolSStack.Count = 0 Then Exit Function
        GetSStack = CType(pcolSStack.Item(pstrStackKey), CSStack)
        Exit Function
L0:
        GetSStack = Nothing
    End Function

    Public Function RemoveSpecialFennovioFormatTags(ByVal pstrValue As String) As String
        ' Caller requested that we remove any special formatting tags from the
        ' displayed text.  This is MUCH more complicated than it sounds.  We
        ' will be MUCH more specific than simply to remove the opening and closing
        ' tags on a given block of text.  If the caller wants black and bold
        ' text, they can have black and bold text.  We will not let things like
        ' underlining, strikethroug or italics sneak in to the text.
        ' The following table shows the black opening and closing tags along
        ' with the italic open and close tags that need to be removed.  When
        ' the mouse is over it, it turns to red.  We will turn off other tags as needed.
        '   BlBoOn  = "[black][bold]"
        '   BlBoOff = "[/bold][/black]"
        '	BlItOn  = "[black][italic]"
        '   BlItOff = "[/italic][/black]"
        '	BlReStOn  = "[black][red][strike]"
        '   BlReStOff = "[/strike][/red][/black]"
        '   BlReUnOn  = "[black][red][underline]"
        '   BlReUnOff = "[/underline][/red][/black]"

        ' So, rather than be specific and remove specific tags on specific lines
        ' that may not have much value, we will search for the opening and
        ' closing tags and remove them successively.  Since I think this
        ' procedure should be called when a user enters edit mode for a specific
        ' piece of text, I think doing it this way is somewhat acceptable.
        ' Lastly, I am going to have to violate one cardinal rule of TAGs ... I am
        ' going to have to speak in absolutes.  Even more so, I will assume that
        ' there will be no tag/metadata text that will piss us off with additional
        ' brackets in it ... or at least NOT the special tags that will be stripped
        ' out.
        ' Order in which the items were removed:
        '   BgColor (browncode) = "[bgcolor][/bgcolor]"
        '   Black (browncode) = "[black][/black]"
        '   Blue (browncode) = "[blue][/blue]"
        '   Bold = "[bold][/bold]"
        '   Bold&Short (browncode) = "[b][/b]"
        '   Code (browncode) = "[code][/code]"
        '   Font (browncode) = "[font][/font]"
        '   Green (browncode) = "[green][/green]"
        '   Italic = "[italic][/italic]"
        '   Italic&Short (browncode) = "[i][/i]"
        '   Red (browncode) = "[red][/red]"
        '   Strikethrough (browncode) = "[strike][/strike]"
        '   Underlined = "[underline][/underline]"
        '   Underlined&Short (browncode) = "[u][/u]"
        '   White (browncode) = "[white][/white]"
        '   Yellow (browncode) = "[yellow][/yellow]"

        Dim intOpenBracket As Integer
        Dim intCloseBracket As Integer
        Dim strWork As String
        Dim intNextBracket As Integer
        Dim strOpenSafe As String
        Dim strResult As String

        strWork = pstrValue
        ' Without both bracket characters nothing can be a tag, so the text is returned as is.
        ' Replace compares case-sensitively by default, so a tag such as "[Bold]" is left in
        ' place.
        If InStr(1, strWork, "[") > 0 And InStr(1, strWork, "]") > 0 Then

            ' Check background color.
            intOpenBracket = InStr(1, strWork, "[bgcolor]")
            Do While intOpenBracket > 0
                ' Unlike the other tags, bgcolor removes everything from the open tag through the
                ' first close tag after it, including the enclosed text. Example:
                ' "a[bgcolor]x[/bgcolor]b" becomes "ab".
                intCloseBracket = InStr(intOpenBracket, strWork, "[/bgcolor]")

                If intCloseBracket > 0 Then
                    strWork = Mid(strWork, 1, intOpenBracket - 1) &
                        Mid(strWork, intCloseBracket + Len("[/bgcolor]"))
                    intOpenBracket = InStr(intOpenBracket, strWork, "[bgcolor]")
                Else
                    ' An open tag with no close tag after it is skipped here and removed by the
                    ' Replace calls below.
                    intOpenBracket = InStr(intOpenBracket + 1, strWork, "[bgcolor]")
                End If
            Loop
            strWork = Replace(strWork, "[bgcolor]", "")
            strWork = Replace(strWork, "[/bgcolor]", "")

            ' black
            strWork = Replace(strWork, "[black]", "")
            strWork = Replace(strWork, "[/black]", "")
            ' blue
            strWork = Replace(strWork, "[blue]", "")
            strWork = Replace(strWork, "[/blue]", "")
            ' bold
            strWork = Replace(strWork, "[bold]", "")
            strWork = Replace(strWork, "[/bold]", "")
            ' bold short
            strWork = Replace(strWork, "[b]", "")
            strWork = Replace(strWork, "[/b]", "")
            ' code
            strWork = Replace(strWork, "[code]", "")
            strWork = Replace(strWork, "[/code]", "")
            ' font
            strWork = Replace(strWork, "[font]", "")
            strWork = Replace(strWork, "[/font]", "")

            ' font has an argument which makes remove of the open tag a little more complicated.
            ' Specifically, it looks like [font...]
            strOpenSafe = Mid("[font]", 1, Len("[font]") - 1)
            intOpenBracket = InStr(1, strWork, strOpenSafe)
            Do While (intOpenBracket > 0)
                intNextBracket = InStr(intOpenBracket + 1, strWork, "]")

                If intNextBracket > 0 Then
                    strWork = Mid(strWork, 1, intOpenBracket - 1) &
                        Mid(strWork, intNextBracket + 1)
                    ' Rescans from position 1 because each cut shifts the positions of later text.
                    intOpenBracket = InStr(1, strWork, strOpenSafe)
                Else
                    ' We lost our end bracket somehow.  Try again.
                    intOpenBracket = InStr(intOpenBracket + 1, strWork, strOpenSafe)
                End If
            Loop

            ' Continue with those that did not contain open tag arguments.
            ' green
            strWork = Replace(strWork, "[green]", "")
            strWork = Replace(strWork, "[/green]", "")
            ' italic
            strWork = Replace(strWork, "[italic]", "")
            strWork = Replace(strWork, "[/italic]", "")
            ' italic short
            strWork = Replace(strWork, "[i]", "")
            strWork = Replace(strWork, "[/i]", "")
            ' red
            strWork = Replace(strWork, "[red]", "")
            strWork = Replace(strWork, "[/red]", "")
            ' strike
            strWork = Replace(strWork, "[strike]", "")
            strWork = Replace(strWork, "[/strike]", "")
            ' underline
            strWork = Replace(strWork, "[underline]", "")
            strWork = Replace(strWork, "[/underline]", "")
            ' underline short
            strWork = Replace(strWork, "[u]", "")
            strWork = Replace(strWork, "[/u]", "")
            ' white
            strWork = Replace(strWork, "[white]", "")
            strWork = Replace(strWork, "[/white]", "")
            ' yellow
            strWork = Replace(strWork, "[yellow]", "")
            strWork = Replace(strWork, "[/yellow]", "")
        End If

        strResult = strWork
        Return strResult
    End Function
End Class
