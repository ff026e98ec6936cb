Option Strict Off
Option Explicit On

''' <summary>
''' Fills and arranges the model data window (InputForm): the general data and notes, the pipe
''' grids and one grid of each junction type present, in the order of the object numbers. The
''' window keeps its lists and grids in a hidden panel; the Set...ToTab routines put each on the
''' page of its tab (FormNum 2 the model data window, 3 the output window).
''' </summary>
Module INPUTMOD

    ' Pipe and junction indexes (into PipeObj and JctObj) in order of their numbers.
    Private MDPipeOrder As New List(Of Integer)
    Private MDJctOrder As New List(Of Integer)

    ''' <summary>Joined to the model data window's Load in its New.</summary>
    Friend Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        SetFonts(FORMInput)
        FormInputFillData()
        ArrangeFormInput()
    End Sub

    ''' <summary>Fills every list and grid of the model data window from the model.</summary>
    Friend Sub FormInputFillData()
        If FORMInput Is Nothing Then Exit Sub
        SortInputDataByTag()
        FillMDGeneral()
        FillMDNotes()
        FillMDPipeGrid(0)
        FillMDJctGrid(0, 0)
        FillMDJctTransient()
        FillOrHideJctRawData()
    End Sub

    ''' <summary>Orders the defined pipes and junctions by their numbers for the grids.</summary>
    Friend Sub SortInputDataByTag()
        Dim i As Integer
        MDPipeOrder.Clear()
        MDJctOrder.Clear()
        If PipeObj IsNot Nothing Then
            For i = 1 To Math.Min(MaxPipeIndex, UBound(PipeObj))
                If PipeObj(i) IsNot Nothing Then MDPipeOrder.Add(i)
            Next i
        End If
        If JctObj IsNot Nothing Then
            For i = 1 To Math.Min(MaxJctIndex, UBound(JctObj))
                If JctObj(i) IsNot Nothing Then MDJctOrder.Add(i)
            Next i
        End If
        MDPipeOrder.Sort(Function(a As Integer, b As Integer) PipeObj(a).Number.CompareTo(PipeObj(b).Number))
        MDJctOrder.Sort(Function(a As Integer, b As Integer) JctObj(a).Number.CompareTo(JctObj(b).Number))
    End Sub

    ''' <summary>The General page: the scenario and the number of pipes, junctions and annotations.</summary>
    Private Sub FillMDGeneral()
        With FORMInput.LST_GeneralInput
            .Items.Clear()
            If ScenarioMgr IsNot Nothing Then .Items.Add("Scenario" & vbTab & ScenarioMgr.CurrentPathName)
            .Items.Add("Pipes" & vbTab & CStr(MDPipeOrder.Count))
            .Items.Add("Junctions" & vbTab & CStr(MDJctOrder.Count))
            If AnnotationMgr IsNot Nothing Then .Items.Add("Annotations" & vbTab & CStr(AnnotationMgr.NumAnnotations))
        End With
    End Sub

    ''' <summary>The Notes page: the notes of every pipe and junction that has some, pipes first.</summary>
    Friend Sub FillMDNotes()
        If FORMInput Is Nothing Then Exit Sub
        With FORMInput.LST_GeneralNotes
            .Items.Clear()
            For Each i As Integer In MDPipeOrder
                If Trim(PipeObj(i).Notes) <> "" Then .Items.Add("Pipe " & CStr(PipeObj(i).Number) & vbTab & PipeObj(i).Notes.Replace(vbCrLf, " "))
            Next
            For Each i As Integer In MDJctOrder
                If Trim(JctObj(i).Notes) <> "" Then .Items.Add("Junction " & CStr(JctObj(i).Number) & vbTab & JctObj(i).Notes.Replace(vbCrLf, " "))
            Next
        End With
    End Sub

    ''' <summary>
    ''' The Pipes grid: the header of the chosen model data parameters (GeneralPipeDataObj), then a
    ''' row for each pipe, or only row GridRow again when it is above 0. A column gets its value by
    ''' its heading; RowData holds the pipe index.
    ''' </summary>
    Friend Sub FillMDPipeGrid(ByVal GridRow As Integer)
        If FORMInput Is Nothing Or GeneralPipeDataObj Is Nothing Then Exit Sub
        Dim Grid As RENVEVIAGrid = FORMInput.GRD_PipeInput
        If GridRow > 0 And GridRow < Grid.Rows Then
            Dim PipeIndex As Integer = CInt(Grid.RowData(GridRow))
            If PipeIndex > 0 Then
                WritePipeRow(Grid, GridRow, PipeIndex)
                Exit Sub
            End If
        End If
        GeneralPipeDataObj.LoadMDHeader(Grid)
        Grid.Rows = 1
        For Each i As Integer In MDPipeOrder
            Grid.Rows = Grid.Rows + 1
            WritePipeRow(Grid, Grid.Rows - 1, i)
        Next
    End Sub

    Private Sub WritePipeRow(ByVal Grid As RENVEVIAGrid, ByVal Row As Integer, ByVal PipeIndex As Integer)
        Dim c As Integer
        Dim Pipe As CPipe = PipeObj(PipeIndex)
        Grid.RowData(Row) = PipeIndex
        Grid.TextMatrix(Row, 0) = CStr(Pipe.Number)
        For c = 1 To Grid.Cols - 1
            Grid.TextMatrix(Row, c) = PipeCellText(Pipe, Replace(Grid.TextMatrix(0, c), vbCrLf, " "))
        Next c
    End Sub

    ''' <summary>The value of Pipe under the heading Heading; "" for a heading not listed here.</summary>
    Private Function PipeCellText(ByVal Pipe As CPipe, ByVal Heading As String) As String
        Select Case Heading
            Case "Name"
                Return Pipe.Name
            Case "Pipe Defined"
                Return If(Pipe.IsPipeDefined(False), "Yes", "No")
            Case "Length"
                Return CStr(Pipe.LengthTotal)
            Case "Length Units"
                Return Pipe.LengthUnits
            Case "Hydraulic Diameter"
                Return CStr(Pipe.ID)
            Case "Hydraulic Diam. Units"
                Return Pipe.IDUnits
            Case "Material"
                Return Pipe.Material
            Case "Size"
                Return Pipe.Size
            Case "Type"
                Return Pipe.MaterialType
            Case "Geometry"
                Return PIPEMod.GeometryText(Pipe.Geometry)
            Case "Design Factor"
                Return CStr(Pipe.DesignFactor)
            Case "Junctions (Up,Down)"
                Return JctNumberText(Pipe.JctIndexAtPipeEnd(1)) & "," & JctNumberText(Pipe.JctIndexAtPipeEnd(2))
        End Select
        Return ""
    End Function

    Private Function JctNumberText(ByVal JctIndex As Integer) As String
        If JctIndex < 1 OrElse JctObj Is Nothing OrElse JctIndex > UBound(JctObj) OrElse JctObj(JctIndex) Is Nothing Then Return ""
        Return CStr(JctObj(JctIndex).Number)
    End Function

    ''' <summary>
    ''' The Junctions pages: one page with a grid for each junction type present, holding the
    ''' junction type's header (AllJctTypeObj) and a row per junction. With InputGridIndex and
    ''' GridRow above 0 only that row of that grid is written again.
    ''' </summary>
    Friend Sub FillMDJctGrid(ByVal InputGridIndex As Integer, ByVal GridRow As Integer)
        If FORMInput Is Nothing Or AllJctTypeObj Is Nothing Then Exit Sub
        With FORMInput
            If GridRow > 0 And InputGridIndex >= 0 And InputGridIndex < .GRDLST_JunctionInput.Count Then
                Dim Grid As InputForm.JunctionInputGrid = .GRDLST_JunctionInput(InputGridIndex)
                If GridRow < Grid.Rows Then
                    Dim JctIndex As Integer = CInt(Grid.RowData(GridRow))
                    If JctIndex > 0 Then
                        JctObj(JctIndex).FillMDGrid(JctObj(JctIndex).JctType, GridRow, Grid, 1)
                        Exit Sub
                    End If
                End If
            End If

            ' The pages are built again: the placeholder pages are hidden, the old type pages go.
            For Each OldGrid As InputForm.JunctionInputGrid In .GRDLST_JunctionInput
                Dim OldPage As C1.Win.C1Command.C1DockingTabPage = TryCast(OldGrid.Parent, C1.Win.C1Command.C1DockingTabPage)
                If OldPage IsNot Nothing Then .TAB_MDJunctions.TabPages.Remove(OldPage)
                OldGrid.Dispose()
            Next
            .GRDLST_JunctionInput.Clear()
            .TAB_FirstTab.TabVisible = False
            .TAB_SecondTab.TabVisible = False

            Dim Types As New List(Of Integer)
            For Each j As Integer In MDJctOrder
                If Not Types.Contains(JctObj(j).JctType) Then Types.Add(JctObj(j).JctType)
            Next
            Types.Sort()
            For Each JctType As Integer In Types
                Dim Page As New C1.Win.C1Command.C1DockingTabPage
                Page.Text = COMPDATA.JunctionTypeText(JctType)
                Page.Tag = JctType
                Dim Grid As New InputForm.JunctionInputGrid
                Grid.InputGridIndex = .GRDLST_JunctionInput.Count
                Grid.Dock = DockStyle.Fill
                AddHandler Grid.DoubleClick, AddressOf .JunctionInputGrid_DoubleClick
                Page.Controls.Add(Grid)
                .TAB_MDJunctions.TabPages.Add(Page)
                .GRDLST_JunctionInput.Add(Grid)
                AllJctTypeObj.LoadMDHeader(JctType, Grid)
                Grid.Rows = 1
                For Each j As Integer In MDJctOrder
                    If JctObj(j).JctType = JctType Then JctObj(j).FillMDGrid(JctType, 0, Grid, 0)
                Next
            Next
        End With
    End Sub

    ''' <summary>The junctions with transient data, by number.</summary>
    Friend Sub FillMDJctTransient()
        If FORMInput Is Nothing Then Exit Sub
        With FORMInput.LST_JunctionTransientInput
            .Items.Clear()
            For Each j As Integer In MDJctOrder
                If JctObj(j).JctSupportsTransientData AndAlso JctObj(j).TransientDataExists() Then
                    .Items.Add("J" & CStr(JctObj(j).Number) & vbTab & JctObj(j).Name)
                End If
            Next
        End With
    End Sub

    ''' <summary>The raw data list shows only when the model holds raw data sets.</summary>
    Friend Sub FillOrHideJctRawData()
        If FORMInput Is Nothing Then Exit Sub
        FORMInput.LST_JctRawData.Visible = FORMInput.LST_JctRawData.Items.Count > 0
    End Sub

    ''' <summary>
    ''' Shares the window between the three panels (general, pipes, junctions) and puts the lists
    ''' and grids on their pages.
    ''' </summary>
    Friend Sub ArrangeFormInput()
        If FORMInput Is Nothing Then Exit Sub
        With FORMInput
            Dim AvailableHeight As Integer = .pnlTabs.ClientSize.Height
            If AvailableHeight > 0 Then
                .P1.Height = AvailableHeight \ 4
                .P2.Height = (AvailableHeight * 3) \ 8
            End If
        End With
        SetGeneralToTab(2)
        SetPipeGridToTab(2)
        SetJctGridToTab(2)
    End Sub

    Private Sub PutOnPage(ByVal Item As Control, ByVal Page As Control)
        If Item Is Nothing Or Page Is Nothing Then Exit Sub
        If Item.Parent IsNot Page Then
            Item.Parent = Page
        End If
        Item.Dock = DockStyle.Fill
        Item.Visible = True
    End Sub

    ''' <summary>Puts the general lists on their pages: model data (FormNum 2) or output (3) window.</summary>
    Friend Sub SetGeneralToTab(ByVal FormNum As Integer)
        If FormNum = 2 And FORMInput IsNot Nothing Then
            PutOnPage(FORMInput.LST_GeneralInput, FORMInput.TAB_General)
            PutOnPage(FORMInput.LST_GeneralNotes, FORMInput.TAB_Notes)
        ElseIf FormNum = 3 And FORMOutput IsNot Nothing Then
            PutOnPage(FORMOutput.LST_GeneralOutput, FORMOutput.TAB_General)
            PutOnPage(FORMOutput.LST_GeneralWarnings, FORMOutput.TAB_Warnings)
        End If
    End Sub

    ''' <summary>Puts the pipe grids and lists on their pages: model data (FormNum 2) or output (3) window.</summary>
    Friend Sub SetPipeGridToTab(ByVal FormNum As Integer)
        If FormNum = 2 And FORMInput IsNot Nothing Then
            PutOnPage(FORMInput.GRD_PipeInput, FORMInput.TAB_Pipes)
            PutOnPage(FORMInput.GRD_PipeLossInput, FORMInput.TAB_FittingsAndLosses)
            PutOnPage(FORMInput.LST_PipeDetail, FORMInput.TAB_PipeDetail)
            PutOnPage(FORMInput.LST_PipeDesignAlerts, FORMInput.Pipe_Design_Alerts)
        ElseIf FormNum = 3 And FORMOutput IsNot Nothing Then
            PutOnPage(FORMOutput.GRD_PipeOutput, FORMOutput.TAB_Pipes)
        End If
    End Sub

    ''' <summary>
    ''' The junction grids stay on the pages FillMDJctGrid made for them; this brings the selected
    ''' page's grid to the front.
    ''' </summary>
    Friend Sub SetJctGridToTab(ByVal FormNum As Integer)
        Dim Tab As C1.Win.C1Command.C1DockingTab = Nothing
        If FormNum = 2 And FORMInput IsNot Nothing Then
            Tab = FORMInput.TAB_MDJunctions
        ElseIf FormNum = 3 And FORMOutput IsNot Nothing Then
            Tab = FORMOutput.TAB_JunctionOutput
        End If
        If Tab Is Nothing OrElse Tab.SelectedTab Is Nothing Then Exit Sub
        For Each Item As Control In Tab.SelectedTab.Controls
            Item.BringToFront()
        Next
    End Sub

End Module
