Option Explicit On 
Imports ADODB

Friend Module common

    Private Const CLASS_NAME As String = "Common"
    Private moError As New CError


    ' ROUTINE: IsInArray
    '
    ' PARAMETERS: psElement as String
    '             pvInArray as Variant
    '
    ' DESCRIPTION: returns true if psElement exists within the 1 dimensional array pvInArray
    '
    ' EXTERNALS: None
    '
    ' NOTES: none
    '
    Public Function IsInArray(ByRef psElement As String, ByRef pvInArray() As String) As Boolean

        On Error GoTo ErrorHandler

        Const ksFunctionName As String = "IsInArray"
        Dim iArrayElement As Short

        IsInArray = False

        ' The loop counter is a Short, so the array's bounds must stay within -32768..32767.
        For iArrayElement = LBound(pvInArray) To UBound(pvInArray)

            If pvInArray(iArrayElement) = psElement Then
                IsInArray = True
                Exit For
            End If
        Next iArrayElement

        Exit Function

ErrorHandler:
        moError.RaiseError((Err), CLASS_NAME, ksFunctionName)
        Exit Function
    End Function

    ' ROUTINE: IsIn2DimensionedArray
    '
    ' PARAMETERS: psElement as String
    '             pvInArray as Variant - 2 dimensional array
    '             piElement as Integer - the first index in the array to check 
    '             piPositionToReturn as Integer - optional - if IsInArray is found returns the position in the array
    '
    ' DESCRIPTION: returns true if psElement exists within the 2 dimensional array pvInArray at position piElement
    '
    ' EXTERNALS: None
    '
    ' NOTES: none
    '
    Public Function IsIn2DimensionedArray(ByRef psElement As String, ByRef pvInArray(,) As String, ByRef piElement As Short, Optional ByRef piPositionToReturn As Short = 0) As Boolean

        On Error GoTo ErrorHandler

        Const ksFunctionName As String = "IsIn2DimensionedArray"
        Dim iArrayElement As Short

        IsIn2DimensionedArray = False

        ' Only row piElement of the first dimension is searched, across the second dimension.
        ' A row index past the upper bound returns False.
        If IsNothing(pvInArray) Then Exit Function
        If UBound(pvInArray, 1) < piElement Then Exit Function

        For iArrayElement = LBound(pvInArray, 2) To UBound(pvInArray, 2)

            If pvInArray(piElement, iArrayElement) = psElement Then
                IsIn2DimensionedArray = True
                ' piPositionToReturn is set only when a match is found. Otherwise it keeps the
                ' value it was passed in with.
                piPositionToReturn = iArrayElement
                Exit For
            End If
        Next iArrayElement

        Exit Function

ErrorHandler:
        moError.RaiseError((Err), CLASS_NAME, ksFunctionName)
        Exit Function
    End Function
    ' ROUTINE: AddEndSlash
    '
    ' PARAMETERS: 
    '               ByRef sInstring As String
    ' DESCRIPTION: 
    '
    ' EXTERNALS: None
    '
    ' NOTES: 
    '
    Public Sub AddEndSlash(ByRef sInstring As String)

        On Error GoTo ErrorHandler

        Const ksFunctionName As String = "AddEndSlash"

        ' Trimming first stops trailing spaces from hiding an existing slash. An empty string
        ' becomes "/".
        sInstring = Trim(sInstring)
        If Right(sInstring, 1) <> "/" Then
            sInstring = sInstring & "/"
        End If

        Exit Sub

ErrorHandler:
        moError.RaiseError((Err), CLASS_NAME, ksFunctionName)
        Exit Sub
    End Sub

    ' ROUTINE: RemoveBeginSlash
    '
    ' PARAMETERS: 
    '               ByRef sInstring As String
    ' DESCRIPTION: 
    '
    ' EXTERNALS: None
    '
    ' NOTES: 
    '
    Public Sub RemoveBeginSlash(ByRef sInstring As String)

        On Error GoTo ErrorHandler

        Const ksFunctionName As String = "RemoveBeginSlash"

        sInstring = Trim(sInstring)
        ' Only a leading backslash is removed, and only one.
        If Left(sInstring, 1) = "\" Then
            sInstring = Mid(sInstring, 2)
        End If

        Exit Sub

ErrorHandler:
        moError.RaiseError((Err), CLASS_NAME, ksFunctionName)
        Exit Sub
    End Sub


    ' ROUTINE: MakeArray
    '
    ' PARAMETERS: 
    '               psInstring As String
    '               pvntTempArray() As String
    '
    ' DESCRIPTION: takes a comma delimited string and returns an array
    '
    ' EXTERNALS: None
    '
    ' NOTES: 
    '
    Public Sub MakeArray(ByRef psInstring As String, ByRef pvntTempArray() As String)

        On Error GoTo ErrorHandler

        Const ksFunctionName As String = "MakeArray"

        Dim iCounter As Short
        Dim iLocation As Short

        ' Items start at index 1, so index 0 of the array is never filled. An empty input
        ' still gives one empty item at index 1.
        iCounter = 1
        iLocation = CShort(InStr(psInstring, ","))
        Do While iLocation
            ReDim Preserve pvntTempArray(iCounter)
            pvntTempArray(iCounter) = Trim(Left(psInstring, iLocation - 1))
            ' psInstring is passed ByRef and is cut down here, so the caller's string ends
            ' holding only the last item.
            psInstring = Mid(psInstring, iLocation + 1)
            iCounter = CShort(iCounter + 1)
            iLocation = CShort(InStr(psInstring, ","))
        Loop

        ReDim Preserve pvntTempArray(iCounter)
        pvntTempArray(iCounter) = Trim(psInstring)

        Exit Sub

