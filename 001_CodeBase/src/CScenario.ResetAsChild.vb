' Rebuilds a scenario's stored junction and pipe records so they are expressed against a new
' parent, and also pushes stored setting blocks into READMOD and converts a cost calculation mode
' setting. ResetDataAsChildOf takes the scenario's full records from the two Total arrays. Each
' record whose tag exists in the parent is rebuilt through ScenarioMgr against the parent's
' record. Each parent object with no match gets an appended DELETED record. Outside conversion it
' then re-points Parent, renames the scenario, and refreshes its UDTs, junction deltas and setting
' blocks.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports JR.Utils.GUI.Forms
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports System.Math
Imports System.IO.Path

Partial Class CScenario
#Region "Fields"
    ''' <summary>
    ''' Full junction records, read from index 1 up to the junction count; when ConvertingData is
    ''' True they must already hold NumScenarioJctsTotal entries.
    ''' </summary>
    Private mvarScenarioJctDataTotal() As String
    Private mvarScenarioPipeDataTotal() As String

#End Region
#Region "Methods"
    Public Sub ResetDataAsChildOf(ByRef NewParentIndex As Integer, ByRef CalledFromScenarioManagerForm As Boolean, _
      ByRef ConvertingData As Boolean)
#If Not Debug Then
' In release EXE mode any failing line is skipped and execution continues, so an error mid-rebuild
' leaves partly updated arrays rather than raising.
If EXE_Mode Then On Error Resume Next
#End If
		
		Dim n As Integer
		Dim DataTemp As String
		Dim CommaPosition, Comma2Position As Integer
		Dim JctTag, PipeTag As Integer
		Dim I As Integer
		Dim FoundParent() As Boolean
		Dim JctData As String
		Dim PipeData As String
		Dim NodeData As String
		Dim NumJcts, NumPipes As Integer
		Dim NewScenarioIndex As Integer
		
		'Delete all scenario jct and pipe info, set data back to parent data
        If Not ConvertingData Then
            DataTemp = LoadScenario(False)
            SetFullDataStrings(NumJcts, NumPipes, False, appNumbers.appNumberCurrent, 0)
            COMPDATA.ScenarioMgr.BuildParentData(NewParentIndex, True)
        Else
            ' When converting, the parent data is not rebuilt here, so ScenarioMgr's parent arrays
            ' must already describe the new parent.
            NumJcts = NumScenarioJctsTotal
            NumPipes = NumScenarioPipesTotal
        End If
        
        NumScenarioJcts = 0
        ' Indexed by parent array position (index 0 unused); marks which parent junctions were
        ' matched by a scenario junction, so the unmatched ones can be recorded as deleted below.
        ReDim FoundParent(COMPDATA.ScenarioMgr.NumParentJcts)
        For I = 1 To NumJcts
            System.Windows.Forms.Application.DoEvents()
            ' Cancelling exits immediately, leaving the scenario arrays partly rebuilt and
            ' skipping the parent reassignment and rename.
            If ((Not FormCancelGlobal Is Nothing)) Then If (FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel) Then Exit Sub
            JctData = mvarScenarioJctDataTotal(I)
            JctTag = GetObjTag(1, JctData)
            ' A positive index means the parent has a junction with the same tag, so the record is
            ' rebuilt relative to the parent's record; junctions not in the parent keep their full
            ' record.
            n = COMPDATA.ScenarioMgr.FindParentArrayIndex(1, JctTag)
            If n > 0 Then
                COMPDATA.ScenarioMgr.GetParentJctInfo(n, JctTag, NodeData)
                JctData = COMPDATA.ScenarioMgr.BuildJctScenarioData(2, NodeData, JctData, "")
                FoundParent(n) = True
            End If
            ' A rebuilt record that comes back empty is not stored; each kept record grows the
            ' tag, data and done arrays by one so their counts stay equal.
            If Len(JctData) > 0 Then
                NumScenarioJcts = NumScenarioJcts + 1
                ReDim Preserve mvarScenarioJctTags(NumScenarioJcts)
                ReDim Preserve mvarScenarioJctData(NumScenarioJcts)
                ReDim Preserve mvarScenarioJctDone(NumScenarioJcts)
                mvarScenarioJctTags(NumScenarioJcts) = JctTag
                mvarScenarioJctData(NumScenarioJcts) = JctData
            End If
        Next I
        
        ' E.g. parent record "7,J7,a,b,c,d": the first two fields give "DELETED,7,J7,", fields 3
        ' and 4 are skipped and field 5 is appended, giving "DELETED,7,J7,c".
        For n = 1 To COMPDATA.ScenarioMgr.NumParentJcts
            If Not FoundParent(n) Then
                COMPDATA.ScenarioMgr.GetParentJctInfo(n, JctTag, NodeData)
                CommaPosition = InStr(NodeData, ",") + 1
                CommaPosition = InStr(CommaPosition, NodeData, ",") + 1
                DataTemp = "DELETED," & Left(NodeData, CommaPosition - 1)
                'Get rid of the delta values.
                CommaPosition = InStr(CommaPosition, NodeData, ",") + 1
                CommaPosition = InStr(CommaPosition, NodeData, ",") + 1

                Comma2Position = CommaPosition
                CommaPosition = InStr(CommaPosition, NodeData, ",") - 1
                DataTemp = DataTemp & Mid(NodeData, Comma2Position, CommaPosition - Comma2Position + 1)
                NumScenarioJcts = NumScenarioJcts + 1
                ReDim Preserve mvarScenarioJctTags(NumScenarioJcts)
                ReDim Preserve mvarScenarioJctData(NumScenarioJcts)
                ReDim Preserve mvarScenarioJctDone(NumScenarioJcts)
                mvarScenarioJctTags(NumScenarioJcts) = JctTag
                mvarScenarioJctData(NumScenarioJcts) = DataTemp
            End If
        Next
        System.Array.Clear(FoundParent, 0, FoundParent.Length)
        
        'Now repeat all this for pipes
        NumScenarioPipes = 0
        ReDim FoundParent(COMPDATA.ScenarioMgr.NumParentPipes)
        For I = 1 To NumPipes
            System.Windows.Forms.Application.DoEvents()
            If ((Not FormCancelGlobal Is Nothing)) Then If (FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel) Then Exit Sub
            PipeData = mvarScenarioPipeDataTotal(I)
            PipeTag = GetObjTag(2, PipeData)
            n = COMPDATA.ScenarioMgr.FindParentArrayIndex(2, PipeTag)
            If n > 0 Then
                COMPDATA.ScenarioMgr.GetParentPipeInfo(n, PipeTag, NodeData)
                ' Same matching as for junctions, but pipe records are rebuilt through
                ' BuildPipeScenarioData.
                PipeData = COMPDATA.ScenarioMgr.BuildPipeScenarioData(2, NodeData, PipeData, "", False, appNumbers.appNumberCurrent, 0)
                FoundParent(n) = True
            End If
            If Len(PipeData) > 0 Then
                NumScenarioPipes = NumScenarioPipes + 1
                ReDim Preserve mvarScenarioPipeTags(NumScenarioPipes)
                ReDim Preserve mvarScenarioPipeData(NumScenarioPipes)
                ReDim Preserve mvarScenarioPipeDone(NumScenarioPipes)
                mvarScenarioPipeTags(NumScenarioPipes) = PipeTag
                mvarScenarioPipeData(NumScenarioPipes) = PipeData
            End If
        Next I
        For n = 1 To COMPDATA.ScenarioMgr.NumParentPipes
            If Not FoundParent(n) Then
                COMPDATA.ScenarioMgr.GetParentPipeInfo(n, PipeTag, NodeData)
                ' Pipe DELETED records keep only the first two fields with no trailing comma, e.g.
                ' "12,P12,x" gives "DELETED,12,P12".
                CommaPosition = InStr(NodeData, ",") + 1
                CommaPosition = InStr(CommaPosition, NodeData, ",") - 1
                DataTemp = "DELETED," & Left(NodeData, CommaPosition)
                NumScenarioPipes = NumScenarioPipes + 1
                ReDim Preserve mvarScenarioPipeTags(NumScenarioPipes)
                ReDim Preserve mvarScenarioPipeData(NumScenarioPipes)
                ReDim Preserve mvarScenarioPipeDone(NumScenarioPipes)
                mvarScenarioPipeTags(NumScenarioPipes) = PipeTag
                mvarScenarioPipeData(NumScenarioPipes) = DataTemp
            End If
        Next n
        System.Array.Clear(FoundParent, 0, FoundParent.Length)

        'Rename to parent and renumber
        If Not ConvertingData Then
            ' The index is looked up by FullPath before Parent is reassigned; RenameScenario is
            ' then called with the scenario's current Name, and its return value is not used.
            NewScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath)
            Parent = COMPDATA.ScenarioMgr.Scenario(NewParentIndex).FullPath
            DataTemp = Name
            n = COMPDATA.ScenarioMgr.RenameScenario(NewScenarioIndex, DataTemp, CalledFromScenarioManagerForm, True, True)

            BuildScenarioUDTs(False)
            NumScenarioJctDeltas = COMPDATA.NumJctDeltas
            If NumScenarioJctDeltas > 0 Then
                ' Sized to the delta count, or to 5 when there are none, then filled from index 1.
                ReDim ScenarioJctDeltas(NumScenarioJctDeltas)
            Else
                ReDim ScenarioJctDeltas(5)
            End If
            For I = 1 To COMPDATA.NumJctDeltas
                ScenarioJctDeltas(I) = COMPDATA.JctDeltas(I)
            Next
            ' Each stored setting block is refreshed in turn after the junction data has been
            ' rebuilt.
            UpdateCurrentScenarioSysProps(False)
            UpdateCurrentScenarioSettings(False)
            UpdateCurrentScenarioOutputData(False)
            UpdateCurrentScenarioTransientControl(False)
            UpdateCurrentScenarioVRControl(False)
            UpdateCurrentScenarioOptCtrl(False)
            UpdateCurrentScenarioCostSettings(False)
            UpdateCurrentScenarioDBConnections(False)
            UpdateCurrentScenarioGSCCtrl(False)
            UpdateCurrentScenarioGroups(False)
        End If
        
    End Sub
	
	''' <summary>
	''' The DataType code picks which stored name/line block goes to READMOD: 5 transient control, 4
	''' optimization control, -1 DB connections, -2 VR, -3 GSC control, -4 cost settings; any other
	''' code, e.g. 3, does nothing.
	''' </summary>
	Public Sub SendDataToReadMod(ByRef DataType As Integer)
#If Not Debug Then
If EXE_Mode Then On Error Resume Next
#End If
		
		Select Case DataType
			Case 2 'Sys Prop data is going in
				READMOD.PutLinesStored(mvarNumSysPropLines, mvarSysPropDataName, mvarSysPropDataLine)
			Case 0 'Settings are going in
				READMOD.PutLinesStored(mvarNumSettingsLines, mvarSettingsDataName, mvarSettingsDataLine)
			Case 1 'Output is going in
				READMOD.PutLinesStored(mvarNumOutputLines, mvarOutputDataName, mvarOutputDataLine)
			Case 5
				READMOD.PutLinesStored(mvarNumTransientControlLines, mvarTransientControlDataName, mvarTransientControlDataLine)
			Case 4
				READMOD.PutLinesStored(mvarNumOptCtrlLines, mvarOptCtrlDataName, mvarOptCtrlDataLine)
            Case -1
                READMOD.PutLinesStored(mvarNumDBConnectionLines, mvarDBConnectionName, mvarDBConnectionLine)
            Case -2
                READMOD.PutLinesStored(mvarNumVRLines, mvarVRDataName, mvarVRDataLine)
            Case -3
                READMOD.PutLinesStored(mvarNumGSCCtrlLines, mvarGSCCtrlDataName, mvarGSCCtrlDataLine)
            Case -4
                READMOD.PutLinesStored(mvarNumCostSettingsLines, mvarCostSettingsDataName, mvarCostSettingsDataLine)
        End Select
		
	End Sub
	
    ''' <summary>
    ''' Chooses the cost calculation mode from the cost level and the OldCSTModuleSet flag, then
    ''' stores it in the settings lines.
    ''' </summary>
    Public Sub ConvertCostSettings(ByRef OldCSTModuleSet As Boolean)


        'Sets Costsettings from old data on the "Options and Settings" File to the new "Scenario" file.

        Dim n As Integer

        ' A cost level of 0 gives mode 0 whatever OldCSTModuleSet is; otherwise mode 2 if it is
        ' set, else 1.
        If ScenarioCostSettings.CostLevel = 0 Then
            ScenarioCostCalcMode = 0
        ElseIf OldCSTModuleSet Then
            ScenarioCostCalcMode = 2
        Else
            ScenarioCostCalcMode = 1
        End If

        n = 0
        ' Linear search for an existing CostCalcMode setting so the key appears at most once; it
        ' is appended only when absent.
        For I As Integer = 1 To Me.mvarNumSettingsLines
            If Me.mvarSettingsDataName(I) = "CostCalcMode" Then
                n = I
                Exit For
            End If
        Next I
        If n = 0 Then
            mvarNumSettingsLines = Me.mvarNumSettingsLines + 1
            ReDim Preserve mvarSettingsDataName(mvarNumSettingsLines)
            ReDim Preserve mvarSettingsDataLine(mvarNumSettingsLines)
            mvarSettingsDataName(mvarNumSettingsLines) = "CostCalcMode"
            n = mvarNumSettingsLines
        End If
        ' The mode is stored as text, converted by ToSTR and then CDecimalWrite, like the other
        ' settings lines.
        mvarSettingsDataLine(n) = CDecimalWrite(ToSTR(Me.ScenarioCostCalcMode))

    End Sub

#End Region

End Class
