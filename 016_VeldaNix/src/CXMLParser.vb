Option Strict Off
Option Explicit On
Imports MSXML2
Imports System.Runtime.InteropServices

''' <summary>
''' One DOM document is held per instance and every Parse method replaces it with its own input.
''' XMLParseIntoCollection and XMLelement read whatever was loaded last, so calls on one instance
''' must not overlap.
''' </summary>
<ProgId("CXMLParser_NET.CXMLParser")> _
Public Class CXMLParser
    '********************************************************************************
    'Description:  This class serves as the parser for all interactions XML data
    '              to objects data
    'Parameters:
    'Returns:
    'Created:
    '********************************************************************************
    '-///   Creating a common Xml document object to parse and pull data from
    Private m_XMLdoc As DOMDocument40

    ''' <summary>
    ''' Passed to RaiseError as the source name in every handler of this class.
    ''' </summary>
    Const CLASS_NAME As String = "CXmlParser"

    '-///   Common error handler
    Private moError As CError

    '-///   Common functions
    Private moCommon As CCommon

    Public Sub ParseXML(ByRef XMLData As String)
        '********************************************************************************
        'Description:  Used to initialize the creation of the document object to parse,
        '              and to change the file into a string
        'Parameters:   XMLData - string of XML
        'Returns:      m_XMLdoc - parsed Document object as a string
        'Created:      11/09/1999 - Added error handling
        '********************************************************************************


        On Error GoTo ParseError

        'First load in the xml data
        m_XMLdoc.loadXML(XMLData)

        'Check for Parse Error
        If m_XMLdoc.parseError.reason <> vbNullString Then
            ' The reason is non-empty only when loading failed. The raised error lands in
            ' ParseError below and is handed to moError.RaiseError with this method's name. The
            ' message carries the whole input text.
            Err.Raise(vbObjectError + 10266, My.Application.Info.AssemblyName & ".CXmlParser", "Incorrect XML -- " _
            & "Parser Error" & ": " & m_XMLdoc.parseError.reason & " Line: " & m_XMLdoc.parseError.line _
            & " Line Pos: " & m_XMLdoc.parseError.linepos & XMLData)
        End If

        Exit Sub
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXML")
    End Sub

    '-///       This function takes input as XML data and an XML tag and returns the
    '-///       the specific data value
    Public Function XMLParseIntoCollection(ByRef psXMLTag As String) As MSXML2.IXMLDOMNodeList


        On Error GoTo ParseError

        ' Returns every element with this tag anywhere in the document, in document order. The
        ' list is empty, not Nothing, when there is no match.
        XMLParseIntoCollection = m_XMLdoc.getElementsByTagName(psXMLTag)

        Exit Function
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "XMLParseIntoCollection")
    End Function
    Public Function XMLelement(ByRef psXMLTag As String, ByRef psReturnType As String) As String
        '********************************************************************************
        'Description:  The purpose of this function is to retrieve and verify the data
        '              within an XML tag.
        'Parameters:   psXMLTag - Tag to be searched for
        '              psReturnType - Status why text value is expected in the tag
        '                             Values of "Required" consist of : either r, R (or)
        '                             required, Required
        'Returns:      Returns the text value of the tag if found; if not found it
        '              will return an error (Parser Error)
        'Created:      11/09/1999 - Added error handling
        '********************************************************************************

        Dim i As Short
        Dim wrkstring As String = ""
        Dim wrkcollection As IXMLDOMNodeList

        On Error GoTo ParseError

        wrkcollection = m_XMLdoc.getElementsByTagName(psXMLTag)

        ' Only the first matching element is read, because the loop always leaves with Exit For.
        For i = 0 To wrkcollection.length - 1
            If wrkcollection.item(i).childNodes.length = 0 OrElse wrkcollection.item(i).childNodes.item(i).nodeName = "#text" Then
                wrkstring = wrkcollection.item(i).text
            Else
                Err.Raise(vbObjectError + 10267, My.Application.Info.AssemblyName & ".CXmlParser", "XMLelement is a group node " _
                & "that has children")
            End If
            wrkstring = wrkcollection.item(i).text
            Exit For
        Next

        If (LCase(Left(psReturnType, 1)) = "r") Then
            ' A missing tag and an empty value raise the same error number with different
            ' messages.
            If wrkcollection.length = 0 Then
                Err.Raise(vbObjectError + 10267, My.Application.Info.AssemblyName & ".CXmlParser", "XMLelement tag was required and not found for tag: " & psXMLTag)
            Else
                If wrkstring = "" Then
                    Err.Raise(vbObjectError + 10267, My.Application.Info.AssemblyName & ".CXmlParser", "XMLelement value was required and not found for tag: " & psXMLTag)
                End If
            End If
        End If
        wrkcollection = Nothing
        XMLelement = wrkstring

        Exit Function
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "XMLelement")
    End Function
    Public Sub ParseXMLTreeQuestion(ByRef psXMLQuestion As String, ByRef pvTreeArray() As String)
        '********************************************************************************
        'Description:  This accepts an assigned type of Question information from XML data
        'Parameters:   psXMLQuestion - XML data represnting a Question string;
        '              pvTreeArray() - addressed to an array with the Question Information
        'Returns:      Returns an address to a pvTreeArray filled in with information from
        '              XML data
        '********************************************************************************

        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrktree As MSXML2.IXMLDOMNode
        Dim wrkResults As String
        Dim wrkList As String

        On Error GoTo ParseError

        ' Slots 1 to 4 are used and slot 0 stays empty. The question methods here all fill their
        ' arrays from index 1.
        ReDim pvTreeArray(4)
        ParseXML(psXMLQuestion)
        wrkcollection = XMLParseIntoCollection("itemdescription")
        ' A missing tag makes item(0) Nothing, so reading .text sends the call to ParseError. Only
        ' the first match is used.
        pvTreeArray(1) = wrkcollection.item(0).text

        'Do we need list randomization?
        wrkcollection = XMLParseIntoCollection("itemtext")

        wrkList = ""
        For Each wrktree In wrkcollection

            With wrktree
                wrkList = wrkList & .text & ","
            End With
        Next

        If wrkList <> "" Then
            ' Drops the trailing comma. Randomizing runs only when there is at least one item. The
            ' list is delimited by ",", so an item whose text holds a comma reads as two items.
            wrkList = Mid(wrkList, 1, Len(wrkList) - 1)
            'Check for randomization

            'Check to see if list should be randomized
            wrkList = moCommon.ReturnRandomizeList(wrkList, ",")

        End If

        pvTreeArray(2) = wrkList

        wrkcollection = XMLParseIntoCollection("treedescription")
        pvTreeArray(3) = wrkcollection.item(0).text

        wrkcollection = XMLParseIntoCollection("node")

        'NOTE:  We are skipping green nodes.  They go with the
        'target area and are beign bound directly in the CTree object
        wrkResults = ""
        For Each wrktree In wrkcollection
            ' LCase makes "Green" and "GREEN" skipped too, but kept nodes write the image text as
            ' stored.
            If LCase(wrktree.attributes.getNamedItem("image").text) <> ("green") Then
                With wrktree
                    ' Each node becomes "caption,parent,image" and nodes are joined by ";", e.g.
                    ' "A,Root,red;B,A,blue". Captions must not contain "," or ";".
                    wrkResults = wrkResults & .attributes.getNamedItem("caption").text & "," _
                    & .attributes.getNamedItem("parent").text & "," & .attributes.getNamedItem("image").text & ";"
                End With
            End If
        Next
        If wrkResults <> "" Then
            wrkResults = Mid(wrkResults, 1, Len(wrkResults) - 1)
        End If

        pvTreeArray(4) = wrkResults

        Exit Sub
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLTreeQuestion")
    End Sub


    Public Function ParseXMLTreeAnswer(ByRef psAnswerString As String) As String
        '********************************************************************************
        'Description:  This accepts an assigned type of answer information
        'Parameters:   psAnswerString - XMLdata representing the Answer string;
        'Returns:      Returns the Answer string
        '********************************************************************************
        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrktree As MSXML2.IXMLDOMNode
        Dim wrkString As String

        On Error GoTo ParseError

        ParseXML(psAnswerString)

        ' Each answernode must carry caption, parent and image attributes. A missing one goes to
        ' ParseError.
        wrkcollection = XMLParseIntoCollection("answernode")

        wrkString = ""
        For Each wrktree In wrkcollection
            With wrktree
                wrkString = wrkString & .attributes.getNamedItem("caption").text & "," _
                & .attributes.getNamedItem("parent").text & "," & .attributes.getNamedItem("image").text & ";"
            End With
        Next
        If wrkString <> "" Then
            wrkString = Mid(wrkString, 1, Len(wrkString) - 1)
        End If

        ParseXMLTreeAnswer = wrkString

        Exit Function
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLTreeAnswer")
        ' Reached only if RaiseError returns, and the caller then gets an empty answer. The other
        ' answer methods end the same way.
        ParseXMLTreeAnswer = ""
    End Function
    Public Sub ParseXMLBuildAndReorderQuestion(ByRef psXMLQuestion As String, ByRef pvListArray() As String)
        '********************************************************************************
        'Description:  This accepts an assigned type of Question information from XML data
        'Parameters:   psXMLQuestion - XML data represnting a Question string;
        '              pvListArray() - addressed to an array with the Question Information
        'Returns:      Returns an address to a pvListArray filled in with information from
        '              XML data
        '********************************************************************************

        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrkListItem As MSXML2.IXMLDOMNode
        Dim wrkList As String

        On Error GoTo ParseError

        ParseXML(psXMLQuestion)
        ReDim pvListArray(3)

        wrkcollection = XMLParseIntoCollection("selectionheader")
        pvListArray(1) = wrkcollection.item(0).text

        wrkcollection = XMLParseIntoCollection("answerheader")
        pvListArray(2) = wrkcollection.item(0).text

        wrkcollection = XMLParseIntoCollection("itemtext")
        wrkList = ""
        For Each wrkListItem In wrkcollection

            With wrkListItem
                wrkList = wrkList & .text & ","
            End With
        Next

        If wrkList <> "" Then
            wrkList = Mid(wrkList, 1, Len(wrkList) - 1)
            'Check for randomization

            'Check to see if list should be randomized
            wrkList = moCommon.ReturnRandomizeList(wrkList, ",")

        End If
        pvListArray(3) = wrkList

        Exit Sub
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLBuildAndReorderQuestion")
    End Sub
    Public Function ParseXMLBuildAndReorderAnswer(ByRef psAnswerString As String) As String
        '********************************************************************************
        'Description:  This returns the answer string value.
        'Parameters:
        'Returns:      The answer string value
        '********************************************************************************
        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrklistitem As MSXML2.IXMLDOMNode
        Dim wrklist As String

        On Error GoTo ParseError

        ParseXML(psAnswerString)

        ' Items keep document order with no randomizing, since the order is what gets scored.
        ' Answer text, like the question items, must not contain a comma.
        wrkcollection = XMLParseIntoCollection("answeritemtext")

        wrklist = ""
        For Each wrklistitem In wrkcollection

            With wrklistitem
                wrklist = wrklist & .text & ","
            End With
        Next

        If wrklist <> "" Then
            wrklist = Mid(wrklist, 1, Len(wrklist) - 1)
        End If
        ParseXMLBuildAndReorderAnswer = wrklist

        Exit Function
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLBuildAndReorderAnswer")
        ParseXMLBuildAndReorderAnswer = ""
    End Function
    Public Sub ParseXMLDropAndConnectQuestion(ByRef psXMLQuestion As String, ByRef pvArray() As String)
        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrkitem As MSXML2.IXMLDOMNode
        Dim wrklist, wrkstring As String

        On Error GoTo ParseError

        ReDim pvArray(3)
        ParseXML(psXMLQuestion)

        'Do we need list randomization?
        wrkcollection = XMLParseIntoCollection("itemtext")

        wrklist = ""
        For Each wrkitem In wrkcollection

            With wrkitem
                wrklist = wrklist & .text & ","
            End With
        Next

        If wrklist <> "" Then
            wrklist = Mid(wrklist, 1, Len(wrklist) - 1)
        End If

        pvArray(1) = wrklist

        wrkcollection = XMLParseIntoCollection("relationdescription")
        pvArray(2) = wrkcollection.item(0).text

        wrkcollection = XMLParseIntoCollection("relationcaption")

        wrkstring = ""
        For Each wrkitem In wrkcollection

            With wrkitem
                wrkstring = wrkstring & .text & ","
            End With
        Next

        If wrkstring <> "" Then
            wrkstring = Mid(wrkstring, 1, Len(wrkstring) - 1)
        End If

        pvArray(3) = wrkstring

        Exit Sub
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLDropAndConnectQuestion")
    End Sub

    Public Function ParseXMLDropAndConnectAnswer(ByRef psAnswerString As String, ByRef pblnIncludePosAttribute As Boolean) As String
        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrkitem As MSXML2.IXMLDOMNode
        Dim wrkstring As String
        Dim wrkAtt1Pos, wrkAtt2Pos, wrkRelationPos As String

        On Error GoTo ParseError

        ParseXML(psAnswerString)
        wrkcollection = XMLParseIntoCollection("objectrelation")

        wrkstring = ""
        For Each wrkitem In wrkcollection

            With wrkitem
                ' Position attributes are read only when requested. When the flag is True, a
                ' missing attribute makes getNamedItem return Nothing and the call goes to
                ' ParseError.
                If (pblnIncludePosAttribute = True) Then
                    wrkAtt1Pos = .attributes.getNamedItem("object1position").text
                    wrkAtt2Pos = .attributes.getNamedItem("object2position").text
                    wrkRelationPos = .attributes.getNamedItem("relationposition").text
                Else
                    wrkAtt1Pos = ""
                    wrkAtt2Pos = ""
                    wrkRelationPos = ""
                End If

                ' Every relation always has ten fields. When positions are not requested, the last
                ' three are empty but their commas stay, so fields are indexed the same way either
                ' way, e.g. "A,s1,t1,r,B,s2,t2,,,".
                wrkstring = wrkstring & .attributes.getNamedItem("object1").text & "," _
                    & .attributes.getNamedItem("source1").text & "," _
                    & .attributes.getNamedItem("target1").text & "," _
                    & .attributes.getNamedItem("relation").text & "," _
                    & .attributes.getNamedItem("object2").text & "," _
                    & .attributes.getNamedItem("source2").text & "," _
                    & .attributes.getNamedItem("target2").text & "," _
                    & wrkAtt1Pos & "," _
                    & wrkAtt2Pos & "," _
                    & wrkRelationPos & ";"
            End With
        Next

        If wrkstring <> "" Then
            wrkstring = Mid(wrkstring, 1, Len(wrkstring) - 1)
        End If

        ParseXMLDropAndConnectAnswer = wrkstring

        Exit Function
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLDropAndConnectAnswer")
        ParseXMLDropAndConnectAnswer = ""
    End Function
    Public Sub ParseXMLBuildListQuestion(ByRef psXMLQuestion As String, ByRef pvListArray() As String)
        '********************************************************************************
        'Description:  This accepts an assigned type of Question information from XML data
        'Parameters:   psXMLQuestion - XML data represnting a Question string;
        '              pvListArray() - addressed to an array with the Question Information
        'Returns:      Returns an address to a pvListArray filled in with information from
        '              XML data
        '********************************************************************************

        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrkListItem As MSXML2.IXMLDOMNode
        Dim wrkList As String

        On Error GoTo ParseError

        ReDim pvListArray(3)
        ParseXML(psXMLQuestion)

        wrkcollection = XMLParseIntoCollection("selectionheader")
        pvListArray(1) = wrkcollection.item(0).text

        wrkcollection = XMLParseIntoCollection("answerheader")
        pvListArray(2) = wrkcollection.item(0).text

        wrkcollection = XMLParseIntoCollection("itemtext")
        wrkList = ""
        For Each wrkListItem In wrkcollection


            With wrkListItem
                wrkList = wrkList & .text & ","
            End With
        Next

        If wrkList <> "" Then
            wrkList = Mid(wrkList, 1, Len(wrkList) - 1)
            'Check for randomization

            'Check to see if list should be randomized
            wrkList = moCommon.ReturnRandomizeList(wrkList, ",")

        End If
        pvListArray(3) = wrkList

        Exit Sub
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLBuildListQuestion")
    End Sub
    Public Function ParseXMLBuildListAnswer(ByRef psAnswerString As String) As String
        '********************************************************************************
        'Description:  This returns the answer string value.
        'Parameters:
        'Returns:      The answer string value
        '********************************************************************************
        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrklistitem As MSXML2.IXMLDOMNode
        Dim wrklist As String

        On Error GoTo ParseError

        ParseXML(psAnswerString)
        wrkcollection = XMLParseIntoCollection("answeritemtext")

        wrklist = ""
        For Each wrklistitem In wrkcollection

            With wrklistitem
                wrklist = wrklist & .text & ","
            End With
        Next

        If wrklist <> "" Then
            wrklist = Mid(wrklist, 1, Len(wrklist) - 1)
        End If
        ParseXMLBuildListAnswer = wrklist

        Exit Function
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLBuildListAnswer")
        ParseXMLBuildListAnswer = ""
    End Function
    Public Sub ParseXMLReorderListQuestion(ByRef psXMLQuestion As String, ByRef pvListArray() As String)

        '********************************************************************************
        'Description:  This accepts an assigned type of Question information from XML data
        'Parameters:   psXMLQuestion - XML data represnting a Question string;
        '              pvListArray() - addressed to an array with the Question Information
        'Returns:      Returns an address to a pvListArray filled in with information from
        '              XML data
        '********************************************************************************

        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrkListItem As MSXML2.IXMLDOMNode
        Dim wrkList As String

        On Error GoTo ParseError

        ParseXML(psXMLQuestion)
        ReDim pvListArray(2)

        wrkcollection = XMLParseIntoCollection("selectionheader")
        pvListArray(1) = wrkcollection.item(0).text

        wrkcollection = XMLParseIntoCollection("itemtext")
        wrkList = ""
        For Each wrkListItem In wrkcollection

            With wrkListItem
                wrkList = wrkList & .text & ","
            End With
        Next

        If wrkList <> "" Then
            wrkList = Mid(wrkList, 1, Len(wrkList) - 1)
            'Check for randomization

            'Check to see if list should be randomized
            wrkList = moCommon.ReturnRandomizeList(wrkList, ",")

        End If
        pvListArray(2) = wrkList

        Exit Sub
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLReorderListQuestion")
    End Sub
    Public Function ParseXMLReorderListAnswer(ByRef psAnswerString As String) As String
        '********************************************************************************
        'Description:  This returns the answer string value.
        'Parameters:
        'Returns:      The answer string value
        '********************************************************************************
        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrklistitem As MSXML2.IXMLDOMNode
        Dim wrklist As String

        On Error GoTo ParseError

        ParseXML(psAnswerString)

        wrkcollection = XMLParseIntoCollection("answeritemtext")

        wrklist = ""
        For Each wrklistitem In wrkcollection

            With wrklistitem
                wrklist = wrklist & .text & ","
            End With
        Next

        If wrklist <> "" Then
            wrklist = Mid(wrklist, 1, Len(wrklist) - 1)
        End If
        ParseXMLReorderListAnswer = wrklist

        Exit Function
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLReorderListAnswer")
        ParseXMLReorderListAnswer = ""
    End Function
    Public Sub ParseXMLSelectAndPlaceQuestion(ByRef psXMLQuestion As String, ByRef pvArray() As String)
        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrkitem As MSXML2.IXMLDOMNode
        Dim wrktext As String

        On Error GoTo ParseError

        ReDim pvArray(2)
        ParseXML(psXMLQuestion)

        wrkcollection = XMLParseIntoCollection("targetimage")
        pvArray(1) = wrkcollection.item(0).text

        wrkcollection = XMLParseIntoCollection("image")

        wrktext = ""
        For Each wrkitem In wrkcollection
            With wrkitem
                wrktext = wrktext & .text & ","
            End With
        Next

        If wrktext <> "" Then wrktext = Mid(wrktext, 1, Len(wrktext) - 1)

        pvArray(2) = wrktext

        Exit Sub
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLSelectAndPlaceQuestion")
    End Sub

    Public Function ParseXMLSelectAndPlaceAnswer(ByRef psAnswerString As String, ByRef pblnIncludeImageAttribute As Boolean, ByRef pblnIncludeWidthAttribute As Boolean, ByRef pblnIncludeHeightAttribute As Boolean, ByRef pblnOmitWhenImageIsBlank As Boolean) As String
        '********************************************************************************
        'Description:  This function retrieves the individual elements from the XML answer
        'Parameters:   psAnswerString - XMLdata as a string to be parsed
        'Returns:      Individual answer elements (comma seperated)
        'Created:
        'Modified: 08/26/2005 replaced pblnIncludeImageAttribute handling (flag was being ignored)
        '          added pblnIncludeWidthAttribute and pblnIncludeHeightAttribute
        '          added pblnOmitWhenImageIsBlank to omit hotspots with blank image attributes
        '********************************************************************************

        Dim oitem As IXMLDOMNode
        Dim collHotSpots As MSXML2.IXMLDOMNodeList
        Dim wrkstring As String
        Dim wrkHeight, wrkWidth, wrkImage As String
        Dim flgAddHotSpot As Boolean

        On Error GoTo ParseError

        ParseXML(psAnswerString)

        ' Hotspots keep document order. Omitted ones leave no empty record behind.
        collHotSpots = XMLParseIntoCollection("hotspot")

        wrkstring = ""
        For Each oitem In collHotSpots

            With oitem

                If (pblnIncludeWidthAttribute = True) Then
                    wrkWidth = .attributes.getNamedItem("width").text
                Else
                    wrkWidth = ""
                End If

                If (pblnIncludeHeightAttribute = True) Then
                    wrkHeight = .attributes.getNamedItem("height").text
                Else
                    wrkHeight = ""
                End If

                If (pblnIncludeImageAttribute = True) Then
                    wrkImage = .attributes.getNamedItem("image").text
                Else
                    wrkImage = ""
                End If

                ' determine whether to add hotspot to collection
                flgAddHotSpot = True
                ' When the image attribute is not requested, wrkImage is always "". Setting this
                ' flag as well therefore drops every hotspot and returns "".
                If (pblnOmitWhenImageIsBlank = True) Then
                    If (wrkImage = "") Then
                        flgAddHotSpot = False
                    End If
                End If

                If (flgAddHotSpot = True) Then
                    ' Five fields per hotspot: left, top, width, height, image. Fields not
                    ' requested stay empty so positions never shift, e.g. "10,20,,,". Left and top
                    ' are always required.
                    wrkstring = wrkstring & .attributes.getNamedItem("left").text & "," _
                        & .attributes.getNamedItem("top").text & "," _
                        & wrkWidth & "," _
                        & wrkHeight & "," _
                        & wrkImage & ";"
                End If

            End With
        Next
        If wrkstring <> "" Then
            wrkstring = Mid(wrkstring, 1, Len(wrkstring) - 1)
        End If

        ParseXMLSelectAndPlaceAnswer = wrkstring

        Exit Function
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLSelectAndPlaceAnswer")
        ParseXMLSelectAndPlaceAnswer = ""
    End Function

    '-///       This procedure retrieved the Case Study information from Introduction, Scenario
    '-///       and Exhibit XML data
    Public Sub ParseXMLCaseStudy(ByRef psXMLData As String,
                    ByRef pvArray(,) As String,
                    ByRef pintDataToReturn As Cenumerators.CaseStudyInfoTypeEnum)
        Dim i As Short
        Dim olist As MSXML2.IXMLDOMNode
        Dim wrklist As MSXML2.IXMLDOMNodeList

        On Error GoTo ParseError

        ParseXML(psXMLData)

        ' Any other enum value leaves pvArray as passed in.
        Select Case pintDataToReturn
            Case Cenumerators.CaseStudyInfoTypeEnum.enuScenario, Cenumerators.CaseStudyInfoTypeEnum.enuSubScenario
                wrklist = XMLParseIntoCollection("csoption")

                ' Row 0 and column 0 are left unused. Data sits in rows 1 to 3 (or 1 to 2 for
                ' exhibits) and columns 1 to length. An empty list gives a column 0 only.
                ReDim pvArray(3, wrklist.length)
                ' i is a Short, so more than 32767 matching elements overflow and go to
                ' ParseError.
                i = 1

                For Each olist In wrklist

                    With olist
                        ' The tab description comes from the parent element, so every csoption
                        ' must sit inside an element that has a tabdescription attribute.
                        pvArray(1, i) = .parentNode.attributes.getNamedItem("tabdescription").text
                        pvArray(2, i) = .attributes.getNamedItem("optiondescription").text
                        pvArray(3, i) = .attributes.getNamedItem("optiontext").text
                    End With

                    i = i + 1
                Next
            Case Cenumerators.CaseStudyInfoTypeEnum.enuExhibit
                wrklist = XMLParseIntoCollection("exhibitfilename")

                ReDim pvArray(2, wrklist.length)

                i = 1

                For Each olist In wrklist

                    With olist
                        pvArray(1, i) = .parentNode.attributes.getNamedItem("tabdescription").text
                        pvArray(2, i) = .text
                    End With

                    i = i + 1
                Next
        End Select

        Exit Sub
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLCaseStudy")
    End Sub

    '-///       This procedure parses the Console Question Description and returns it as a list
    '-///
    Public Sub ParseXMLConsoleQuestion(ByRef psXMLQuestion As String, ByRef pvListArray() As String)

        On Error GoTo ParseError

        ReDim pvListArray(1)
        ' Returned as given. ParseXML is not called, so the document keeps whatever was loaded
        ' before.
        pvListArray(1) = psXMLQuestion

        Exit Sub
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLConsoleQuestion")
    End Sub

    '-///       This procedure parses the Console Answer Description and returns it as a string
    Public Function ParseXMLConsoleAnswer(ByRef psAnswerString As String) As String


        On Error GoTo ParseError

        ' Passed through unparsed, and the stored document is left unchanged.
        ParseXMLConsoleAnswer = psAnswerString

        Exit Function
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLConsoleAnswer")
        ParseXMLConsoleAnswer = ""
    End Function

    '-///       This procedure parses the Console Answer Description and returns it as something readable for compare answers
    '-///
    Public Function ParseXMLConsoleAnswerCompare(ByRef psAnswerString As String _
        , Optional ByRef pblnIncludeOnlyAnswerableCtrls As Boolean = False _
        ) As String
        '********************************************************************************
        'Description: This procedure parses the Console Answer Description and returns it as something
        '             readable for ComapreXMLAnswers subprocedure.
        'Parameters: psAnswerString
        '            pblnIncludeOnlyAnswerableCtrls - when True every control is processed;
        '            when False (the default) tabstrip and imagebox controls are skipped
        'Returns:
        'Created:   07/10/2001
        '********************************************************************************
        Dim blnOKtoInclude As Boolean
        Dim rc1 As MSXML2.IXMLDOMNode
        Dim rc2 As MSXML2.IXMLDOMNode
        Dim wrkstring As String
        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrkitemcollection As MSXML2.IXMLDOMNodeList
        Dim strName As String
        Dim strLabel As String
        Dim strSelected As String
        Dim strValue As String
        Dim strType As String

        On Error GoTo ParseError

        ParseXML(psAnswerString)

        wrkcollection = XMLParseIntoCollection("control")

        wrkstring = ""
        For Each rc1 In wrkcollection
            ' Reset for each control, so a control with no selected item does not carry over the
            ' previous control's value.
            strValue = ""
            With rc1
                ' Type, name, text and selected are required child elements. A control missing any
                ' of them goes to ParseError.
                strType = .selectNodes("type").item(0).text

                If (pblnIncludeOnlyAnswerableCtrls = True) Then
                    blnOKtoInclude = True
                ElseIf ((LCase(strType) = "tabstrip") Or (LCase(strType) = "imagebox")) Then
                    'skip tabstrip and imagebox controls
                    blnOKtoInclude = False
                Else
                    'include everything
                    blnOKtoInclude = True
                End If

                If (blnOKtoInclude = True) Then
                    'here, we process the answer data

                    strName = .selectNodes("name").item(0).text
                    strLabel = .selectNodes("text").item(0).text
                    strSelected = .selectNodes("selected").item(0).text

                    wrkitemcollection = .selectNodes("items")

                    ' Only the first items element is tested for children. A control with no items
                    ' element makes item(0) Nothing and sends the call to ParseError.
                    If wrkitemcollection.item(0).hasChildNodes = True Then
                        For Each rc2 In wrkitemcollection
                            With rc2
                                ' Matches only the exact text "1". If several items are marked,
                                ' the last one read wins.
                                If .selectNodes("isselected").item(0).text = "1" Then
                                    strValue = .childNodes.item(0).text
                                End If
                            End With
                        Next
                    End If

                    wrkstring = wrkstring & strName & _
                        "|^" & _
                        strLabel & _
                        "|^" & _
                        strSelected & _
                        "|^" & _
                        strValue & _
                        "|;"

                End If

            End With
        Next

        If wrkstring <> "" Then
            ' Each control ends with "|;", so two characters are removed. Two controls give
            ' "n1|^L1|^1|^v1|;n2|^L2|^0|^".
            wrkstring = Mid(wrkstring, 1, Len(wrkstring) - 2)
        End If

        ParseXMLConsoleAnswerCompare = wrkstring

        Exit Function
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLConsoleAnswerCompare")
        ParseXMLConsoleAnswerCompare = ""
    End Function

    '-///       This procedure accepts an assigned type of Question information from XML data
    '-///       and returns it as a list
    '-///       Modified to handle the new xml string format.
    Public Sub ParseXMLCommandLineQuestion _
      (ByRef psXMLQuestion As String, ByRef pvListArray() As String)
        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrksteps As MSXML2.IXMLDOMNodeList
        Dim wrkitem As IXMLDOMNode

        On Error GoTo ParseError

        ParseXML(psXMLQuestion)

        ReDim pvListArray(8)

        wrkcollection = XMLParseIntoCollection("imagefile")
        pvListArray(1) = wrkcollection.item(0).text

        'Get the background color
        On Error Resume Next
        ' Under Resume Next, a missing backcolor tag makes item(0).text fail. The assignment is
        ' then skipped and slot 2 stays unset, so the parse goes on. Backcolor and textcolor are
        ' the only optional tags in this method.
        wrkcollection = XMLParseIntoCollection("backcolor")
        If wrkcollection Is Nothing Then
            pvListArray(2) = ""
        Else
            pvListArray(2) = wrkcollection.item(0).text
        End If

        'Get the text color
        wrkcollection = XMLParseIntoCollection("textcolor")
        If wrkcollection Is Nothing Then
            pvListArray(3) = ""
        Else
            pvListArray(3) = wrkcollection.item(0).text
        End If
        ' Restores the normal handler, so a missing initialprompt, initialtext or step tag goes to
        ' ParseError again.
        On Error GoTo ParseError

        wrkcollection = XMLParseIntoCollection("initialprompt")
        pvListArray(4) = wrkcollection.item(0).text
        wrkcollection = XMLParseIntoCollection("initialtext")
        pvListArray(5) = wrkcollection.item(0).text

        wrksteps = XMLParseIntoCollection("step")

        ' Only the first step is tested for children. Slots 6 to 8 start unset after the ReDim,
        ' and VB treats an unset string as empty when concatenating, so the first step needs no
        ' special case.
        If wrksteps.item(0).hasChildNodes = True Then
            For Each wrkitem In wrksteps
                With wrkitem
                    pvListArray(6) = pvListArray(6) & .selectNodes("command").item(0).text & "|^"
                    pvListArray(7) = pvListArray(7) & .selectNodes("response").item(0).text & "|^"
                    pvListArray(8) = pvListArray(8) & .selectNodes("prompt").item(0).text & "|^"
                End With
            Next
            'Take out the last separator
            pvListArray(6) = Mid(pvListArray(6), 1, Len(pvListArray(6)) - 2)
            ' Each slot holds one field from every step, in document order, separated by "|^".
            ' Removing 2 characters drops the last separator. Two steps give "c1|^c2" in slot 6.
            pvListArray(7) = Mid(pvListArray(7), 1, Len(pvListArray(7)) - 2)
            pvListArray(8) = Mid(pvListArray(8), 1, Len(pvListArray(8)) - 2)
        End If

        Exit Sub
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLCommandLineQuestion")
    End Sub

    '-///       This procedure accepts answer information from XML data
    '-///       and returns its answer string
    '-///       Modified to handle the split of the command line string.
    Public Function ParseXMLCommandLineAnswer(ByRef psAnswerString As String) As String
        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim strCommand As String
        Dim strResponse As String
        Dim strPrompt As String
        Dim rootnode As MSXML2.IXMLDOMNode
        Dim wrkstring As String

        On Error GoTo ParseError

        ParseXML(psAnswerString)

        wrkcollection = XMLParseIntoCollection("step")

        wrkstring = ""
        For Each rootnode In wrkcollection
            With rootnode
                strCommand = .selectNodes("command").item(0).text
                strResponse = .selectNodes("response").item(0).text
                strPrompt = .selectNodes("prompt").item(0).text
            End With

            ' Fields within a step are separated by "|^" and steps by "/s". Steps (c1,r1,p1) and
            ' (c2,r2,p2) give "c1|^r1|^p1/sc2|^r2|^p2".
            wrkstring = wrkstring & strCommand & "|^" & strResponse & "|^" & strPrompt & "/s"
        Next
        If wrkstring <> "" Then
            ' Len - 2 strips the final "/s".
            wrkstring = Mid(wrkstring, 1, Len(wrkstring) - 2)
        End If

        ParseXMLCommandLineAnswer = wrkstring

        Exit Function

ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLCommandLineAnswer")
        ParseXMLCommandLineAnswer = ""
    End Function

    '-///       This procedure accepts an assigned type of Question information from XML data
    '-///       and returns it as an array
    Public Sub ParseXMLMultiHotspotQuestion _
      (ByRef psXMLQuestion As String, ByRef pvHotAreaArray() As String)
        Dim wrkcollection As MSXML2.IXMLDOMNodeList

        On Error GoTo ParseError

        ReDim pvHotAreaArray(1)

        ParseXML(psXMLQuestion)

        wrkcollection = XMLParseIntoCollection("image")
        pvHotAreaArray(1) = wrkcollection.item(0).text

        Exit Sub
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLMultiHotspotQuestion")
    End Sub

    '-///       This procedure accepts answer information from XML data
    '-///       and returns its answer string
    Public Function ParseXMLMultiHotspotAnswer(ByRef psAnswerString As String) As String
        Dim wrkhotarea As IXMLDOMNode
        Dim wrklist As MSXML2.IXMLDOMNodeList
        Dim wrkstring As String
        Dim wrkleft, wrktop, wrkWidth, wrkHeight As String

        On Error GoTo ParseError

        ParseXML(psAnswerString)

        wrklist = XMLParseIntoCollection("hotarea")

        wrkstring = ""
        For Each wrkhotarea In wrklist

            With wrkhotarea
                wrkleft = .selectNodes("left").item(0).text
                wrktop = .selectNodes("top").item(0).text
                wrkWidth = .selectNodes("width").item(0).text
                wrkHeight = .selectNodes("height").item(0).text
            End With

            ' Four fields per area, with areas separated by "|^", e.g. "1,2,30,40|^5,6,70,80".
            wrkstring = wrkstring & wrkleft & "," & wrktop & "," _
              & wrkWidth & "," & wrkHeight & "|^"
        Next

        'Pull the last "|^" from the string
        If wrkstring <> "" Then
            wrkstring = Mid(wrkstring, 1, Len(wrkstring) - 2)
        End If

        'Return the string without the last seperator string
        ParseXMLMultiHotspotAnswer = wrkstring

        Exit Function
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLMultiHotspotAnswer")
        ParseXMLMultiHotspotAnswer = ""
    End Function
    Public Sub ParseXMLHotAreaQuestion(ByRef psXMLQuestion As String, ByRef pvHotAreaToArray() As String)
        Dim wrkWorkArearoot As IXMLDOMNode
        Dim wrkChildNodeList As MSXML2.IXMLDOMNodeList
        Dim wrkTargetRootNode As IXMLDOMNode
        Dim wrkTargetChildNode As MSXML2.IXMLDOMNodeList
        Dim wrkTargetRootNodeList As MSXML2.IXMLDOMNodeList

        On Error GoTo ParseError

        ParseXML(psXMLQuestion)

        ReDim pvHotAreaToArray(4)

        ' Slot 1 is always empty for this question type.
        pvHotAreaToArray(1) = ""

        wrkChildNodeList = XMLParseIntoCollection("WorkArea")
        ' ImagePath is read from the first WorkArea element only.
        pvHotAreaToArray(2) = wrkChildNodeList.item(0).attributes.getNamedItem("ImagePath").text


        'The text area itme in the array
        wrkTargetRootNodeList = XMLParseIntoCollection("Target")

        ' Only the first Target is tested for children. Slots 3 and 4 start unset after the ReDim,
        ' which concatenation treats as empty.
        If wrkTargetRootNodeList.item(0).hasChildNodes = True Then

            For Each wrkTargetRootNode In wrkTargetRootNodeList

                With wrkTargetRootNode
                    pvHotAreaToArray(4) = pvHotAreaToArray(4) & _
                                            .attributes.getNamedItem("Name").text & "," & _
                                            .attributes.getNamedItem("Selected").text & ";"
                End With

                If (wrkTargetRootNode.hasChildNodes = True) Then
                    wrkTargetChildNode = wrkTargetRootNode.childNodes
                    For Each wrkWorkArearoot In wrkTargetChildNode

                        With wrkWorkArearoot
                            ' Each point adds "X,Y," and each Target's point list then ends with
                            ' "|". Targets with points (1,2),(3,4) and (5,6) give "1,2,3,4|5,6"
                            ' once the last "|" is removed.
                            pvHotAreaToArray(3) = pvHotAreaToArray(3) & .attributes.getNamedItem("X").text & ","
                            pvHotAreaToArray(3) = pvHotAreaToArray(3) & .attributes.getNamedItem("Y").text & ","
                        End With
                    Next
                    'Removed the trailing comma, and put in the separator
                    pvHotAreaToArray(3) = Mid(pvHotAreaToArray(3), 1, Len(pvHotAreaToArray(3)) - 1) & "|"
                End If
            Next

            'Pull off the trailing "|"
            pvHotAreaToArray(3) = Mid(pvHotAreaToArray(3), 1, Len(pvHotAreaToArray(3)) - 1)
            ' Removes the trailing ";" so slot 4 reads "Name,Selected;Name,Selected".
            pvHotAreaToArray(4) = Mid(pvHotAreaToArray(4), 1, Len(pvHotAreaToArray(4)) - 1)
        End If

        Exit Sub
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLHotAreaQuestion")
    End Sub

    Public Function ParseXMLHotAreaAnswer(ByRef psAnswerString As String) As String
        Dim wrkhotarea As MSXML2.IXMLDOMNode
        Dim wrkcollection As MSXML2.IXMLDOMNodeList
        Dim wrkstring As String

        On Error GoTo ParseError

        ParseXML(psAnswerString)

        ' Same "Name,Selected" records, joined by ";", as slot 4 of ParseXMLHotAreaQuestion, so
        ' the two can be compared directly.
        wrkcollection = XMLParseIntoCollection("Target")

        wrkstring = ""
        For Each wrkhotarea In wrkcollection

            With wrkhotarea
                wrkstring = wrkstring & _
                            .attributes.getNamedItem("Name").text & "," & _
                            .attributes.getNamedItem("Selected").text & ";"
            End With
        Next

        If wrkstring <> "" Then
            wrkstring = Mid(wrkstring, 1, Len(wrkstring) - 1)
        End If

        ParseXMLHotAreaAnswer = wrkstring

        Exit Function