ErrorHandler:
        moError.RaiseError((Err), CLASS_NAME, ksFunctionName)
        Exit Sub
    End Sub

    ' ROUTINE: ReplaceCharacter
    '
    ' PARAMETERS: 
    '               psString As String
    '               psCurrentCharacter As String
    '               psNewCharacter As String
    ' DESCRIPTION: replaces all instances of psCurrentCharacter with psNewCharacter
    '
    ' EXTERNALS: None
    '
    ' NOTES: 
    '
    Public Function ReplaceCharacter(ByVal psString As String, ByRef psCurrentCharacter As String, ByRef psNewCharacter As String) As String

        On Error GoTo ErrorHandler

        Const ksFunctionName As String = "ReplaceCharacter"

        Dim iCount As Integer

        ' The Mid statement overwrites one character in place, so the length never changes and
        ' only the first character of psNewCharacter is used.
        For iCount = 1 To Len(psString)
            If Mid(psString, iCount, 1) = psCurrentCharacter Then
                Mid(psString, iCount, 1) = psNewCharacter
            End If
        Next

        ReplaceCharacter = psString

        Exit Function

ErrorHandler:
        moError.RaiseError((Err), CLASS_NAME, ksFunctionName)
        Exit Function
    End Function

    ' ROUTINE: ReturnRandom
    '
    ' PARAMETERS: piReturnArray() As Integer
    '             piNum As Integer
    ' DESCRIPTION: returns an array of 'pNum' random numbers between 1 and pNum
    '
    ' EXTERNALS: GetSmallest
    '
    ' NOTES: 
    '
    Public Sub ReturnRandom(ByRef piReturnArray() As Short, ByRef piNum As Short)

        On Error GoTo ErrorHandler

        Const ksFunctionName As String = "ReturnRandom"

        Dim iCounter As Short
        Dim i As Short
        Dim iSmallestNumber As Short
        Dim sngTempArray() As Single

        ' Zero or negative counts return at once and leave piReturnArray as it was passed in.
        If piNum <= 0 Then Exit Sub
        ReDim piReturnArray(piNum - 1)
        ReDim sngTempArray(piNum - 1)

        Randomize()
        For i = 0 To piNum - 1
            sngTempArray(i) = CSng(Rnd())
        Next

        ' Each pass finds the lowest remaining value and writes the next rank into its slot,
        ' then sets that slot to 1 so it is skipped. Rnd never reaches 1. For example, values
        ' 0.7, 0.2, 0.5 give 3, 1, 2, a random ordering of 1..piNum.
        For iCounter = 1 To piNum
            iSmallestNumber = GetSmallest(sngTempArray)
            piReturnArray(iSmallestNumber) = iCounter
            sngTempArray(iSmallestNumber) = 1
        Next

        Exit Sub
ErrorHandler:
        moError.RaiseError((Err), CLASS_NAME, ksFunctionName)
        Exit Sub
    End Sub
    Public Function ReturnRandomNumber(ByRef piStart As Short, ByRef piEnd As Short) As Short

        On Error GoTo ErrorHandler

        Const ksFunctionName As String = "ReturnRandomNumber"

        ReturnRandomNumber = CShort(Int((piEnd - piStart + 1) * Rnd() + piStart))


        Exit Function
ErrorHandler:
        moError.RaiseError((Err), CLASS_NAME, ksFunctionName)
        Exit Function
    End Function

    ' ROUTINE: GetSmallest
    '
    ' PARAMETERS: psngInArray() As Single
    '
    ' DESCRIPTION: returns the smallest number in the sngInArray
    '
    '
    ' EXTERNALS: None
    '
    ' NOTES: called from ReturnRandom
    '
    Private Function GetSmallest(ByRef psngInArray() As Single) As Short

        On Error GoTo ErrorHandler

        Const ksFunctionName As String = "GetSmallest"

        Dim iCounter As Short
        Dim iSmallest As Short
        Dim iScope As Short
        Dim sngLowestReturnValue As Single

        ' Only values below 1 count, so slots already set to 1 are ignored. If every slot is
        ' 1, index 0 is returned.
        sngLowestReturnValue = 1
        For iScope = 0 To UBound(psngInArray)
            If psngInArray(iScope) < sngLowestReturnValue Then
                sngLowestReturnValue = psngInArray(iScope)
                iSmallest = iScope
            End If
        Next

        GetSmallest = iSmallest

        Exit Function
