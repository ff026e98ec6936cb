Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO.File
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing.Drawing2D
Imports DevExpress.Office.Utils
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.Win32.Registry
Imports System
Imports System.Web.HttpUtility

Partial Module WORKMOD


    Private Sub WorkspaceUndoDelete(ByVal wrkspace As AFTDiagram)

        '--------------------------------------------------------------------------------
        '   Purpose:  Undoes an object delete in the Workspace

        '   Called by:  WorkspaceUndo

        '   Calls:  ProcessClipStr     NoItemsSelected       SwitchAndDelJct
        '           SwitchAndDelPipe   ShowPipeHandles
        '           SwitchAndAddJunction    SwitchAndAddPipe

        '   Modification History:

        '     Date       Reason

        '    7/11/06     Another UneditedItemLocation kludge for when rotating
        '                junctions or annotations
        '   08/22/07     Make UJct always relative to ULoc1 -- no more ULoc2, ULoc3
        '   10/28/11     Add X, Y capabilites to JctDefine/PipeDefineUndoArray
        '--------------------------------------------------------------------------------

        If EXE_Mode Then
            ' Errors are skipped only when EXE_Mode is set. Otherwise they raise as usual.
            On Error Resume Next
        End If

        Dim OldUndoString As String
        Dim NewUndoFlag As Integer
        Dim JI As Integer
        Dim PI As Integer
        Dim ErrString As String
        Dim tSwap As Integer

        ' These are captured before ProcessClipStr runs, so every index above them afterwards
        ' belongs to an object the undo restored.
        Dim LastJctIndex As Integer = MaxJctIndex
        Dim LastPipeIndex As Integer = MaxPipeIndex

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Call NoItemsSelected(False)
        OldUndoString = FORMWorkspace.UndoString
        ' ProcessClipStr receives UndoString, and the line after it puts the saved copy back, so
        ' the stored delete text survives for a later redo or undo.
        Call ProcessClipStr(FORMWorkspace.UndoString, NewUndoFlag, wrkspace, ProcessClipStrOffsetEnum.none)
        FORMWorkspace.UndoString = OldUndoString

        ' A NewUndoFlag of -1 from ProcessClipStr means nothing was restored; the undo state is
        ' cleared so the menu no longer offers this undo.
        If NewUndoFlag = -1 Then
            'oops, undelete failed
            FORMWorkspace.UndoFlag = editEnum.EditNone
            ErrString = "Could not undo delete operation."
            VB.MsgBox(ErrString, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        If MaxJctIndex > LastJctIndex Then
            ' Only the junctions restored by this undo are visited, and each is marked Selected so
            ' the restored group becomes the new selection.
            For JI = LastJctIndex + 1 To MaxJctIndex

                Dim bc As Integer = JctObj(JI).ImageIndex
                JctObj(JI).Selected = True
                JctObj(JI).UpdateJctLabel(True)
                JctObj(JI).SetConnectedPipes(False)
                Call SetSolverObjConnectionIndexes(objtypesEnum.objtypeJct, JI)
                Call UpdateObjectLabel(JctObj(JI).GoJunction)
                'same as current part of SwitchAndAddJunction
                Call JctChangeEffect(JI, True)
            Next JI
        End If

        If MaxPipeIndex > LastPipeIndex Then
            ' Only the pipes restored by this undo are visited, and each is marked Selected, as
            ' with the junctions above.
            For PI = LastPipeIndex + 1 To MaxPipeIndex

                PipeObj(PI).Selected = True
                PipeObj(PI).UpdateLabel(True)
                PipeObj(PI).SetConnectedJcts(False)
                Call SetSolverObjConnectionIndexes(objtypesEnum.objtypePipe, PI)
                'same as current part of SwitchAndAddPipe
                Call PipeChangeEffect(PI, True)
            Next PI
        End If

        FORMWorkspace.UndoFlag = editEnum.EditDeleted

        'section added 08/23/05
        If WorkspacePref.ForceUpdateConnections = True Then
            If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
                ' Only objects that existed before the undo are visited. Each one's current
                ' Defined flag and pipe count go to SwapIntegers together with its undo-array
                ' entry.
                For JI = 1 To LastJctIndex
                    tSwap = CInt(JctObj(JI).Defined)
                    Call SwapIntegers(JctDefineUndoArray(JI), tSwap)
                    tSwap = JctObj(JI).NumberOfPipes
                    Call SwapIntegers(JctConnectNumberUndoArray(JI), tSwap)
                Next JI
                For PI = 1 To LastPipeIndex
                    tSwap = CInt(PipeObj(PI).Defined)
                    Call SwapIntegers(PipeDefineUndoArray(PI), tSwap)
                Next PI
            End If
        End If

        ' The selection arrays are rebuilt from the Selected flags set in the loops above, so the
        ' counts tested below match the restored objects.
        Call SetSelectedArrays()

        If FORMMDI.ModelReady Then Call AutoConnectAll(True)
        Call UpdateEditMenus()

        ' Pipe handles are shown only when the selection is exactly one pipe and nothing else.
        If NumberSelectedPipes = 1 And _
            NumberSelectedJunctions = 0 And _
            NumberSelectedAnnotations = 0 Then
            Call ShowPipeHandles(SelectPipeArray(1))
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub WorkspaceUndoDup()

        '--------------------------------------------------------------------------------
        '   Purpose:  Undoes an object Duplicate in the Workspace
        '             Very similar to UndoPaste in the Network Schematic

        '   Called by:  WorkspaceUndo

        '   Calls:  WorkspaceUndoPaste

        '   Modification History:

        '     Date       Reason

        '    7/11/06     Fixes for rotating junctions or annotation
        '--------------------------------------------------------------------------------

        If EXE_Mode Then
            On Error Resume Next
        End If


        Dim OldUndoString As String
        OldUndoString = FORMWorkspace.UndoString
        ' WorkspaceUndoPaste leaves UndoFlag at the value it held on entry, so the duplicate flag
        ' and UndoString are set again after it returns.
        Call WorkspaceUndoPaste()
        FORMWorkspace.UndoFlag = editEnum.EditDuplicate
        FORMWorkspace.UndoString = OldUndoString
        FORMWorkspace.RedoFlag = True


    End Sub


    Sub DrawArrow_DEAD(ByRef X1 As Single, ByRef Y1 As Single, _
                 ByRef X2 As Single, ByRef Y2 As Single, _
                 ByVal g As System.Drawing.Graphics, ByRef ArrowSize As Single)


    End Sub

    ''' <summary>
    ''' True means the pipe is too short to hit-test. Callers then rely on the object bounding box
    ''' for clicks.
    ''' </summary>
    Public Function PipeSegmentTooSmall(ByRef PipeIndex As Integer) As Boolean

        '--------------------------------------------------------------------------------
        '   Purpose:  Decides whether the length of the current copy
        '             of a pipe's GoLink is too small to detect when
        '             the user clicks on it.
        '
        '             Used for junctions and annotations which have
        '             Connection points: if the pipe is too small,
        '             the CPs do not allow one to detect if the
        '             user clicks on the actual pipe, and therefore
        '             MSHook uses only the object bounding box.
        '             When the user clicks in the bounding box,
        '             GO checks the connection points, first in
        '             FindFrontReshapeHandle and second in FindFrontSelectableObject.

        '   Called by:   CPipeCommon.DrawPipeWS()
        '--------------------------------------------------------------------------------
        Dim PipeBounds As RectangleF
        PipeBounds = PipeObj(PipeIndex).GoPipe.RealLink.Bounds

        ' This is True only when both the width and the height are below one grid cell. For
        ' example, with an 8 x 8 cell, bounds of 5 x 20 give False. With a cell size of 0 the
        ' result is always False.
        If PipeBounds.Width < FORMWorkspace.DiagramWS.Grid.CellSize.Width And _
           PipeObj(PipeIndex).GoPipe.RealLink.Bounds.Height < FORMWorkspace.DiagramWS.Grid.CellSize.Height Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub WorkspaceUndoPaste()

        '--------------------------------------------------------------------------------
        '   Purpose:  Undoes an object Paste in the Workspace
        '             Very similar to UndoDuplicate in the Network Schematic


        '   Called by:  WorkspaceUndo, WorkspaceUndoDup

        '   Calls:  NoItemsSelected  ProcessClipStr   SelectObjectGraphics    PaintPipe
        '           PaintJunction    ChangeJctPosition

        '   Modification History:

        '         Date     Reason

        '   11/01/05       Add UndoFlag as save variable
        '    7/11/06       Fixes for rotating junctions or annotation
        '--------------------------------------------------------------------------------

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim NewUndoFlag, SaveUndoFlag As Integer
        Dim J, I As Integer
        Dim Dum As Integer
        Dim tSwap As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'WorkspaceUndoPaste does not use UndoString because
        'FORMWorkspace.DiagramWS.Paste does not return a string

        'It is straight-forward to delete all items which are currently selected 

        If NumberSelectedJunctions > 0 Then
            ' This runs from the last selected entry down to 1, so entries still to be visited do
            ' not move if a delete shrinks the selection arrays.
            For J = NumberSelectedJunctions To 1 Step -1
                Call SwitchAndDelJct(SelectJctArray(J), Dum, False, True)
            Next J
        End If
        If NumberSelectedPipes > 0 Then
            For I = NumberSelectedPipes To 1 Step -1
                Call SwitchAndDelPipe(SelectPipeArray(I), Dum, True)
            Next I
        End If

        If NumberSelectedAnnotations > 0 Then
            For I = NumberSelectedAnnotations To 1 Step -1
                Call AnnotationMgr.SwitchAndDeleteAnnotation(SelectAnnotationArray(I), False, True)
            Next I
        End If

        '  We just created a situation:
        '     where the current set of items selected are actually
        '     the object deleted in WorkspaceUndoDelete.  So clicking on
        '     if this were Shift+R, the items would be deleted in WorkspaceUndoDelete
        ' We also have to make sure we set FORMWorkspace.UndoFlag = editDeleted
        '  Here we set a "save" variable to editDeleted-- after we NoItemsSelected--
        '  we can correctly reset  FORMWorkspace.UndoFlag to editDeleted

        SaveUndoFlag = FORMWorkspace.UndoFlag
        ' The workspace's selection still holds the deleted junctions' images: it is cleared, as
        ' WorkspaceDelete clears it, so that no later command draws them.
        FORMWorkspace.DiagramWS.Selection.Clear()
        Call NoItemsSelected(False)
        'section added 08/23/05
        If WorkspacePref.ForceUpdateConnections = True Then
            If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
                ' Unlike the undo of a delete, every index up to the current maximum is passed to
                ' SwapIntegers, because the pasted objects are already gone.
                For J = 1 To MaxJctIndex
                    tSwap = CInt(JctObj(J).Defined)
                    Call SwapIntegers(JctDefineUndoArray(J), tSwap)
                    tSwap = JctObj(J).NumberOfPipes
                    Call SwapIntegers(JctConnectNumberUndoArray(J), tSwap)
                Next J
                For I = 1 To MaxPipeIndex
                    tSwap = CInt(PipeObj(I).Defined)
                    Call SwapIntegers(PipeDefineUndoArray(I), tSwap)
                Next I
            End If
        End If

        ' Connections are redone only while object status is shown. The undo of a delete uses
        ' ModelReady instead.
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            Call AutoConnectAll(True)
        End If

        FORMWorkspace.UndoFlag = SaveUndoFlag
        FORMWorkspace.RedoFlag = True
        Call UpdateEditMenus()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    '----------------------------------------------
    ' Binary routines
    '----------------------------------------------

    Public Function Add2Bytes(ByRef Hi As Byte, ByRef Lo As Byte) As Integer

        '--------------------------------------------------------------------------------
        '   Purpose:  Converts two byte-sized values into a 2-byte (integer-sized) value

        '   Calls:

        '   Called By:  RetrieveIntegerValue  from OpenDiagram
        '--------------------------------------------------------------------------------

        Add2Bytes = CInt(Hi * 256 + Lo)

    End Function

    ''' <summary>
    ''' The bytes are most significant first. For example, 0, 1, 0, 2 gives 65536 + 2 = 65538.
    ''' </summary>
    Public Function Add4Bytes(ByRef HiHi As Byte, ByRef HiLo As Byte, ByRef LoHi As Byte, ByRef LoLo As Byte) As Integer

        '--------------------------------------------------------------------------------
        '   Purpose:  Converts four byte-sized values into a 4-byte (long integer-sized) value

        '   Calls:

        '   Called By:  RetrieveLongValue   from OpenDiagram
        '--------------------------------------------------------------------------------

        Add4Bytes = CInt(HiHi * 16777216 + HiLo * 65536 + LoHi * 256 + LoLo)

    End Function

    Public Sub CheckINIFile(ByRef ErrorFlag As Integer)

        '--------------------------------------------------------------------------------
        '   Purpose:  Ensures that INI file exists and is readable

        '   Called by:     GetDialogBoxDefaults1   SetUserDefaults1

        '   Calls:   Nothing

        '   Modification History:

        '         Date     Reason

        '   10/31/05       Changed INIFile to use new functions
        '   04/11/06       Changed from SharedAppPath to MyDocumentsRENVEVIA
        '   04/24/06       Any ErrorFlag returned means there is an error
        '--------------------------------------------------------------------------------

        Dim TempFNum As Integer
        Dim ErrString As String

        'error checking
        On Error Resume Next

        ErrorFlag = 0
        TempFNum = FreeFile()
        FileOpen(TempFNum, INI_FileName, OpenMode.Input)
        ' Error 53 is the Visual Basic file-not-found number, and it gets its own message. Any
        ' other nonzero error shows the generic message.
        If Err().Number = 53 Then  'file not found
            ErrString = INI_FileName & " file not found. Defaults must first be Set"
            ErrString = ErrString & " before they can be recalled as User defaults."
            VB.MsgBox(ErrString, MsgBoxStyle.Exclamation, AFTAppName)
        ElseIf Err().Number > 0 Then
            ErrString = "The following error occurred when opening file " & INI_FileName & ":" & vbCrLf
            ErrString = ErrString & vbCrLf & "      " & ErrorToString(Err().Number) & vbCrLf
            ErrString = ErrString & vbCrLf & "User defaults not obtained."
            VB.MsgBox(ErrString, MsgBoxStyle.Exclamation, AFTAppName)
        End If

        FileClose(TempFNum)
        ' ErrorFlag is -1 when Err is still nonzero after the close, and stays 0 otherwise.
        If Err().Number > 0 Then
            ErrorFlag = -1
        End If

    End Sub

    Public Sub CheckLock()

        '--------------------------------------------------------------------------------
        '   Purpose:  Checks the locked files table for current file

        '   Called by:  OpenDiagram   NewDiagram   UpdateFilesSummary

        '   Calls:  Nothing

        '   Modification History:

        '      Date       Reason
        '    9/05/07      changed number of lock states on the lock bar
        '--------------------------------------------------------------------------------


        Dim LockState As Integer

        '1--- get the lock state
        LockState = GetLockState()

        ' Only a lock state of 1 locks objects. Every other value unlocks them.
        If LockState = 1 Then
            Call Lock_Object(True)
        Else
            Call Lock_Object(False)
        End If

        '2--- Need to turn off the current editing tools
        FORMWorkspace.UndoFlag = editEnum.EditNone



        '3--- Need to reselect any selected pipes.
        FORMWorkspace.DiagramWS.RENVEVIAReSelectPipes()


    End Sub


    Private Sub ChangeRawDataOnMerge(ByRef ObjType As objtypesEnum, ByRef ObjIndex As Integer, ByRef OldKey As String, ByRef NumRawDataLocal As Integer, ByRef RawDataLine() As String, ByRef RawDataKeys() As String, ByRef RawDataNewKey() As String, ByRef RawDataDone() As Boolean, ByRef FoundAtIndex As Integer)

        '--------------------------------------------------------------------
        '   Purpose:  This function is called by MergeNetworkStructure
        '             when the data for a junction or pipe may need to get
        '             copied into a new RawDataSet
        '
        '             In particular, it is called ONLY IF A PIPE OR JUNCTION
        '             IS BEING COPIED FROM ANOTHER MODEL, NOT COMMON OR PROJECT DATA

        '   Called by:   MergeNetworkStructure   MergeMenu

        '   Calls: Nothing
        '---------------------------------------------------------------------

        If EXE_Mode Then
            On Error Resume Next
        End If
        FoundAtIndex = 0
        Dim RDSetIndex As Integer
        Dim NeedNewSet As Boolean
        Dim RDSIndex As Integer
        Dim Pointer As Integer
        Dim i As Integer

        Dim MyRawDataSet As CRawDataSet

        For i = 1 To NumRawDataLocal
            If RawDataKeys(i) = OldKey Then
                FoundAtIndex = i
                Exit For
            End If
        Next i

        ' If no entry matches, FoundAtIndex stays 0 and nothing is created, so the caller can tell
        ' the key was absent.
        If FoundAtIndex = 0 Then
            Exit Sub
        End If

        ' RawDataDone makes each local data line produce at most one data set, even when several
        ' merged objects share OldKey. Later calls reuse the key already stored in RawDataNewKey.
        If RawDataDone(FoundAtIndex) = False Then
            NeedNewSet = True

            'first see if OldKey RawDataset already exists here
            RDSetIndex = RawDataManager.GetDataSetIndex(OldKey)
            ' If a data set named OldKey already exists and holds identical data, OldKey is kept.
            ' Otherwise the line is stored under a fresh key.
            If RDSetIndex > 0 Then
                'check for identical data using same ObjType
                MyRawDataSet = New CRawDataSet
                ' Parsing starts at position 1 of the data line. Pointer is reset before the
                ' second parse as well.
                Pointer = 1
                MyRawDataSet.ParseDataSetData(RawDataLine(FoundAtIndex), Pointer, True)
                NeedNewSet = RawDataManager.RawDataSet(RDSetIndex).HasDataChanged(MyRawDataSet)
                MyRawDataSet = Nothing
            End If
            If NeedNewSet Then
                'this is a new set of data whether we actually have
                '    to create a new RawDataset or not.
                RawDataNewKey(FoundAtIndex) = RawDataManager.GetNextRawDataRef()
                RDSIndex = RawDataManager.CreateRawDataSet(RawDataNewKey(FoundAtIndex))
                'use the RawDataSet object to parse the info and store data
                Pointer = 1
                RawDataManager.RawDataSet(RDSIndex).ParseDataSetData(RawDataLine(FoundAtIndex), Pointer, True)

            Else
                'No new RawDataset is necessary: Use OldKey !
                RawDataNewKey(FoundAtIndex) = OldKey

            End If
            RawDataDone(FoundAtIndex) = True

        End If

    End Sub

    Sub ClearOptimizationData()

        '----------------------------------------------------------------------
        '   Purpose:  Clears the Optimization constraint sets for a model
        '             This is all of the Optimization data for a model since
        '             the constraints refer to pipes

        '             10/24/2008   This is called when you close a diagram,
        '             open a diagram, or Set default model directories.
        '             It is NOT called from closeall, since that command is
        '             used to change the base intended for optimization.
        '             Therefore, it is called form FilesSummary.ClearSummary().
        '             It is also called from MergeNetworkStruct().


        '    Called By:   CloseAll    MergeNetWorkStructure
        '                 FilesSummary.ClearSummary()
        '
        '----------------------------------------------------------------------

        Optimization.PipeConstraints.ClearAllSets()

        ' Each count is reset to 0 along with setting its array to Nothing, so the count and the
        ' list stay in agreement.
        Optimization.NumberOfProjectPipeSizeRanges = 0
        Optimization.PipeSizeRange = Nothing

        Optimization.CVConstraints.ClearAllSets()
        Optimization.NumberOfProjectCVLists = 0
        Optimization.CVLists = Nothing

        Optimization.PumpConstraints.ClearAllSets()
        Optimization.NumberOfProjectPumpLists = 0
        Optimization.PumpLists = Nothing

        Optimization.JctConstraints.ClearAllSets()
        Optimization.NumberOfProjectJctLists = 0
        Optimization.JctLists = Nothing

    End Sub

    ' '' Always specify a Form Usage, since this is the first call. User can change through
    ''  Spec Form, but once we have started a spec window, assume it stays (for this usage type).
    '   Private subs may assume that the spec window is in its original usage and skip setting
    '   of SpecWindowUsageFlag
    ''' <summary>Opens the spec window of the selected object at its default place (-1, -1) for usage.</summary>
    Sub OpenSpecWindow(Optional ByVal usage As specwinUsageEnum = specwinUsageEnum.specwinUsageNormal)
        OpenSpecWindow(-1, -1, usage)
    End Sub

    Sub OpenSpecWindow(ByRef PipeLeftShow As Single, ByRef PipeTopShow As Single, _
                      Optional ByRef SpecWindowUsageFlag As specwinUsageEnum = specwinUsageEnum.specwinUsageNormal)

        '--------------------------------------------------------------------------------
        '   Purpose:  Opens a JctSpecForm or PipeSpecForm in the Workspace
        '             ONLY if JctSpecForm is hidden, will JctSpecForm's positioning and
        '             sizing information be updated. PipeSpecForms assume that
        '             user corrections are permanent and the FORM stays where it
        '             was set during the modeless cycle.

        '   Called By:  SelectObjectGraphics()   DblClickSelectedGoShape()      
        '               PipeCommon.PipeDblClick()    commonGO.GoObject_DoubleClick()
        '               commonGO.PipeDblClick()
        '               FORMMDI.tb_WO_JctSpecs_Click   FORMMDI.tb_WO_PipeSpecs_Click
        '               FORMMDI.UngroupMenu_Click      FORMMDI.GroupMenu_Click      
        '               FORMMDI.tb_Edit_JctSpecs_Click    PipeCommon.PipeDeleteWS()

        '   Calls:  ShowJctSpecForm()

        '   Modification History:

        '       Date       Reason

        '   07/18/06       Added LeftShow and TopShow to preserve display position for previous call
        '   07/27/06       If Left and Top show are 0 at load time, set them to G_Left and G_Top
        '   12/15/06       Added JctIndex, PipeIndex paras, only check if >0 then open
        '   05/11/09       Add two group/ungroup caller procs
        '   05/26/09       Allow JctIndex in the JctSpecForm when cycling through specs
        '   07/14/09       Add overload to OpenSpecWindow
        '                  JctIndex, PipeIndex now handled in ShowJct/PipeSpecForm
        '   12/10/10       Implement PipeSEegDefde
        '   02/23/11       Additional protection against invalid indexes in loop
        '   06/16/11       Change Spec usage enum names (walking or walk-out)
        '--------------------------------------------------------------------------------

        Dim JSF As PipeForm
        Dim Confirm As Boolean

        ' The loop ends only when both indices are 0. Each pass must clear or change them, or the
        ' same window reopens.
        Do While (FORMWorkspace.WorkspaceJctIndex + FORMWorkspace.WorkspacePipeIndex) > 0
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' ***** WARNING *****  If 0 > WorkspaceJctIndex being changed or used anywhere
            '                     other than here, we chg this to if 0 <> WorkspaceJctIndex
            '                     Otherwise infinite loop problems
            If FORMWorkspace.WorkspaceJctIndex > 0 Then
                If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
                    If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                        Call WriteDebugLineToFile("  Calling ShowJctSpecForm", 0, "", 1, 0, False)
                    End If
                    Call ShowJctSpecForm(0, Confirm, SpecWindowUsageFlag, 0)
                    If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                        Call WriteDebugLineToFile("  Back from ShowJctSpecForm", 0, "", 1, 0, False)
                    End If
                Else
                    Call ShowJctSpecForm(1, Confirm, SpecWindowUsageFlag, 0)    ' 1 means append JctSpecForm to the MDI form
                    ' Jump targets are filled in only when they are still 0, so a target set
                    ' earlier is kept.
                    If FORMInput.JumpToJctIndex = 0 Then FORMInput.JumpToJctIndex = FORMWorkspace.WorkspaceJctIndex
                    If FORMInput.JumpToPipeIndex = 0 Then FORMInput.JumpToPipeIndex = FORMWorkspace.WorkspacePipeIndex
                End If

            ElseIf FORMWorkspace.WorkspacePipeIndex > 0 Then
                ' A new modal PipeForm is created on each pass, with its usage and pipe index set
                ' before it is shown.
                JSF = New PipeForm()
                JSF.FormUsage = SpecWindowUsageFlag
                JSF.CurrentPipeIndex = FORMWorkspace.WorkspacePipeIndex

                If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
                    ' A negative index passed to SelectObjectGraphics selects a pipe.
                    Call SelectObjectGraphics(-FORMWorkspace.WorkspacePipeIndex, False)
                End If

                JSF.ShowDialog()
                FORMWorkspace.OpeningSpecWindow = False

                ' If the pipe window is closed normally, only the pipe index is cleared. A
                ' JumpToJctIndex above 0 then makes the next pass open the junction window at that
                ' junction. Cancel clears both indices, which ends the loop.
                If JSF.Cancelled = False Then
                    ' The window stores the pipe's length at elevation 0: its ends are set to its
                    ' junctions' elevations again, as after the junction window.
                    If SpecWindowUsageFlag = specwinUsageEnum.specwinUsageNormal Or SpecWindowUsageFlag = specwinUsageEnum.specwinUsageNormalNoJump Then PipeObj(JSF.CurrentPipeIndex).SetEndElevationsToJcts()
                    FORMWorkspace.WorkspacePipeIndex = 0
                    'following added 7/10/2008 to reset JctIndex to first jct because PipeSpecForm
                    'now has a jump to first junction button.

                    If JSF.JumpToJctIndex > 0 Then
                        FORMWorkspace.WorkspaceJctIndex = JSF.JumpToJctIndex
                    End If
                Else
                    FORMWorkspace.WorkspacePipeIndex = 0
                    FORMWorkspace.WorkspaceJctIndex = 0
                End If
                JSF.Dispose()
            End If
            If GeneralDebugFlag = gendebugEnum.gendebugSpecWinClose Then
                Call WriteDebugLineToFile("  Checking loop -- J" & ToSTR(FORMWorkspace.WorkspaceJctIndex) & " -- P" & ToSTR(FORMWorkspace.WorkspacePipeIndex), 0, "", 1, 0, False)
            End If
        Loop
        UpdateJctImages()
        ' A property window ends the workspace's undo state, as a global edit does, and refreshes
        ' the list of undefined objects.
        FORMWorkspace.UndoFlag = editEnum.EditNone
        FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()

    End Sub


    Sub SetupObjectLabel(ByVal obj As AFTDiagramObject)

        Try
            Select Case obj.RENVEVIAType
                Case RENVEVIADiagramObjectType.Annotation
                    ' do nothing
                Case RENVEVIADiagramObjectType.Junction
                    ' do nothing
                Case RENVEVIADiagramObjectType.Pipe
                    ' Only pipes are relabeled here. Any exception from the label update is
                    ' ignored.
                    obj.RENVEVIAPipe.UpdateLabel(True)
            End Select
        Catch ex As Exception

        End Try

    End Sub
    Sub UpdateWorkspaceLabelFonts()
        With FORMWorkspace.DiagramWS
            Dim fname As String = .Font.Name
            Dim fsize As Single = .Font.Size
            Dim fbold As Integer = .Font.Bold
            Dim fitalic As Integer = .Font.Italic

        End With

    End Sub
    Sub UpdateWorkspaceLabels(Optional ByRef ObjI As Integer = 0)
        'this should be called in two cases:
        '  1) Have MORE THAN ONE object selected and change the color
        '       In this case, ObjI=0
        '  2) Have opened a diagram where ALL LABELS ARE OFF (Or could change NOT RENVEVIA behavior)
        '      In this case, ObjI is the index of the changed junction
        '                and (-ObjI) is the index of the changed pipe

        Dim J As Integer
        Dim P As Integer

        Try
            ' ObjI 0 relabels every junction and pipe. A negative ObjI is a pipe index and a
            ' positive one is a junction index. The whole diagram is repainted in every case.
            If ObjI = 0 Then
                For J = 1 To MaxJctIndex
                    JctObj(J).UpdateJctLabel(True)
                    JctObj(J).GoJunction.InvalidateViews()
                Next J
                For P = 1 To MaxPipeIndex
                    PipeObj(P).UpdateLabel(True)
                    PipeObj(P).GoPipe.InvalidateViews()
                Next P
            ElseIf ObjI < 0 Then
                PipeObj(Abs(ObjI)).UpdateLabel(True)
            Else
                JctObj(ObjI).UpdateJctLabel(True)
            End If
            FORMWorkspace.DiagramWS.Invalidate()
        Catch ex As Exception

        End Try

    End Sub


    Sub UpdateObjectLabel(ByVal Obj As AFTDiagramObject)
        Dim newlabel As String

        Try
            ' Exceptions are ignored, so a failed update leaves the old label text.
            Select Case Obj.RENVEVIAType
                Case RENVEVIADiagramObjectType.Annotation
                    ' do nothing
                Case RENVEVIADiagramObjectType.Junction
                    newlabel = Trim(Obj.RENVEVIAJunction.LabelText)
                    Obj.RENVEVIALabel.Text = newlabel

                    ' Only labels still at their default location are moved. A value of
                    ' JctLabelLoc outside 0 to 7 leaves the alignment unchanged.
                    If Obj.RENVEVIAJunction.WSLabelDefaultLocation = True Then
                        Select Case WorkspacePref.JctLabelLoc
                            ' Values 0 to 7 go clockwise from top center: 0 TopCenter, 2 Right, 4
                            ' BottomCenter, 6 Left.
                            Case 0
                                Obj.RENVEVIAAlignLabel(RENVEVIADiagramAlign.TopCenter)
                            Case 1
                                Obj.RENVEVIAAlignLabel(RENVEVIADiagramAlign.TopRight)
                            Case 2
                                Obj.RENVEVIAAlignLabel(RENVEVIADiagramAlign.Right)
                            Case 3
                                Obj.RENVEVIAAlignLabel(RENVEVIADiagramAlign.BottomRight)
                            Case 4
                                Obj.RENVEVIAAlignLabel(RENVEVIADiagramAlign.BottomCenter)
                            Case 5
                                Obj.RENVEVIAAlignLabel(RENVEVIADiagramAlign.BottomLeft)
                            Case 6
                                Obj.RENVEVIAAlignLabel(RENVEVIADiagramAlign.Left)
                            Case 7
                                Obj.RENVEVIAAlignLabel(RENVEVIADiagramAlign.TopLeft)
                        End Select
                    End If
                Case RENVEVIADiagramObjectType.Pipe
                    newlabel = Trim(Obj.RENVEVIAPipe.LabelText)
                    Obj.RENVEVIALabel.Text = newlabel
            End Select
        Catch ex As Exception

        End Try


    End Sub


    Sub SwitchAndDeleteLabel(ByRef ObjIndex As Integer)

        '--------------------------------------------------------------------------------
        '   Purpose:  Handles SwitchAndDelJct for the GoAnnotationText object

        '               A Jct deletion may result in the automatic deletion of a text
        '               annotation.  This subroutine is simpler than SwitchAndDelJct (in ANNMOD)
        '               or SwitchAndDelAnnotation (in ANNOTATEMGT), because the deleted
        '               objects are only referred to from the Jct.
        '               No value in a subroutine is used to deleted the Jct label.

        '   Called by:  SwitchAndDelJct  SwitchAndAddJunction  SwitchAndDelPipe SwitchAndAddPipe

        '   Calls:   Nothing

        '   Modification History:

        '     Date         Reason

        '   01/12/11       Eliminate pipe label objects; now handled internally in pipe
        '--------------------------------------------------------------------------------

        Dim ObjMatch As Integer
        Dim LabelIndex As Integer

        ' A positive index is a junction and any other value is a pipe, taken by absolute value.
        ' The label index is cleared before the count is changed.
        If ObjIndex > 0 Then
            ObjMatch = ObjIndex
            LabelIndex = JctObj(ObjMatch).WSLabelIndex
            JctObj(ObjMatch).WSLabelIndex = 0
        Else
            ObjMatch = Abs(ObjIndex)
            LabelIndex = PipeObj(ObjMatch).WSLabelIndex
            PipeObj(ObjMatch).WSLabelIndex = 0
        End If
        ' The label count drops only if the object actually had a label, that is, an index above
        ' 0.
        If LabelIndex > 0 Then MaxWSLabelIndex = MaxWSLabelIndex - 1

    End Sub

    Function OKToAddNewPipe() As Boolean

        '----------------------------------------------------------------
        '  Purpose:  Allows better control for adding new objects to DIagrams

        '  Called By:  SwitchAndAddPipe   UngroupMenu_Click

        '  Calls; Nothing

        '  Modification History:

        '  01/08/2003       New Function 
        '----------------------------------------------------------------

        Dim ErrString As String

        OKToAddNewPipe = True
        ErrString = ""


        ' The check looks one past the current maximum. For example, with 50 allowed and
        ' MaxPipeIndex at 50, the add is refused.
        If (MaxPipeIndex + 1) > MaxAllowedPipes Then
            If DemoType = 1 Then
                ErrString = "Cannot add new pipe. Maximum number of pipes allowed in Demo Option 1 is " & Str(MaxAllowedPipes) & "."
            Else
                ErrString = "Cannot add new pipe. Maximum number of pipes allowed is " & ToSTR(MaxAllowedPipes) & "."
            End If
        End If

        ' Any non-empty message means refusal. The caller gets False after the message box is
        ' shown.
        If Len(ErrString) > 0 Then
            OKToAddNewPipe = False
            Call VB.MsgBox(ErrString, MsgBoxStyle.Information, AFTAppName)
        End If

    End Function

    Function OKToAddNewJunction() As Boolean

        '----------------------------------------------------------------
        '  Purpose:  Allows better control for adding new objects to Diagrams

        '  Calls; MsgBox 

        '  Called By:  SwitchAndAddJct   UndoPaste   RedoPaste  SwitchAndAddPipe

        '  Modification History:

        '  01/09/03
        '----------------------------------------------------------------

        Dim ErrString As String

        OKToAddNewJunction = True
        ErrString = ""

        ' When DemoType is below 3, the limit message is shown. At 3 or above, any add past the
        ' limit is refused with the sample-file message.
        If ((MaxJctIndex + 1) > MaxAllowedJcts) And (DemoType < 3) Then
            ErrString = "Cannot add new junction. Maximum number of junctions allowed is " & ToSTR(MaxAllowedJcts) & "."

        ElseIf ((MaxJctIndex + 1) > MaxAllowedJcts) Then
            ErrString = "Cannot add pipes or junctions in Demo Option 3. You may only open one of the eight provided Sample files."
        End If

        If Len(ErrString) > 0 Then
            OKToAddNewJunction = False
            Call VB.MsgBox(ErrString, MsgBoxStyle.Information, AFTAppName)
        End If

    End Function

    Sub AddPipeToSelectedGroup(ByRef PipeIndex As Integer)

        ' The arrays are 1-based and grow by one slot. There is no duplicate check, so adding a
        ' pipe that is already selected counts it twice.
        PipeObj(PipeIndex).Selected = True
        NumberSelectedPipes = NumberSelectedPipes + 1
        ReDim Preserve SelectPipeArray(NumberSelectedPipes)
        SelectPipeArray(NumberSelectedPipes) = PipeIndex
    End Sub

    Sub AddAnnotationToSelectedGroup(ByRef AnnotationIndex As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' This is 1-based and grows by one slot, and the annotation manager is told to select the
        ' same index.
        NumberSelectedAnnotations = NumberSelectedAnnotations + 1
        ReDim Preserve SelectAnnotationArray(NumberSelectedAnnotations)
        SelectAnnotationArray(NumberSelectedAnnotations) = AnnotationIndex
        COMPDATA.AnnotationMgr.SelectAnnotation(1, AnnotationIndex)

    End Sub

    Sub AddJctToSelectedGroup(ByRef JctIndex As Integer)

        ' This is 1-based and grows by one slot, with no duplicate check, as with pipes.
        JctObj(JctIndex).Selected = True
        NumberSelectedJunctions = NumberSelectedJunctions + 1
        ReDim Preserve SelectJctArray(NumberSelectedJunctions)
        SelectJctArray(NumberSelectedJunctions) = JctIndex
    End Sub

    Sub RemovePipeFromSelectedGroup(ByRef PipeIndex As Integer)

        Dim I As Integer
        Dim DeleteIndex As Integer

        PipeObj(PipeIndex).Selected = False

        ' With one selected pipe, the count drops to 0 without checking which pipe was in the
        ' array.
        If NumberSelectedPipes = 1 Then
            NumberSelectedPipes = 0
        Else
            DeleteIndex = 0
            For I = 1 To NumberSelectedPipes
                If SelectPipeArray(I) = PipeIndex Then
                    DeleteIndex = I
                    Exit For
                End If
            Next I


            ' If the pipe is not in the array, its Selected flag is still cleared but the count is
            ' unchanged.
            If DeleteIndex > 0 Then
                ' The last entry is moved into the freed slot, so selection order is not kept.
                ' Only the count shrinks; the array keeps its length.
                SelectPipeArray(DeleteIndex) = SelectPipeArray(NumberSelectedPipes)
                NumberSelectedPipes = NumberSelectedPipes - 1
            End If
        End If
    End Sub

    Sub RemoveJctFromSelectedGroup(ByRef JctIndex As Integer)

        Dim I As Integer
        Dim DeleteIndex As Integer

        JctObj(JctIndex).Selected = False

        ' With one selected junction, the count drops to 0 without checking which junction was in
        ' the array.
        If NumberSelectedJunctions = 1 Then
            NumberSelectedJunctions = 0
        Else
            DeleteIndex = 0
            For I = 1 To NumberSelectedJunctions
                If SelectJctArray(I) = JctIndex Then
                    DeleteIndex = I
                    Exit For
                End If
            Next I

            If DeleteIndex > 0 Then
                ' The last entry is moved into the freed slot, as with pipes, and only the count
                ' shrinks.
                SelectJctArray(DeleteIndex) = SelectJctArray(NumberSelectedJunctions)
                NumberSelectedJunctions = NumberSelectedJunctions - 1
            End If
        End If
    End Sub

    Sub RemoveAnnotationFromSelectedGroup(ByRef AnnotationIndex As Integer)

        'These are all in the Workspace; when doing Erase all, not all annotation are in SelectJctArray
        '   A while loop with this same code looping on SelectJctArray
        ' did not work in the Workspace
        COMPDATA.AnnotationMgr(AnnotationIndex).Selected = False
        ' The whole selection state is rebuilt from the Selected flags rather than by removing one
        ' array entry.
        Call SetSelectedArrays()

    End Sub

    Function GetGridSize() As Integer

        Dim ActualCellSize As Integer
        Const BaseGridSize As Integer = 32

        ' Index 0 gives 0, 1 gives 8, 2 gives 32 and 3 gives 64. Any other index gives 0.
        Select Case COMPDATA.WorkspacePref.GridSizeIndex

            Case 0
                ActualCellSize = 0
            Case 1
                ActualCellSize = CInt(BaseGridSize / 4)
            Case 2
                ActualCellSize = BaseGridSize
            Case 3
                ActualCellSize = BaseGridSize * 2
        End Select

        Return ActualCellSize

    End Function

    Public Function GetWorkspaceColor() As System.Drawing.Color

        If ScenarioMgr Is Nothing Then
            Return COMPDATA.WorkspacePref.WorkspaceBaseColor
        End If
        ' A current scenario number of 0, or one above NumScenarios, falls back to the base color.
        If ScenarioMgr.CurrentNumber > ScenarioMgr.NumScenarios _
           Or ScenarioMgr.CurrentNumber = 0 Then
            Return COMPDATA.WorkspacePref.WorkspaceBaseColor
        End If

        ' A disconnected scenario always takes the optimized color, whatever its generation.
        If ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).DisconnectedFlag Then
            Return COMPDATA.WorkspacePref.WorkspaceOptimizedColor
        End If
        ' Generation 0 gives the base color, 1 gives the child color, and 2 or more gives the
        ' grandchild color.
        Select Case ScenarioMgr.Generation
            Case 0
                Return COMPDATA.WorkspacePref.WorkspaceBaseColor
            Case 1
                Return COMPDATA.WorkspacePref.WorkspaceChildColor
            Case Else
                Return COMPDATA.WorkspacePref.WorkspaceGrandChildColor
        End Select

    End Function


End Module