ParseError:
        moError.RaiseError(Err, CLASS_NAME, "ParseXMLHotAreaAnswer")
        ParseXMLHotAreaAnswer = ""
    End Function
    Private Sub Class_Initialize_Renamed()
        '********************************************************************************
        'Description:  Initialization Error Handler
        'Parameters:
        'Returns:      If an error occurs, it then raises the error and passes it up
        'Created:      11/09/1999 - Added error handling
        '********************************************************************************

        On Error GoTo ClassInitializeError

        ' Created first so the handler below can use moError if a later line fails.
        moError = New CError
        m_XMLdoc = CType(CreateObject("Microsoft.XMLDOM"), MSXML2.DOMDocument40)
        ' External DTDs and entities are not fetched when loadXML runs.
        m_XMLdoc.resolveExternals = False
        moCommon = New CCommon

        Exit Sub
ClassInitializeError:
        moError.RaiseError(Err, CLASS_NAME, "CXMLParser_Initialize")
    End Sub
    Public Sub New()
        MyBase.New()
        ' Runs the setup on every construction, so every public method can count on the document
        ' and helpers existing.
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        moError = Nothing
        m_XMLdoc = Nothing
        moCommon = Nothing
    End Sub
    Protected Overrides Sub Finalize()
        ' Drops the helper and document references before the base finalizer runs.
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