ErrorHandler:
        moError.RaiseError((Err), CLASS_NAME, ksFunctionName)
        Exit Function
    End Function

    Public Sub ReplaceString(ByRef psString As String, ByRef psStringToFind As String, ByRef psNewString As String, Optional ByRef piPos As Short = 0)

        On Error GoTo ErrorHandler
        Const ksFunctionName As String = "ReplaceString"

        ' This guard stops the loop from replacing a match with the same text forever when
        ' both strings are equal.
        If psStringToFind <> psNewString Then
            ' When piPos is 0, every match is replaced, scanning on from just after each
            ' replacement, and piPos ends at 0. For example, "a-b-c" with "-" and "+" gives "a+b+c". A
            ' nonzero piPos replaces only the text found at that position.
            If piPos = 0 Then
                If psStringToFind <> "" Then piPos = CShort(InStr(1, psString, psStringToFind))
                Do While piPos > 0
                    psString = Mid(psString, 1, piPos - 1) & psNewString & Mid(psString, piPos + Len(psStringToFind))
                    piPos = CShort(InStr(piPos + Len(psNewString), psString, psStringToFind))
                Loop
            Else
                psString = Mid(psString, 1, piPos - 1) & psNewString & Mid(psString, piPos + Len(psStringToFind))
            End If
        End If
        Exit Sub

ErrorHandler:
        moError.RaiseError((Err), CLASS_NAME, ksFunctionName)
        Exit Sub
    End Sub

    Public Function SortDelimitedStringUsingRecordset(ByRef pstrSortItems As String, ByRef pstrDelimiter As String) As String

        'recordset needs to be populated with items.
        'assume is numeric for now but default to a string.

        On Error GoTo ErrorHandler

        Const ksFunctionName As String = "SortDelimitedStringUsingRecordset"

        Dim bIsNumeric As Boolean
        Dim strReturnString As String
        Dim astrItems() As String
        Dim lCount As Integer

        Dim rsSort As Recordset
        rsSort = New Recordset

        strReturnString = ""

        ' An empty list or empty delimiter returns the input unchanged.
        If pstrSortItems = "" Or pstrDelimiter = "" Then
            SortDelimitedStringUsingRecordset = pstrSortItems
            Exit Function
        End If

        astrItems = Split(pstrSortItems, pstrDelimiter)

        ' A single non-numeric item, including an empty one as in "1,,2", switches the whole
        ' list to a text sort.
        bIsNumeric = True
        For lCount = LBound(astrItems) To UBound(astrItems)
            If Not IsNumeric(astrItems(lCount)) Then
                bIsNumeric = False
                Exit For
            End If
        Next

        If bIsNumeric = True Then
            ' For example, "10,2,33" sorts as "2,10,33" when numeric. As text it would stay
            ' "10,2,33".
            rsSort.Fields.Append("AnItem", DataTypeEnum.adDouble, 8)
        Else
            'default to a string and a max of 255 charachters
            rsSort.Fields.Append("AnItem", DataTypeEnum.adVarChar, 255)
        End If

        ' ADO applies the Sort property only to client-side cursors. The fields are appended
        ' before Open, so the recordset is built in memory without a connection.
        rsSort.CursorLocation = CursorLocationEnum.adUseClient
        rsSort.Open()

        For lCount = LBound(astrItems) To UBound(astrItems)

            With rsSort
                .AddNew()

                If bIsNumeric = True Then
                    ' Each item goes through CDbl, so fractional values are kept as they are.
                    .Fields("AnItem").Value = CDbl(astrItems(lCount))
                Else
                    .Fields("AnItem").Value = astrItems(lCount)
                End If

                .Update()
            End With
        Next

        rsSort.Sort = "AnItem ASC"

        rsSort.MoveFirst()

        strReturnString = ""

        Do While rsSort.EOF = False

            If strReturnString = "" Then
                strReturnString = CStr(rsSort.Fields("AnItem").Value)
            Else
                strReturnString = (strReturnString & pstrDelimiter) & rsSort.Fields("AnItem").Value
            End If

            rsSort.MoveNext()
        Loop
        rsSort.Close()
        SortDelimitedStringUsingRecordset = strReturnString

        rsSort = Nothing

        Exit Function

ErrorHandler:
        moError.RaiseError((Err), CLASS_NAME, ksFunctionName)
        Exit Function
    End Function
    Public Function CheckDates(ByRef StartDate As String, ByRef EndDate As String) As Boolean

        On Error GoTo ErrorHandler

        Const ksFunctionName As String = "CheckDates"

        CheckDates = False

        ' CDate parses both strings in the current culture. Equal dates return True, and text
        ' that cannot be parsed goes to the error handler.
        If CDate(StartDate) <= CDate(EndDate) Then
            CheckDates = True
        End If

        Exit Function
ErrorHandler:
        moError.RaiseError((Err), CLASS_NAME, ksFunctionName)
        Exit Function
    End Function

End Module
