Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Math


Partial Friend Class ScenarioManager

    '   holds parent project's data in arrays until needed to merge with current scenario data

    Private Sub MergeData(ByRef ObjType As Integer, ByRef DataString As String)

        If GlobalDeclarations.EXE_Mode Then
            ' Errors are skipped only in EXE mode; otherwise they reach the caller.
            On Error Resume Next
        End If

        Dim ParentData As String
        Dim iArrayIndex As Integer
        Dim lObjectTag As Integer

        If DataString.StartsWith("DELETED") Then
            '   the parent object data has been deleted

            '   get the object tag
            lObjectTag = ComponentData.GetObjTag(ObjType, DataString)
            iArrayIndex = Me.FindParentArrayIndex(ObjType, lObjectTag)
            ' An index of zero means the tag is not cached, so there is nothing to remove.
            If iArrayIndex > 0 Then
                '   replace the current deleted cell with the last one
                If ObjType = ComponentType.JCT Then
                    ' The last entry is moved into the freed slot so the arrays stay packed
                    ' without shifting, but order is not kept. With 5 junctions, deleting slot 2
                    ' copies slot 5 into 2 and trims to 4.
                    mvarParentJctTags(iArrayIndex) = mvarParentJctTags(NumParentJcts)
                    mvarParentJctData(iArrayIndex) = mvarParentJctData(NumParentJcts)
                    NumParentJcts = NumParentJcts - 1
                    ReDim Preserve mvarParentJctTags(NumParentJcts)
                    ReDim Preserve mvarParentJctData(NumParentJcts)
                Else
                    If ObjType = ComponentType.PIPE Then
                        mvarParentPipeTags(iArrayIndex) = mvarParentPipeTags(NumParentPipes)
                        mvarParentPipeData(iArrayIndex) = mvarParentPipeData(NumParentPipes)
                        NumParentPipes = NumParentPipes - 1
                        ReDim Preserve mvarParentPipeTags(NumParentPipes)
                        ReDim Preserve mvarParentPipeData(NumParentPipes)
                    End If
                End If
            End If

        Else
            lObjectTag = ComponentData.GetObjTag(ObjType, DataString)
            iArrayIndex = Me.FindParentArrayIndex(ObjType, lObjectTag)
            If iArrayIndex = 0 Then
                '   this object does not exist in the parent project
                If ObjType = ComponentType.JCT Then
                    ' The count is raised before the ReDim so the new last slot exists when it is
                    ' written.
                    NumParentJcts = NumParentJcts + 1
                    ReDim Preserve mvarParentJctTags(NumParentJcts)
                    ReDim Preserve mvarParentJctData(NumParentJcts)
                    mvarParentJctTags(NumParentJcts) = lObjectTag
                    mvarParentJctData(NumParentJcts) = DataString
                ElseIf ObjType = ComponentType.PIPE Then
                    NumParentPipes = NumParentPipes + 1
                    ReDim Preserve mvarParentPipeTags(NumParentPipes)
                    ReDim Preserve mvarParentPipeData(NumParentPipes)
                    mvarParentPipeTags(NumParentPipes) = lObjectTag
                    mvarParentPipeData(NumParentPipes) = DataString
                End If


            Else
                If ObjType = ComponentType.JCT Then
                    ' The cached entry is overwritten with the merged result, so a later string
                    ' for the same tag merges onto that result.
                    ParentData = mvarParentJctData(iArrayIndex)
                    mvarParentJctData(iArrayIndex) = BuildJctScenarioData(1, ParentData, DataString, "")

                ElseIf ObjType = ComponentType.PIPE Then
                    '   qualify this data value with the scenario name for every exception
                    '   that it contains
                    ParentData = mvarParentPipeData(iArrayIndex)
                    mvarParentPipeData(iArrayIndex) = BuildPipeScenarioData(1, ParentData, DataString, "", False, GlobalDeclarations.appNumbers.appNumberCurrent, 0)

                End If
            End If
        End If

    End Sub
End Class
