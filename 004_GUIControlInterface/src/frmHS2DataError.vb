' Builds one text report from an array of handshake errors and shows it in an exclamation message
' box. Errors of type None are skipped with Continue For and add nothing. Every other error adds a
' line that begins with a line break, so the report itself opens with one. If no error of another
' type is present, the box is still shown with an empty message.
Option Strict Off
Option Explicit On
Friend Class frmHS2DataError
	Inherits System.Windows.Forms.Form
	
	Public Sub Display(ByVal errors() As GHandShake.GError)
		Dim message As String
		Dim error_Renamed As GHandShake.GError
		Dim lineMessage As String
		Dim description As String
		Dim transacProperty As GHandShake.GTSProperty

		message = ""
		
		For	Each error_Renamed In errors
			' Both strings are reset on every pass so that a value from one error can never carry
			' over into the next line.
			lineMessage = vbNullString
			description = vbNullString
			
			Select Case error_Renamed.TType
				Case GHandShake.GGlobal.EACHS2ErrorType.ECHS2ErrorTypeNone
					Continue For
				
				Case GHandShake.GGlobal.EACHS2ErrorType.ECHS2ErrorTypeCom
					' For example, a Com error with number 5 and description D adds a line break
					' followed by "E 5 : D (type - action - id - name)".
					message = message & vbCrLf & "E"
					lineMessage = CStr(error_Renamed.Number)
					
					Select Case error_Renamed.Number
						Case GHandShake.GGlobal.EACHS2ErrorNumber.ECHS2ErrorHS2BadState, GHandShake.GGlobal.EACHS2ErrorNumber.ECHS2ErrorHS2Count, GHandShake.GGlobal.EACHS2ErrorNumber.ECHS2ErrorHS2Emtp, GHandShake.GGlobal.EACHS2ErrorNumber.ECHS2ErrorHS2Tecv, GHandShake.GGlobal.EACHS2ErrorNumber.ECHS2ErrorMiniNoHS2
					End Select
					
					description = error_Renamed.Description
					
					' Only the first transaction property is added, its four fields separated by
					' dashes inside parentheses.
					transacProperty = error_Renamed.GetFirstTSProperty
					description = description & " (" & transacProperty.TType
					description = description & " - " & CStr(transacProperty.Action)
					description = description & " - " & transacProperty.Id
					description = description & " - " & transacProperty.Name
					description = description & ")"
				
				Case GHandShake.GGlobal.EACHS2ErrorType.ECHS2ErrorTypeClt
					message = message & vbCrLf & "C"
					lineMessage = CStr(error_Renamed.Number)
					
					Select Case error_Renamed.Number
						Case GHandShake.GGlobal.EACHS2ErrorNumber.ECHS2ErrorCltNotCohe, GHandShake.GGlobal.EACHS2ErrorNumber.ECHS2ErrorCltType, GHandShake.GGlobal.EACHS2ErrorNumber.ECHS2ErrorCltCategory, GHandShake.GGlobal.EACHS2ErrorNumber.ECHS2ErrorCltBadDNV, GHandShake.GGlobal.EACHS2ErrorNumber.ECHS2ErrorCltClaNotCohe, GHandShake.GGlobal.EACHS2ErrorNumber.ECHS2ErrorCltNbDay
					End Select
					
					' Client errors add their description alone, with no property details, giving
					' a line break then "C number : description".
					description = error_Renamed.Description
				
			End Select
			
			' This line is reached only by the Com and Client cases, because None leaves the pass
			' early.
			message = message & " " & lineMessage & " : " & description
			
		Next error_Renamed
		
		GUI.GMessageBox.Exclamation(message, GGlobal.MMessage.FindMessage(43, 15))
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Close()
	End Sub
End Class
