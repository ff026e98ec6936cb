Option Strict Off
Option Explicit On

Imports System.Windows.Forms

#If DevExpProject = 0 Then
Imports C1.Win.C1Chart
#End If
Friend Class CAnnotateMgr

    Private mvarNumAnnotations As Int32
    Private mvarAnnotate() As CAnnotation

    Private mvarNumWkspAnnotObj As Int32
    Private mvarNumVRAnnotObj As Int32


    Public Sub RemoveAllReferenceToScenario(ByRef ScenarioPathName As String)

        Dim AnnotationIndex As Int32
        
        If EXE_Mode = True Then On Error Resume Next

        For AnnotationIndex = 1 To mvarNumAnnotations

            mvarAnnotate(AnnotationIndex).RemoveScenario(ScenarioPathName)

        Next AnnotationIndex

    End Sub
    Public Sub SetShownAnnotSameAsScenario(ByRef FromScenarioPath As String, ByRef ToScenarioPath As String)
        Dim AnnotationIndex As Int32
        
        If EXE_Mode = True Then On Error Resume Next

        For AnnotationIndex = 1 To NumAnnotations
            mvarAnnotate(AnnotationIndex).DupShowInScenario(FromScenarioPath, ToScenarioPath)
        Next AnnotationIndex
    End Sub
    Default Public Property Annotation(ByVal Index As Int32) As CAnnotation
        Get
            If EXE_Mode = True Then On Error Resume Next

            Annotation = Nothing

            If Index > 0 And Index <= mvarNumAnnotations Then

                Annotation = mvarAnnotate(Index)

            End If

        End Get
        Set(ByVal value As CAnnotation)
          
            If EXE_Mode = True Then On Error Resume Next

            If Index > 0 And Index <= mvarNumAnnotations Then
                mvarAnnotate(Index) = Nothing
                mvarAnnotate(Index) = value
            End If

        End Set
    End Property

    Public ReadOnly Property GetAnnotationIndex(ByVal annot As AFTDiagramAnnotation) As Int32
        Get
            Dim i As Int32
            If mvarAnnotate Is Nothing Then
                Return 0
            End If
            For i = 1 To mvarAnnotate.Length - 1
                If annot Is mvarAnnotate(i).GoAnnotation Then
                    Return i
                End If
            Next

            Return 0
        End Get
    End Property
    Public ReadOnly Property Item(ByVal Index As Int32) As CAnnotation
        Get
            Return Annotation(Index)
        End Get
    End Property

    ''' <summary>The annotation whose ID is ID, or Nothing.</summary>
    Public Function GetAnnotationByID(ByVal ID As Int32) As CAnnotation
        For i As Int32 = 1 To mvarNumAnnotations
            If mvarAnnotate(i).ID = ID Then Return mvarAnnotate(i)
        Next
        Return Nothing
    End Function

    ''' <summary>The highest annotation ID in use, 0 when there is none.</summary>
    Public Function GetMaxID() As Int32
        Dim MaxID As Int32 = 0
        For i As Int32 = 1 To mvarNumAnnotations
            If mvarAnnotate(i).ID > MaxID Then MaxID = mvarAnnotate(i).ID
        Next
        Return MaxID
    End Function

    Public ReadOnly Property NumAnnotations() As Int32
        Get

            NumAnnotations = mvarNumAnnotations

        End Get
    End Property
    Public Sub ClearAllAnnotations()
        Dim AnnotationIndex As Int32
        
        If EXE_Mode = True Then On Error Resume Next

        Me.ClearImages(0)

        For AnnotationIndex = 1 To mvarNumAnnotations

            mvarAnnotate(AnnotationIndex) = Nothing

        Next AnnotationIndex

        mvarNumAnnotations = 0
        mvarNumWkspAnnotObj = 0
        mvarNumVRAnnotObj = 0

    End Sub
    Public Sub ClearImages(ByRef FormType As Int32)

        Dim AnnotationIndex As Int32
       
        If EXE_Mode = True Then On Error Resume Next

        For AnnotationIndex = 1 To mvarNumAnnotations

            If FormType = 0 Or FormType = 1 Then

                If mvarAnnotate(AnnotationIndex).ImageIndex(1) > 0 Then
                    mvarAnnotate(AnnotationIndex).ImageIndex(1) = 0
                    mvarNumWkspAnnotObj = mvarNumWkspAnnotObj - 1
                End If

            End If

            If FormType = 0 Or FormType = 2 Then

                If mvarAnnotate(AnnotationIndex).ImageIndex(2) > 0 Then
                    mvarAnnotate(AnnotationIndex).ImageIndex(2) = 0
                    mvarNumVRAnnotObj = mvarNumVRAnnotObj - 1
                End If

            End If

        Next AnnotationIndex

    End Sub
    Public Sub CreateVSDrawObj(ByRef ActiveFormIndex As Int32, ByRef AnnotationNumber As Int32)
        Dim AnnotNumber As Int32
        Dim ShowAnnotThisScen As Boolean

        If EXE_Mode = True Then On Error Resume Next

        If AnnotationNumber < 1 Then
            AnnotNumber = mvarNumAnnotations
        Else
            AnnotNumber = AnnotationNumber
        End If
        If HideAllAnnotations Then Exit Sub
        If mvarAnnotate(AnnotNumber).ImageIndex(ActiveFormIndex) > 0 Then Exit Sub

        ShowAnnotThisScen = False

        With mvarAnnotate(AnnotNumber)

            If .OwnerForm = ActiveFormIndex Or .ShowOnVR = True Then
                If .Hidden(ActiveFormIndex, ScenarioMgr.CurrentPathName) = True Then
                    ShowAnnotThisScen = False
                ElseIf .ShowText = False And .ShowTextBox = False Then
                    ShowAnnotThisScen = False
                Else
                    If .AnchorType = AnchorTypeEnums.AtNone Then
                        ShowAnnotThisScen = True
                    ElseIf .AnchorType = AnchorTypeEnums.AtJunction Then
                        If JctTagRegister.IsTagInCurrentScenario(.AnchorObjTag) = True Then ShowAnnotThisScen = True

                    ElseIf .AnchorType = AnchorTypeEnums.AtPipe Then
                        If PipeTagRegister.IsTagInCurrentScenario(.AnchorObjTag) = True Then ShowAnnotThisScen = True
                    End If
                End If

                If ShowAnnotThisScen = True Then

                End If

            End If

        End With

    End Sub
    Public Sub DoAnnotationDoubleClick(ByRef OwnerForm As Int32, ByVal annot As AFTDiagramAnnotation)
        If EXE_Mode = True Then On Error Resume Next

        Dim dlg As CodeBase.AnnotationForm = New CodeBase.AnnotationForm
        dlg.ParentFormType = annot.AFTAnnotation.OwnerForm

        Select Case OwnerForm
            Case AnnotationOwnerEnum.ownerWorkspace
                dlg.ShowAnnotation(FORMWorkspace.DiagramWS, annot)
                dlg.ShowDialog()
            Case AnnotationOwnerEnum.ownerVisualReport
                dlg.ShowAnnotation(FORMVisual.DiagramVR, annot)
                dlg.ShowDialog()
        End Select



        Me.SetZorders()
        AnnotationMode = annotateEnums.annotateNone
    End Sub

    Public Sub SetZorders()
        If Me.mvarAnnotate Is Nothing Then
            Exit Sub
        End If
        For Each annot As CodeBase.CAnnotation In mvarAnnotate
            If Not annot Is Nothing Then
                If annot.ZOrder <> 0 Then
                    If FORMWorkspace.DiagramWS.Document.Contains(annot.GoAnnotation) Then
                        FORMWorkspace.DiagramWS.Document.DefaultLayer.MoveBefore(Nothing, annot.GoAnnotation)
                    End If
                    If FORMVisual.DiagramVR.Document.Contains(annot.VRObject) Then
                        FORMVisual.DiagramVR.Document.DefaultLayer.MoveBefore(Nothing, annot.VRObject)
                    End If

                    If FORMVisual.DiagramVR.Document.Contains(annot.GoAnnotation) Then
                        FORMVisual.DiagramVR.Document.DefaultLayer.MoveBefore(Nothing, annot.GoAnnotation)
                    End If
                Else
                    If FORMWorkspace.DiagramWS.Document.Contains(annot.GoAnnotation) Then
                        FORMWorkspace.DiagramWS.Document.DefaultLayer.MoveAfter(Nothing, annot.GoAnnotation)
                    End If
                    If FORMVisual.DiagramVR.Document.Contains(annot.VRObject) Then
                        FORMVisual.DiagramVR.Document.DefaultLayer.MoveAfter(Nothing, annot.VRObject)
                    End If
                    If FORMVisual.DiagramVR.Document.Contains(annot.GoAnnotation) Then
                        FORMVisual.DiagramVR.Document.DefaultLayer.MoveAfter(Nothing, annot.GoAnnotation)
                    End If
                End If
            End If
        Next
    End Sub
    Public Function CreateNew(ByVal goAnnot As AFTDiagramAnnotation) As CAnnotation
        If EXE_Mode = True Then On Error Resume Next

        mvarNumAnnotations = mvarNumAnnotations + 1

        ReDim Preserve mvarAnnotate(mvarNumAnnotations)

        mvarAnnotate(mvarNumAnnotations) = New CAnnotation(goAnnot)

        Return mvarAnnotate(mvarNumAnnotations)

    End Function
    Public Sub ChangeScenarioName(ByRef OldName As String, ByRef NewName As String)
        Dim IDX As Int32

        If EXE_Mode = True Then On Error Resume Next

        For IDX = 1 To mvarNumAnnotations

            mvarAnnotate(IDX).ChangeScenarioName(OldName, NewName)

        Next IDX

    End Sub
    Public Function FindAnnotationClick(ByRef ActiveFormIndex As Int32, ByRef X As Single, ByRef Y As Single) As Int32
        Dim AnnotationNumber As Int32
        Dim IDX As Int32, DistY As Single

        If EXE_Mode = True Then On Error Resume Next

        FindAnnotationClick = 0
        AnnotationNumber = 0
        DistY = 8 * GetTwipsPerPixelX()

        For IDX = 1 To mvarNumAnnotations

            With mvarAnnotate(IDX)

                If ActiveFormIndex <> .OwnerForm Or .Hidden = True Then

                ElseIf AnnotationNumber = 0 And .ShowLine = True Then

                    If IsMouseClickOnLine(X, Y, .TrueLineX1, .TrueLineY1, .TrueLineX2, .TrueLineY2, DistY) = True Then
                        AnnotationNumber = IDX
                        Exit For
                    End If

                End If

            End With

            If AnnotationNumber > 0 Then Exit For

        Next IDX

        FindAnnotationClick = AnnotationNumber

    End Function
    Public Function FindAnnotationNumber(ByRef ActiveFormIndex As Int32, ByRef VSDrawIndex As Int32) As Int32
        Dim AnnotNumber, IDX As Int32
        If EXE_Mode = True Then On Error Resume Next

        AnnotNumber = 0

        For IDX = 1 To mvarNumAnnotations

            If mvarAnnotate(IDX).ImageIndex(ActiveFormIndex) = VSDrawIndex Then
                AnnotNumber = IDX
                Exit For
            End If

        Next IDX

        FindAnnotationNumber = AnnotNumber

    End Function

    Public Function FindAnnotationNumber(ByVal annot As AFTDiagramAnnotation) As Int32
    
        If EXE_Mode = True Then On Error Resume Next

        For idx As Int32 = 1 To mvarNumAnnotations
            If mvarAnnotate(idx).GoAnnotation Is annot Then
                Return idx
            End If
        Next


        Return 0

    End Function
    Public Sub MoveAnnotation(ByRef AnnotationNumber As Int32, ByRef DeltaX As Single, ByRef DeltaY As Single)
        Dim UpdateScale As Int32
        If EXE_Mode = True Then On Error Resume Next

        If AnnotationNumber < 1 Or AnnotationNumber > mvarNumAnnotations Then Exit Sub

        With mvarAnnotate(AnnotationNumber)

            If .AnchorType = AnchorTypeEnums.AtJunction Then
                If .AnchorObjTag > 0 Then
                    If JctObj(.AnchorObjTag).Selected = True Then Exit Sub
                End If
            ElseIf .AnchorType = AnchorTypeEnums.AtPipe Then
                If .AnchorObjTag > 0 Then
                    If PipeObj(.AnchorObjTag).Selected = True Then Exit Sub
                End If
            End If

        End With


        With mvarAnnotate(AnnotationNumber)

            If .LineClicked = False Then
                .X1 = .X1 + DeltaX
                .Y1 = .Y1 + DeltaY
                .X2 = .X2 + DeltaX
                .Y2 = .Y2 + DeltaY
                UpdateScale = .CheckLocationProblems(1)
            End If

            .LineX1 = .LineX1 + DeltaX
            .LineY1 = .LineY1 + DeltaY
            .LineX2 = .LineX2 + DeltaX
            .LineY2 = .LineY2 + DeltaY
            UpdateScale = .CheckLocationProblems(2)

        End With

    End Sub
    Public Sub ReadAllAnnotations(ByRef FileNum As Int32, ByRef ErrLocation As String, ByVal OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single)
        Dim RetStr As String
        Dim InputLine As String
        Dim NumberOfAnnotations As Int32 = 0

        If EXE_Mode = True Then On Error Resume Next

        Dim RetVal As Int32 = 0
        ErrLocation = ""

        ' Delete all existing annotations
        Me.ClearAllAnnotations()

        InputLine = "NumberOfAnnotations"

        GetInputLine(InputLine, RetVal, RetStr, ErrLocation)

        If RetVal > 0 Then
            NumberOfAnnotations = CInteger(RetStr, False)
        Else
            Exit Sub
        End If


        For IDX As Int32 = 1 To NumberOfAnnotations

            InputLine = "Annotation " & ToSTR(IDX)
            GetInputLine(InputLine, RetVal, RetStr, ErrLocation)

            If RetVal > 0 Then
                Dim annot As CodeBase.CAnnotation = Me.CreateNew(New AFTDiagramAnnotation)
                ' Parse the Annotation Data into various settings           
                mvarAnnotate(mvarNumAnnotations).ParseData(RetStr, OrigFileAppNum, OrigFileVer)
            End If

        Next IDX

    End Sub
    Public Sub SaveAllAnnotations(ByRef FileNum As Int32)
        Dim IDX As Int32
        Dim Line1, OutputLine As String

        If EXE_Mode = True Then On Error Resume Next

        If mvarNumAnnotations = 0 Then Exit Sub

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[ANNOTATIONS]")
      
        PrintLine(FileNum, "NumberOfAnnotations =" & ToSTR(mvarNumAnnotations))

        For IDX = 1 To mvarNumAnnotations

            Line1 = ToSTR(IDX)
            OutputLine = "Annotation " & Line1 & " =" & mvarAnnotate(IDX).BuildData()
            PrintLine(FileNum, OutputLine)

        Next IDX

    End Sub
    Public Sub ScaleFlipAnotation(ByRef ActiveFormIndex As Int32, ByRef AnnotationNumber As Int32, ByRef ActionFlag As Int32, ByRef ScaleHoriz As Boolean, ByRef ScaleVert As Boolean, ByRef HScaleFactor As Single, ByRef VScaleFactor As Single, Optional ByRef HMovement As Single = 0.0F, Optional ByRef VMovement As Single = 0.0F)

        Dim Temp As Single
        If EXE_Mode = True Then On Error Resume Next

        If AnnotationNumber < 1 Or AnnotationNumber > mvarNumAnnotations Then Exit Sub
        If mvarAnnotate(AnnotationNumber).ImageIndex(ActiveFormIndex) = 0 Then Exit Sub

        With mvarAnnotate(AnnotationNumber)

            If .ShowTextBox = True Or .ShowText = True Then
                If ScaleHoriz = True Then
                    If ActionFlag = 0 Then
                        .X1 = .X1 * HScaleFactor
                        .X2 = .X2 * HScaleFactor
                    ElseIf ActionFlag = 1 Then
                        Temp = .X2
                        .X2 = .X1 + 2.0! * (HScaleFactor - .X1)
                        .X1 = Temp + 2.0! * (HScaleFactor - Temp)
                    ElseIf ActionFlag = 2 Then
                        .X1 = .X1 + HMovement
                        .X2 = .X2 + HMovement
                    End If

                End If
                If ScaleVert = True Then
                    If ActionFlag = 0 Then
                        .Y1 = .Y1 * VScaleFactor
                        .Y2 = .Y2 * VScaleFactor
                    ElseIf ActionFlag = 1 Then
                        Temp = .Y2
                        .Y2 = .Y1 + 2.0! * (VScaleFactor - .Y1)
                        .Y1 = Temp + 2.0! * (VScaleFactor - Temp)
                    ElseIf ActionFlag = 2 Then
                        .Y1 = .Y1 + VMovement
                        .Y2 = .Y2 + VMovement
                    End If
                End If
            End If

            If .ShowLine <> 0 Then
            End If

        End With


    End Sub
    Public Sub SelectAnnotation(ByRef ActiveFormIndex As Int32, ByRef AnnotationNumber As Int32)
        Dim ActiveForm As Form
        Dim HalfLineThickness As Double
        If EXE_Mode = True Then On Error Resume Next

        If AnnotationNumber < 1 Or AnnotationNumber > mvarNumAnnotations Then Exit Sub


        Select Case ActiveFormIndex

            Case 1
                ActiveForm = FORMWorkspace
            Case 2
                ActiveForm = FORMVisual

        End Select
        If mvarAnnotate(AnnotationNumber).ShowTextBox = True Or mvarAnnotate(AnnotationNumber).ShowText = True Then
            If mvarAnnotate(AnnotationNumber).ShowTextBox = True Then
                HalfLineThickness = mvarAnnotate(AnnotationNumber).BorderThickness * GetTwipsPerPixelX() / 2.0#
            Else
                HalfLineThickness = 0.0#
            End If
        End If

        If mvarAnnotate(AnnotationNumber).ShowLine <> 0 Then
        End If

        mvarAnnotate(AnnotationNumber).Selected = True

        ActiveForm = Nothing

    End Sub
    Public Sub HideHandles(ByRef ActiveFormIndex As Int32)
        If EXE_Mode = True Then On Error Resume Next
        Dim ActiveForm As Form

        Select Case ActiveFormIndex

            Case 1
                ActiveForm = FORMWorkspace
            Case 2
                ActiveForm = FORMVisual

        End Select

        With ActiveForm
        End With

        ActiveForm = Nothing

    End Sub
    Public Sub Stretch(ByRef ActiveFormIndex As Int32, ByRef AnnotationNumber As Int32, ByRef HandleIndex As Int32, ByRef DeltaX As Single, ByRef DeltaY As Single, ByRef ResetXYValues As Boolean)
        Dim ImagefillColor As Color
        Dim ActiveForm As PictureBox
        Dim CurrentZoom As Single
        Dim Temp As Int32
        If EXE_Mode = True Then On Error Resume Next

        If AnnotationNumber < 1 Or AnnotationNumber > mvarNumAnnotations Then Exit Sub

        With mvarAnnotate(AnnotationNumber)

            If ActiveFormIndex = 1 Then
                CurrentZoom = FORMWorkspace.Zoom
            ElseIf ActiveFormIndex = 2 Then
                CurrentZoom = FORMVisual.Zoom
            End If

            ImagefillColor = ActiveForm.ForeColor
            ActiveForm.ForeColor = ActiveForm.BackColor

            If ActiveForm.ForeColor = Color.Black Then ActiveForm.ForeColor = Color.White
            Select Case HandleIndex

                Case 0
                    Select Case .Shape
                        Case AnnotationLineEnum.aLine, AnnotationLineEnum.aArrow, AnnotationLineEnum.aBox, AnnotationLineEnum.aEllipse
                            If ResetXYValues = True Then
                                .X1 = .X1 + DeltaX
                                .Y1 = .Y1 + DeltaY
                            Else

                            End If
                        Case Else

                    End Select
                Case 1
                    Select Case .Shape
                        Case AnnotationLineEnum.aLine, AnnotationLineEnum.aArrow, AnnotationLineEnum.aBox, AnnotationLineEnum.aEllipse
                            If ResetXYValues = True Then
                                .X2 = .X2 + DeltaX
                                .Y1 = .Y1 + DeltaY
                            Else

                            End If
                        Case Else

                    End Select
                Case 2
                    Select Case .Shape
                        Case AnnotationLineEnum.aLine, AnnotationLineEnum.aArrow, AnnotationLineEnum.aBox, AnnotationLineEnum.aEllipse
                            If ResetXYValues = True Then
                                .X2 = .X2 + DeltaX
                                .Y2 = .Y2 + DeltaY

                            Else

                            End If
                        Case Else

                    End Select
                Case 3
                    Select Case .Shape
                        Case AnnotationLineEnum.aLine, AnnotationLineEnum.aArrow, AnnotationLineEnum.aBox, AnnotationLineEnum.aEllipse
                            If ResetXYValues = True Then
                                .X1 = .X1 + DeltaX
                                .Y2 = .Y2 + DeltaY

                            Else

                            End If
                        Case Else

                    End Select

                Case 4
                    If .ShowStartArrow <> 0 Then
                    End If

                Case 5

            End Select

            If ResetXYValues = True Then
                ' Make Sure .x2 > .x1 and .y2 > .y1
                If .X1 > .X2 Then
                    Temp = .X1
                    .X1 = .X2
                    .X2 = Temp
                End If
                If .Y1 > .Y2 Then
                    Temp = .Y1
                    .Y1 = .Y2
                    .Y2 = Temp
                End If
            End If

            ActiveForm.ForeColor = ImagefillColor

        End With

        ActiveForm.Image = Nothing

    End Sub
    Public Sub SwitchAndDeleteAnnotation(ByRef AnnotationNumber As Int32, Optional ByRef ImageOnly As Boolean = False, Optional ByVal RemoveGoAnnotation As Boolean = True)
        Dim SelectIndex, LastIndex, AnnotationIndex As Int32
        If EXE_Mode = True Then On Error Resume Next

        If AnnotationNumber < 1 Or AnnotationNumber > mvarNumAnnotations Then Exit Sub

        With mvarAnnotate(AnnotationNumber)
            If .GoAnnotation.Document Is Nothing Then Exit Sub
            If RemoveGoAnnotation Then
                .GoAnnotation.Document.Remove(.GoAnnotation.Line)
                .GoAnnotation.Document.Remove(.GoAnnotation)
            End If
            If .ImageIndex(1) > 0 Then
                If .Selected = True Then
                    .Selected = False
                    SelectIndex = 0
                    For AnnotationIndex = 1 To NumberSelectedAnnotations
                        If SelectAnnotationArray(AnnotationIndex) = AnnotationNumber Then
                            SelectIndex = AnnotationIndex
                        Else
                            If SelectIndex > 0 Then
                                SelectAnnotationArray(AnnotationIndex - 1) = SelectAnnotationArray(AnnotationIndex)
                            End If
                        End If
                    Next AnnotationIndex

                    If SelectIndex > 0 Then
                        NumberSelectedAnnotations = NumberSelectedAnnotations - 1
                    End If
                End If

                If mvarNumWkspAnnotObj > 1 Then
                    If LastIndex = 0 Then
                        For LastIndex = 1 To mvarNumAnnotations

                            If mvarAnnotate(LastIndex).ImageIndex(1) = mvarNumWkspAnnotObj Then Exit For

                        Next LastIndex

                    End If

                    If LastIndex > 0 And LastIndex <= mvarNumAnnotations Then
                        If LastIndex <> AnnotationNumber Then
                            mvarAnnotate(LastIndex).ImageIndex(1) = .ImageIndex(1)
                        End If
                    End If

                End If

                mvarNumWkspAnnotObj = mvarNumWkspAnnotObj - 1

                .ImageIndex(1) = 0

            End If


            If .ImageIndex(2) > 0 Then
                If mvarNumVRAnnotObj > 1 Then
                    If LastIndex = 0 Then
                        For LastIndex = 1 To mvarNumAnnotations

                            If mvarAnnotate(LastIndex).ImageIndex(2) = mvarNumVRAnnotObj Then Exit For

                        Next LastIndex

                    End If

                    If LastIndex > 0 And LastIndex <= mvarNumAnnotations Then
                        If LastIndex <> AnnotationNumber Then
                            mvarAnnotate(LastIndex).ImageIndex(2) = .ImageIndex(2)
                        End If
                    End If

                End If

                mvarNumVRAnnotObj = mvarNumVRAnnotObj - 1

                .ImageIndex(2) = 0

            End If

        End With

        If ImageOnly = False Then
            mvarAnnotate(AnnotationNumber) = mvarAnnotate(mvarNumAnnotations)

            mvarAnnotate(mvarNumAnnotations) = Nothing

            mvarNumAnnotations = mvarNumAnnotations - 1

            ReDim Preserve mvarAnnotate(mvarNumAnnotations)
        End If


    End Sub
    Private Sub Class_Initialize_Renamed()

        mvarNumWkspAnnotObj = 0
        mvarNumVRAnnotObj = 0

    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()

        Me.ClearAllAnnotations()

    End Sub

End Class
