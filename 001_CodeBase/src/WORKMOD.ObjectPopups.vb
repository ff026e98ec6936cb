' Builds the row lists shown in junction and pipe pop-ups, and handles several workspace chores
' that work on the shared junction, pipe and annotation arrays. The pop-up builders take text
' lines from a junction or pipe, split each line at its first ':' or '=' into a label and a value,
' and can mark Unspecified values in red HTML. Other routines map junction tags to array indexes
' through the tag register, falling back to a linear scan when the register disagrees. The rest
' reset junction service status before SetModelStatus runs, redraw workspace icons from
' per-junction or toolbox defaults, and lock or unlock the current selection.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms.Form


Partial Module WORKMOD


    ''' <summary>
    ''' Returns one row per pop-up line: a two-element array of label and value when the line holds
    ''' ':' or '=', otherwise a one-element array holding the whole line.
    ''' </summary>
    Public Function FillPopupJctData(ByRef Jct As CJctCommon, ByVal TypeFlag As PopUpConstants, ByVal useTags As Boolean) As List(Of String())
        Dim i As Integer
        Dim strData() As String
        Dim str() As String
        Dim strArray As Object
        Dim n1 As Integer
        Dim lst As New List(Of String())
        ' Errors are skipped only when EXE_Mode is True; in any other mode the first exception
        ' leaves the function.
        If EXE_Mode = True Then On Error Resume Next
        strArray = Jct.FillPopUp(TypeFlag)
        n1 = Jct.NumPopUpLines
        ' The loop starts at index 2, so entries 0 and 1 are never shown, and it treats
        ' NumPopUpLines as the last index, inclusive.
        For i = 2 To n1
            If strArray(i).indexof(":") = -1 And strArray(i).indexof("=") > -1 Then
                ReDim str(1)
                ' IndexOf is 0-based and Mid$ is 1-based, so for "Length = 12.5" ('=' at 7) the
                ' label is Mid$(s,1,7) = "Length " and the value is Mid$(s,9) = " 12.5". The
                ' separator itself is dropped and the spaces around it are kept.
                str(0) = Mid$(strArray(i), 1, strArray(i).indexof("="))
                str(1) = Mid$(strArray(i), strArray(i).indexof("=") + 2)
                strData = str
            ElseIf strArray(i).indexof("=") = -1 And strArray(i).indexof(":") > -1 Then
                ReDim str(1)
                str(0) = Mid$(strArray(i), 1, strArray(i).indexof(":"))
                str(1) = Mid$(strArray(i), strArray(i).indexof(":") + 2)
                strData = str
            ElseIf strArray(i).indexof("=") > -1 And strArray(i).indexof(":") > -1 Then
                ' When both separators appear, the one that comes first wins: for "Flow: a=b" ':'
                ' is at 4 and '=' is at 7, so the label is "Flow" and the value is " a=b".
                If strArray(i).indexof("=") > strArray(i).indexof(":") Then
                    ReDim str(1)
                    str(0) = Mid$(strArray(i), 1, strArray(i).indexof(":"))
                    str(1) = Mid$(strArray(i), strArray(i).indexof(":") + 2)
                    strData = str
                Else
                    ReDim str(1)
                    str(0) = Mid$(strArray(i), 1, strArray(i).indexof("="))
                    str(1) = Mid$(strArray(i), strArray(i).indexof("=") + 2)
                    strData = str
                End If
            Else
                ' A line with neither separator becomes a single-column row, which the Unspecified
                ' check below skips because it needs two elements.
                ReDim str(0)
                str(0) = strArray(i)
                strData = str
            End If
            If useTags Then
                If strData.Length > 1 Then
                    ' Trim strips the leading space that the split leaves on the value, so "
                    ' unspecified" and "UNSPECIFIED" both match.
                    If ToUpperAFT(strData(1).Trim()) = "UNSPECIFIED" Then
                        strData(1) = "<div style=""color:red"">Unspecified</div>"
                    End If
                End If
            End If
            lst.Add(strData)

        Next i
        Return lst
    End Function
    ''' <summary>
    ''' Each string that GetPropertyDefinedString reports while lIndex stays positive becomes a row
    ''' pairing that string with Unspecified, plain or in red HTML depending on useTags.
    ''' </summary>
    Public Function FillJctPropertyDefPopup(ByRef Jct As CJctCommon, ByVal useTags As Boolean) As List(Of String())
        Dim nItems As Integer, sp As Integer
        Dim lIndex As Integer
        Dim strItems As String
        Dim lst As New List(Of String())
        If EXE_Mode = True Then On Error Resume Next
        lIndex = 0
        sp = 0
        ' The loop ends only when lIndex is zero or less, so it relies on GetPropertyDefinedString
        ' moving lIndex on each call, starting from 0.
        Do
            Call Jct.GetPropertyDefinedString(lIndex, 0, True, strItems)
            If lIndex > 0 Then
                sp = sp + 1
                If useTags Then
                    lst.Add({strItems, "<div style=""color:red"">Unspecified</div>"})
                Else
                    lst.Add({strItems, "Unspecified"})
                End If
            End If
        Loop Until lIndex <= 0
        Return lst
    End Function


    ''' <summary>
    ''' Same property loop as the junction version, but each row has one column and a heading row is
    ''' added at the front afterwards.
    ''' </summary>
    Public Function FillPipePropertyDefPopup(ByRef Pipe As CPipe) As List(Of String())
        Dim i As Integer
        Dim nItems As Integer, sp As Integer, ip As Integer
        Dim lIndex As Integer
        Dim strItems As String
        Dim lst As New List(Of String())
        If EXE_Mode = True Then On Error Resume Next
        nItems = CInt(Pipe.IsPipeDefined(False))
        lIndex = 0
        ip = 0
        Do
            Call Pipe.GetPropertyDefinedString(lIndex, 0, True, strItems)
            If lIndex > 0 Then
                ip = ip + 1
                lst.Add({strItems})
            End If
        Loop Until lIndex <= 0
        ' Both inserts go to position 0, so the finished list begins with a blank row, then the
        ' bold Undefined Items heading, then the items. With no items the list holds only the All
        ' Items Defined row.
        If ip > 0 Then
            lst.Insert(0, {"<b>Undefined Items</b>"})
            lst.Insert(0, {""})
        Else
            lst.Insert(0, {"<b>All Items Defined</b>"})
        End If

        Return lst
    End Function

    ''' <summary>
    ''' Same parsing as FillPopupJctData, but here the lines come back as a typed String array, so
    ''' the calls are early-bound.
    ''' </summary>
    Public Function FillPopupPipeData(ByRef Pipe As CPipe, ByVal TypeFlag As PopUpConstants, ByVal usetags As Boolean) As List(Of String())
        Dim i As Integer
        Dim strData() As String
        Dim str() As String
        Dim strArray() As String
        Dim n1 As Integer
        Dim lst As New List(Of String())
        If EXE_Mode = True Then On Error Resume Next
        strArray = Pipe.FillPopUp(TypeFlag)
        n1 = Pipe.NumPopUpLines
        For i = 2 To n1
            If strArray(i).IndexOf(":") = -1 And strArray(i).IndexOf("=") > -1 Then
                ReDim str(1)
                str(0) = Mid$(strArray(i), 1, strArray(i).IndexOf("="))
                str(1) = Mid$(strArray(i), strArray(i).IndexOf("=") + 2)
                strData = str
            ElseIf strArray(i).IndexOf("=") = -1 And strArray(i).IndexOf(":") > -1 Then
                ReDim str(1)
                str(0) = Mid$(strArray(i), 1, strArray(i).IndexOf(":"))
                str(1) = Mid$(strArray(i), strArray(i).IndexOf(":") + 2)
                strData = str
            ElseIf strArray(i).IndexOf("=") > -1 And strArray(i).IndexOf(":") > -1 Then
                If strArray(i).IndexOf("=") > strArray(i).IndexOf(":") Then
                    ReDim str(1)
                    str(0) = Mid$(strArray(i), 1, strArray(i).IndexOf(":"))
                    str(1) = Mid$(strArray(i), strArray(i).IndexOf(":") + 2)
                    strData = str
                Else
                    ReDim str(1)
                    str(0) = Mid$(strArray(i), 1, strArray(i).IndexOf("="))
                    str(1) = Mid$(strArray(i), strArray(i).IndexOf("=") + 2)
                    strData = str
                End If
            Else
                ReDim str(0)
                str(0) = strArray(i)
                strData = str
            End If
            If usetags Then
                If strData.Length > 1 Then
                    If ToUpperAFT(strData(1).Trim()) = "UNSPECIFIED" Then
                        strData(1) = "<div style=""color:red"">Unspecified</div>"
                    End If
                End If
            End If
            lst.Add(strData)

        Next i
        Return lst
    End Function

    ''' <summary>
    ''' Hands the request to the junction tag register. DupIncrement is passed by reference, so
    ''' whatever FindNextTag does to it reaches the caller; the default is -1.
    ''' </summary>
    Public Function FindAvailJctNum(Optional ByRef DupIncrement As Integer = -1) As Integer
        FindAvailJctNum = JctTagRegister.FindNextTag(DupIncrement)
    End Function

    ''' <summary>
    ''' Pipe counterpart of FindAvailJctNum, using the pipe tag register.
    ''' </summary>
    Function FindAvailPipeNum(Optional ByRef DupIncrement As Integer = -1) As Integer
        FindAvailPipeNum = PipeTagRegister.FindNextTag(DupIncrement)
    End Function

    Sub FindObject()
        Dim findfrmloc As New FindFrm

        ' The form is passed to its own ShowFind method.
        findfrmloc.ShowFind(findfrmloc)

    End Sub

    ''' <summary>
    ''' Redraws every junction's workspace icon. Color, rotation and icon index come from the
    ''' junction unless they are unset (empty color or a negative value), in which case the toolbox
    ''' default for that junction type is used.
    ''' </summary>
    Public Sub UpdateJctImages()
        Dim xJ As CJctCommon
        Dim i As Integer
        Dim JColor As System.Drawing.Color
        Dim JIcon As Integer
        Dim JRot As RotateFlipType
        Try
            If JctObj Is Nothing Then Exit Sub
            ' Index 0 of JctObj is skipped. The inner Try lets one failing junction be passed over
            ' without stopping the rest.
            For i = 1 To JctObj.Length - 1
                Try
                    xJ = JctObj(i)
                    If xJ IsNot Nothing Then
                        JColor = xJ.WSLabelColor
                        If JColor.IsEmpty Then JColor = ToolboxData(xJ.JctType).UserDefaultColor
                        JRot = xJ.IconRotation
                        If JRot < 0 Then JRot = ToolboxData(xJ.JctType).UserDefaultRotation
                        JIcon = xJ.IconIndex
                        If JIcon < 0 Then JIcon = ToolboxData(xJ.JctType).UserDefaultIcon
                        xJ.GoJunction.Image.Image = GetJunctionIcon(xJ.JctType, JIcon, JRot, JColor, False)
                    End If
                Catch ex As Exception

                End Try

            Next

        Catch ex As Exception

        End Try
        ' Sits outside both Try blocks, so the toolbox is rearranged even if the loop failed.
        ArrangeWorkspaceToolbox()
    End Sub

    Public Sub HidePipeHandles(Optional ByRef MoveHandles As Boolean = True)
        Dim i As Integer
        Dim xForm As WorkspaceForm

        If EXE_Mode = True Then On Error Resume Next

        xForm = FORMWorkspace
        xForm = Nothing

    End Sub


    ''' <summary>
    ''' Resets service status (ModelStatus, JctClosedBy) for one junction when JctIndex is positive,
    ''' or for every selected junction when it is zero or negative. SetModelStatus then runs once at
    ''' the end, unless the caller turns it off.
    ''' </summary>
    Public Sub JctChangeEffect(ByRef JctIndex As Integer, Optional ByVal DoModelStatus As Boolean = True)
        Dim i As Integer, idx As Integer
        Dim mCnt As Integer, sJ As Integer, sp As Integer, fj As Integer, fp As Integer, oGO As String
        Dim lVal As Boolean, Lval2 As Boolean, Lval3 As Boolean
        Dim CmdGO As Object   ' the go-command object of another version; this program has none and the variable is unused

        RefreshQuickFind = True

        If EXE_Mode = True Then On Error Resume Next

        ' With a positive index the loop bounds are JctIndex to JctIndex, so it runs once;
        ' otherwise it walks SelectJctArray from 1 to NumberSelectedJunctions.
        If JctIndex > 0 Then
            mCnt = JctIndex
            fj = JctIndex
        Else
            mCnt = 1
            fj = NumberSelectedJunctions
        End If

        For sp = mCnt To fj
            If JctIndex > 0 Then i = JctIndex Else i = SelectJctArray(sp) 'pick up junction index number
            With JctObj(i)
                sJ = .SetConnectedPipes(True)                           'returns number of incoming pipes (not counting abandoned pipes or zero length pipes)
                fp = .IsJctDefined(False, True)                         'checking for adjacent junctions - True = Don't check for adjacent junctions (which has already been done)
                ' Clearing first means that a junction which is now open does not keep a stale
                ' closer. Branches that close the junction write it back.
                .JctClosedBy = ""                                        'Set model status back if it was closed by another junction.
                If .JctType = JunctionTypeEnum.ABANDONED_PIPE_CODE Then
                    .ModelStatus = 1                                    'Abandoned Pipes: closed
                    ' The closer is recorded as "J" followed by the array index i, not the
                    ' junction's tag Number.
                    .JctClosedBy = "J" & CommonStrings.ToSTR(i)
                    sJ = 1
                ElseIf .SpecialCondition = 0 Then
                    If .JctType = JunctionTypeEnum.CONTROL_VALVE_CODE Then
                        ' An open control valve is in service (model status 0). A closed one keeps
                        ' its ModelStatus here and only records itself as the closer. Valve state 1
                        ' is closed for control, check and relief valves.
                        If .JControlValve.ValveState <> 1 Then     'Control Valve
                            .ModelStatus = 0
                        Else                                            'Control valve is closed
                            .JctClosedBy = "J" & CommonStrings.ToSTR(i)
                            sJ = -1                                 'flag to set model to NO PRESSURE junction later
                        End If
                    ElseIf .JctType = JunctionTypeEnum.CHECK_VALVE_CODE Then
                        If .JCheckValve.ValveState <> 1 Then
                            .ModelStatus = 0                            '10 = Check Valve: in service
                        Else
                            .JctClosedBy = "J" & CommonStrings.ToSTR(i)
                            sJ = 1
                        End If
                    ElseIf .JctType = JunctionTypeEnum.RELIEF_VALVE_CODE Then
                        ' Lval3 is True only when the relief valve is closed (state 1), and only then
                        ' is ModelStatus changed.
                        If .JReliefValve.ValveState <> 1 Then Lval3 = False Else Lval3 = True
                        If Lval3 = True Then                            '21 = Relief Valve
                            .ModelStatus = 0 'OK
                            sJ = 1
                        Else
                            sJ = 1
                        End If
                    Else
                        .ModelStatus = 0                        'Put junction in service
                    End If
                ' A SpecialCondition other than 0, 1 or 2 leaves ModelStatus unchanged, with
                ' JctClosedBy already cleared above.
                ElseIf .SpecialCondition = 1 Then
                    .ModelStatus = 1                                    'Closed by its own special condition
                    .JctClosedBy = "J" & CommonStrings.ToSTR(i)
                    sJ = 1
                ElseIf .SpecialCondition = 2 Then
                    .ModelStatus = 0                                    'Stays in service (this program has no tank status)
                    .JctClosedBy = ""
                    sJ = 1
                End If
            End With
        Next sp
        ' Runs after the whole selection has been updated, so model status is recomputed once
        ' rather than once per junction.
        If DoModelStatus = True Then Call SetModelStatus(False, False, True)
    End Sub
    ''' <summary>
    ''' Returns the JctObj index for a tag, or 0 when the tag is 0 or cannot be found.
    ''' </summary>
    Public Function JctIndexFromTag(ByVal JctTag As Integer) As Integer
        Dim JctPtr As CJctCommon
        Dim lCnt As Integer
        Dim objIDx As Integer
        If EXE_Mode = True Then On Error Resume Next

        If JctTag = 0 Then Return 0

        objIDx = JctTagRegister.GetObjIndexFromTag(JctTag)

        ' Notes:
        '     If JctTag any, not found, and MaxJctIndex > 0 then
        '          Search has failed for JctTag = Tag register failure.
        '          objIDx = 0
        '     If objidx > 0 (i.e. found) and then
        '          we can check the JctObj array for the tag number directly by the index
        '          and if it does not match, then this indicates a failure of the tag register.

        If objIDx > 0 Then
            ' An index outside 1..MaxJctIndex, or one whose junction carries a different Number,
            ' is treated as a miss so that the scan below runs.
            If objIDx > MaxJctIndex Then
                'probably should not happen...
                objIDx = 0
            ElseIf JctObj(objIDx).Number <> JctTag Then
                objIDx = 0
            End If
        End If

        ' tag register failure checks and remediation:
        '    if no tag registered and we have items in the array, then search the array.
        If objIDx = 0 AndAlso MaxJctIndex > 0 Then
            ' Example: tag 42 is registered at index 5 but JctObj(5).Number is 40, so objIDx
            ' becomes 0. The scan finds 42 at index 8, the register is reset, and if it now
            ' answers 8 the function returns 8.
            For lCnt = 1 To MaxJctIndex
                If JctTag = JctObj(lCnt).Number Then
                    objIDx = lCnt
                    Exit For
                End If
            Next
            If objIDx > 0 Then
                'Reset the tag register to try to get back in sync
                JctTagRegister.ResetTagIndexMap()
                ' again
                objIDx = JctTagRegister.GetObjIndexFromTag(JctTag)
                ' The value returned is the register's answer after the reset, not the scan's
                ' index. If the register still points at a junction with a different Number, the
                ' mismatch is logged and 0 is returned.
                If objIDx > 0 Then
                    If JctObj(objIDx).Number <> JctTag Then
                        WriteLog()
                        objIDx = 0
                    End If
                End If
            End If

        End If

        Return objIDx

    End Function


    ''' <summary>
    ''' Returns the window size for a junction's type through the two ByRef arguments. Types not
    ''' listed keep the default set first.
    ''' </summary>
    Private Sub JctWindowSize(ByVal JctIndex As Integer, ByRef JctWindowWidth As Single, ByRef JctWindowHeight As Single)
        If EXE_Mode = True Then On Error Resume Next

        ' The defaults also remain when reading JctObj(JctIndex) fails while errors are being
        ' skipped.
        JctWindowWidth = 9600 : JctWindowHeight = 7200
        Select Case JctObj(JctIndex).JctType
            Case JunctionTypeEnum.DOUBLE_EXPANSION_CODE : JctWindowWidth = 9900 : JctWindowHeight = 7365 '5 = Double Expansion
            Case JunctionTypeEnum.STANDARD_JCT_CODE : JctWindowWidth = 9720 : JctWindowHeight = 8075 '1 = General
            Case JunctionTypeEnum.CHECK_VALVE_CODE : JctWindowWidth = 12000 : JctWindowHeight = 7665 '10 = Check Valve
            Case JunctionTypeEnum.CONTROL_VALVE_CODE : JctWindowWidth = 11055 : JctWindowHeight = 8220 '9 = Control Valve
            Case JunctionTypeEnum.ABANDONED_PIPE_CODE : JctWindowWidth = 9570 : JctWindowHeight = 7170 '11 = Abandoned pipe
            Case JunctionTypeEnum.DEADEND_CODE : JctWindowWidth = 11010 : JctWindowHeight = 7665 '6 = Special Deadend
            Case JunctionTypeEnum.FLOWCHANGE_CODE : JctWindowWidth = 9750 : JctWindowHeight = 8055 '3 = Flow Change
            Case JunctionTypeEnum.VAPOR_PRODUCTION_CODE : JctWindowWidth = 12000 : JctWindowHeight = 7575 '20 = Vapor Production
            Case JunctionTypeEnum.FIXED_HEAD_CODE : JctWindowWidth = 12000 : JctWindowHeight = 7680 '15 = Fixed Head
            Case JunctionTypeEnum.DRAFT_VAPOR_CODE : JctWindowWidth = 9900 : JctWindowHeight = 7365 '18 = Draft Vapor
            Case JunctionTypeEnum.DRAFT_VAPOR_BOILER_CODE : JctWindowWidth = 12000 : JctWindowHeight = 8550
            Case JunctionTypeEnum.HEAT_INPUT_COOLED_CODE : JctWindowWidth = 9750 : JctWindowHeight = 8055 '4 = Heat Removal
            Case JunctionTypeEnum.LIFT_STATION_CODE : JctWindowWidth = 12000 : JctWindowHeight = 8580 '17 = Lift Station
            Case JunctionTypeEnum.RELIEF_VALVE_CODE : JctWindowWidth = 12000 : JctWindowHeight = 8595 '21 = Relief Valve
            Case JunctionTypeEnum.CONNECTOR_CODE : JctWindowWidth = 12000 : JctWindowHeight = 7680 '14 = Connector
            Case JunctionTypeEnum.VESSEL_CODE : JctWindowWidth = 12000 : JctWindowHeight = 8055 '16 = Vessel
            Case JunctionTypeEnum.BLEED_OFF_CODE : JctWindowWidth = 10680 : JctWindowHeight = 8595 '2 = Bleed-Off
            Case JunctionTypeEnum.HEAT_EXCHANGER_CODE : JctWindowWidth = 9570 : JctWindowHeight = 7170 'Heat Exchanger
            Case JunctionTypeEnum.FIRE_CODE : JctWindowWidth = 12000 : JctWindowHeight = 8595
            Case JunctionTypeEnum.HCLD_CODE : JctWindowWidth = 12000 : JctWindowHeight = 8595
            Case JunctionTypeEnum.FIXED_PRESSURE_CODE : JctWindowWidth = 12000 : JctWindowHeight = 7620
            Case JunctionTypeEnum.REDUCER_CODE : JctWindowWidth = 9570 : JctWindowHeight = 7170
        End Select

    End Sub

    ''' <summary>
    ''' Applies one lock state to every selected junction, pipe and annotation. Each selection array
    ''' is read from index 1 to its count.
    ''' </summary>
    Private Sub Lock_Object(ByRef LockFlag As Integer)
        Dim J As Integer, P As Integer, A As Integer, i As Integer
        If EXE_Mode = True Then On Error Resume Next

        'Mark junctions as needing updated
        For i = 1 To NumberSelectedJunctions
            J = SelectJctArray(i)
            ' CBool turns 0 into False and any other value into True, so 1 and -1 both lock.
            JctObj(J).Locked = CBool(LockFlag)
        Next i

        For i = 1 To NumberSelectedPipes
            P = SelectPipeArray(i)
            PipeObj(P).Locked = CBool(LockFlag)
        Next i

        For i = 1 To NumberSelectedAnnotations
            A = SelectAnnotationArray(i)
            AnnotationMgr(A).Locked = CBool(LockFlag)
        Next i

    End Sub

End Module
