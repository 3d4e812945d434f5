''' <summary>
''' Does the same work as the DPD module against the DPD Local endpoints, with its own credentials
''' and session token so both carriers can stay logged in at once. StartDPDLocalLabels must load the
''' DPDLocalAPI_1 credentials first. CreateDPDLocalLabel logs in when no token is held, posts the
''' body from DPDAPILabel.GetDPDJson, fetches the HTML label and saves it with
''' DPDAPILabel.SaveLabel. It reports only the errorMessage value, returns True once the label is
''' saved and False for a DPD error or failed save, while the other error paths only set LabelError.
''' </summary>
Friend Module DPDLocalAPILabel
	
	Dim Acct As String
	Dim User As String
	Dim Pass As String
	Dim Client As String
	Dim Session As String
	
	Dim EndParcel As String = "https://api.dpdlocal.co.uk/shipping/shipment"
	Dim EndLabel As String = "https://api.dpdlocal.co.uk/shipping/shipment/{bc}/label/"
	
	Friend Function CreateDPDLocalLabel(ByRef Rec As RecordStruct)
		' A failing statement jumps to the handler, which records the error.
		On Error GoTo LabelFailed
		Dim rply As String
		
		If GetSessionLogin() Then
			
			Dim Json As String = DPDAPILabel.GetDPDJson(Rec)
			
			DemandReq.Header = "Content-Type: application/json"
			DemandReq.Header = "Accept: application/json"
			DemandReq.Header = "GEOClient: " & Client
			DemandReq.Header = "GEOSession: " & Session
			
			rply = DemandReq.PostData(EndParcel, Json)
			If rply.StartsWith("Error: ") Then
				Rec.Carrier.LabelError = Mid(rply, ": ", vbCrLf)
			Else
				
				If rply.Contains("errorMessage") Then
					Rec.Carrier.LabelError = JsonValue(rply, "errorMessage")
					Return False
				Else
					Dim bc As String = JsonValue(rply, "shipmentId")
					Dim TrackNo As String = Mid(rply, "[""", """")
					DemandReq.Header = "Accept: text/html"
					rply = DemandReq.GetData(EndLabel.Replace("{bc}", bc))
					If rply.StartsWith("<div") Then
						If DPDAPILabel.SaveLabel(rply, Rec.MatchID, TrackNo, Rec.Carrier.Label) Then
							Rec.Carrier.TrackNo = TrackNo
							Return True
						Else
							Rec.Carrier.LabelError = "Saving label from DPD"
							Return False
						End If
					Else
						Rec.Carrier.LabelError = "Downloading label from DPD"
					End If
				End If
			End If
		Else
			Rec.Carrier.LabelError = "Getting Session Token"
		End If
		Exit Function
' Any failing statement jumps here; the record gets the bare error description and nothing is
' logged.
LabelFailed:
		Rec.Carrier.LabelError = Err.Description
	End Function
	
	Private Function GetSessionLogin() As Boolean
		If Session = "" Then
			DemandReq.Header = "Content-Type: application/json"
			DemandReq.Header = "Accept: application/json"
			DemandReq.Header = "Authorization: Basic " & $"{User}:{Pass}".ToBase64UTF
			Dim rply As String = DemandReq.PostData("https://api.dpdlocal.co.uk/user/?action=login", "")
			Session = JsonValue(rply, "geoSession")
			Client = $"{User}/{Acct}"
			Return Session > ""
		End If
		Return True
	End Function
	
	Friend Sub StartDPDLocalLabels()
		'populate values
		If Ini.SectionExists("DPDLocalAPI_1") Then
			Acct = Ini.Str("DPDLocalAPI_1", "Account")
			User = Ini.Str("DPDLocalAPI_1", "User")
			Pass = Ini.Enc("DPDLocalAPI_1", "Pass")
		End If
	End Sub
End Module
