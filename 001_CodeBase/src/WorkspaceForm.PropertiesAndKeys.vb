' Holds the workspace form's view state and routes keyboard input on the diagram. UndoFlag and
' WorkspaceMode are setters with side effects: the first empties the diagram's undo history and
' refreshes the edit menus, and the second resets the toolbox buttons, cursors and renumber
' overlay before applying the new mode. BackgroundPicturePath loads or unloads the background
' image, keeping BackgroundPictureExists and the menu caption in step. The key handlers open
' editors for a single selection or drop back to the None mode. FindPipeNumber hit-tests pipes,
' and initializeToolbox fills the toolbox array and wires its handlers. Option Compare Text makes
' the file's string comparisons case-insensitive.
Option Compare Text

Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard

Partial Friend Class WorkspaceForm
	Inherits System.Windows.Forms.Form

    Public Property SaveLastViewFlag() As Boolean
        Get
            Return mSaveLastViewFlag
        End Get
        Set(ByVal Value As Boolean)
            mSaveLastViewFlag = Value
        End Set
    End Property

#Region "Undo Vars "
    ''' <summary>
    ''' The setter resets RedoFlag on every assignment. For any value other than EditGO it aborts
    ''' the diagram's open transaction and empties its undo history, so that edit cannot be undone
    ''' through the diagram. It refreshes the edit menus last, after both flags have their new
    ''' values.
    ''' </summary>
    Public Property UndoFlag() As GlobalMod.editEnum
        Get
            UndoFlag = mUndoFlag
        End Get
        Set(ByVal Value As GlobalMod.editEnum)
            mUndoFlag = Value
            ' This runs even when the new value equals the old one, so any assignment removes
            ' redo.
            RedoFlag = False
            If Value = GlobalMod.editEnum.EditGO Then
                'editenum.editgo = AFT TRANSACTIONS
            Else
                'we no longer clear stack here as we are going to keep a stack to preserve undo status over save-close-opens
                DiagramWS.AbortTransaction()
                DiagramWS.Document.UndoManager.Clear() 'clears out the undomanager undos everytime a non AFT action is performed. Keeps undostack from getSTDATA that is dumped to DB 
            End If

            WORKMOD.UpdateEditMenus()
        End Set
    End Property
