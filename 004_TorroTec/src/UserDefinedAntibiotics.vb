' A dialog for entering a user-defined antibiotic code, name and disk potency. The caller fills it
' with InitializeForm, shows it, then reads the result back with RetrieveFormOptions. The code is
' checked in FormClosing, which copies the three values into the module fields only when the code
' passes. CancelAbx marks the entry as cancelled, and typing a code also rewrites the disabled
' name box.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class UserDefinedAntibiotics
	Inherits FormTemplate
	
	Const MODULE_NAME As String = "UserDefinedAntibiotics"
	
	''' <summary>
	''' Written only by FormClosing once the code passes; RetrieveFormOptions reads them back with
	''' underscores turned into spaces.
	''' </summary>
	Dim m_AntibioticName As String
	Dim m_AntibioticCode As String
	Dim m_DiskPotency As String
	Dim CancelAbx As Boolean
	
	Sub InitializeForm(ByVal TheDrugCode As String, ByVal TheDrugName As String, ByVal TheDiskPotency As String, ByVal TheTestMethod As Integer)
		
		CancelAbx = False
		
		With txtAntibioticCode
			.Text = TheDrugCode
		End With
		
		With txtAntibioticName
			.Text = TheDrugName
			.Enabled = False
			.BackColor = Me.BackColor
		End With
		
		With txtDiskPotency
			.Text = TheDiskPotency
			' Disk potency can be edited only when the test method is 0.
			If TheTestMethod = 0 Then
				.Enabled = True
			Else
				.Enabled = False
				.BackColor = Me.BackColor
			End If
		End With
		
	End Sub
	
	
	''' <summary>
	''' Returns True with all stored values unless the entry was cancelled. Then only the code is
	''' written back, and the name and potency arguments keep what the caller passed.
	''' </summary>
	Function RetrieveFormOptions(ByRef TheDrugCode As String, ByRef TheDrugName As String, ByRef TheDiskPotency As String, ByRef TheTestMethod As Integer) As Boolean
		
		If CancelAbx = False Then
			TheDrugCode = m_AntibioticCode
			TheDrugName = m_AntibioticName.Replace("_", " ")
			TheDiskPotency = m_DiskPotency.Replace("_", " ")
			RetrieveFormOptions = True
		Else
			TheDrugCode = m_AntibioticCode
			RetrieveFormOptions = False
		End If
		
	End Function
	
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		' FormClosing still runs on this close and may store a passing code, which
		' RetrieveFormOptions returns even though it reports False.
		CancelAbx = True
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		If txtAntibioticName.Text = "" Then
			MsgBox("You must enter the name of the antibiotic.")
			txtAntibioticName.Focus()
		Else
			' Setting the result closes the dialog once FormClosing accepts the code. A Close call
			' after it would raise FormClosing again, without OK, and close a refused entry.
			Me.DialogResult = Windows.Forms.DialogResult.OK
		End If
		
	End Sub
	
	Private Sub frmUserDefinedAntibiotic_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		
		Dim MyCode As String
		Dim CodeIsOK As Boolean
		
		MyCode = txtAntibioticCode.Text
		
		' "X_5" passes because a digit 1 to 9 follows the underscore. Otherwise characters 2 and 3
		' must read back unchanged as a positive number: "X12" passes, but "X05" fails because
		' CStr(Val("05")) gives "5".
		If Mid(MyCode, 2, 1) = "_" Then
			If Val(Mid(MyCode, 3, 1)) > 0 Then
				CodeIsOK = True
			End If
		ElseIf Val(Mid(MyCode, 2, 2)) > 0 And Mid(MyCode, 2, 2) = CStr(Val(Mid(MyCode, 2, 2))) Then 
			' A one-digit code such as "X7" is stored as "X_7".
			If Len(MyCode) = 2 Then
				MyCode = VB.Left(MyCode, 1) & "_" & VB.Right(MyCode, 1)
			End If
			CodeIsOK = True
		End If
		
		' This runs while the form closes. After OK a bad code keeps it open; on any other close
		' the stored values are left unchanged and the entry counts as cancelled.
		If CodeIsOK = False Then
			MsgBox(Global.TorroTec.TorroTec_Resources.Resources.YouMustEnterACodeBetweenX_1AndX99)
			txtAntibioticCode.Focus()
			If Me.DialogResult = Windows.Forms.DialogResult.OK Then
				eventArgs.Cancel = True
			Else
				CancelAbx = True
			End If
		Else
			m_AntibioticCode = MyCode
			m_AntibioticName = txtAntibioticName.Text.Replace("_", " ")
			m_DiskPotency = txtDiskPotency.Text.Replace("_", " ")
		End If
		
	End Sub
	
	Private Sub txtAntibioticCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAntibioticCode.TextChanged
		With txtAntibioticCode
			' Any text not starting with X or x is replaced by "X". That assignment raises this
			' handler again, which then copies "X" to the name.
			If UCase(VB.Left(.Text, 1)) <> "X" Then
				.Text = "X"
				.SelectionStart = Len(.Text)
			End If
			txtAntibioticName.Text = .Text
		End With
		
	End Sub
	
	Private Sub txtAntibioticCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAntibioticCode.Enter
		With txtAntibioticCode
			.SelectionStart = Len(.Text)
		End With
		
	End Sub
End Class
