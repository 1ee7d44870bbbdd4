' Stands in for the WDSF web service (the federation's REST API that module WDSFREST calls at the
' address of setting "wdsfresturi"), not to be had here. A System.Net.HttpListener on loopback that
' serves the resources the program calls: POST participant (registers a couple in a competition and
' answers the participant with its new id), PUT participant/<id> (replaces it, e.g. with the rank),
' PUT competition/<id> (sets the competition's status) and GET couple/<id>. Errors are answered as the
' service does, with an <error><code/><message/></error> body.
Imports System.Net
Imports System.Xml

Namespace WDSF

    Public Class WdsfDienst
        Implements IDisposable

        Private Const Ns As String = "http://services.worlddancesport.org/api"
        Private ReadOnly mListener As New HttpListener
        Private ReadOnly mSperre As New Object
        Private mNaechsteId As Integer = 1000

        ''' <summary>Participants by id, as last sent (with their id).</summary>
        Public ReadOnly Teilnehmer As New Dictionary(Of String, XmlDocument)
        ''' <summary>Status of each competition by id.</summary>
        Public ReadOnly Bewerbsstatus As New Dictionary(Of String, String)
        ''' <summary>Couples known to the service by id (for GET couple/id).</summary>
        Public ReadOnly Paare As New Dictionary(Of String, String)

        ''' <summary>The base address to put into wdsfresturi, ending in "/".</summary>
        Public ReadOnly Property Adresse As String

        Public Sub New()
            Dim frei As New Sockets.TcpListener(IPAddress.Loopback, 0)
            frei.Start()
            Dim port As Integer = CType(frei.LocalEndpoint, IPEndPoint).Port
            frei.Stop()
            Adresse = "http://localhost:" & port & "/api/1/"
            mListener.Prefixes.Add(Adresse)
            mListener.Start()
            mListener.BeginGetContext(AddressOf Anfrage, Nothing)
        End Sub

        Private Sub Anfrage(ByVal ar As IAsyncResult)
            Dim ctx As HttpListenerContext
            Try
                ctx = mListener.EndGetContext(ar)
            Catch
                Return
            End Try
            mListener.BeginGetContext(AddressOf Anfrage, Nothing)
            Try
                Dim pfad() As String = ctx.Request.Url.AbsolutePath.Substring(New Uri(Adresse).AbsolutePath.Length).Trim("/"c).Split("/"c)
                Dim body As String = New IO.StreamReader(ctx.Request.InputStream, Text.Encoding.UTF8).ReadToEnd()
                SyncLock mSperre
                    Beantworten(ctx, ctx.Request.HttpMethod, pfad, body)
                End SyncLock
            Catch ex As Exception
                Antwort(ctx, 500, Fehler("500", ex.Message))
            End Try
        End Sub

        Private Sub Beantworten(ByVal ctx As HttpListenerContext, ByVal methode As String, ByVal pfad() As String, ByVal body As String)
            Select Case pfad(0).ToLowerInvariant() & ":" & methode
                Case "participant:POST"
                    Dim doc As XmlDocument = Lesen(body)
                    If Feld(doc, "competitionId") = "" OrElse Feld(doc, "coupleId") = "" Then
                        Antwort(ctx, 400, Fehler("400", "competitionId and coupleId are required"))
                        Return
                    End If
                    mNaechsteId += 1
                    Dim id As String = mNaechsteId.ToString()
                    Dim idEl As XmlElement = doc.CreateElement("id", Ns)
                    idEl.InnerText = id
                    doc.DocumentElement.PrependChild(idEl)
                    Teilnehmer(id) = doc
                    Antwort(ctx, 201, doc.OuterXml)
                Case "participant:PUT"
                    If pfad.Length < 2 OrElse Not Teilnehmer.ContainsKey(pfad(1)) Then
                        Antwort(ctx, 404, Fehler("404", "participant not found"))
                        Return
                    End If
                    Teilnehmer(pfad(1)) = Lesen(body)
                    Antwort(ctx, 200, Teilnehmer(pfad(1)).OuterXml)
                Case "competition:PUT"
                    If pfad.Length < 2 OrElse pfad(1) = "" Then
                        Antwort(ctx, 404, Fehler("404", "competition not found"))
                        Return
                    End If
                    Bewerbsstatus(pfad(1)) = Feld(Lesen(body), "status")
                    Antwort(ctx, 200, body)
                Case "couple:GET"
                    If pfad.Length < 2 OrElse Not Paare.ContainsKey(pfad(1)) Then
                        Antwort(ctx, 404, Fehler("404", "couple not found"))
                        Return
                    End If
                    Antwort(ctx, 200, Paare(pfad(1)))
                Case Else
                    Antwort(ctx, 404, Fehler("404", "unknown resource " & String.Join("/", pfad)))
            End Select
        End Sub

        Private Shared Function Lesen(ByVal xml As String) As XmlDocument
            Dim doc As New XmlDocument
            doc.LoadXml(xml)
            Return doc
        End Function

        Private Shared Function Feld(ByVal doc As XmlDocument, ByVal name As String) As String
            Dim n As XmlNodeList = doc.GetElementsByTagName(name, Ns)
            Return If(n.Count = 0, "", n(0).InnerText.Trim())
        End Function

        Private Shared Function Fehler(ByVal code As String, ByVal text As String) As String
            Return "<error xmlns=""" & Ns & """><code>" & code & "</code><message>" & Global.System.Security.SecurityElement.Escape(text) & "</message></error>"
        End Function

        Private Shared Sub Antwort(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal xml As String)
            Dim daten() As Byte = Text.Encoding.UTF8.GetBytes(xml)
            ctx.Response.StatusCode = status
            ctx.Response.ContentType = "application/xml"
            ctx.Response.ContentLength64 = daten.Length
            ctx.Response.OutputStream.Write(daten, 0, daten.Length)
            ctx.Response.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mListener.Close()
        End Sub
    End Class

End Namespace
