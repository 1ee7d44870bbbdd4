' Shared helpers: FTP and HTTP downloads, a parameterised insert into the turnier_log table
' through DAO, an exclusive-open check for file locks, string escaping, and a message-pumping
' delay. The methods do not call one another; each owns the streams or query objects it opens and
' closes them itself. The two structures group values passed between other parts of the program.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility
Partial Module Utilities
	
	''' <summary>
	''' Network, URI and file errors are printed to the console and not passed on; other exceptions
	''' reach the caller.
	''' </summary>
	Private Sub FTPDownload(ByVal downloadUrl As String)
		
		Dim sourceStream As System.IO.Stream, FStream As System.IO.FileStream, reader As System.IO.StreamReader
		sourceStream = Nothing
		FStream = Nothing
		reader = Nothing
		Try 
			
			Dim req As System.Net.FtpWebRequest = CType(System.Net.WebRequest.Create(downloadUrl), System.Net.FtpWebRequest)
			Dim resp As System.Net.FtpWebResponse = CType(req.GetResponse, System.Net.FtpWebResponse)
			
			sourceStream = resp.GetResponseStream
			' A URL whose path ends in "/" gives an empty file name, so the response is shown as
			' text instead of saved.
			Dim path As String = System.IO.Path.GetFileName(req.RequestUri.AbsolutePath)
			
			If path.Length = 0 Then 
				reader = New System.IO.StreamReader(sourceStream)
				System.Console.WriteLine(reader.ReadToEnd)
			Else 
				' The file is created in the current working directory and overwrites any file of
				' the same name.
				FStream = System.IO.File.Create(path)
				
				' buffer(1024) has 1025 elements; each pass writes only the size bytes actually
				' read, and a read of 0 means end of stream.
				Dim buffer(1024) As Byte
				Dim size As Integer = sourceStream.Read(buffer, 0, buffer.Length)
				
				Do Until size = 0
					FStream.Write(buffer, 0, size)
					size = sourceStream.Read(buffer, 0, buffer.Length)
				Loop
			End If
			
			System.Console.WriteLine("Download complete.")
			
		Catch ex As System.UriFormatException
			System.Console.WriteLine(ex.Message)
		Catch ex As System.Net.WebException
			System.Console.WriteLine(ex.Message)
		Catch ex As System.IO.IOException
			System.Console.WriteLine(ex.Message)
		Finally
			' Closing the reader also closes the stream it wraps, so the stream is closed directly
			' only when no reader was made.
			If Not reader Is Nothing Then
				reader.Close()
			ElseIf Not sourceStream Is Nothing Then 
				sourceStream.Close()
			End If
			
			If Not FStream Is Nothing Then 
				FStream.Close()
			End If
		End Try
	End Sub
	
	Function LogfileSchreiben(ByVal xArt As String, ByVal xBeschreibung As String, ByVal xparam01 As String, ByVal xparam02 As String, ByVal xNr As Long, ByVal xZeile As Long, ByVal xRunde As Long, ByVal xTanz As Long) As Object
		Dim xSQL As String
		Dim qdLog As Object
		
		' Text values go in as named parameters, while the numbers are concatenated into the SQL;
		' NOW() stamps the row with the database time.
		xSQL = "INSERT INTO turnier_log (datum, art, beschreibung,  param01, param02, " & " nr, zeile, runde) VALUES (NOW(), pArt, pBeschreibung, pParam01, pParam02, " & xNr & ", " & xZeile & ", " & xRunde & ");"
		
		qdLog = dbDRANOVAN.CreateQueryDef("", xSQL)
		' Appending "" turns Nothing into an empty string before it becomes a parameter value.
		qdLog.Parameters("pArt").Value = xArt & ""
		qdLog.Parameters("pBeschreibung").Value = xBeschreibung & ""
		qdLog.Parameters("pParam01").Value = xparam01 & ""
		qdLog.Parameters("pParam02").Value = xparam02 & ""
		qdLog.Execute()
		qdLog.Close()
		
	End Function
	
	''' <summary>
	''' Opening with FileShare.None fails whenever another handle is open, and any exception counts
	''' as locked, including a missing file or denied access.
	''' </summary>
	Public Function ISFileLockedForReading(ByVal filePath As String) As Boolean
		Dim blResult As Boolean
		blResult = False
		
		Try 
			Using stream As System.IO.Stream = System.IO.File.Open(filePath, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.None)
				stream.Close()
				blResult = False
			End Using
		Catch ex As Exception
			blResult = True
		End Try
		
		Return blResult
	End Function
	
	''' <summary>
	''' Returns the response body only when the status is 200 and Nothing otherwise; errors from
	''' GetResponse are not caught here and reach the caller.
	''' </summary>
	Function RESTWDSFreadCouple(ByVal xMIN As String) As String
		
		Dim WDSFresponse As System.Net.HttpWebResponse = Nothing
		Dim WDSFrequest As System.Net.HttpWebRequest
		Dim reader As System.IO.StreamReader
		Dim jsonRespText As String = Nothing
		Dim dummy As New Object()
		Dim flags As System.Reflection.BindingFlags
		Dim dummyType As System.Type
		Dim addMethod As System.Reflection.MethodInfo
		
		Try 
			
			' Craft a request:
			WDSFrequest = CType(System.Net.HttpWebRequest.Create("https://sandbox.worlddancesport.org/api/1/couple?min=" & Trim(xMIN)), System.Net.HttpWebRequest)
			WDSFrequest.Credentials = New System.Net.NetworkCredential("apiuser", "YOUR_API_PASSWORD")
			
			' Since the members we want are internal and thus, not visible
			' to our type, we'll resort to a secondary approach, but obtaining
			' the method from the type.
			
			' (1) Obtain a type object whose type is visible to us.
			dummyType = WDSFrequest.Headers.GetType()
			
			' (2) Declare flags to widen our search to non-Public members.
			flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
			
			' (3) Invoke the Add method directly.
			addMethod = dummyType.GetMethod("AddWithoutValidate", flags)
			' The header collection's public Add refuses restricted headers such as Accept, so the
			' non-public AddWithoutValidate is called through reflection.
			addMethod.Invoke(WDSFrequest.Headers, New String() {"Accept", "application/xml"})
			addMethod.Invoke(WDSFrequest.Headers, New String() {"ContentType", "application/vnd.worlddancesport.couple+xml"})
			
			' Response handling:
			WDSFresponse = CType(WDSFrequest.GetResponse(), System.Net.HttpWebResponse)
			
			reader = New System.IO.StreamReader(WDSFresponse.GetResponseStream())
			If WDSFresponse.StatusCode = System.Net.HttpStatusCode.OK Then
				jsonRespText = reader.ReadToEnd
			End If
			
		Finally
			If Not WDSFresponse Is Nothing Then
				WDSFresponse.Close()
			End If
		End Try
		
		' The return value is set before parsing, so a body that is not valid XML is still
		' returned unchanged; parse errors are ignored.
		RESTWDSFreadCouple = jsonRespText
		
		Dim xmlDRANOVAN As System.Xml.XmlDocument
		
		xmlDRANOVAN = New System.Xml.XmlDocument()
		If Not jsonRespText Is Nothing Then
			Try
				xmlDRANOVAN.LoadXml(jsonRespText)
			Catch ex As System.Xml.XmlException
			End Try
		End If
		
	End Function
	Public Function AddSlashes(ByVal sString As String) As String
		' ***********************************************
		' Purpose: Returns String With Escape Characters
		' sString = String to add the slashes to
		' Inputs:  sString
		' Returns: String with added escape Characters
		' ***********************************************
		
		'Get Rid Of The Nulls!
		If sString <> vbNullString Then
			' Backslashes are escaped first so the backslashes added by the later replacements are
			' not doubled; for example, a'b becomes a\'b.
			sString = sString.Replace("\", "\\")
			sString = sString.Replace("'", "\'")
			sString = sString.Replace("""", "\""")
			sString = sString.Replace("{", "\{")
			sString = sString.Replace("}", "\}")
			sString = sString.Replace("[", "\[")
			sString = sString.Replace("]", "\]")
			sString = sString.Replace("(", "\(")
			sString = sString.Replace(")", "\)")
			sString = sString.Replace(",", "\,")
		End If
		AddSlashes = sString
		
	End Function
	
	Public Function XMLtoKon(ByVal xXMLObjekt As Object) As String
		If IsNothing(xXMLObjekt) Then
			XMLtoKon = ""
		Else
			' Late-bound: any object with an InnerXml property works, and Nothing gives "".
			XMLtoKon = xXMLObjekt.InnerXml
		End If
	End Function
	
	''' <summary>
	''' Busy-waits on the wall clock, calling DoEvents so the UI keeps handling messages; zero or
	''' negative values return at once.
	''' </summary>
	Public Sub Wait(ByVal Milliseconds As Integer)
		Dim t1 As Date
		t1 = Now.AddMilliseconds(Milliseconds)
		While Now < t1
			System.Windows.Forms.Application.DoEvents()
			' wait here
		End While
	End Sub
	
	Public Structure OFStruct
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1), VBFixedString(1)> Dim cBytes() As Char
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=1), VBFixedString(1)> Dim fFixedDisk() As Char
		Dim nErrCode As Short
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=4), VBFixedString(4)> Dim Reserved() As Char
		<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=128), VBFixedString(128)> Dim szPathName() As Char
	End Structure
	
	Public Structure ReportParameter
		Dim SQLStmt As String
		Dim WindowTitel As String
		Dim ReportName As String
		Dim AbstandOben As Long
		Dim Text As String
		Dim ReportDestination As String
		Dim FreieParameter As String
	End Structure
	
End Module
