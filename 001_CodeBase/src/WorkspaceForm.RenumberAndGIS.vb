' Renumbers pipes and junctions from the Renumberer page, and places objects read from GIS
' shapefile wrappers onto the workspace diagram. RenumberPipe and RenumberJct take their candidate
' number from the page's next-number box. They step it by the increment, wrapping within 1 to
' 99999, until a usable tag is found, then leave the following number in the box, so successive
' calls hand out a sequence. RenumberAll drives them over every object. GISPlaceComponents sends
' each file to GISPlacePipes or GISPlaceJunctions, which share the WorkspaceScalingFactor, XOffset
' and YOffset fields so files of one import line up, and it then shows any messages collected on
' the way.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Linq
Imports System.Drawing
Imports Northwoods.Go

Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives the pipe at PipeIndex a usable number from the page. When conflicts may be
    ''' overwritten, it swaps numbers with the pipe that already holds it. With kind 2 or 3 it then
    ''' renumbers the pipe's upstream or downstream junction to the same number. Last, it advances
    ''' the next-number box by the increment.
    ''' </summary>
    Private Sub RenumberPipe(ByRef PipeIndex As Integer)
        Dim OldNumber, TagIndexBusy, JctIndex As Integer
        Dim ExitLoop As Boolean

        Dim PipeNum As Integer
        ExitLoop = False
        FORMMDI.Renumberer.FillEmptyBoxes()
        PipeNum = CLong(FORMMDI.Renumberer.TXT_NextNumber.Text)

        ' An index of zero or less means there is no pipe, so it returns before any number or the
        ' box is changed.
        If PipeIndex <= 0 Then Exit Sub

        ' A pipe that already has the candidate keeps it. With a kind below 2 the number is just
        ' skipped past: with next number 5 and increment 10 the box becomes 15 and the pipe keeps
        ' 5. With kind 2 or 3 the loop is bypassed so the end junction is still renumbered below.
        If PipeObj(PipeIndex).Number = PipeNum Then
            If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) >= 2 Then
                ExitLoop = True
            Else
                ' Skip old tag.
                PipeNum = PipeNum + CLong(FORMMDI.Renumberer.TXT_RenumberIncrement.Text)
                ' Numbers wrap within 1 to 99999. 99995 plus 10 gives 100005, which becomes 1, and
                ' a negative increment that reaches 0 or below restarts at 99999. The same wrap is
                ' repeated after every step below.
                If (PipeNum > 99999) Then
                    PipeNum = 1
                ElseIf (PipeNum <= 0) Then
                    PipeNum = 99999
                End If
                FORMMDI.Renumberer.TXT_NextNumber.Text = ToSTR(PipeNum)
                Exit Sub
            End If

        End If

        ' Conflicts option 0 lets a number held by another pipe be taken by swapping. Any other
        ' choice only accepts numbers that nothing holds.
        Dim ConfirmedUnusedTag As Boolean
        If GetOption(FORMMDI.Renumberer.FRM_NumberConflicts, -1) = 0 Then
            ConfirmedUnusedTag = True
        Else
            ConfirmedUnusedTag = False
        End If

        ' Repeats until a candidate is accepted, stepping PipeNum by the increment after each
        ' rejected one.
        While Not ExitLoop
            ' A positive TagIndexBusy is the index of the pipe in this scenario that already holds
            ' PipeNum. After the loop it is used again to decide whether a swap has to be
            ' completed.
            TagIndexBusy = PipeIndexFromTag(PipeNum)
            '  Suitable tag not found if overwriting an old tag and
            '  tag already belongs to one which is higher in the hierarchy.
            '  If tag exists or unused tag is conflicting, try again.
            If TagIndexBusy > 0 Then
                'Exit loop and change the tag of conflicting object
                ' if it is children of the current scenario
                If ConfirmedUnusedTag And Not PipeTagRegister.IsTagUsedInAParentScenario(PipeNum) Then
                    'Resolve conflict by changing old object tag.
                    OldNumber = PipeObj(PipeIndex).Number
                    ' The holder is parked on 100000, just above the 1 to 99999 range, so no two
                    ' pipes share PipeNum while the focus pipe takes it. The holder later receives
                    ' OldNumber, which completes the swap. A number that a parent scenario uses is
                    ' never taken this way.
                    PipeObj(TagIndexBusy).Number = 100000
                    '  Update junction links.
                    JctIndex = PipeObj(TagIndexBusy).SetConnectedJcts(True)
                    'Free up a tag for the pipe in focus now that the old number is changed
                    ExitLoop = True
                Else
                    'Try a different number
                    ExitLoop = False
                End If
            Else

                ' No pipe here holds PipeNum. A positive register index still means the number is
                ' recorded in the pipe tag register, so it is rejected as well.
                Dim TagRegIndex As Integer
                'The previous tag value not used in this scenario not parents
                TagRegIndex = PipeTagRegister.GetTagRegIndex(PipeNum)
                If TagRegIndex > 0 Then
                    'Try a different number
                    ExitLoop = False
                Else
                    'Tag is unique and exit
                    ExitLoop = True
                End If

            End If
            ' Junction links and the label are refreshed after the number changes, so connected
            ' junctions and the drawing carry the new tag.
            If ExitLoop Then
                ' Renumber.
                PipeObj(PipeIndex).Number = PipeNum
                '  Update junction links.
                JctIndex = PipeObj(PipeIndex).SetConnectedJcts(True)
                '  Update pipe label.
                PipeObj(PipeIndex).UpdateLabel(True)
                ' The parked pipe takes OldNumber only after the focus pipe has left it. Doing
                ' this earlier would leave two pipes with the same number.
                If TagIndexBusy > 0 Then
                    PipeObj(TagIndexBusy).Number = OldNumber
                    JctIndex = PipeObj(TagIndexBusy).SetConnectedJcts(True)
                    PipeObj(TagIndexBusy).UpdateLabel(True)
                End If
            End If
            If Not ExitLoop Then
                'Try a different number
                PipeNum = PipeNum + CLong(FORMMDI.Renumberer.TXT_RenumberIncrement.Text)
                If (PipeNum > 99999) Then
                    PipeNum = 1
                ElseIf (PipeNum <= 0) Then
                    PipeNum = 99999
                End If
            End If
        End While
        ' Kinds 2 and 3 also renumber one end junction. The box is set to the number the pipe just
        ' received, so RenumberJct starts from it and gives the junction the same number when it
        ' can. RenumberJct does not advance the box for these kinds, so the increment below is
        ' applied only once.
        If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) >= 2 Then
            ' Renumber connected junction also.
            FORMMDI.Renumberer.TXT_NextNumber.Text = ToSTR(PipeNum)
            If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 2 Then
                JctIndex = PipeObj(PipeIndex).UpstreamJctIndex
                RenumberJct(JctIndex)
            ElseIf GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 3 Then
                JctIndex = PipeObj(PipeIndex).DownstreamJctIndex
                RenumberJct(JctIndex)
            End If
        End If
        ' Leaves the next candidate in the box for the next call: a pipe given 20 with increment
        ' 10 leaves 30.
        PipeNum = PipeNum + CLong(FORMMDI.Renumberer.TXT_RenumberIncrement.Text)
        If (PipeNum > 99999) Then
            PipeNum = 1
        ElseIf (PipeNum <= 0) Then
            PipeNum = 99999
        End If
        FORMMDI.Renumberer.TXT_NextNumber.Text = ToSTR(PipeNum)

    End Sub

    ''' <summary>
    ''' Gives the junction at JctIndex a usable junction number from the page. When conflicts may be
    ''' overwritten, it swaps with the junction that holds that number. It then updates the
    ''' connected pipes' junction labels. Only in junction mode (kind 0) does it advance the
    ''' next-number box. For the other kinds RenumberPipe calls it, and RenumberPipe manages the
    ''' box.
    ''' </summary>
    Private Sub RenumberJct(ByRef JctIndex As Integer)

        Dim OldNumber, TagIndexBusy, PipeCount, ConnPipeIndex, ConnPipeNumber, ConnPipeInd, ImageIndex As Integer
        Dim UseExistingTag As Boolean
        UseExistingTag = False

        Dim JctNum As Integer

        FORMMDI.Renumberer.FillEmptyBoxes()
        JctNum = CLong(FORMMDI.Renumberer.TXT_NextNumber.Text)

        If JctIndex <= 0 Then Exit Sub
        ' A junction that already holds the candidate keeps it. In junction mode the box moves on
        ' by the increment. Otherwise the box is left for RenumberPipe, so a pipe and its end
        ' junction that already share a number stay as they are.
        If JctObj(JctIndex).Number = JctNum Then
            If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 0 Then
                JctNum = JctNum + CLong(FORMMDI.Renumberer.TXT_RenumberIncrement.Text)
                If JctNum > 99999 Then
                    JctNum = 1
                ElseIf JctNum <= 0 Then
                    JctNum = 99999
                End If
                FORMMDI.Renumberer.TXT_NextNumber.Text = ToSTR(JctNum)
            Else
                UseExistingTag = True
            End If
            Exit Sub
        End If

        ' Same conflict rule as for pipes: option 0 allows a swap with the junction that holds the
        ' number, unless a parent scenario uses it.
        Dim ConfirmedUnusedTag As Boolean
        If GetOption(FORMMDI.Renumberer.FRM_NumberConflicts, -1) = 0 Then
            ConfirmedUnusedTag = True
        Else
            ConfirmedUnusedTag = False
        End If

        Dim ExitLoop As Boolean
        ExitLoop = False

        Do
            ' The body runs at least once. The case of an already-numbered junction has returned
            ' above.
            TagIndexBusy = JctIndexFromTag(JctNum)
            '  Suitable tag not found if overwriting an old tag and
            '  tag already belongs to one which is higher in the hierarchy.
            '  If tag exists or unused tag is conflicting, try again.
            If TagIndexBusy > 0 Then
                If ConfirmedUnusedTag And Not JctTagRegister.IsTagUsedInAParentScenario(JctNum) Then
                    ' OldNumber comes from the junction being renumbered. The holder is parked on
                    ' 100000 and gets OldNumber back once JctIndex has taken JctNum, so the two
                    ' junctions trade numbers.
                    OldNumber = JctObj(JctIndex).Number
                    'Assign a number not likely to clash when changing number of existing object below
                    JctObj(TagIndexBusy).Number = 100000
                    '  Update pipe links.
                    PipeCount = JctObj(TagIndexBusy).SetConnectedPipes(True)
                    ExitLoop = True
                Else
                    ExitLoop = False
                End If
            Else
                Dim TagRegIndex As Integer
                'The previous tag value not used in this scenario not parents
                TagRegIndex = JctTagRegister.GetTagRegIndex(JctNum)
                If TagRegIndex > 0 Then
                    'Try a different number
                    ExitLoop = False
                Else
                    'Tag is unique and exit
                    ExitLoop = True
                End If
            End If

            If ExitLoop Then
                ' Renumber.
                JctObj(JctIndex).Number = JctNum
                '  Reset junction image index in case it has been reset zero.
                ImageIndex = JctObj(JctIndex).ImageIndex
                '  Update pipe links.
                PipeCount = JctObj(JctIndex).SetConnectedPipes(True)
                ' For junction types 7 and 27, the junction stores up to three signed connected
                ' pipe numbers. A positive entry gets this junction as the pipe's downstream
                ' junction label and a negative one as its upstream label. Slots holding 0 are
                ' skipped.
                If JctObj(JctIndex).JctType = 7 Or JctObj(JctIndex).JctType = 27 Then
                    For ConnPipeIndex = 1 To 3
                        ConnPipeNumber = JctObj(JctIndex).PipeNumber(ConnPipeIndex)
                        If ConnPipeNumber <> 0 Then
                            ConnPipeInd = PipeIndexFromTag(ConnPipeNumber)
                            If ConnPipeNumber > 0 Then
                                PipeObj(ConnPipeInd).DownstreamJctLabel = JctNum
                            Else
                                PipeObj(ConnPipeInd).UpstreamJctLabel = JctNum
                            End If
                        End If
                    Next
                End If
                '  Update label.
                JctObj(JctIndex).UpdateJctLabel(True)
                UpdateObjectLabel((JctObj(JctIndex).GoJunction))
                ' Completes the swap: the parked junction takes the number JctIndex gave up, and
                ' its pipes, label and diagram node are refreshed the same way.
                If TagIndexBusy > 0 Then
                    '  Renumber objects whose tag set out of order for editing purposes.
                    JctObj(TagIndexBusy).Number = OldNumber
                    ImageIndex = JctObj(TagIndexBusy).ImageIndex
                    JctObj(TagIndexBusy).SetConnectedPipes(True)
                    JctObj(TagIndexBusy).UpdateJctLabel(True)
                    UpdateObjectLabel(JctObj(TagIndexBusy).GoJunction)
                End If
            End If

            If Not ExitLoop Then
                'Try a different number
                JctNum = JctNum + CLong(FORMMDI.Renumberer.TXT_RenumberIncrement.Text)
                ' Same 1 to 99999 wrap as in RenumberPipe.
                If JctNum > 99999 Then
                    JctNum = 1
                ElseIf JctNum <= 0 Then
                    JctNum = 99999
                End If
            End If
        Loop Until ExitLoop

        ' For the pipe kinds the box is not advanced here, because RenumberPipe adds the increment
        ' after this call returns.
        If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 0 Then
            JctNum = JctNum + CLong(FORMMDI.Renumberer.TXT_RenumberIncrement.Text)
            If JctNum > 99999 Then
                JctNum = 1
            ElseIf JctNum <= 0 Then
                JctNum = 99999
            End If
            FORMMDI.Renumberer.TXT_NextNumber.Text = ToSTR(JctNum)
        End If

    End Sub

    ''' <summary>
    ''' Edit, Renumber, Automatic: every junction, or every pipe (with its end junction as the
    ''' renumber page says), in the order of their numbers, takes the page's next number as a
    ''' click of the wizard would give it.
    ''' </summary>
    Friend Sub RenumberAutomatic()
        RenumberAll(False)
    End Sub

    ''' <summary>
    ''' Edit, Renumber, Increment: every junction, or every pipe, has its number raised by the
    ''' renumber page's increment, the highest first so that none is given a number another one
    ''' still holds.
    ''' </summary>
    Friend Sub RenumberIncrement()
        RenumberAll(True)
    End Sub

    ''' <summary>
    ''' Runs RenumberJct for kind 0, or RenumberPipe for any other kind, over every object, ordered
    ''' by current number. Automatic numbering goes from lowest to highest; Increment goes from
    ''' highest to lowest. In increment mode each object's candidate is its own number plus the
    ''' increment. Numbers 1, 2, 3 with increment 1 are handled as 3 to 4, then 2 to 3, then 1 to 2,
    ''' so each target is free before it is needed. RenumberFlag stays set for the whole run, and
    ''' the model change is signalled once at the end.
    ''' </summary>
    Private Sub RenumberAll(ByVal Increment As Boolean)
        Dim Kind As Integer = GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1)
        ' A kind below zero stops here, before any object is touched.
        If Kind < 0 Then Exit Sub
        Dim IsJct As Boolean = (Kind = 0)
        Dim Indexes As New List(Of Integer)
        For Index As Integer = 1 To If(IsJct, MaxJctIndex, MaxPipeIndex)
            Indexes.Add(Index)
        Next
        ' Object arrays are 1-based. The sort key reads each object's number while comparing,
        ' which gives a fixed order because sorting ends before any number changes.
        Dim NumberOf As Func(Of Integer, Integer) = Function(Index) If(IsJct, JctObj(Index).Number, PipeObj(Index).Number)
        Indexes.Sort(Function(a, b) NumberOf(a).CompareTo(NumberOf(b)))
        If Increment Then Indexes.Reverse()

        ClearOutputWindows(False, True, False, False, False)
        RenumberFlag = True
        FORMMDI.Renumberer.FillEmptyBoxes()
        For Each Index As Integer In Indexes
            ' In increment mode this overwrites the box before each object, so whatever
            ' RenumberPipe or RenumberJct left there is replaced.
            If Increment Then FORMMDI.Renumberer.TXT_NextNumber.Text = ToSTR(NumberOf(Index) + CInt(FORMMDI.Renumberer.TXT_RenumberIncrement.Text))
            If IsJct Then RenumberJct(Index) Else RenumberPipe(Index)
        Next
        RenumberFlag = False
        ModelChangeEffect(-1, False, False)
    End Sub

    ''' <summary>
    ''' All three mouse events on the renumber diagram call SetRenumberCursor(False), so the cursor
    ''' is set again whenever the pointer enters, rests or moves.
    ''' </summary>
    Private Sub DiagramRenumber_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramRenumber.MouseEnter
        SetRenumberCursor(False)
    End Sub

    Private Sub DiagramRenumber_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramRenumber.MouseHover
        SetRenumberCursor(False)
    End Sub

    Private Sub DiagramRenumber_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramRenumber.MouseMove
        SetRenumberCursor(False)
    End Sub

    Private Sub pnlDiagram_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlDiagram.Resize
        DiagramWS.AFTCheckBounds()
    End Sub

    ''' <summary>
    ''' Places every shapefile in the dictionary, in its enumeration order, with one shared progress
    ''' form. Pipe files go to GISPlacePipes and every other object type goes to GISPlaceJunctions.
    ''' The two message arrays are cleared first, so the dialogs after the loop show only what this
    ''' import recorded.
    ''' </summary>
    Friend Sub GISPlaceComponents(ByVal EGISWrapperDictionary As Dictionary(Of Integer, EGISWrapper))
        Dim TotalNumberOfFiles As Integer = EGISWrapperDictionary.Count
        Dim NumberOfFilesLoaded As Integer = 0
        Dim ProgressBarForm As New ProgressBarForm
        Dim NumberOfPoints As Integer = 0
        'Setting the two notification strings to null
        JunctionMovedNotificationString = Nothing
        DataConversionErrorString = Nothing
        ' No file placed yet in this import: GISPlaceJunctions then takes its own file's scale.
        WorkspaceScalingFactor = 0

        ProgressBarForm.SetUpProgressBarForm("Importing GIS Files", "Importing " & NumberOfFilesLoaded & " out of " & TotalNumberOfFiles & " GIS files...", 100)

        ProgressBarForm.Show()
        ' DoEvents lets the progress form paint before the placement loop keeps the UI thread
        ' busy.
        Application.DoEvents()

        For Each GISFile As KeyValuePair(Of Integer, EGISWrapper) In EGISWrapperDictionary
            Dim GISFileIndex As Integer = GISFile.Key
            Dim GISItem As EGISWrapper = GISFile.Value

            NumberOfPoints = GISItem.GetShapes.Count
            NumberOfFilesLoaded = NumberOfFilesLoaded + 1
            ' The bar is reset for each file, and each placement method sets its maximum to that
            ' file's total point count.
            ProgressBarForm.ResetProgressBar()
            ProgressBarForm.UpdateInfoLabelText("Importing " & NumberOfFilesLoaded & " out of " & TotalNumberOfFiles & " GIS files...")
            Select Case GISItem.ShapeFileObjectType
                Case COMPDATA.objtypesEnum.objtypePipe
                    GISPlacePipes(GISItem, ProgressBarForm)
                Case Else
                    GISPlaceJunctions(GISItem, ProgressBarForm)
            End Select
        Next
        ProgressBarForm.Close()

        ' A non-null array means at least one entry was written during the loop. Length - 1, its
        ' last index, tells ShowDataWithArray how far to read.
        If JunctionMovedNotificationString IsNot Nothing Then
            Dim JunctionMovedNotification As New InfoForm
            With JunctionMovedNotification
                .HideHelp()
                .Text = "Junctions Moved Due to Proximity on the Workspace"
                .LBL_Header.Text = "File Name with Juntion Name Moved Due to Proximity to Other Junctions on the Workspace:"
                .ShowDataWithArray(0, 0, JunctionMovedNotificationString, JunctionMovedNotificationString.Length - 1, True, True)
            End With
            JunctionMovedNotification.StartPosition = FormStartPosition.CenterParent
            JunctionMovedNotification.ShowDialog(Me)
            JunctionMovedNotification.Dispose()
        End If

        If DataConversionErrorString IsNot Nothing Then
            Dim DataConversionErrorNotification As New InfoForm
            With DataConversionErrorNotification
                .HideHelp()
                .Text = "Data Conversion Error(s)"
                .LBL_Header.Text = "Data Conversion Error(s):"
                .ShowDataWithArray(0, 0, DataConversionErrorString, DataConversionErrorString.Length - 1, True, True)
            End With
            DataConversionErrorNotification.StartPosition = FormStartPosition.CenterParent
            DataConversionErrorNotification.ShowDialog(Me)
            DataConversionErrorNotification.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Creates one pipe for each part of every shape in the file. Each pipe gets a free number, a
    ''' new slot at the end of PipeObj, a link drawn through the part's points, and the name, inner
    ''' diameter, friction and length columns chosen for the file. Model, pipe and selection updates
    ''' and a zoom to fit run once, after all parts are placed.
    ''' </summary>
    Friend Sub GISPlacePipes(ByVal EGISWrapperPipes As EGISWrapper, ByRef FormProgressBar As ProgressBarForm)
        Dim ScalingFactor As Double = EGISWrapperPipes.ScalingFactor
        Dim PipeNumber As Integer = 0
        Dim NumberOfPoints As Double = EGISWrapperPipes.GetTotalNumberOfPoints
        Dim CurrentNumberOfPoints As Integer = 0

        FormProgressBar.ChangeProgressBarMaxValue(NumberOfPoints)

        ' The pipe file's own scale always replaces the shared value, whereas GISPlaceJunctions
        ' keeps a value that is already set.
        WorkspaceScalingFactor = EGISWrapperPipes.WorkspaceScalingFactor
        ' These fields are shared with GISPlaceJunctions. Junctions reuse them when a file was
        ' placed earlier in the same import, so they line up with it; a junction file placed
        ' first sets them from its own wrapper.
        XOffset = EGISWrapperPipes.XOffset * WorkspaceScalingFactor - 500
        YOffset = EGISWrapperPipes.YOffset * WorkspaceScalingFactor + 500

        For Each Item As ShapeData In EGISWrapperPipes.GetShapes
            For Each Part As KeyValuePair(Of Integer, List(Of PointData)) In Item.GetParts
                Dim GISPartIndex As Integer = Part.Key
                Dim Points As List(Of PointData) = Part.Value
                Dim Point As PointF
                ' The number is found before the array grows. The new pipe takes the slot just
                ' after MaxPipeIndex, so PipeObj stays 1-based.
                NewTag = FindAvailPipeNum(-1)
                MaxPipeIndex = MaxPipeIndex + 1
                PipeIndex = MaxPipeIndex

                ' ReDim Preserve keeps the existing pipes while adding the slot at MaxPipeIndex.
                ReDim Preserve PipeObj(MaxPipeIndex)
                PipeObj(PipeIndex) = New CPipe
                PipeObj(PipeIndex).PipeIndex = MaxPipeIndex
                PipeObj(PipeIndex).ScenarioName = ScenarioMgr.CurrentPathName
                PipeObj(PipeIndex).Number = NewTag

                ' Links the diagram pipe back to its CPipe, which the With block below reaches
                ' through GoCurrentPipe.AFTPipe.
                PipeObj(PipeIndex).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)

                DiagramWS.AllowSelect = False

                GoCurrentPipe = PipeObj(MaxPipeIndex).GoPipe
                DiagramWS.Document.Add(GoCurrentPipe)
                DiagramWS.Document.LinksLayer.MoveBefore(Nothing, GoCurrentPipe)

                For Each PointD As PointData In Points
                    ' GIS coordinates map to the diagram as x*s - XOffset and YOffset - y*s, which
                    ' flips Y because diagram Y grows downward. With s = 2 and wrapper offsets
                    ' (100, 300), XOffset is -300 and YOffset is 1100, so the GIS point (100, 300)
                    ' lands at (500, 500).
                    Point = New PointF(CSng(PointD.GetX * WorkspaceScalingFactor - XOffset), CSng(YOffset - PointD.GetY * WorkspaceScalingFactor))
                    GoCurrentPipe.RealLink.AddPoint(Point)
                    ' Progress counts points across all parts of the file, matching the maximum
                    ' set from GetTotalNumberOfPoints.
                    CurrentNumberOfPoints = CurrentNumberOfPoints + 1
                    FormProgressBar.UpdateProgressBar(CurrentNumberOfPoints)
                Next

                DiagramWS.GridSnapDrag = GoViewSnapStyle.None
                DiagramWS.Selection.Clear()
                ' The new pipe is selected only while its fields are filled, and the selection is
                ' cleared again once its label is updated.
                DiagramWS.Selection.Add(GoCurrentPipe)

                With GoCurrentPipe.AFTPipe

                    ' A column is read only when the file maps one to the field; -1 means none is
                    ' mapped. When ConvertDataFromShapefile leaves the output Nothing, the pipe
                    ' keeps its default.
                    If EGISWrapperPipes.GetSelectedLabelIndex <> -1 Then
                        Dim PipeName As Object = Nothing
                        ConvertDataFromShapefile("Label", PipeName, Item.GetFieldData(EGISWrapperPipes.GetSelectedLabelIndex), "String", Item.GetShapeIndex, EGISWrapperPipes.ShapeFileObjectType, Nothing)
                        If PipeName IsNot Nothing Then
                            .Name = PipeName
                            .ShowNameNum = 3
                        End If
                    End If

                    If EGISWrapperPipes.GetInnerDiameterIndex <> -1 Then
                        Dim PipeInnerDiameter As Object = Nothing
                        ConvertDataFromShapefile("Inner Diameter", PipeInnerDiameter, Item.GetFieldData(EGISWrapperPipes.GetInnerDiameterIndex), "Single", Item.GetShapeIndex, EGISWrapperPipes.ShapeFileObjectType, Nothing)
                        If PipeInnerDiameter IsNot Nothing Then
                            .Material = "None"
                            .Size = "None"
                            .MaterialType = "None"
                            .ID = PipeInnerDiameter
                            .IDUnits = EGISWrapperPipes.GetInnerDiameterUnits
                        End If
                    End If

                    If EGISWrapperPipes.GetFrictionDataIndex <> -1 Then
                        Dim PipeFrictionFactorData As Object = Nothing
                        ConvertDataFromShapefile("Friction Data", PipeFrictionFactorData, Item.GetFieldData(EGISWrapperPipes.GetFrictionDataIndex), "Single", Item.GetShapeIndex, EGISWrapperPipes.ShapeFileObjectType, Nothing)
                        If PipeFrictionFactorData IsNot Nothing Then
                            .RoughnessDB = "None"
                            ' Only Hazen-Williams takes the file's friction units. Every other
                            ' method leaves RoughnessUnits as None.
                            Select Case EGISWrapperPipes.GetFrictionMethodSelection
                                Case eGISFriction.HazenWillams
                                    .RoughnessUnits = "None"
                                    .RoughnessType = COMPDATA.RoughnessTypeEnum.HazenWilliams
                                    .Roughness = PipeFrictionFactorData
                                    .RoughnessUnits = EGISWrapperPipes.GetFrictionUnits
                                Case eGISFriction.ManningsN
                                    .RoughnessUnits = "None"
                                    .RoughnessType = COMPDATA.RoughnessTypeEnum.Manning
                                    .Roughness = PipeFrictionFactorData
                                Case eGISFriction.KozenyCarmen
                                    .RoughnessUnits = "None"
                                    .RoughnessType = COMPDATA.RoughnessTypeEnum.KozenyCarmen
                                    .Roughness = PipeFrictionFactorData
                                    .RoughnessUnits = "None"
                                Case eGISFriction.WilliamsHazenModified
                                    .RoughnessUnits = "None"
                                    .RoughnessType = COMPDATA.RoughnessTypeEnum.WilliamsHazenModified
                                    .Roughness = PipeFrictionFactorData
                                Case eGISFriction.WilliamsHazen
                                    .RoughnessUnits = "None"
                                    .RoughnessType = COMPDATA.RoughnessTypeEnum.WilliamsHazen
                                    .Roughness = PipeFrictionFactorData
                                Case eGISFriction.ColebrookWhite
                                    .RoughnessUnits = "None"
                                    .RoughnessType = COMPDATA.RoughnessTypeEnum.ColebrookWhite
                                    .Roughness = PipeFrictionFactorData
                                Case eGISFriction.UserDefined
                                    .RoughnessUnits = "None"
                                    .RoughnessType = COMPDATA.RoughnessTypeEnum.UserDefined
                                    .Roughness = PipeFrictionFactorData
                                Case eGISFriction.FrictionFactor
                                    .RoughnessUnits = "None"
                                    .RoughnessType = COMPDATA.RoughnessTypeEnum.FrictionFactor
                                    .Roughness = PipeFrictionFactorData
                            End Select
                        End If
                    End If

                    ' The string "-1" marks units that were not chosen, and the pipe then keeps
                    ' its current units.
                    If EGISWrapperPipes.GetLengthUnits <> "-1" Then .LengthUnits = EGISWrapperPipes.GetLengthUnits
                    If EGISWrapperPipes.GetElevationUnits <> "-1" Then .ElevationUnits = EGISWrapperPipes.GetElevationUnits

                    ' A length column gives the length directly; if its value does not convert, no
                    ' segment is added. Without a column, the length comes from
                    ' GetScaledPipeLengths indexed by PipeNumber. PipeNumber counts the parts
                    ' placed so far in this file, in the same shape-then-part order.
                    If EGISWrapperPipes.GetLengthDataIndex <> -1 Then
                        Dim PipeLength As Object = Nothing
                        ConvertDataFromShapefile("Length", PipeLength, Item.GetFieldData(EGISWrapperPipes.GetLengthDataIndex), "Single", Item.GetShapeIndex, EGISWrapperPipes.ShapeFileObjectType, Nothing)
                        If PipeLength IsNot Nothing Then .AddLengthSegment(PipeLength, 0)
                    Else
                        .AddLengthSegment(EGISWrapperPipes.GetScaledPipeLengths(PipeNumber), 0)
                    End If

                    .UpdateLabel(True)
                End With
                UpdateObjectLabel(GoCurrentPipe)
                DiagramWS.Selection.Clear()
                PipeNumber = PipeNumber + 1
            Next
        Next

        ' These updates run once per file, after all of its pipes are in place.
        ModelChangeEffect(-1, True, False)
        PipeChangeEffect(0, True)
        UpdateSelectionCount()
        FORMMenus.DoZoom("Fit", DiagramWS)
    End Sub

    ''' <summary>
    ''' Creates one junction of the file's junction type for every point of every part of every
    ''' shape through JunctionDragEnd. It then fills in the junction's name, elevation and
    ''' type-specific data. Each insert is its own diagram transaction, and progress advances once
    ''' per point.
    ''' </summary>
    Public Sub GISPlaceJunctions(ByVal EGISWrapperJunctions As EGISWrapper, ByRef FormProgressBar As ProgressBarForm)
        Dim ScalingFactor As Double = EGISWrapperJunctions.ScalingFactor
        Dim JunctionObjectType As JunctionTypeEnum = EGISWrapperJunctions.JunctionObjectType
        Dim NumberOfPoints As Double = EGISWrapperJunctions.GetTotalNumberOfPoints
        Dim CurrentNumberOfPoints As Integer = 0
        FormProgressBar.ChangeProgressBarMaxValue(NumberOfPoints)

        If WorkspaceScalingFactor = 0 Then
            WorkspaceScalingFactor = EGISWrapperJunctions.WorkspaceScalingFactor
            XOffset = EGISWrapperJunctions.XOffset * WorkspaceScalingFactor - 500
            YOffset = EGISWrapperJunctions.YOffset * WorkspaceScalingFactor + 500
        End If

        For Each Item As ShapeData In EGISWrapperJunctions.GetShapes
            DiagramWS.GridSnapDrag = GoViewSnapStyle.None
            For Each Part As KeyValuePair(Of Integer, List(Of PointData)) In Item.GetParts
                Dim GISPartIndex As Integer = Part.Key
                Dim Points As List(Of PointData) = Part.Value

                For Each PointD As PointData In Points
                    ' JunctionWasMoved is cleared before each insert, so it reflects only this
                    ' point.
                    JunctionWasMoved = False
                    Dim Point As PointF = New PointF(CSng(PointD.GetX * WorkspaceScalingFactor - XOffset), CSng(YOffset - PointD.GetY * WorkspaceScalingFactor))

                    DiagramWS.StartTransaction()
                    Dim ModifiedPoint As New PointF(Point.X, Point.Y)

                    ' The new junction is read back as JctObj(MaxJctIndex), so this code depends
                    ' on JunctionDragEnd appending it at the last index.
                    JunctionDragEnd(JunctionObjectType, ModifiedPoint.X, ModifiedPoint.Y, CtrlKeyDownEnum.None, True, EGISWrapperJunctions.FilePath, Me.Name)

                    With JctObj(MaxJctIndex)
                        If EGISWrapperJunctions.GetSelectedLabelIndex <> -1 Then
                            Dim JunctionName As Object = Nothing
                            ConvertDataFromShapefile("Label", JunctionName, Item.GetFieldData(EGISWrapperJunctions.GetSelectedLabelIndex), "String", Item.GetShapeIndex, EGISWrapperJunctions.ShapeFileObjectType, EGISWrapperJunctions.JunctionObjectType)
                            If JunctionName IsNot Nothing Then
                                .Name = JunctionName
                                .ShowNameNum = 3
                            End If
                        End If

                        If EGISWrapperJunctions.GetElevationDataIndex <> -1 Then
                            Dim JunctionElevation As Object = Nothing
                            ConvertDataFromShapefile("Elevation", JunctionElevation, Item.GetFieldData(EGISWrapperJunctions.GetElevationDataIndex), "Single", Item.GetShapeIndex, EGISWrapperJunctions.ShapeFileObjectType, EGISWrapperJunctions.JunctionObjectType)
                            If JunctionElevation IsNot Nothing Then
                                .Elevation = JunctionElevation
                                .ElevationUnits = EGISWrapperJunctions.GetElevationUnits
                            End If
                        End If

                        ' Branches and valves get only the name and elevation set above. Pumps get
                        ' a design-point setup from the assigned flow column. Tanks read the
                        ' elevation column again as their bottom elevation.
                        Select Case JunctionObjectType
                            Case JunctionTypeEnum.BRANCH
                            Case JunctionTypeEnum.PUMP
                                If EGISWrapperJunctions.GetAssignedFlowRateIndex <> -1 Then
                                    Dim JunctionAssignedFlow As Object = Nothing
                                    ConvertDataFromShapefile("Assigned Flow", JunctionAssignedFlow, Item.GetFieldData(EGISWrapperJunctions.GetAssignedFlowRateIndex), "Single", Item.GetShapeIndex, EGISWrapperJunctions.ShapeFileObjectType, EGISWrapperJunctions.JunctionObjectType)
                                    If JunctionAssignedFlow IsNot Nothing Then
                                        With .JPump
                                            ' An assigned flow makes the pump a design-point pump
                                            ' with no control, speed -1 and configuration Off,
                                            ' using the file's flow units.
                                            .PumpType = GlobalMod.PumpTypeEnum.DesignPointFlowHead
                                            .ControlType = COMPDATA.DrainageObjectRuleTypeEnum.None
                                            .ControlValue = 0
                                            .ControlUnits = "None"
                                            .Speed = -1
                                            .CurrentConfig = COMPDATA.PumpConfigurationTypeEnum.Off
                                            .DesignFlowHeadUnits = EGISWrapperJunctions.GetAssignedFlowRateUnits
                                            .DesignFlowHead = JunctionAssignedFlow
                                        End With
                                    End If
                                End If
                            Case JunctionTypeEnum.VALVE
                            Case JunctionTypeEnum.TANK
                                Dim JunctionWaterElv As Object = Nothing
                                Dim JunctionBottomElv As Object = Nothing
                                If EGISWrapperJunctions.GetElevationDataIndex <> -1 Then
                                    ConvertDataFromShapefile("Elevation", JunctionBottomElv, Item.GetFieldData(EGISWrapperJunctions.GetElevationDataIndex), "Single", Item.GetShapeIndex, EGISWrapperJunctions.ShapeFileObjectType, EGISWrapperJunctions.JunctionObjectType)
                                    If JunctionBottomElv IsNot Nothing Then
                                        ' The tank bottom is kept in feet. The value is multiplied
                                        ' by Convert_To_Feet of the file's elevation units, so 10
                                        ' with a factor of 3.28 is stored as 32.8.
                                        .JTank.BottomTankElevationFt = JunctionBottomElv * Convert_To_Feet(EGISWrapperJunctions.GetElevationUnits)
                                    Else
                                        JunctionBottomElv = 0
                                    End If
                                End If
                        End Select
                    End With

                    ' Closing the transaction for each point makes every inserted junction a
                    ' separate "Insert Junction" step.
                    DiagramWS.FinishTransaction("Insert Junction")
                    CurrentNumberOfPoints = CurrentNumberOfPoints + 1
                    FormProgressBar.UpdateProgressBar(CurrentNumberOfPoints)
                Next
            Next
        Next

        ' After all points are placed, the model, the junction changes and the solve status are
        ' updated once, and then the view zooms to fit.
        ModelChangeEffect(-1, True, False)
        JctChangeEffect(0, True)
        SolveMod.SetModelStatus(False, False, True)
        UpdateSelectionCount()
        FORMMenus.DoZoom("Fit", DiagramWS)
    End Sub

End Class
