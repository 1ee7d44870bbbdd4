''' <summary>
''' Links two instances of this form over a TCP connection through the Winsock control: one side
''' listens on port 17951, and the other connects to an IP typed into txtIP on that same port. Every
''' outgoing message ends with a Chr(0) terminator. On arrival, the data is split on that
''' terminator, and each piece is handled either as a tagged element such as
''' &lt;Time&gt;x&lt;/Time&gt; or as plain chat text. The close and error handlers both restore the
''' buttons and text fields through Winsock_CloseEvent. glbVerbindungAktiv, set when joining,
''' decides whether a timer tick sends a time element.
''' </summary>
Friend Class frmKommunikation
	Inherits System.Windows.Forms.Form

	Dim ThisMove As Short
	Dim YourTurn As Boolean

	Dim glbVerbindungAktiv As Boolean

	'CtlState returns
	'0 sckClosed = 0
	'1 sckOpen = 1
	'Connecting-Phasen = 3 - 6
	'7 sckConnected (Verbindung hergestellt) -> Senden und Empfangen
	'9 sckError

	Private Sub cmdHost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHost.Click
		' The button caption doubles as state: "Host" means idle, and any other caption means the
		' socket is listening or connected, so a second click cancels.
		If cmdHost.Text = "Host" Then
			cmdHost.Text = "Cancel ..."
			txtIP.Text = Winsock.LocalIP      'eigene IP
			cmdJoin.Enabled = False
			txtIP.Enabled = False
			txtPort.Enabled = False
			' Closing first puts the control back to state 0 before the port and protocol are set
			' and Listen is called.
			Winsock.Close()
			Winsock.LocalPort = 17951   'showing you where to point your 2nd connection
			Winsock.Protocol = MSWinsockLib.ProtocolConstants.sckTCPProtocol  'mögliche Werte sind sckTCPProtocol oder sckUDPProtocol

			txtPort.Text = CStr(Winsock.LocalPort)
			Winsock.Listen()
		Else
			Winsock.Close()
			' The close handler is called directly so the fields and buttons are reset just as
			' when the peer closes.
			Winsock_CloseEvent(Winsock, New System.EventArgs())
			txtIP.Enabled = True
			cmdJoin.Enabled = True
			cmdHost.Text = "Host"
			Timer1.Enabled = False
			MsgBox("Interval = 0, Winsock geschlossen")
			glbVerbindungAktiv = False
		End If
	End Sub


	Private Sub cmdJoin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdJoin.Click

		Timer1.Interval = 5000

		txtIP.Text = Trim(txtIP.Text)

		If txtIP.Text = "" Then
			MsgBox("Please choose an IP to connect to!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "IP Unspecified")
			txtIP.Focus()
		Else
			cmdHost.Enabled = False
			cmdJoin.Enabled = False
			txtIP.Enabled = False
			Winsock.Close()
			' The port is fixed at 17951 rather than read from txtPort, so it must match the port
			' the host listens on.
			Winsock.Connect(txtIP.Text, 17951)
			' The flag is set as soon as the connect is requested, before ConnectEvent confirms
			' it.
			glbVerbindungAktiv = True
		End If


	End Sub

	Private Sub cmdNew_Click()
		If Winsock.CtlState = MSWinsockLib.StateConstants.sckConnected Then
			Me.Text = "*** 7 ***"
			Winsock.SendData("N" & Chr(0))
		End If
	End Sub

	Private Sub picTic_Click(ByRef Index As Short)
		If Winsock.CtlState = MSWinsockLib.StateConstants.sckConnected Then
			' A click on cell 4, for example, sends "M4" followed by the terminator.
			Winsock.SendData("M" & CStr(Index) & Chr(0))
		End If
	End Sub

	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
		If glbVerbindungAktiv Then
			txtChat.Text = txtChat.Text & vbNewLine & Now
			' This matches the "<Time" case in Winsock_DataArrival on the other side.
			Winsock.SendData("<Time>" & Now & "</Time>" & Chr(0))
		Else
			MsgBox("Keine Verbindung, trotzdem Versuch")
		End If
	End Sub

	Private Sub txtSend_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSend.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		' Enter sends the trimmed text only while the state is 7. Enter in any other state closes
		' the socket instead.
		If KeyAscii = 13 And Winsock.CtlState = MSWinsockLib.StateConstants.sckConnected Then
			txtSend.Text = Trim(txtSend.Text)
			If txtSend.Text <> "" Then
				Winsock.SendData("Opponent:  " & txtSend.Text & Chr(0))
				txtSend.Text = ""
			Else
				txtSend.Focus()
			End If

			KeyAscii = 0
		ElseIf KeyAscii = 13 And Winsock.CtlState <> MSWinsockLib.StateConstants.sckConnected Then
			Winsock.Close()
		End If

		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If

	End Sub

	'Winsock.CloseEvent
	Private Sub Winsock_CloseEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Winsock.CloseEvent
		cmdHost.Text = "Host"
		cmdJoin.Enabled = True
		cmdHost.Enabled = True
		txtIP.Enabled = True
		txtPort.Enabled = True
	End Sub

	Private Sub Winsock_ConnectEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Winsock.ConnectEvent
		' On the joining side the caption is still "Host", so that side announces itself with "Y".
		If cmdHost.Text = "Host" Then
			Winsock.SendData("Y" & Chr(0))
			Me.Text = "Connected ... Outgoing"
			cmdHost.Text = "Disconnect"
			cmdHost.Enabled = True
		Else
			Me.Text = "You: [X]"
		End If

	End Sub

	Private Sub Winsock_ConnectionRequest(ByVal eventSender As System.Object, ByVal eventArgs As AxMSWinsockLib.DMSWinsockControlEvents_ConnectionRequestEvent) Handles Winsock.ConnectionRequest
		Winsock.Close()

		' Waits, while still pumping window events, until the listener reaches closed (0) or a
		' state above connected, such as error (9).
		Do Until Winsock.CtlState = 0 Or Winsock.CtlState > 7
			System.Windows.Forms.Application.DoEvents()
			System.Diagnostics.Debug.Print(CStr(Now) & ">>>" & CStr(Winsock.CtlState))
		Loop

		If Winsock.CtlState = MSWinsockLib.StateConstants.sckClosed Then
			Winsock.Accept(eventArgs.requestID)
			Me.Text = "Connected ... Incoming"
			cmdHost.Text = "Disconnect"
		Else
			MsgBox("Error while connecting." & vbNewLine & "Unable to establish a connection.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Connection Error")
			Winsock.Close()
		End If

	End Sub

	Private Sub Winsock_DataArrival(ByVal eventSender As System.Object, ByVal eventArgs As AxMSWinsockLib.DMSWinsockControlEvents_DataArrivalEvent) Handles Winsock.DataArrival
		Dim vntStrArray() As String
		Dim strW_ParArray() As String

		Dim vntStrVal() As String

		Dim sngI As Integer

		Dim strW_Data As String

		Winsock.GetData(strW_Data)

		' One read may hold several messages, and the empty piece after the last terminator is
		' skipped below.
		vntStrArray = Split(strW_Data, Chr(0))

		For Index As Short = 0 To UBound(vntStrArray)

			If vntStrArray(Index) <> "" Then

				' For "<Time>x</Time>", this gives "<Time", "x</Time" and "", and the split on
				' "</" then gives "x" and "Time", so strW_ParArray(0) is "x".
				vntStrVal = Split(vntStrArray(Index), ">")
				'hier werden die Tags in das String.Array übertragen
				'  1) keine Tags -> nur 1 dimensionales Array (vntStrVal enthält die Daten)
				'  2) Tags vorhanden -> 2 dimensionales Array
				'                       Open Tag in 0, Daten in 1 übertragen
				If UBound(vntStrVal) > 0 Then
					strW_ParArray = Split(vntStrVal(1), "</")
				End If

				For sngI = 0 To UBound(vntStrVal)
				Next

				Select Case vntStrVal(0)
					Case "<Time"
						MsgBox(strW_ParArray(0))

					Case "<Nutzdaten"

					' Untagged text, such as "Opponent:  hi", leaves the whole message in
					' vntStrVal(0) and is appended to the chat.
					Case Else
						txtChat.Text = txtChat.Text & vbNewLine & CStr(vntStrArray(Index))
				End Select

			End If
		Next Index

	End Sub

	Private Sub Winsock_Error(ByVal eventSender As System.Object, ByVal eventArgs As AxMSWinsockLib.DMSWinsockControlEvents_ErrorEvent) Handles Winsock.Error
		MsgBox("Fehler 0: " & eventArgs.number & " - " & eventArgs.description)
		Winsock.Close()
		Winsock_CloseEvent(Winsock, New System.EventArgs())
	End Sub

End Class