#End Region

    '------------------------------------------------------------------------------------------------------------
    Public Property RedoFlag() As Boolean
        Get
            Return _RedoFlag
        End Get
        Set(ByVal Value As Boolean)
            ' Plain storage, but the UndoFlag setter writes False here on every assignment. When
            ' both change, set RedoFlag after UndoFlag or the value is lost.
            _RedoFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' Written by the BackgroundPicturePath setter, True only after an image loads, and set to
    ''' False by Form_Initialize_Renamed.
    ''' </summary>
    Public Property BackgroundPictureExists() As Boolean
        Get
            Return _BackgroundPictureExists
        End Get
        Set(ByVal Value As Boolean)
            _BackgroundPictureExists = Value
        End Set
    End Property


    '----------------------------------------------------------------------
    ' @param   Value:  element of enuworkspaceMode
    ' This routine sets the Workspace mode at the workspace level.  If
    '   there is a previous mode, turn the corresponding toolbox button
    '   off.  Turna ON the button for the new mode. 
    '----------------------------------------------------------------------
    Public Property WorkspaceMode() As workspaceModeEnum
        Get
            ' The stored field is converted back to the enum on every read.
            Return CType(mvarWorkspaceMode, GlobalMod.workspaceModeEnum)
        End Get
        Set(ByVal Value As workspaceModeEnum)

            ' Both toolbox buttons, HoldWorkspaceState, the renumber overlay and the cursors are
            ' reset first. Each mode then sets only what differs. None, RenumberWizard and any mode
            ' not listed end with nothing checked and the default cursor.
            mvarWorkspaceMode = Value

            ToolboxAnnotation.Checked = False
            ToolboxPipe.Checked = False
            HoldWorkspaceState = False
            DiagramRenumber.Visible = False

            DiagramWS.Cursor = Cursors.Default
            DiagramWS.DefaultCursor = Cursors.Default

            Select Case Value
                Case workspaceModeEnum.workspaceModeAnnotate
                    ToolboxAnnotation.Checked = True

                    DiagramWS.Cursor = Cursors.Cross
                    DiagramWS.DefaultCursor = Cursors.Cross
                Case workspaceModeEnum.workspaceModeDrawSinglePipe
                    ToolboxPipe.Checked = True


                    DiagramWS.Cursor = Cursors.Cross
                    DiagramWS.DefaultCursor = Cursors.Cross
                Case workspaceModeEnum.workspaceModeDrawMultiplePipe
                    ToolboxPipe.Checked = True

                    DiagramWS.Cursor = Cursors.Cross
                    DiagramWS.DefaultCursor = Cursors.Cross
                    ' Only the multiple-pipe mode sets HoldWorkspaceState, which is its sole
                    ' difference from the single-pipe mode: same button and same cursor.
                    HoldWorkspaceState = True
                Case workspaceModeEnum.workspaceModeNone
                Case workspaceModeEnum.workspaceModeRenumberWizard
                    ' The renumber overlay covers the diagram, showing it as the workspace does,
                    ' and takes the clicks that renumber its objects.
                    DiagramRenumber.Observed = DiagramWS
                    DiagramRenumber.DocScale = DiagramWS.DocScale
                    DiagramRenumber.DocPosition = DiagramWS.DocPosition
                    DiagramRenumber.Visible = True
                    DiagramRenumber.BringToFront()
            End Select

        End Set
    End Property


    ''' <summary>
    ''' An empty value unloads the picture and a non-empty value tries to load it. A failed load
    ''' calls this setter again with "", so every failure ends in the unloaded state.
    ''' </summary>
    Public Property BackgroundPicturePath() As String
        Get
            Return mvarbackgroundPicturePath
        End Get
        Set(ByVal Value As String)
            Dim prevVal As String

            Try

                ' In VB, Nothing compares equal to "", so a null path also takes the unload
                ' branch.
                If Value = "" Then
                    BackgroundPictureExists = False
                    DiagramWS.BackgroundImage = Nothing
                    Dim tmpImgObj As Northwoods.Go.GoImage = Nothing
                    ' Only the last GoImage found in the background layer keeps a reference, so
                    ' only that one has its image cleared.
                    For Each tmpGoObj As Northwoods.Go.GoObject In DiagramWS.BackgroundLayer
                        If TypeOf tmpGoObj Is Northwoods.Go.GoImage Then tmpImgObj = CType(tmpGoObj, Northwoods.Go.GoImage)
                    Next
                    If tmpImgObj Is Nothing Then
                        'do nothing
                    Else
                        tmpImgObj.Image = Nothing
                    End If

                    mvarbackgroundPicturePath = ""

                    ' The menu caption holds the Load wording while no picture is loaded and
                    ' switches to Unload only after a successful load.
                    FORMMenus.tb_File_LoadBackgroundPicture.Text = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupMENUS, "&Load Background Picture...", "", "", "", "")
                Else
                    prevVal = mvarbackgroundPicturePath
                    ' The new path is stored before the load is tried. If the load fails, the
                    ' picture is unloaded, so no picture is shown or recorded.
                    mvarbackgroundPicturePath = Value

                    Try

                        'load the image
                        DiagramWS.AFTBackgroundImage.Image = Image.FromFile(Value)
                        DiagramWS.AFTBackgroundImage.Printable = True

                        'set the scaling to Preferences scaling factor
                        DiagramWS.AFTBackgroundImage.Width = DiagramWS.AFTBackgroundImage.Width * COMPDATA.WorkspacePref.BackgroundPictureScaling
                        DiagramWS.AFTBackgroundImage.Height = DiagramWS.AFTBackgroundImage.Height * COMPDATA.WorkspacePref.BackgroundPictureScaling
                        BackgroundPictureExists = True

                        FORMMenus.tb_File_LoadBackgroundPicture.Text = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupMENUS, "Un&load Background Picture", "", "", "", "")

                    Catch fileNotFound As System.IO.FileNotFoundException
                        MsgBox("There was a problem loading the background image. " & _
                               vbCrLf & " File Not Found: " & fileNotFound.Message, MsgBoxStyle.OkOnly, AFTAppName)

                        ' The recursive call with "" runs the unload branch, which overwrites the
                        ' path stored above, clears the image and restores the Load caption.
                        BackgroundPicturePath = ""
                    Catch ex As Exception
                        MsgBox("There was a problem loading the background image. " & _
                               vbCrLf & " It may be too large or the wrong file type." & _
                               vbCrLf & vbCrLf & _
                               "Try making your background image smaller and then rescale the image under tools-->Options", MsgBoxStyle.OkOnly, AFTAppName)

                        BackgroundPicturePath = ""
                    End Try
                End If


            Catch ex As Exception
                ' Reached for errors outside the inner load attempt, including ones thrown while
                ' unloading; the picture is marked absent with no message.
                BackgroundPictureExists = False
                mvarbackgroundPicturePath = ""
            End Try

        End Set
    End Property


    ''' <summary>
    ''' BuildKeyboardString fills Info and NumInfoPoints by reference. The dialog is then placed 4
    ''' pixels inside the workspace's top-left corner, converted to screen coordinates, and shown
    ''' modally. It is disposed once it closes.
    ''' </summary>
    Friend Sub ShowHints()
        Dim frmInfo As New InfoForm
        Dim Info() As String
        Dim NumInfoPoints As Integer

        With frmInfo
            .Text = "Keyboard Shortcuts"
            .LBL_Header.Text = "Quick Reference of Workspace and Properties Window Keyboard Shortcuts:"

            BuildKeyboardString(Info, NumInfoPoints)
            .HelpTopic = 589
            Dim tpos As PointF = Me.PointToScreen(DiagramWS.Location)
            .ShowDataWithArray(CInt(tpos.X + 4), CInt(tpos.Y + 4), Info, NumInfoPoints, True, True)
        End With
        frmInfo.ShowDialog()
        frmInfo.Dispose()
    End Sub

    ''' <summary>
    ''' Closing is left to the MDI form's renumber wizard menu routine rather than done here.
    ''' </summary>
    Friend Sub BTN_CloseWizard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        FORMMDI.MNU_EditRenumberWizard()
    End Sub

    ''' <summary>
    ''' Scans pipes from MaxPipeIndex down to 1, so where pipes overlap the highest index wins. Each
    ''' pipe shown on the workspace is tested segment by segment between consecutive vertices with a
    ''' tolerance of 8. The first hit sets PipeIndex, increments Action and returns. PipeIndex stays
    ''' 0 when nothing is hit.
    ''' </summary>
    Friend Sub FindPipeNumber(ByRef PipeIndex As Integer, ByRef X As Single, ByRef Y As Single, Optional ByRef Action As Integer = 0)

        Dim Xt_2 As Single
        Dim Yt_2 As Single
        Dim xt_1 As Single
        Dim yt_1 As Single
        Dim Xpointer As Single

        Dim intj As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If
        PipeIndex = 0
        Xpointer = 8
        For intj = MaxPipeIndex To 1 Step -1
            If PipeObj(intj).ShowOnWorkspace Then
                Dim l As Integer
                l = 1
                ' The Do loop runs at least once, so segment 1–2 is always tested. With
                ' NumVerticies = 3, l = 2 tests 1–2 and l = 3 tests 2–3, then 3 < 3 ends the loop.
                Do
                    l = l + 1
                    With PipeObj(intj)
                        Xt_2 = .Xwksp(l - 1)
                        Yt_2 = .Ywksp(l - 1)
                        xt_1 = .Xwksp(l)
                        yt_1 = .Ywksp(l)
                    End With
                    If IsMouseClickOnLine(X, Y, Xt_2, Yt_2, xt_1, yt_1, Xpointer) Then
                        PipeIndex = intj
                        Action = Action + 1
                        Exit Sub
                    End If

                Loop While l < PipeObj(intj).NumVerticies


            End If
        Next intj

    End Sub

    ''' <summary>
    ''' Sets the form's starting state. Assigning UndoFlag runs its setter, which touches DiagramWS
    ''' and the edit menus, so both must already exist when this is called.
    ''' </summary>
    Friend Sub Form_Initialize_Renamed()
        Zoom = 1
        ReadyToUpdate = True
        UndoString = ""
        UndoFlag = GlobalMod.editEnum.EditNone
        WorkspacePipeIndex = 0
        WorkspaceJctIndex = 0
        MarginLeft = -1
        MarginRight = -1
        MarginTop = -1
        MarginBottom = -1
        FitToPage = 0
        AllBW = 0
        PrintBWIcons = 0
        PrintBackgroundPicture = 0
        PrintGrid = 0
        MaxNumHandles = 11
        ClearLastView()
        SaveLastViewFlag = True
        BackgroundPictureExists = False
        MouseDownOccurred = False
        mvarToolboxState = 0
        ResizingToolbox = False


    End Sub

    ''' <summary>
    ''' Keys are ignored in Prepaste mode and while the renumber overlay is shown. L turns on the
    ''' lock display until Form_KeyUp resets it. Escape returns to the None mode. Enter with exactly
    ''' one selected object replays a double-click on it with empty input arguments.
    ''' </summary>
    Public Sub Form_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If WorkspaceMode = workspaceModeEnum.workspaceModePrepaste Then
        Else
            If DiagramRenumber.Visible Then Exit Sub
            DiagramWS.Invalidate()
            If eventArgs.KeyCode = Keys.L Then
                ShowLockState = ShowLockStateEnum.All
            End If
            If eventArgs.KeyCode = Keys.Escape Then
                setWorkspaceMode(workspaceModeEnum.workspaceModeNone)
            End If
            If eventArgs.KeyCode = Keys.Return AndAlso DiagramWS.Selection.Count = 1 Then
                Dim selectedObjects() As Northwoods.Go.GoObject = DiagramWS.Selection.CopyArray()
                Dim clickArgs As New Northwoods.Go.GoObjectEventArgs(selectedObjects(0), New Northwoods.Go.GoInputEventArgs())
                vw_ObjectDoubleClicked(Nothing, clickArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter outside the renumber wizard opens an editor only when exactly one item of exactly one
    ''' kind is selected. It reads slot 1 of the matching selection array. Any other mix of
    ''' selection does nothing.
    ''' </summary>
    Public Sub FormWorkspace(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If EXE_Mode Then
            On Error Resume Next
        End If
        If KeyAscii = 13 And Not (WorkspaceMode = workspaceModeEnum.workspaceModeRenumberWizard) Then
            If NumberSelectedPipes = 0 And NumberSelectedJunctions = 1 And NumberSelectedAnnotations = 0 Then
                WorkspaceJctIndex = SelectJctArray(1)
                IMG_Junction_DoubleClick(JctObj(SelectJctArray(1)).GoJunction)
            ElseIf NumberSelectedPipes = 1 And NumberSelectedJunctions = 0 And NumberSelectedAnnotations = 0 Then
                Dim PipeIndex As Integer = SelectPipeArray(1)
                Me.LIN_Pipe_DblClick(0, 0, PipeIndex)
                ' Resetting UndoFlag after the pipe dialog runs its setter, which clears the
                ' diagram's undo history.
                UndoFlag = GlobalMod.editEnum.EditNone
            ElseIf NumberSelectedPipes = 0 And NumberSelectedJunctions = 0 And NumberSelectedAnnotations = 1 Then
                WORKMOD.EditAnnotation(1, SelectAnnotationArray(1))
            End If
        End If
        ' The character is written back unchanged, and only a zero code is marked handled.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Every key release clears the lock display. Outside Prepaste, releasing any key except the
    ''' IME ProcessKey, including Shift or Control, also ends the current mode, such as pipe
    ''' drawing.
    ''' </summary>
    Friend Sub Form_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ShowLockState = ShowLockStateEnum.None
        DiagramWS.Invalidate()
        If WorkspaceMode = workspaceModeEnum.workspaceModePrepaste Then
        Else
            If eventArgs.KeyCode = Keys.ProcessKey Then Exit Sub
            setWorkspaceMode(workspaceModeEnum.workspaceModeNone)
        End If
    End Sub

    ''' <summary>
    ''' Slot 0 of IMG_Toolbox is never filled; indexes 1 to 29 double as junction type numbers for
    ''' IsJctTypeValidForApp and JunctionTypeText. Types not valid for the application are hidden
    ''' and get no handlers.
    ''' </summary>
    Public Sub initializeToolbox()
        IMG_Toolbox(1) = IMGToolbox01
        IMG_Toolbox(2) = IMGToolbox02
        IMG_Toolbox(3) = IMGToolbox03
        IMG_Toolbox(4) = IMGToolbox04
        IMG_Toolbox(5) = IMGToolbox05
        IMG_Toolbox(6) = IMGToolbox06
        IMG_Toolbox(7) = IMGToolbox07
        IMG_Toolbox(8) = IMGToolbox08
        IMG_Toolbox(9) = IMGToolbox09
        IMG_Toolbox(10) = IMGToolbox10
        IMG_Toolbox(11) = IMGToolbox11
        IMG_Toolbox(12) = IMGToolbox12
        IMG_Toolbox(13) = IMGToolbox13
        IMG_Toolbox(14) = IMGToolbox14
        IMG_Toolbox(15) = IMGToolbox15
        IMG_Toolbox(16) = IMGToolbox16
        IMG_Toolbox(17) = IMGToolbox17
        IMG_Toolbox(18) = IMGToolbox18
        IMG_Toolbox(19) = IMGToolbox19
        IMG_Toolbox(20) = IMGToolbox20
        IMG_Toolbox(21) = IMGToolbox21
        IMG_Toolbox(22) = IMGToolbox22
        IMG_Toolbox(23) = IMGToolbox23
        IMG_Toolbox(24) = IMGToolbox24
        IMG_Toolbox(25) = IMGToolbox25
        IMG_Toolbox(26) = IMGToolbox26
        IMG_Toolbox(27) = IMGToolbox27
        IMG_Toolbox(28) = IMGToolbox28
        IMG_Toolbox(29) = IMGToolbox29

        Dim ToolIndex As Integer
        For ToolIndex = 1 To 29
            If IsJctTypeValidForApp(ToolIndex) Then
                IMG_Toolbox(ToolIndex).ToolTipText = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupJCT_TYPE, COMPDATA.JunctionTypeText(ToolIndex), "", "", "", "")
                ' AddHandler attaches again on every call, so running this routine twice would
                ' fire each handler twice; ToolboxInitialized is set only after the loop.
                AddHandler IMG_Toolbox(ToolIndex).DragOver, AddressOf IMG_Toolbox_DragOver
                AddHandler IMG_Toolbox(ToolIndex).GiveFeedback, AddressOf IMG_Toolbox_GiveFeedback
                AddHandler IMG_Toolbox(ToolIndex).MouseDown, AddressOf IMG_Toolbox_MouseDown
                ' MouseEnter is routed to the MouseMove handler.
                AddHandler IMG_Toolbox(ToolIndex).MouseEnter, AddressOf IMG_Toolbox_MouseMove
                AddHandler IMG_Toolbox(ToolIndex).MouseUp, AddressOf IMG_Toolbox_MouseUp
            Else
                IMG_Toolbox(ToolIndex).Visible = False
            End If
        Next ToolIndex
        ToolboxInitialized = True
    End Sub
End Class
