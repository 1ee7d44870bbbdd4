' Wraps a dance-sport REST service for looking up people and couples and for registering couples,
' participants, officials, results and competition status. The read functions build a URL from a
' base address that PrivIniLesen looks up under the key wdsfresturi, with a fallback address
' passed in, and pass it to WDSFget. The write functions build a small XML body by string
' concatenation in the service's namespace and pass it to WDSFwrite with a vendor media type and
' POST or PUT. Both transport functions authenticate with a fixed network credential and return
' the response body as a string, or an empty string when nothing usable came back.
Imports System.Xml
Imports System.IO
Imports System.Net
Imports System.Text

Module WDSFREST

    ''' <summary>
    ''' Performs an authenticated GET and returns the body text, but only when the status is OK; any
    ''' other status that does not raise leaves the result empty.
    ''' </summary>
    Public Function WDSFget(ByVal xHTTP As String, ByVal xContentType As String) As String
        Dim Request As HttpWebRequest
        Dim Response As HttpWebResponse = Nothing
        Dim reader As StreamReader
        Dim meth As System.Reflection.MethodInfo
        Dim metaType As Type
        Dim bindingAttr As Reflection.BindingFlags
        Dim args As String()
        Dim cred As NetworkCredential
        Dim xreturn As String = ""
        Try
            ' Create the web request
            Request = DirectCast(WebRequest.Create(xHTTP), HttpWebRequest)
            cred = New NetworkCredential("apiuser", "PASSWORD_PLACEHOLDER")
            Request.Credentials = cred
            ' HttpWebRequest normally rejects setting restricted headers such as Accept directly
            ' on its header collection, so the non-public AddWithoutValidate method is fetched by
            ' reflection and invoked to add them unchecked.
            metaType = Request.Headers.GetType()
            bindingAttr = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            meth = metaType.GetMethod("AddWithoutValidate", bindingAttr)
            meth.Invoke(Request.Headers, {"Accept", "application/xml"})
            ' The caller's media type gets the suffix "+xml", so
            ' "application/vnd.worlddancesport.couple" is sent as
            ' "application/vnd.worlddancesport.couple+xml".
            meth.Invoke(Request.Headers, {"ContentType", xContentType & "+xml"})
            ' HttpWebRequest raises WebException for error statuses such as 404 or 500, so those
            ' cases go to the Catch block rather than the status test below.
            Response = DirectCast(Request.GetResponse(), HttpWebResponse)
            reader = New StreamReader(Response.GetResponseStream())
            If Response.StatusCode = HttpStatusCode.OK Then
                xreturn = reader.ReadToEnd
            End If
        Catch ex As WebException
            ' Network and HTTP failures are shown to the user together with the URL, and the URL
            ' is placed on the clipboard; the function then returns the empty string.
            MessageBox.Show(ex.ToString & ": " & xHTTP)
            Clipboard.SetText(xHTTP)
        Finally
            ' Response stays Nothing when GetResponse threw, so it is closed only if one was
            ' actually obtained.
            If Not Response Is Nothing Then
                Response.Close()
            End If
        End Try
        Return xreturn
    End Function

    ''' <summary>
    ''' Searches persons by one query parameter whose name comes from xParam, optionally filtered by
    ''' type. For example, base "B/", xParam "name", xSuchstring " Lee " and xType "Adult" give
    ''' "B/person?name=Lee&amp;type=Adult".
    ''' </summary>
    Public Function WDSFfindPerson(ByVal xSuchstring As String, ByVal xParam As String, ByVal xType As String, ByVal xFNr As Integer) As String
        Dim WDSFrestString As String = ""
        Dim xString, xContentType, xreturn As String
        xString = ""
        xContentType = ""
        xreturn = ""
        WDSFrestString = PrivIniLesen("wdsfresturi", "https://sandbox.worlddancesport.org/api/1/", "")
        xString = WDSFrestString & "person?" & xParam & "=" & Trim(xSuchstring)
        ' The type filter is appended only when xType is non-blank after trimming; otherwise the
        ' query has a single parameter.
        If Trim(xType) <> "" Then
            xString += "&type=" & Trim(xType)
        End If
        xContentType = "application/vnd.worlddancesport.couple"
        xreturn = WDSFget(xString, xContentType)
        Return xreturn
    End Function

    ''' <summary>
    ''' Searches couples by one query parameter, for example "B/couple?nameOrId=123" for xParam
    ''' "nameOrId" and xID " 123 ".
    ''' </summary>
    Public Function WDSFfindCouple(ByVal xID As String, ByVal xParam As String, ByVal xFNr As Integer) As String
        Dim WDSFrestString As String = ""
        Dim xString, xContentType, xreturn As String
        xString = ""
        xContentType = ""
        xreturn = ""
        WDSFrestString = PrivIniLesen("wdsfresturi", "https://sandbox.worlddancesport.org/api/1/", "")
        xString = WDSFrestString & "couple?" & xParam & "=" & Trim(xID)
        xContentType = "application/vnd.worlddancesport.couple"
        xreturn = WDSFget(xString, xContentType)
        Return xreturn
    End Function

    ''' <summary>
    ''' Reads a single couple by its identifier from the path form "couple/{id}" rather than from a
    ''' query string.
    ''' </summary>
    Public Function WDSFreadCouple(ByVal xID As String)
        Dim WDSFrestString As String = ""
        Dim xString, xContentType, xreturn As String
        xString = ""
        xContentType = ""
        xreturn = ""
        WDSFrestString = PrivIniLesen("wdsfresturi", "https://sandbox.worlddancesport.org/api/1/", "")
        xString = WDSFrestString & "couple/" & Trim(xID)
        xContentType = "application/vnd.worlddancesport.couple"
        xreturn = WDSFget(xString, xContentType)
        Return xreturn
    End Function


    ''' <summary>
    ''' Registers a couple in a competition by POSTing a participant document; the integer start
    ''' number is converted to text by the string concatenation.
    ''' </summary>
    Public Function WDSFpostParticipantCouple(ByVal xStartnummer As Integer, ByVal xWDSFCompetitionID As String, ByVal xWDSFCoupleID As String, ByVal xNr As Long, ByVal xZeile As Long, ByVal xFNr As Integer, ByVal xStatus As String) As String
        Dim WDSFrestString As String = ""
        Dim xString, xContentType, xXML, xreturn As String
        xString = ""
        xContentType = ""
        xreturn = ""
        xXML = ""
        WDSFrestString = PrivIniLesen("wdsfresturi", "https://sandbox.worlddancesport.org/api/1/", "")
        xString = WDSFrestString & "participant"
        xContentType = "application/vnd.worlddancesport.participant.couple"
        xXML = "<participant xmlns=""http://services.worlddancesport.org/api"" kind=""couple"">"
        xXML += "  <number>" & xStartnummer & "</number>"
        xXML += "<status>" & Trim(xStatus) & "</status>"
        xXML += "<competitionId>" & xWDSFCompetitionID & "</competitionId>"
        xXML += "<coupleId>" & xWDSFCoupleID & "</coupleId>"

        xXML += "</participant>"
        ' The row identifiers xNr and xZeile are passed through to WDSFwrite so that failures can
        ' be logged against them.
        xreturn = WDSFwrite(xString, xContentType, "POST", xXML, xNr, xZeile, xFNr)
        Return xreturn
    End Function
    ''' <summary>
    ''' Registers an adjudicator for a competition, identified by its MIN and the judge letter.
    ''' </summary>
    Public Function WDSFpostOfficial(ByVal xWDSFCompetitionID As String, ByVal xWDSFMIN As String, ByVal xLetter As String, ByVal xNr As Long, ByVal xZeile As Long, ByVal xFNr As Integer) As String
        Dim WDSFrestString As String = ""
        Dim xString, xContentType, xXML, xreturn As String
        xString = ""
        xContentType = ""
        xreturn = ""
        xXML = ""
        WDSFrestString = PrivIniLesen("wdsfresturi", "https://sandbox.worlddancesport.org/api/1/", "")
        xString = WDSFrestString & "official"
        xContentType = "application/vnd.worlddancesport.official"
        xXML = "<official xmlns=""http://services.worlddancesport.org/api"">"
        xXML += "<task>Adjudicator</task>"
        xXML += "<letter>" & xLetter & "</letter>"
        xXML += "<competitionId>" & xWDSFCompetitionID & "</competitionId>"
        xXML += "<min>" & xWDSFMIN & "</min>"
        xXML += "</official>"
        xreturn = WDSFwrite(xString, xContentType, "POST", xXML, xNr, xZeile, xFNr)
        Return xreturn
    End Function

    ''' <summary>
    ''' Registers the chairman of a competition; it uses the same endpoint and media type as an
    ''' adjudicator but sends the task Chairman.
    ''' </summary>
    Public Function WDSFpostChairman(ByVal xWDSFCompetitionID As String, ByVal xWDSFMIN As String, ByVal xLetter As String, ByVal xNr As Long, ByVal xZeile As Long, ByVal xFNr As Integer) As String
        Dim WDSFrestString As String = ""
        Dim xString, xContentType, xXML, xreturn As String
        xString = ""
        xContentType = ""
        xreturn = ""
        xXML = ""
        WDSFrestString = PrivIniLesen("wdsfresturi", "https://sandbox.worlddancesport.org/api/1/", "")
        xString = WDSFrestString & "official"
        xContentType = "application/vnd.worlddancesport.official"
        xXML = "<official xmlns=""http://services.worlddancesport.org/api"">"
        xXML += "<task>Chairman</task>"
        ' The chairman carries no judge letter, so the element is sent empty.
        xXML += "<letter></letter>"
        xXML += "<competitionId>" & xWDSFCompetitionID & "</competitionId>"
        xXML += "<min>" & xWDSFMIN & "</min>"
        xXML += "</official>"
        xreturn = WDSFwrite(xString, xContentType, "POST", xXML, xNr, xZeile, xFNr)
        Return xreturn
    End Function

    ''' <summary>
    ''' Creates a couple record. Partners who have a MIN are referenced by that number, while
    ''' partners without one are sent by escaped free-text name. Exactly one of the four blocks
    ''' below fills xXML, because together they cover every combination of empty and non-empty MIN
    ''' values.
    ''' </summary>
    Public Function WDSFpostNewCoupleCombination(ByVal xMINHerr As String, ByVal xMINDame As String, ByVal xNameHerr As String, ByVal xNameDame As String, ByVal xCountry As String, ByVal xAlter As String, ByVal xNr As Long, ByVal xZeile As Long, ByVal xFNr As Integer) As String
        Dim WDSFrestString As String = ""
        Dim xString, xContentType, xXML, xreturn As String
        xString = ""
        xContentType = ""
        xreturn = ""
        xXML = ""
        WDSFrestString = PrivIniLesen("wdsfresturi", "https://sandbox.worlddancesport.org/api/1/", "")
        xString = WDSFrestString & "couple"
        xContentType = "application/vnd.worlddancesport.couple"
        If (xMINHerr <> "") And (xMINDame <> "") Then
            xXML = "<couple xmlns=""http://services.worlddancesport.org/api"">"
            xXML += "<country>" & xCountry & "</country>"
            ' Only when both partners have a MIN is the age group derived: "JUG" maps to YOUTH and
            ' any other value maps to ADULT. The three other blocks always send ADULT.
            Select Case xAlter
                Case "JUG"
                    xXML += "<age>YOUTH</age>"
                Case Else
                    xXML += "<age>ADULT</age>"
            End Select

            xXML += "<division>General</division>"
            xXML += "<status>ACTIVE</status>"
            xXML += "<man>" & xMINHerr & "</man>"
            xXML += "<woman>" & xMINDame & "</woman>"
            xXML += "</couple>"
        End If
        ' The man is known by MIN and the woman only by name; SecurityElement.Escape replaces
        ' characters such as & and < so that the name cannot break the XML.
        If (xMINHerr <> "") And (xMINDame = "") Then
            xXML = "<couple xmlns=""http://services.worlddancesport.org/api"">"
            xXML += "<country>" & xCountry & "</country>"
            xXML += "<age>ADULT</age>"
            xXML += "<division>General</division>"
            xXML += "<status>ACTIVE</status>"
            xXML += "<man>" & xMINHerr & "</man>"
            xXML += "<customWomanName>" & System.Security.SecurityElement.Escape(xNameDame) & "</customWomanName>"
            xXML += "</couple>"
        End If

        ' This is the mirror case: the woman is referenced by MIN and the man is given by his
        ' escaped name.
        If (xMINDame <> "") And (xMINHerr = "") Then
            xXML = "<couple xmlns=""http://services.worlddancesport.org/api"">"
            xXML += "<country>" & xCountry & "</country>"
            xXML += "<age>ADULT</age>"
            xXML += "<division>General</division>"
            xXML += "<status>ACTIVE</status>"
            xXML += "<customManName>" & System.Security.SecurityElement.Escape(xNameHerr) & "</customManName>"
            xXML += "<woman>" & xMINDame & "</woman>"
            xXML += "</couple>"
        End If

        ' Neither partner has a MIN, so both are sent as custom names.
        If (xMINDame = "") And (xMINHerr = "") Then
            xXML = "<couple xmlns=""http://services.worlddancesport.org/api"">"
            xXML += "<country>" & xCountry & "</country>"
            xXML += "<age>ADULT</age>"
            xXML += "<division>General</division>"
            xXML += "<status>ACTIVE</status>"
            xXML += "<customManName>" & System.Security.SecurityElement.Escape(xNameHerr) & "</customManName>"
            xXML += "<customWomanName>" & System.Security.SecurityElement.Escape(xNameDame) & "</customWomanName>"
            xXML += "</couple>"
        End If
        xreturn = WDSFwrite(xString, xContentType, "POST", xXML, xNr, xZeile, xFNr)
        Return xreturn
    End Function

    ''' <summary>
    ''' Updates a participant with a result document that the caller has already built; xXML is sent
    ''' unchanged by PUT to "participant/{id}".
    ''' </summary>
    Public Function WDSFputResult(ByVal xWDSFCoupleIDtemp As String, ByVal xXML As String, ByVal xNr As Long, ByVal xZeile As Long, ByVal xFNr As Integer) As String
        Dim WDSFrestString As String = ""
        Dim xString, xMethod, xContentType, xreturn As String
        xString = ""
        xContentType = ""
        xreturn = ""
        xMethod = ""
        WDSFrestString = PrivIniLesen("wdsfresturi", "https://sandbox.worlddancesport.org/api/1/", "")
        xString = WDSFrestString & "participant/" & Trim(xWDSFCoupleIDtemp)
        xContentType = "application/vnd.worlddancesport.participant.couple"

        xreturn = WDSFwrite(xString, xContentType, "PUT", xXML, xNr, xZeile, xFNr)
        Return xreturn
    End Function

    ''' <summary>
    ''' Sets a competition's status by PUT to "competition/{id}" with a minimal document that holds
    ''' only the status element.
    ''' </summary>
    Public Function WDSFputCompetitionStatus(ByVal xWDSFCompetitionID As String, ByVal xStatus As String, ByVal xNr As Long, ByVal xZeile As Long, ByVal xFNr As Integer) As String
        Dim WDSFrestString As String = ""
        Dim xString, xContentType, xXML, xreturn As String
        xString = ""
        xContentType = ""
        xreturn = ""
        xXML = ""
        WDSFrestString = PrivIniLesen("wdsfresturi", "https://sandbox.worlddancesport.org/api/1/", "")
        xString = WDSFrestString & "competition/" & Trim(xWDSFCompetitionID)
        xContentType = "application/vnd.worlddancesport.competition"
        xXML = "<competition xmlns:xlink=""http://www.w3.org/1999/xlink"" xmlns=""http://services.worlddancesport.org/api"">"
        xXML += "<status>" & Trim(xStatus) & "</status>"
        xXML += "</competition>"
        xreturn = WDSFwrite(xString, xContentType, "PUT", xXML, xNr, xZeile, xFNr)
        Return xreturn
    End Function

    ''' <summary>
    ''' Registers a participant with the same document as WDSFpostParticipantCouple, but it takes
    ''' the start number as a string, so it is inserted exactly as given.
    ''' </summary>
    Public Function WDSFpostParticipant(ByVal xStartnummer As String, ByVal xWDSFCompetitionID As String, ByVal xWDSFCoupleID As String, ByVal xNr As Long, ByVal xZeile As Long, ByVal xFNr As Integer, ByVal xStatus As String) As String
        Dim WDSFrestString As String = ""
        Dim xString, xContentType, xXML, xreturn As String
        xString = ""
        xContentType = ""
        xreturn = ""
        xXML = ""
        WDSFrestString = PrivIniLesen("wdsfresturi", "https://sandbox.worlddancesport.org/api/1/", "")
        xString = WDSFrestString & "participant"
        xContentType = "application/vnd.worlddancesport.participant.couple"
        xXML = "<participant xmlns=""http://services.worlddancesport.org/api"" kind=""couple"">"
        xXML += "<number>" & xStartnummer & "</number>"
        xXML += "<status>" & Trim(xStatus) & "</status>"
        xXML += "<competitionId>" & xWDSFCompetitionID & "</competitionId>"
        xXML += "<coupleId>" & xWDSFCoupleID & "</coupleId>"
        xXML += "</participant>"
        xreturn = WDSFwrite(xString, xContentType, "POST", xXML, xNr, xZeile, xFNr)
        Return xreturn
    End Function

    ''' <summary>
    ''' Sends xXML with the given HTTP method and returns the response body. On an HTTP error that
    ''' carries a response, it returns the error body as well, so callers receive text in both
    ''' cases; it returns an empty string only when no response was received. Failures are logged
    ''' under the row identifiers xNr and xZeile instead of being shown to the user.
    ''' </summary>
    Public Function WDSFwrite(ByVal xHTTP As String, ByVal xContentType As String, ByVal xMethod As String, ByVal xXML As String, ByVal xNr As Long, ByVal xZeile As Long, ByVal xFNr As Integer)
        Dim Request As HttpWebRequest
        Dim Response As HttpWebResponse = Nothing
        Dim reader As StreamReader = Nothing
        Dim Data As Stream = Nothing
        Dim EncodedData() As Byte
        Dim xreturn As String = ""
        Dim xerror, xDescription, xcode As String
        Dim xXMLDoc As New XmlDocument
        Dim meth As System.Reflection.MethodInfo
        Dim metaType As Type
        Dim bindingAttr As Reflection.BindingFlags
        Dim args As String()
        Dim cred As NetworkCredential

        Try
            Request = DirectCast(WebRequest.Create(xHTTP), HttpWebRequest)
            cred = New NetworkCredential("apiuser", "PASSWORD_PLACEHOLDER")
            Request.Credentials = cred
            Request.Method = xMethod
            ' The body is encoded as UTF-8 first, so that ContentLength holds the byte count and
            ' not the character count; they differ for non-ASCII names.
            EncodedData = System.Text.Encoding.UTF8.GetBytes(xXML)
            Request.ContentType = xContentType & "+xml"
            Request.Accept = "application/xml"
            ' ContentLength must be set before GetRequestStream is called, because HttpWebRequest
            ' does not allow it to change once the stream has been opened.
            Request.ContentLength = EncodedData.Length
            Data = Request.GetRequestStream()
            Data.Write(EncodedData, 0, EncodedData.Length)
            Data.Close()

            ' The service's reply text is printed to the debug output and returned unparsed.
            Response = DirectCast(Request.GetResponse(), HttpWebResponse)
            Debug.Print(Response.StatusDescription)
            Data = Response.GetResponseStream
            reader = New StreamReader(Data)
            xreturn = reader.ReadToEnd
            Debug.Print(xreturn)

        Catch ex As WebException

            ' A WebException without a response, such as a DNS or connection failure, is logged
            ' with only the exception message.
            If ex.Response Is Nothing Then
                xerror = "WDSFwrite: " & ex.Message
            Else
                ' The error response body is read and kept as the return value, and it is also the
                ' fallback log text if it cannot be parsed.
                reader = New StreamReader(ex.Response.GetResponseStream)
                xreturn = reader.ReadToEnd
                xerror = "WDSFwrite: " & xreturn
                Try
                    xXMLDoc.LoadXml(xreturn)
                    ' The first code and message elements are combined into something like
                    ' "WDSFwrite: 404 - Not found". If either element is missing, Item(0) returns
                    ' Nothing, and the resulting NullReferenceException is caught along with
                    ' malformed XML, so the raw-body message is kept.
                    xcode = xXMLDoc.GetElementsByTagName("code").Item(0).InnerXml
                    xDescription = xXMLDoc.GetElementsByTagName("message").Item(0).InnerXml
                    xerror = "WDSFwrite: " & xcode & " - " & xDescription
                Catch exParse As Exception When TypeOf exParse Is XmlException OrElse TypeOf exParse Is NullReferenceException
                End Try
            End If
            ' Each WebException ends up here, so every failed write creates one log entry, whether
            ' or not the error body could be parsed.
            Call LogfileSchreiben("WDSF-IF", "IF-Status", xerror, "", xNr, xZeile, 0, 0)


        Finally
            ' The reader, the stream and the response are each released only if they were created
            ' before any exception occurred; Data refers to the response stream on success and to
            ' the request stream if the response was never reached.
            If Not reader Is Nothing Then
                reader.Close()
            End If
            If Not Data Is Nothing Then
                Data.Close()
            End If
            If Not Response Is Nothing Then
                Response.Close()
            End If
        End Try
        Return xreturn
    End Function


End Module
