' Holds an editable copy of the goal seek setup, made up of numerical control values in fn and
' goals and variables in GoalSeekManager. Both start as copies of the global GSCData and
' GSCManager. They are written back only by TransferDataToExternalObjects. CopyMeFrom,
' IsEquivalentTo and GetMyDifferencesListRelativeTo compare or copy two instances part by part.
' Status grades the Variables, Goals and Numerical Controls subsections. It does this from
' GSCUndefinedText, from the control values checked against their range and default, and from
' FORMMDI.gscAccess; when that access is set to ignore, validation errors are left out.
Namespace AnalysisSetup

    Friend Class GoalSeekData
        Inherits DataSection

#Region "Variable declarations"

        ''' <summary>
        ''' Numerical control settings; NumericalControlsStatus reads them by index through
        ''' DOTCtrlData(n).ParamVal, and index 26 also changes the goal/variable count check in
        ''' GSCUndefinedText.
        ''' </summary>
        Friend fn As Optimization_Mod.OptimizationInfo
        ''' <summary>
        ''' Goals and variables edited for this section; the Goals and Variables subsections both
        ''' read and compare this one object.
        ''' </summary>
        Friend GoalSeekManager As CgscManager

#End Region
#Region "Constructor/destructor"

        ''' <summary>
        ''' Both members are built as new objects and then filled from the globals, so edits here do
        ''' not reach GSCData or GSCManager until TransferDataToExternalObjects runs.
        ''' </summary>
        Public Sub New()

            fn = New Optimization_Mod.OptimizationInfo
            GoalSeekManager = New CgscManager
            fn.CopyMeFrom(Optimization_Mod.GSCData)
            GoalSeekManager.CopyMeFrom(GSCManager)

        End Sub


#End Region
#Region "Data retrieval procedures"

        ''' <summary>
        ''' Copies both parts every time, whatever SubSection says; input that is not a GoalSeekData
        ''' leaves this object unchanged.
        ''' </summary>
        Friend Overrides Sub CopyMeFrom(ByVal GoalSeekDataIn As DataSection, Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP)
            Dim GoalSeekDataObj As GoalSeekData

            GoalSeekDataObj = TryCast(GoalSeekDataIn, GoalSeekData)

            If GoalSeekDataObj IsNot Nothing Then

                With GoalSeekDataObj

                    fn.CopyMeFrom(.fn)
                    GoalSeekManager.CopyMeFrom(.GoalSeekManager)

                End With

            End If

        End Sub


        ''' <summary>
        ''' Returns False for input that is not a GoalSeekData; a SubSection that matches neither
        ''' branch below returns True without comparing anything.
        ''' </summary>
        Friend Overrides Function IsEquivalentTo(ByVal GoalSeekDataIn As DataSection, Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Boolean
            Dim GoalSeekDataObj As GoalSeekData
            Dim CurrentGoalSeekMgr As CgscManager

            GoalSeekDataObj = TryCast(GoalSeekDataIn, GoalSeekData)

            If GoalSeekDataObj IsNot Nothing Then

                CurrentGoalSeekMgr = GoalSeekDataObj.GoalSeekManager

                ' Goals and Variables share one manager, so asking for either one compares all
                ' goals and all variables together.
                If (SubSection = Section.ALL_SECTIONS_IN_GROUP) Or (SubSection = Section.GSC_Goals) Or (SubSection = Section.GSC_Variables) Then

                    If Not GoalSeekManager.IsEquivalentTo(CurrentGoalSeekMgr) Then Return False

                End If

                If (SubSection = Section.ALL_SECTIONS_IN_GROUP) Or (SubSection = Section.GSC_NumericalControls) Then

                    If Not fn.IsEquivalentTo(GoalSeekDataObj.fn) Then Return False

                End If

            Else
                Return False
            End If

            Return True

        End Function


        ''' <summary>
        ''' Ignores SubSection and always checks both parts, adding at most two fixed lines; input
        ''' that is not a GoalSeekData gives an empty builder.
        ''' </summary>
        Friend Overrides Function GetMyDifferencesListRelativeTo(ByVal GoalSeekDataIn As DataSection, Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Text.StringBuilder
            Dim DifferencesList As New System.Text.StringBuilder
            Dim GoalSeekDataObj As GoalSeekData

            GoalSeekDataObj = TryCast(GoalSeekDataIn, GoalSeekData)

            If GoalSeekDataObj IsNot Nothing Then
                With GoalSeekDataObj

                    If Not GoalSeekManager.IsEquivalentTo(.GoalSeekManager) Then DifferencesList.AppendLine("Goals/Variables data changed.")

                    If Not fn.IsEquivalentTo(.fn) Then DifferencesList.AppendLine("Numerical Controls data changed.")

                End With
            End If

            ' The leading line break is added only when at least one difference was found, so an
            ' unchanged section returns a builder of length zero.
            If DifferencesList.Length > 0 Then DifferencesList.Insert(0, ControlChars.CrLf)

            Return DifferencesList

        End Function


        ''' <summary>
        ''' Writes this section's copies back into the globals, reversing what the constructor read.
        ''' </summary>
        Friend Overrides Sub TransferDataToExternalObjects(Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP)

            GSCData.CopyMeFrom(fn)

            GSCManager.CopyMeFrom(GoalSeekManager)
            ' Runs after the copy so it works on the newly copied goals and variables.
            GSCManager.SetObjectIndices()

        End Sub


        ''' <summary>
        ''' A SubSection that no Case matches leaves the result at the default value of the Status
        ''' enum.
        ''' </summary>
        Friend Overrides Function Status(Optional ByVal SubSection As Section = Section.ALL_SECTIONS_IN_GROUP) As Status

            Select Case SubSection

                Case Section.GSC_Variables

                    ' When goal seek is ignored, validation is skipped and the status depends only
                    ' on whether any variables exist, so a bad setup still shows as optional.
                    If FORMMDI.gscAccess = gscAccessEnum.gscAccessIgnore Then
                        If GoalSeekManager.NumVariables > 0 Then
                            Status = Status.OptionalUserDefined
                        Else
                            Status = Status.OptionalDefault
                        End If
                        Exit Function
                    End If

                    ' Any text from GSCUndefinedText marks the subsection Undefined; with no text,
                    ' one or more variables gives OptionalUserDefined and zero gives
                    ' OptionalDefault.
                    If Not GSCUndefinedText(Section.GSC_Variables).Length > 0 Then
                        If GoalSeekManager.NumVariables > 0 Then
                            Status = Status.OptionalUserDefined
                        Else
                            Status = Status.OptionalDefault
                        End If
                    Else
                        Status = Status.Undefined
                    End If

                Case Section.GSC_Goals

                    If FORMMDI.gscAccess = gscAccessEnum.gscAccessIgnore Then
                        If GoalSeekManager.NumGoals > 0 Then
                            Status = Status.OptionalUserDefined
                        Else
                            Status = Status.OptionalDefault
                        End If
                        Exit Function
                    End If

                    If Not GSCUndefinedText(Section.GSC_Goals).Length > 0 Then
                        If GoalSeekManager.NumGoals > 0 Then
                            Status = Status.OptionalUserDefined
                        Else
                            Status = Status.OptionalDefault
                        End If
                    Else
                        Status = Status.Undefined
                    End If

                Case Section.GSC_NumericalControls

                    Status = NumericalControlsStatus()

                Case Section.ALL_SECTIONS_IN_GROUP

                    Status = Status.OptionalDefault
                    ' Walks every enum value from GSC_Variables to GSC_NumericalControls and skips
                    ' any that IsAnalysisSetupSectionValidForApp rejects. The result starts at
                    ' OptionalDefault and changes only to Undefined, so a group whose valid
                    ' subsections are all Defined or user-defined still reports OptionalDefault.
                    For Section As Section = Section.GSC_Variables To Section.GSC_NumericalControls
                        If IsAnalysisSetupSectionValidForApp(Section) Then
                            If Not Me.Status(Section) = Status.Defined And
                               Not Me.Status(Section) = Status.OptionalDefault And
                               Not Me.Status(Section) = Status.OptionalUserDefined Then Status = Status.Undefined
                        End If
                    Next

            End Select

        End Function


        ''' <summary>
        ''' First flags values out of range, returning Undefined unless goal seek is ignored, then
        ''' compares each setting with a fixed default. Any setting that differs from its default
        ''' returns OptionalUserDefined.
        ''' </summary>
        Private Function NumericalControlsStatus() As Status
            ' Set by the range checks below and read again after the default comparisons.
            Dim UndefinedCTRLSettings As Boolean = False

            With fn
                If Not (.DOTCtrlData(9).ParamVal >= 0) Then UndefinedCTRLSettings = True
                If Not (.DOTCtrlData(10).ParamVal >= 0) Then UndefinedCTRLSettings = True
                If Not (.DOTCtrlData(8).ParamVal >= 0) Then UndefinedCTRLSettings = True
                If Not (.DOTCtrlData(7).ParamVal >= 0) Then UndefinedCTRLSettings = True
                If Not (.DOTCtrlData(1).ParamVal > 0) Then UndefinedCTRLSettings = True
                If Not (.DOTCtrlData(2).ParamVal > 0) Then UndefinedCTRLSettings = True
                If Not (.DOTCtrlData(3).ParamVal > 0) Then UndefinedCTRLSettings = True
                If Not (.DOTCtrlData(4).ParamVal > 0) Then UndefinedCTRLSettings = True
                If Not (.DOTCtrlData(17).ParamVal > 0) Then UndefinedCTRLSettings = True

                If Not (.DOTCtrlData(21).ParamVal > 0) Then UndefinedCTRLSettings = True

                ' Index 27 is checked only when index 26 equals 1; it may then be -1 or any
                ' non-negative value, so -1 passes and -0.5 fails.
                If .DOTCtrlData(26).ParamVal = 1 Then
                    If .DOTCtrlData(27).ParamVal <> -1 AndAlso Not (.DOTCtrlData(27).ParamVal >= 0) Then UndefinedCTRLSettings = True
                End If

                ' Out-of-range values end the check here unless goal seek is ignored, in which
                ' case the default comparisons still run.
                If UndefinedCTRLSettings AndAlso Not FORMMDI.gscAccess = gscAccessEnum.gscAccessIgnore Then Return Status.Undefined

                ' Each comparison is exact, so a value of 0.002 here, or anything other than
                ' 0.001, returns OptionalUserDefined at the first mismatch; only when all sixteen
                ' values match their defaults does control reach the final returns.
                If Not .DOTCtrlData(9).ParamVal = 0.001 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(10).ParamVal = 0.0001 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(8).ParamVal = 0.00001 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(7).ParamVal = 0.000001 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(1).ParamVal = 100 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(2).ParamVal = 3 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(3).ParamVal = 50 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(4).ParamVal = 3 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(20).ParamVal = -1 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(17).ParamVal = 1000 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(21).ParamVal = 1 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(24).ParamVal = 0 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(26).ParamVal = 0 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(25).ParamVal = 1 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(18).ParamVal = 0 Then Return Status.OptionalUserDefined

                If Not .DOTCtrlData(19).ParamVal = 0 Then Return Status.OptionalUserDefined

                If FORMMDI.gscAccess = gscAccessEnum.gscAccessIgnore Then Return Status.OptionalDefault

                Return If(UndefinedCTRLSettings, Status.Undefined, Status.OptionalDefault)
            End With

        End Function


        ''' <summary>
        ''' Builds every validation message for the given subsection into one string, and returns an
        ''' empty string when nothing is wrong; Status tests only its length. The applied goal and
        ''' variable count check runs for both Goals and Variables, so one count mismatch makes both
        ''' subsections Undefined.
        ''' </summary>
        Friend Function GSCUndefinedText(ByVal Section As Section) As String
            Dim NumUnlinkedVariables As Integer
            Dim NumAppliedGoals As Integer
            Dim VariableNumber As Integer
            Dim GoalNumber As Integer

            GSCUndefinedText = ""

            ' Checks each pair of applied variables once, the later index against the earlier.
            ' Every matching pair adds a message, so three applied variables with the same
            ' ObjectTag and ParameterType give three messages: pairs 1-2, 1-3 and 2-3.
            If Section = Section.GSC_Variables Then
                'CHECK THAT THERE ARE NO VARIABLES DEFINED MORE than once ACROSS COMPONENTS
                For VariableNumber = 1 To GoalSeekManager.NumVariables
                    If GoalSeekManager.VariableObj(VariableNumber).Apply Then
                        For varIndex2 As Integer = VariableNumber + 1 To GoalSeekManager.NumVariables
                            If GoalSeekManager.VariableObj(varIndex2).Apply Then
                                ' A repeat needs both the same ObjectTag and the same
                                ' ParameterType; the same tag with a different parameter type is
                                ' allowed.
                                If GoalSeekManager.VariableObj(varIndex2).ObjectTag = GoalSeekManager.VariableObj(VariableNumber).ObjectTag AndAlso
                                    GoalSeekManager.VariableObj(varIndex2).ParameterType = GoalSeekManager.VariableObj(VariableNumber).ParameterType Then
                                    GSCUndefinedText &= "Junction " & GoalSeekManager.VariableObj(VariableNumber).ObjectTag & " is used more than once as a variable based on the same parameter. Cannot use the same junction with same parameter as a variable more than once."
                                End If
                            End If
                        Next
                    End If
                Next
            End If

            ' Only applied variables with LinkTag 0 are counted; linked ones do not need a goal to
            ' match.
            NumUnlinkedVariables = 0
            For VariableNumber = 1 To GoalSeekManager.NumVariables
                If GoalSeekManager.VariableObj(VariableNumber).Apply AndAlso GoalSeekManager.VariableObj(VariableNumber).LinkTag = 0 Then NumUnlinkedVariables += 1
            Next

            NumAppliedGoals = 0
            For GoalNumber = 1 To GoalSeekManager.NumGoals
                If GoalSeekManager.GoalObj(GoalNumber).Apply Then NumAppliedGoals += 1
            Next

            ' Example: two applied variables with LinkTag 0 and one applied goal give 2 against 1,
            ' so the message is added unless control 26 equals 1.
            If Not NumAppliedGoals = NumUnlinkedVariables Then
                If Not fn.DOTCtrlData(26).ParamVal = 1 Then
                    GSCUndefinedText &= "Number of applied unlinked variables = " & ToSTR(NumUnlinkedVariables)
                    GSCUndefinedText &= ", Number of applied goals = " & ToSTR(NumAppliedGoals)
                    GSCUndefinedText &= vbCrLf & vbCrLf
                    GSCUndefinedText &= "Caution. To use Goal Seek and Control the number of applied, unlinked variables must be the same as the number applied goals."
                    GSCUndefinedText &= vbCrLf & vbCrLf & "Tip: The Beta Method, selected on the Numerical Control panel, could be used in this case."
                End If
            End If

            If Section = Section.GSC_Variables Then
                For VariableNumber = 1 To GoalSeekManager.NumVariables
                    With GoalSeekManager.VariableObj(VariableNumber)
                        If .Apply Then
                            ' Bounds are compared only when both are greater than the value
                            ' GetSpecialOutputFlags(3, False) returns; if either is at or below
                            ' it, the pair is not checked.
                            If .BoundLower > GetSpecialOutputFlags(3, False) And .BoundUpper > GetSpecialOutputFlags(3, False) Then
                                ' An upper bound of 0 is exempt; for example lower 5 with upper 5
                                ' is reported, while lower 5 with upper 0 is not.
                                If .BoundUpper <= .BoundLower AndAlso Not .BoundUpper = 0 Then
                                    GSCUndefinedText &= "Variable #" & VariableNumber & " (Junction " & .ObjectTag & ") has a lower bound which is greater than or equal to the upper bound."
                                End If
                            End If
                        End If
                    End With
                Next
            End If

            ' The manager's own error text is added last, its variable errors for Variables and
            ' its goal errors for Goals.
            If Section = Section.GSC_Variables Then
                GSCUndefinedText &= GoalSeekManager.GetVariablesErrors()
            ElseIf Section = Section.GSC_Goals Then
                GSCUndefinedText &= GoalSeekManager.GetGoalsErrors()
            End If

        End Function


#End Region
    End Class

End Namespace
