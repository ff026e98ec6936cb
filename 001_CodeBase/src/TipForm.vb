' Shows tip-of-the-day text, picked at random from the lines of a text file, and uses a translated
' file when one exists. On load the form finds the file, sets the check box from the startup
' preference, seeds the random generator and reads the tips. OK writes the check box back to that
' preference.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class TipForm
	Inherits System.Windows.Forms.Form
	Dim Tips As New Collection
	
	'Tip of the Day data file
	Private Const TIP_FILE As String = "TIPOFDAY_A6.TXT"
	Private Const TIP_FILE_L As String = "TIPOFDAY_A6_L.TXT"
	
	'Current tip index
	Dim CurrentTip As Integer
	'Flag if form is shown from program startup
	Dim CalledFromStartup As Boolean
	Dim tipfilepath As String
	
	Private Sub DoNextTip()
		' Rnd() is in [0,1), so the index runs from 1 to Count. For example, with Count 40 and Rnd
		' 0.99, Int(40.6) gives 40. Tips can repeat.
		CurrentTip = Int(Tips.Count * Rnd() + 1)
		DisplayCurrentTip()
	End Sub
	
	Public Function LoadTips() As Boolean
		
		Dim FNum As Integer
		Dim TipText As String
		
		' When no file was found, the function returns False without reading.
		If tipfilepath = "None" Then Exit Function
		FNum = FreeFile
		FileOpen(FNum, tipfilepath, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
		
		Do While Not EOF(FNum)
			'UPGRADE_WARNING: Couldn't resolve default property of object LineInput(). Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			TipText = LineInput(FNum)
			' Blank or whitespace-only lines are not added as tips.
			If Not (TipText.Trim = "") Then Tips.Add(TipText)
		Loop 
		
		'close file
		FileClose((FNum))
		'Display first tip from list
		DoNextTip()
		LoadTips = True
		Exit Function
	End Function
	
	Private Sub cmdNextTip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNextTip.Click
		DoNextTip()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim ret As String
		' The re-enable message appears only when the form was opened at startup and the box is
		' unchecked. The preference is saved in every case.
		If (CalledFromStartup And Not CommonControls.IsCheckBoxChecked(chkLoadTipsAtStartup)) Then
			Me.Close()
			ret = "The Tip of the Day feature can be enabled again in User Options under the Tools menu, then select Global/Show."
			MsgBox(ret, MsgBoxStyle.Information, GlobalMod.AFTAppName)
			
		End If
		COMPDATA.GeneralPref.ShowTipAtStartup = CommonControls.IsCheckBoxChecked(chkLoadTipsAtStartup)
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	Private Function GetTipFilePath() As String
		' return "None" indicates that no tips file can be found
		
		Dim fp As String
		' first, look for translated file
        fp = CommonFiles.BuildFilePath(TIP_FILE_L, 1, 0)
        ' The translated file is preferred, and the default name is tried only when it is missing.
        If Not CommonFiles.FileExists(fp) Then
            fp = CommonFiles.BuildFilePath(TIP_FILE, 1, 0)
        End If

		' now check to see if it's there
        If Not CommonFiles.FileExists(fp) Then
            fp = "None"
		End If
		
		GetTipFilePath = fp
	End Function
	
	Private Sub TipForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim ret As Boolean
		CommonControls.SetFonts(Me)
		
		CalledFromStartup = False
		
		tipfilepath = GetTipFilePath()
		
		CommonControls.SetCheckBox(chkLoadTipsAtStartup, CBool(COMPDATA.GeneralPref.ShowTipAtStartup))

        IMG_AppIcon.Image = My.Resources.AFT_Arrow_64x64_png
        
		' Randomize seeds the generator, so each opening starts at a different tip.
		Randomize()
		ret = LoadTips()
	End Sub
	
	Sub DisplayCurrentTip()
		If Tips.Count > 0 Then
			lblTipText.Text = Tips(CurrentTip)
		End If
	End Sub
	
	Sub ShowFromStartup()
		
		tipfilepath = GetTipFilePath()
		' Without a tip file, the form closes instead of being shown.
		If (Not CommonFiles.FileExists(tipfilepath)) Then
			Me.Close()
			Exit Sub
		End If
		
		CalledFromStartup = True
		Me.ShowDialog(FORMMDI)
	End Sub
End Class
