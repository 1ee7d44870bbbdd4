Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Net

Namespace FTPClient

    ''' <summary>
    ''' FTP-Verbindung zu einem Server (Judges' PDAs, Verbandsserver) über FtpWebRequest.
    ''' Relative Pfade gelten ab CurrentDirectory, Pfade mit "/" am Anfang ab dem Login-Verzeichnis.
    ''' </summary>
    Public Class FTPclient

        Private hHost As String
        Private hUser As String
        Private hPassword As String
        Private hKeepAlive As Boolean
        Private hCurrentDirectory As String = "/"

        ''' <summary>
        ''' xHost ist "ftp://server[:port]" (oder nur der Servername); xKeepAlive hält die Steuerverbindung
        ''' zwischen den Aufrufen offen.
        ''' </summary>
        Public Sub New(ByVal xHost As String, ByVal xUser As String, ByVal xPassword As String, ByVal xKeepAlive As Boolean)
            xHost = Trim(xHost)
            If Not xHost.ToLower.StartsWith("ftp://") Then xHost = "ftp://" & xHost
            hHost = xHost.TrimEnd("/"c)
            hUser = xUser
            hPassword = xPassword
            hKeepAlive = xKeepAlive
        End Sub

        Public Property CurrentDirectory() As String
            Get
                Return hCurrentDirectory
            End Get
            Set(ByVal Value As String)
                If Not Value.StartsWith("/") Then Value = "/" & Value
                If Not Value.EndsWith("/") Then Value = Value & "/"
                hCurrentDirectory = Value
            End Set
        End Property

        ''' <summary>
        ''' The whole local file is read into memory first, so ContentLength can be set to its exact
        ''' byte count before the data stream opens.
        ''' </summary>
        Public Function Upload(ByVal xLokaleDatei As String, ByVal xZielDatei As String) As Boolean
            Dim Request As FtpWebRequest = Anfrage(xZielDatei, WebRequestMethods.Ftp.UploadFile)
            Dim Inhalt() As Byte = File.ReadAllBytes(xLokaleDatei)
            Request.ContentLength = Inhalt.Length
            Using Ziel As Stream = Request.GetRequestStream()
                Ziel.Write(Inhalt, 0, Inhalt.Length)
            End Using
            ' The upload only completes when the response is fetched. A server or network error is
            ' thrown to the caller as a WebException, so True means the server accepted the file.
            Request.GetResponse().Close()
            Return True
        End Function

        Public Function Download(ByVal xQuellDatei As String, ByVal xLokaleDatei As String, ByVal xUeberschreiben As Boolean) As Boolean
            ' This check runs before any request is sent, so an existing local file without
            ' xUeberschreiben leaves both the server and the disk untouched.
            If File.Exists(xLokaleDatei) And Not xUeberschreiben Then
                Throw New ApplicationException("Datei " & xLokaleDatei & " existiert bereits")
            End If
            Dim Request As FtpWebRequest = Anfrage(xQuellDatei, WebRequestMethods.Ftp.DownloadFile)
            Using Response As FtpWebResponse = CType(Request.GetResponse(), FtpWebResponse)
                Using Quelle As Stream = Response.GetResponseStream()
                    ' FileMode.Create truncates a file that already exists, which is how
                    ' overwriting works here.
                    Using Ziel As New FileStream(xLokaleDatei, FileMode.Create, FileAccess.Write)
                        Quelle.CopyTo(Ziel)
                    End Using
                End Using
            End Using
            Return True
        End Function

        Public Function FtpFileExists(ByVal xDatei As String) As Boolean
            ' The size query serves as an existence probe. A 550 reply from the server becomes
            ' False in Befehl.
            Return Befehl(xDatei, WebRequestMethods.Ftp.GetFileSize)
        End Function

        ''' <summary>
        ''' Legt das Verzeichnis an; False, wenn der Server es ablehnt (z.B. weil es schon existiert).
        ''' </summary>
        Public Function FtpCreateDirectory(ByVal xVerzeichnis As String) As Boolean
            Return Befehl(xVerzeichnis, WebRequestMethods.Ftp.MakeDirectory)
        End Function

        ''' <summary>
        ''' Sendet den Befehl; False, wenn der Server ihn mit "nicht verfügbar" (550) ablehnt.
        ''' </summary>
        Private Function Befehl(ByVal xPfad As String, ByVal xMethode As String) As Boolean
            Try
                ' Fetching the response is what actually runs the command. Closing it right away
                ' releases the connection, or hands it back for reuse when KeepAlive is set.
                Anfrage(xPfad, xMethode).GetResponse().Close()
                Return True
            Catch ex As WebException
                If TypeOf ex.Response Is FtpWebResponse AndAlso CType(ex.Response, FtpWebResponse).StatusCode = FtpStatusCode.ActionNotTakenFileUnavailable Then
                    Return False
                End If
                ' Any other failure, such as a login error or an unreachable host, is passed on to
                ' the caller.
                Throw
            End Try
        End Function

        Private Function Anfrage(ByVal xPfad As String, ByVal xMethode As String) As FtpWebRequest
            ' Backslashes become slashes so that local-style paths work. For example, "sub\a.txt"
            ' with CurrentDirectory "/data/" gives "/data/sub/a.txt", and the URL is then hHost &
            ' "/data/sub/a.txt".
            Dim Pfad As String = Replace(xPfad, "\", "/")
            If Not Pfad.StartsWith("/") Then Pfad = hCurrentDirectory & Pfad
            Dim Request As FtpWebRequest = CType(WebRequest.Create(hHost & Pfad), FtpWebRequest)
            Request.Method = xMethode
            Request.Credentials = New NetworkCredential(hUser, hPassword)
            ' Binary mode sends the bytes unchanged, without line-ending conversion.
            Request.UseBinary = True
            Request.KeepAlive = hKeepAlive
            Return Request
        End Function

    End Class

End Namespace
