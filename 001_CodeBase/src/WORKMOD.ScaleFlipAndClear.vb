' Moves, scales and flips diagram objects on the workspace, builds lists of annotation indices,
' and releases model, scenario and application-wide objects. ScaleFlipWorkspace and MoveWorkspace
' take 1-based index arrays of pipes, junctions and annotations with their counts; FillAnnotArray
' fills the annotation list in that same form. ClearModelObjects calls ClearScenarioObjects before
' it releases the COMPDATA managers, so annotation images are cleared while their manager still
' exists. ClearAppObjects releases the global lookup tables and output parameter lists at
' shutdown. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports AftApp
Imports VB = Microsoft.VisualBasic
Imports Northwoods.Go
Imports CodeBase.GlobalMod
Imports ChempakShapeFileTool
Imports CodeBase.clsCollections
Imports AFT.Pumps
Imports AFT.cGeometry
Imports CodeBase.clsGraph
Imports C1.Win.C1FlexGrid
Imports DataConversion

Partial Module WORKMOD

#Region " Workspace Module"

    '**************************************************************************************************************************
    '********** FORMWorkspace Move and Scale Methods***************************************************************************

    Public Function ScaleFlipWorkspace(ByVal Selected As Boolean, ByRef ActionFlag As Integer, ByRef ScaleFlipHorizontal As Boolean, ByRef ScaleFlipVertical As Boolean, ByRef PipeArray() As Integer, ByRef NPipes As Integer, ByRef JctArray() As Integer, ByRef NJcts As Integer, ByRef AnnotArray() As Integer, ByRef NAnnot As Integer, ByRef SuppressWarnings As Boolean, ByRef ScaleFactor As Single) As Boolean

        ' Returns True only when it runs to the end. ActionFlag 0 multiplies each coordinate on a
        ' flagged axis by ScaleFactor, so it scales about the workspace origin. ActionFlag 1
        ' mirrors each flagged axis about the snapped centre of the bounds and ignores
        ' ScaleFactor. Any other ActionFlag moves nothing but still returns True.
        Dim TempPoint As PointF

        Dim AnnotateBottom As Single
        Dim AnnotateLeft As Single
        Dim AnnotateRight As Single
        Dim AnnotateTop As Single
        Dim SnapTL As PointF
        Dim XOffset As Single
        Dim YOffset As Single
        Dim X As Single
        Dim Y As Single
        Dim v As Single, W As Single, PipeIndex As Integer, z As Single
        Dim JctIndex As Integer, LegIndex As Integer, BoundaryCount As Integer, AnnotIndex As Integer, p As Integer
        Dim NetObjects As Boolean
        Dim Msg As String
        Dim PreviousMouse As System.Windows.Forms.Cursor

        ' The current cursor is saved here and restored after the object loops, so a caller's
        ' cursor survives a normal run.
        PreviousMouse = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ScaleFlipWorkspace = False


        '***Determine limits of diagram
        '***************************************************************
        If Selected Then
            ' True limits the bounds to the selected objects and False takes the whole diagram;
            ' both results are read back from AFTBoundsSelectedAll.
            FORMWorkspace.DiagramWS.AFTBoundsCompute(True)
        Else
            FORMWorkspace.DiagramWS.AFTBoundsCompute(False)
        End If
        AnnotateBottom = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Bottom
        AnnotateLeft = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Left
        AnnotateRight = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Right
        AnnotateTop = FORMWorkspace.DiagramWS.AFTBoundsSelectedAll.Top
        '*****Check if diagram will run off of full-scale screen
        If ScaleFactor > 1 And ActionFlag = 0 And Not SuppressWarnings Then
            Msg = ""
            If VB.Len(Msg) > 0 Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Function
            End If
        End If


        '*****Do the scale/flip/snap actions
        '********************************************************
        If ActionFlag = 0 Then 'Scale/flip about each object

            '****Pipes,Junctions,Legs
            '************************************************************
            For PipeIndex = 1 To NPipes
                ' PipeArray is read from 1 to NPipes, and each entry is a PipeObj index; slot 0 is
                ' never used.
                BoundaryCount = PipeArray(PipeIndex)
                ' Vertices are 1-based in Xwksp and Ywksp, but stroke points are 0-based, hence
                ' LegIndex - 1 in SetPoint. For example, a vertex at (100, 40) with ScaleFactor
                ' 1.5 and only the horizontal flag set becomes (150, 40).
                For LegIndex = 1 To PipeObj(BoundaryCount).NumVerticies
                    If ScaleFlipVertical Then
                        TempPoint.Y = PipeObj(BoundaryCount).Ywksp(LegIndex) * ScaleFactor
                    Else
                        TempPoint.Y = PipeObj(BoundaryCount).Ywksp(LegIndex)
                    End If
                    If ScaleFlipHorizontal Then
                        TempPoint.X = PipeObj(BoundaryCount).Xwksp(LegIndex) * ScaleFactor
                    Else
                        TempPoint.X = PipeObj(BoundaryCount).Xwksp(LegIndex)
                    End If
                    CType(PipeObj(BoundaryCount).GoPipe.RealLink, GoStroke).SetPoint(LegIndex - 1, TempPoint)
                Next LegIndex
                ' The label is refreshed once, after every vertex of the pipe has been written, so
                ' it follows the final geometry.
                PipeObj(BoundaryCount).UpdateLabel(True)
            Next PipeIndex

            '***Junctions (and fitting)
            '********************************************
            For JctIndex = 1 To NJcts
                ' Junctions are positioned by their image centre, scaled the same way as pipe
                ' vertices, and moved through MoveJunction with the workspace diagram passed in.
                BoundaryCount = JctArray(JctIndex)
                If ScaleFlipVertical Then
                    TempPoint.Y = JctObj(BoundaryCount).GoJunction.Image.Center.Y * ScaleFactor
                Else
                    TempPoint.Y = JctObj(BoundaryCount).GoJunction.Image.Center.Y
                End If
                If ScaleFlipHorizontal Then
                    TempPoint.X = JctObj(BoundaryCount).GoJunction.Image.Center.X * ScaleFactor
                Else
                    TempPoint.X = JctObj(BoundaryCount).GoJunction.Image.Center.X
                End If
                JctObj(BoundaryCount).GoJunction.MoveJunction(TempPoint, FORMWorkspace.DiagramWS)
            Next JctIndex

            '***Annotations
            '**************************************************
            For AnnotIndex = 1 To NAnnot
                ' An annotation's centre is assigned directly. An annotation keeps its size and
                ' only its position changes.
                BoundaryCount = AnnotArray(AnnotIndex)
                If ScaleFlipVertical Then
                    TempPoint.Y = AnnotationMgr.Annotation(BoundaryCount).GoAnnotation.Center.Y * ScaleFactor
                Else
                    TempPoint.Y = AnnotationMgr.Annotation(BoundaryCount).GoAnnotation.Center.Y
                End If
                If ScaleFlipHorizontal Then
                    TempPoint.X = AnnotationMgr.Annotation(BoundaryCount).GoAnnotation.Center.X * ScaleFactor
                Else
                    TempPoint.X = AnnotationMgr.Annotation(BoundaryCount).GoAnnotation.Center.X
                End If
                AnnotationMgr.Annotation(BoundaryCount).GoAnnotation.Center = TempPoint
            Next AnnotIndex


        ElseIf ActionFlag = 1 Then  'Scale/flip and maintain topleft of scaled object

            '***Compute new diagram X and Y dimensions after scaling
            '*********************************************************************
            XOffset = AnnotateRight - AnnotateLeft
            ' XOffset and YOffset hold the width and height of the bounds, and they are used only
            ' to find the centre below.
            YOffset = AnnotateBottom - AnnotateTop


            '***Find topleft point of diagram
            '*******************************************
            SnapTL = FORMWorkspace.DiagramWS.SnapPoint(New PointF(AnnotateLeft + (XOffset / 2), AnnotateTop + (YOffset / 2)), Nothing)
            ' Despite the name, the point snapped here is the centre of the bounds. For example,
            ' left 100 and right 300 give 100 + 200 / 2 = 200, which is then snapped by the
            ' diagram. Every object in this branch is mirrored about this one point.
            X = SnapTL.X
            Y = SnapTL.Y


            '***Pipes,Junctions,Legs
            '***********************************************************
            For PipeIndex = 1 To NPipes
                BoundaryCount = PipeArray(PipeIndex)
                For LegIndex = 1 To PipeObj(BoundaryCount).NumVerticies
                    If ScaleFlipVertical Then
                        ' y + 2 * (Y - y) equals 2Y - y, a reflection about Y. For example, with Y
                        ' = 200, a vertex at 150 moves to 250 and one at 260 moves to 140. The
                        ' same formula is used for X and for junctions and annotations.
                        TempPoint.Y = PipeObj(BoundaryCount).Ywksp(LegIndex) + (2 * (Y - PipeObj(BoundaryCount).Ywksp(LegIndex)))
                    Else
                        TempPoint.Y = PipeObj(BoundaryCount).Ywksp(LegIndex)
                    End If
                    If ScaleFlipHorizontal Then
                        TempPoint.X = PipeObj(BoundaryCount).Xwksp(LegIndex) + (2 * (X - PipeObj(BoundaryCount).Xwksp(LegIndex)))
                    Else
                        TempPoint.X = PipeObj(BoundaryCount).Xwksp(LegIndex)
                    End If
                    CType(PipeObj(BoundaryCount).GoPipe.RealLink, GoStroke).SetPoint(LegIndex - 1, TempPoint)
                Next LegIndex
                PipeObj(BoundaryCount).UpdateLabel(True)
            Next PipeIndex

            '***Junctions (and fitting)
            '********************************************
            For JctIndex = 1 To NJcts
                BoundaryCount = JctArray(JctIndex)
                If ScaleFlipVertical Then
                    TempPoint.Y = JctObj(BoundaryCount).GoJunction.Image.Center.Y + (2 * (Y - JctObj(BoundaryCount).GoJunction.Image.Center.Y))
                Else
                    TempPoint.Y = JctObj(BoundaryCount).GoJunction.Image.Center.Y
                End If
                If ScaleFlipHorizontal Then
                    TempPoint.X = JctObj(BoundaryCount).GoJunction.Image.Center.X + (2 * (X - JctObj(BoundaryCount).GoJunction.Image.Center.X))
                Else
                    TempPoint.X = JctObj(BoundaryCount).GoJunction.Image.Center.X
                End If
                JctObj(BoundaryCount).GoJunction.MoveJunction(TempPoint, FORMWorkspace.DiagramWS)
            Next JctIndex

            '***Annotations
            '***********************************************************
            For AnnotIndex = 1 To NAnnot
                ' p plays the role that BoundaryCount plays in the other loops: it is the
                ' annotation index taken from AnnotArray.
                p = AnnotArray(AnnotIndex)
                If ScaleFlipVertical Then
                    TempPoint.Y = AnnotationMgr.Annotation(p).GoAnnotation.Center.Y + (2 * (Y - AnnotationMgr.Annotation(p).GoAnnotation.Center.Y))
                Else
                    TempPoint.Y = AnnotationMgr.Annotation(p).GoAnnotation.Center.Y
                End If
                If ScaleFlipHorizontal Then
                    TempPoint.X = AnnotationMgr.Annotation(p).GoAnnotation.Center.X + (2 * (X - AnnotationMgr.Annotation(p).GoAnnotation.Center.X))
                Else
                    TempPoint.X = AnnotationMgr.Annotation(p).GoAnnotation.Center.X
                End If
                AnnotationMgr.Annotation(p).GoAnnotation.Center = TempPoint
            Next AnnotIndex
        End If

        ' The saved cursor is restored only on this path; the early exit above sets the default
        ' cursor instead.
        System.Windows.Forms.Cursor.Current = PreviousMouse


        '***Update the workspace
        '*************************************
        ScaleFlipWorkspace = True
        Exit Function
    End Function

    ''' <summary>
    ''' Returns True when it runs to the end. Pipes and junctions only have their labels refreshed
    ''' here. Only annotations are offset, by passing MoveHorizontalAmount and MoveVerticalAmount to
    ''' ScaleFlipAnotation, once for each index in AnnotArray.
    ''' </summary>
    Public Function MoveWorkspace(ByRef MoveHorizontalAmount As Single, ByRef MoveVerticalAmount As Single, ByRef PipeArray() As Integer, ByRef NPipes As Integer, ByRef JctArray() As Integer, ByRef NJcts As Integer, ByRef AnnotArray() As Integer, ByRef NAnnot As Integer, Optional ByRef SuppressWarnings As Boolean = False) As Boolean

        Dim XOffset As Single
        Dim YOffset As Single
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim AnnotIndex As Integer
        Dim BoundaryCount As Integer

        Dim Pipe As CPipe
        Dim Jct As CJctCommon
        Dim NObjects As Boolean
        Dim Msg As String

        Dim PreviousMouse As System.Windows.Forms.Cursor

        ' The wait cursor shows while the loops run, and the saved cursor is put back before
        ' returning True.
        PreviousMouse = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        MoveWorkspace = False

        '***Check if workspace will be moved too close to the edge
        '***********************************************************************************
        If Not SuppressWarnings Then
            Msg = ""
            If VB.Len(Msg) > 0 Then
                System.Windows.Forms.Cursor.Current = Cursors.Default
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Function
            End If
        End If


        '***Pipes,Junctions,Legs
        '*************************************************************
        For PipeIndex = 1 To NPipes
            ' PipeArray entries 1 to NPipes are PipeObj indices, and each pipe's label is
            ' refreshed with UpdateLabel(True).
            BoundaryCount = PipeArray(PipeIndex)
            Pipe = PipeObj(BoundaryCount)
            Pipe.UpdateLabel(True)
            Pipe = Nothing
        Next PipeIndex


        '***Junctions (and fitting)
        '*****************************************************
        Dim DeltaTag As String
        Dim Reducer As Single

        For JctIndex = 1 To NJcts
            ' JctArray entries 1 to NJcts are JctObj indices, and each junction's label is
            ' refreshed through UpdateJctLabel(True).
            BoundaryCount = JctArray(JctIndex)
            Reducer = 32
            Jct = JctObj(BoundaryCount)
            Jct.UpdateJctLabel(True)
            Jct = Nothing
        Next JctIndex


        '******Annotation Objects
        '*****************************************************
        For AnnotIndex = 1 To NAnnot
            ' Each annotation index is passed on together with the horizontal and vertical move
            ' amounts.
            AnnotationMgr.ScaleFlipAnotation(1, AnnotArray(AnnotIndex), 2, True, True, 0, 0, MoveHorizontalAmount, MoveVerticalAmount)
        Next AnnotIndex

        System.Windows.Forms.Cursor.Current = PreviousMouse

        MoveWorkspace = True
        Exit Function

    End Function

    ''' <summary>
    ''' Fills AnnotArray with 1-based annotation indices chosen by TypeFlag and sets NumAnnots to
    ''' their count. NumAnnots is set to 0 first. When there are no annotations, or TypeFlag matches
    ''' no case, NumAnnots stays 0 and AnnotArray is left as it was, so callers should check
    ''' NumAnnots before reading the array.
    ''' </summary>
    Public Sub FillAnnotArray(ByRef TypeFlag As ObjSelectEnum, ByRef AnnotArray() As Integer, ByRef NumAnnots As Integer)

        Dim Index As Integer
        Dim TotalShown As Integer

        NumAnnots = 0

        '***If no annotations then exit
        If AnnotationMgr.NumAnnotations = 0 Then
            Exit Sub
        End If


        Select Case TypeFlag
            Case ObjSelectEnum.ObjSelectAll

                ' Every annotation is listed in order. For example, three annotations give
                ' AnnotArray(1..3) = 1, 2, 3, with slot 0 unused.
                NumAnnots = AnnotationMgr.NumAnnotations
                If NumAnnots > 0 Then
                    ReDim AnnotArray(NumAnnots)
                    For Index = 1 To NumAnnots
                        AnnotArray(Index) = Index
                    Next Index
                Else
                    AnnotArray = Nothing
                End If


            Case ObjSelectEnum.ObjSelectWorkspaceSelected

                ' The list is copied from the global SelectAnnotationArray, in the same order and
                ' with the same count as NumberSelectedAnnotations.
                NumAnnots = NumberSelectedAnnotations
                If NumAnnots > 0 Then
                    ReDim AnnotArray(NumAnnots)
                    For Index = 1 To NumAnnots
                        AnnotArray(Index) = SelectAnnotationArray(Index)
                    Next Index
                Else
                    AnnotArray = Nothing
                End If


            Case ObjSelectEnum.ObjSelectWorkspaceVisible

                ' The array is allocated at full size, shown annotations are packed to the front,
                ' and ReDim Preserve then trims it. For example, with four annotations where only
                ' 2 and 4 are shown, the result is AnnotArray(1) = 2, AnnotArray(2) = 4 and
                ' NumAnnots = 2. When none are shown, the array becomes Nothing.
                TotalShown = 0
                NumAnnots = AnnotationMgr.NumAnnotations
                If NumAnnots > 0 Then
                    ReDim AnnotArray(NumAnnots)
                    For Index = 1 To NumAnnots
                        If AnnotationMgr.Annotation(Index).IsShownOnWorkspace Then
                            TotalShown = TotalShown + 1
                            AnnotArray(TotalShown) = Index
                        End If
                    Next Index
                Else
                    AnnotArray = Nothing
                End If
                NumAnnots = TotalShown
                If NumAnnots > 0 Then
                    ReDim Preserve AnnotArray(NumAnnots)
                Else
                    AnnotArray = Nothing
                End If


            Case ObjSelectEnum.ObjSelectVisualReportVisible

                ' This case uses the same pack-and-trim steps as the workspace case, but it tests
                ' IsShownOnVR instead of IsShownOnWorkspace.
                TotalShown = 0
                NumAnnots = AnnotationMgr.NumAnnotations
                If NumAnnots > 0 Then
                    ReDim AnnotArray(NumAnnots)
                    For Index = 1 To NumAnnots
                        If AnnotationMgr.Annotation(Index).IsShownOnVR Then
                            TotalShown = TotalShown + 1
                            AnnotArray(TotalShown) = Index
                        End If
                    Next Index
                Else
                    AnnotArray = Nothing
                End If
                NumAnnots = TotalShown
                If NumAnnots > 0 Then
                    ReDim Preserve AnnotArray(NumAnnots)
                Else
                    AnnotArray = Nothing
                End If


        End Select

        Exit Sub

    End Sub

    ''' <summary>
    ''' In EXE_Mode, On Error Resume Next lets each step run even if an earlier one fails. The forms
    ''' are shown and enabled first, so the graph clear methods can act on them.
    ''' </summary>
    Public Sub ClearModelObjects()

        If EXE_Mode Then On Error Resume Next


        '***Make all main forms visible (for charts and graphs)
        FORMMDI.InitializeMainForms()

        '***Make sure controls are enabled so clear methods work
        FORMGraph.GRA_Data.Enabled = True

        '***Clear all active graphs
        FormGraphTabber.ClearGraphs(True)
        With FORMMDI.GraphList
            .lst_Current.Nodes.Clear()
        End With
        ' After the graph groups are cleared, one group under the empty key and named "My Graphs"
        ' is added back, so a group always exists after a clear.
        Graph.CurrentGraphGroups.Clear()
        Dim g As New CGraphGroup("")
        g.DisplayName = "My Graphs"
        Graph.CurrentGraphGroups.Add("", g)
        CurrentGraphSets.Clear()
        FORMMDI.GraphList.GraphStateLoadList(-1)

        ' otherwise, Scenarios are not
        ' available to right-click command in Ribbon
        FORMMDI.SetActiveForm(FORMWorkspace)
        FORMMDI.ShowMainForms()

        FORMMDI.ScenarioMgrControl1.TVW_Scenarios.Nodes.Clear()


        ' This must run before COMPDATA.AnnotationMgr is set to Nothing below, because
        ' ClearScenarioObjects calls ClearImages on that manager.
        ClearScenarioObjects()


        Dim JT As Integer
        ' Custom junctions are released one at a time, and then the array is released and the
        ' count reset to 0, so a later loop over NumCustomJcts does nothing.
        For JT = 1 To COMPDATA.NumCustomJcts
            COMPDATA.CustomJctObj(JT) = Nothing
        Next JT
        COMPDATA.CustomJctObj = Nothing
        COMPDATA.NumCustomJcts = 0


        ' Annotations are cleared through the manager before the reference is dropped. The check
        ' skips this when no manager exists.
        If Not COMPDATA.AnnotationMgr Is Nothing Then
            COMPDATA.AnnotationMgr.ClearAllAnnotations()
        End If


        ' These managers and registries are simply released here; nothing else in this routine
        ' recreates them.
        COMPDATA.ScenarioMgr = Nothing ' clear scenario data
        COMPDATA.RawDataManager = Nothing
        COMPDATA.AnnotationMgr = Nothing
        COMPDATA.Bookmarks = Nothing
        COMPDATA.WkspGroups = Nothing
        COMPDATA.GroupMasterRegistry = Nothing

        GraphSetObj = Nothing
        COMPDATA.AddLossMgr = Nothing
        GSCManager = Nothing


        'Clear the Optimization Objects
        ClearOptimizationData()
        Exit Sub

    End Sub

    ''' <summary>
    ''' When AllJctTypeObj is Nothing, only PathObj is released before exiting. Otherwise the
    ''' protection session is ended and every global table and output list is released.
    ''' </summary>
    Public Sub ClearAppObjects()

        ' This method is called upon shutdown to release
        ' the application-specific objects


        '***If the database is not connected, do nothing
        '***************************************************
        Dim PI As Integer
        Dim Gas As Integer
        ' PathObj holds entries 0 to 17 and is released in the same way in both branches.
        If AllJctTypeObj Is Nothing Then
            '*************************************************************************************************************
            '***In some circumstances the App may be closed before a Database is selected

            '***Copied this code out of PathObj loop to avoid conflict with ProcessModel

            For Gas = 17 To 0 Step -1
                PathObj(Gas) = Nothing
            Next Gas
            PathObj = Nothing

            Exit Sub
            '*************************************************************************************************************

        Else

            'FOR Chempak End ----START-------
            EndCrypKey()
            'FOR Chempak End ----END-------


            'FOR elimination End ----START-------
            elEnd()
            'FOR elimination End ----END-------
            If ProtectionMode = protectmodeEnum.protectmodeUSBKey Then
                LogOutFromUSBKey()
            ElseIf ProtectionModeGSC = protectmodeEnum.protectmodeUSBKey Or ProtectionModeSSL = protectmodeEnum.protectmodeUSBKey Or ProtectionModeXTS = protectmodeEnum.protectmodeUSBKey Or ProtectionModeAPS = protectmodeEnum.protectmodeUSBKey Or ProtectionModeANS = protectmodeEnum.protectmodeUSBKey Then
                LogOutFromUSBKey()
            ElseIf ChempakProtectionMode = protectmodeEnum.protectmodeUSBKey Then
                LogOutFromUSBKey()
            End If


            AllJctTypeObj = Nothing
            GeneralPipeDataObj = Nothing

            ' Lists are cleared from their top index down to 1 and then set to Nothing. The loops
            ' over DatabaseObj are marked as having to count down.
            For Gas = NumberOfPipeMaterials To 1 Step -1
                PipeMaterialList(Gas) = Nothing
            Next Gas
            PipeMaterialList = Nothing


            '******Optimization Code
            '***********************************************************************
            For Gas = NumDatabases To 1 Step -1  'must count down
                DatabaseObj(Gas) = Nothing
            Next Gas
            DatabaseObj = Nothing


            PipeConstraints = Nothing
            PumpConstraints = Nothing
            CVConstraints = Nothing
            JctConstraints = Nothing


            PipeCostDatabase = Nothing
            JctCostDatabase = Nothing
            AddLossCostDatabase = Nothing
            EnergyCostDatabase = Nothing
            CostScaleDatabase = Nothing


            UniquePipeSet = Nothing


            ' The upper bounds of these loops are fixed numbers, so each must stay within the size
            ' of its array, or the loop raises an index error.
            For PI = 167 To 1 Step -1
                PipeOutputParams(PI) = Nothing
            Next PI
            PipeOutputParams = Nothing

            For PI = 66 To 1 Step -1
                JctOutputParams(PI) = Nothing
            Next PI
            JctOutputParams = Nothing

            For PI = 46 To 1 Step -1
                PumpSumOutputParams(PI) = Nothing
            Next PI
            PumpSumOutputParams = Nothing

            For PI = 24 To 1 Step -1
                ValveSumOutputParams(PI) = Nothing
            Next PI
            ValveSumOutputParams = Nothing

            For PI = 22 To 1 Step -1
                HexSumOutputParams(PI) = Nothing
            Next PI
            HexSumOutputParams = Nothing

            For PI = 14 To 1 Step -1
                TankSumOutputParams(PI) = Nothing
            Next PI
            TankSumOutputParams = Nothing

            For PI = 16 To 1 Step -1
                PipeOptOutputParams(PI) = Nothing
            Next PI
            PipeOptOutputParams = Nothing

            For PI = 23 To 1 Step -1
                CostReportOutputParams(PI) = Nothing
            Next PI
            CostReportOutputParams = Nothing

            For PI = 22 To 1 Step -1
                PipeHTOutputParams(PI) = Nothing
            Next PI
            PipeHTOutputParams = Nothing

            'Slurry data input parameters
            For PI = 52 To 1 Step -1
                SlurryOutputParams(PI) = Nothing
            Next PI
            SlurryOutputParams = Nothing
            For PI = 52 To 1 Step -1
                SlurryTransOutputParams(PI) = Nothing
            Next PI
            SlurryTransOutputParams = Nothing

            ' UnitFamily is 0-based, so index 0 is released too, unlike the 1-based lists above.
            For PI = 40 To 0 Step -1
                UnitFamily(PI) = Nothing
            Next PI
            UnitFamily = Nothing

            For Gas = 17 To 0 Step -1
                PathObj(Gas) = Nothing
            Next Gas
            PathObj = Nothing

            ' Single objects with no element array are released directly.
            LanguageObj = Nothing
            AutoSaveObj = Nothing
            ConductivityObj = Nothing
            StringObj = Nothing
            TransOutFile = Nothing


        End If


        Exit Sub

    End Sub


    ''' <summary>
    ''' In EXE_Mode, errors are skipped so that each step still runs. Deselection runs before the
    ''' workspace is unloaded, as the existing comment warns of memory problems otherwise.
    ''' </summary>
    Public Sub ClearScenarioObjects()

        If EXE_Mode Then On Error Resume Next

        FORMWorkspace.UndoFlag = editEnum.EditNone


        '***De-select all selected objects or undefined memory problems
        NoItemsSelected(True)
        UnloadWrkspc()

        Dim Index As Integer
        ' Pipes 1 to MaxPipeIndex are released, and then PipeObj is reallocated to two empty slots
        ' with MaxPipeIndex set to 0, so new pipes start again at index 1.
        For Index = 1 To MaxPipeIndex
            PipeObj(Index) = Nothing
        Next Index
        ReDim PipeObj(1)
        MaxPipeIndex = 0


        '***Clear all junction objects
        Call COMPDATA.DestroyAllJctObjs()
        ' ReDim without Preserve gives a new 30-element array, indices 0 to 29, with every count
        ' set to zero.
        ReDim COMPDATA.NumberOfComponentTypes(29)


        ' The tag registers are cleared only when they exist, since a registry may not have been
        ' created yet.
        If Not COMPDATA.PipeTagRegister Is Nothing Then
            COMPDATA.PipeTagRegister.ClearTagIndexMap()
        End If
        If Not COMPDATA.JctTagRegister Is Nothing Then
            COMPDATA.JctTagRegister.ClearTagIndexMap()
        End If


        ' Solver leg objects are cleared after pipes and junctions are released.
        ClearSolverLegObjs()


        '***Clear all annotations from the collection.
        If Not COMPDATA.AnnotationMgr Is Nothing Then
            ' Only annotation images are cleared here, and the manager itself is kept.
            ' ClearModelObjects releases the manager later.
            COMPDATA.AnnotationMgr.ClearImages(1)
        End If
        ' The workspace background path is reset to an empty string, so no background picture
        ' carries over to the next model.
        FORMWorkspace.BackgroundPicturePath = ""

        Exit Sub

    End Sub

    ''' <summary>
    ''' An AnnotationIndex of zero or less returns at once. ActiveFormIndex 1 puts the workspace,
    ''' through AnnotationMode, into the selected annotation state, and 2 does the same for
    ''' VRAnnotationMode. Any other value only resets the cursor.
    ''' </summary>
    Public Sub EditAnnotation(ByRef ActiveFormIndex As Integer, ByRef AnnotationIndex As Integer)

        If EXE_Mode Then On Error Resume Next


        If AnnotationIndex <= 0 Then
            Exit Sub
        End If


        System.Windows.Forms.Cursor.Current = Cursors.Default
        Select Case ActiveFormIndex
            Case 1
                AnnotationMode = annotateEnums.annotateSelected

            Case 2
                VRAnnotationMode = annotateEnums.annotateSelected

        End Select


        Exit Sub

    End Sub

#End Region   ' " Workspace Functions

End Module
