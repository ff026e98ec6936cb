' Lets the user link model output values to cells of an Excel workbook and keeps those links in
' ExcelExportModule.ExcelExportObject. From the loaded pipes and junctions, BuildObjLists and
' BuildParameterLists fill dictionaries keyed by ObjTypeEnum, which then feed one shared combo
' editor for the type, object and parameter columns of GRD_ExportObjs. Each grid row keeps the
' visible text in its cells and the numeric ids in each cell's flexcpData. Nearly every edit, add,
' duplicate or delete ends in SaveExcelExportObj, which rebuilds the export object's items from
' the grid, while LoadExcelExportObj fills the grid from those items. SetInitialInfo must run
' before the grid is used, since it builds the lists that every later lookup reads.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.Office
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet


''' <summary>
''' The form is hidden rather than closed when the user closes it, so one instance, with its grid
''' and lists, is reused between showings.
''' </summary>
Friend Class ExcelForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column indexes of GRD_ExportObjs, 0 to 7, matching the headers set in SetupGridComponent;
    ''' grdExportObjsColMax is an alias of the last column, 7, and bounds the copy and selection
    ''' ranges.
    ''' </summary>
    Private Enum grdExportObjsColEnum
        grdExportObjsColFixed
        grdExportObjsColApply
        grdExportObjsColObjType
        grdExportObjsColObjTag
        grdExportObjsColObjParameter
        grdExportObjsColObjExcelSheet
        grdExportObjsColObjExcelValueCell
        grdExportObjsColObjExcelUnitsCell
        grdExportObjsColMax = grdExportObjsColObjExcelUnitsCell
    End Enum
    ''' <summary>
    ''' The negative values serve as keys of ObjLists and ParameterLists and are stored as ObjType
    ''' in each export item, so a grid row's type data can be used directly to look up its lists.
    ''' </summary>
    Friend Enum ObjTypeEnum
        Pipe = -1
        Junction = -2
        PumpSummary = -3
        ValveSummary = -4
        HexSummary = -5
        TankSummary = -6
    End Enum

    ''' <summary>
    ''' True while SetInitialInfo builds and loads the grid; BeforeEdit, SetupEditor and the display
    ''' option handlers return at once while it is set.
    ''' </summary>
    Private LoadFlag As Boolean
    ''' <summary>
    ''' Row and column of the cell whose editor was last set up, saved by GRD_Component_SetupEditor
    ''' and read by CMB_ComponentEditor_DropDownClosed to know which cell the chosen item belongs
    ''' to.
    ''' </summary>
    Private FilledRow As Integer
    Private FilledCol As Integer
    Private FilledComponentRow As Integer
    Private FilledComponentCol As Integer
    ''' <summary>
    ''' Display label per output type, sorted by key, so -6 comes first and Pipe (-1) last; it is
    ''' filled once and then reused by the type combo and by LoadExcelExportObj.
    ''' </summary>
    Private ObjectTypeDisplay As New SortedList(Of ObjTypeEnum, String)
    ''' <summary>
    ''' Per type key, the objects that can be chosen: object number mapped to its number-and-name
    ''' text, sorted by number.
    ''' </summary>
    Private ObjLists As New Dictionary(Of Integer, SortedList(Of Integer, String))
    ''' <summary>
    ''' Per type key, the output parameters that can be chosen: display text with units mapped to
    ''' ParamID, sorted by the text.
    ''' </summary>
    Private ParameterLists As New Dictionary(Of Integer, SortedList(Of String, Integer))

    Public Sub New()
        InitializeComponent()
        CommonControls.InitListControls(Me)
    End Sub

    ''' <summary>
    ''' Only a close started by the user is cancelled and turned into Hide; other close reasons let
    ''' the form close normally.
    ''' </summary>
    Private Sub ExcelForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub
    ''' <summary>
    ''' Prepares the form each time it is shown. The order matters: ObjLists must exist before
    ''' BuildComboListComponentObjs filters on it, and all three lookup tables must exist before
    ''' LoadExcelExportObj turns the saved ids back into text.
    ''' </summary>
    Friend Sub SetInitialInfo()

        TAB_Specs.SelectedTab = TAB_Components

        ' View settings for the first worksheet of the spreadsheet control: 50 percent zoom, 30
        ' pixel default column width and a default row height of 60.
        SpreadsheetControl1.Document.Worksheets(0).ActiveView.Zoom = 50
        SpreadsheetControl1.Document.Worksheets(0).DefaultColumnWidthInPixels = 30
        SpreadsheetControl1.Document.Worksheets(0).DefaultRowHeight = 60


        ' Set before any grid change so the edit and option handlers ignore the changes made while
        ' loading.
        LoadFlag = True


        ' The fixed-size style of the other library is this program's standard window style, 0.
        CommonControls.SetFormStyles(Me, 0)
        CommonControls.AddOrRemoveControlBox(Me, True)

        ' Both tag registers are processed before the object lists are built from the model
        ' arrays.
        COMPDATA.JctTagRegister.CleanUpDeletedTags(False)
        COMPDATA.PipeTagRegister.CleanUpDeletedTags(False)

        ' BuildComboListComponentObjs is called here for its side effect of filling
        ' ObjectTypeDisplay on first use; the string it returns is not used.
        BuildObjLists()
        BuildComboListComponentObjs()
        BuildParameterLists()
        ' Clears the grid back to its header row, so the rows shown afterwards come only from
        ' LoadExcelExportObj.
        SetupGridComponent()

        With GRD_ExportObjs
            If .Rows > 1 Then
                .Select(1, 1)
            End If
        End With
        With GRD_ExportObjs
            If .Rows > 1 Then
                .Select(1, 1)
            End If
        End With

        ' Refills the grid from the shared export object; it ends by saving the grid back into
        ' that object.
        LoadExcelExportObj(ExcelExportModule.ExcelExportObject)

        LoadFlag = False


    End Sub

    ''' <summary>
    ''' Runs once per form instance when it first loads, so the StatusMessage handler is added once.
    ''' </summary>
    Private Sub ExcelForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The export object raises StatusMessage while it works; ShowStatus keeps the form
        ' responsive in the meantime.
        AddHandler ExcelExportObject.StatusMessage, AddressOf ShowStatus
        Cursor.Current = Cursors.Default  'Restore Cursor
        CommonControls.SetFonts(Me)
        CommonControls.SizeGridGeneric(GRD_ExportObjs, 10, 0, False, False)

        ' The type, object and parameter columns share one combo; GRD_Component_SetupEditor
        ' refills its items for the column being edited.
        GRD_ExportObjs.ColumnCollection(grdExportObjsColEnum.grdExportObjsColObjType).Editor = CMB_ComponentEditor
        GRD_ExportObjs.ColumnCollection(grdExportObjsColEnum.grdExportObjsColObjTag).Editor = CMB_ComponentEditor
        GRD_ExportObjs.ColumnCollection(grdExportObjsColEnum.grdExportObjsColObjParameter).Editor = CMB_ComponentEditor
        GRD_ExportObjs.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenEditing


    End Sub

    ''' <summary>
    ''' Resets GRD_ExportObjs to an empty table with a header row and the eight columns of
    ''' grdExportObjsColEnum.
    ''' </summary>
    Private Sub SetupGridComponent()

        With GRD_ExportObjs
            ' Setting Rows to 1 drops every data row and keeps only the header.
            .Rows = 1
            .Cols = 8

            Dim row As Integer = 0
            .TextMatrix(row, 1) = "Apply"
            .TextMatrix(row, 2) = "Output Area"
            .TextMatrix(row, 3) = "Object Number/Name"
            .TextMatrix(row, 4) = "Parameter"
            .TextMatrix(row, 5) = "Sheet"
            .TextMatrix(row, 6) = "V"
            .TextMatrix(row, 7) = "U"


            .FixedRows = 1

            Dim col As Integer = 0
            ' Sets both alignments for columns 0 to 7; the loop body runs before the test, so
            ' column 7 is included.
            Do
                .FixedAlignment(col) = AlignmentSettings.flexAlignCenterTop
                .ColAlignment(col) = AlignmentSettings.flexAlignLeftCenter
                col += 1
            Loop Until col > 7

            .ColAlignment(0) = AlignmentSettings.flexAlignCenterCenter
            .AutoSizeCols(1, 7, 20)
            ' Hides column 1, the Apply check box column; the select all, none and invert buttons
            ' still act on it.
            .ColumnCollection(1).Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Any finished edit resizes the visible columns 2 to 7 and rebuilds the export items from the
    ''' grid.
    ''' </summary>
    Private Sub GRD_Components_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ExportObjs.AfterEdit
        GRD_ExportObjs.AutoSizeCols(2, 7, 20)
        ' A typed cell (sheet, value or units cell) goes into ExcelExportObject, as a combo change does.
        SaveExcelExportObj(ExcelExportModule.ExcelExportObject)
    End Sub

    ''' <summary>
    ''' Blocks editing of a data cell whose text is exactly "NA"; the header row is skipped, and
    ''' nothing is blocked while LoadFlag is set.
    ''' </summary>
    Private Sub GRD_Components_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ExportObjs.BeforeEdit
        Dim ObjType As Integer
        If LoadFlag Then Exit Sub
        If e.Row = 0 Then Exit Sub

        With GRD_ExportObjs
            If .TextMatrix(e.Row, e.Col) = "NA" Then
                e.Cancel = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opens the spec window for the object of the double-clicked row: rows typed "Pipe" go through
    ''' the pipe lookup, every other type, including the summaries, through the junction lookup.
    ''' </summary>
    Private Sub GRD_Components_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_ExportObjs.DoubleClick
        Dim JctIndex As Integer
        Dim PipeIndex As Integer
        Dim Row As Integer

        Row = GRD_ExportObjs.Row
        If Row = 0 Then Exit Sub

        JctIndex = 0
        PipeIndex = 0

        With GRD_ExportObjs
            ' Column 3 is the object number/name column whose text gives the tag.
            Const JctPipeColToCheck As Integer = 3
            Select Case .TextMatrix(Row, 2)
                Case "Pipe"
                    'Get Pipe Index
                    PipeIndex = GetPipeIndexForRow(GRD_ExportObjs, Row, JctPipeColToCheck)
                    ' A result of 0 or less, including the -1 returned for the header row, means
                    ' no object was found and nothing is opened.
                    If PipeIndex <= 0 Then Exit Sub
                Case Else
                    JctIndex = GetJctIndexForRow(GRD_ExportObjs, Row, JctPipeColToCheck)
                    If JctIndex <= 0 Then Exit Sub
            End Select
        End With


        ' Only one of the two indexes is nonzero, because the other stays at the 0 set above.
        With FORMWorkspace
            .WorkspaceJctIndex = JctIndex
            .WorkspacePipeIndex = PipeIndex
        End With

        OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageNormalNoJump)
    End Sub

    ''' <summary>
    ''' Turns the object text in a grid cell into a junction array index: the text goes through
    ''' RemoveEndParentheticalString, Trim and RightX, the result is converted with CInteger and
    ''' passed to JctIndexFromTag. Returns -1 when Row is 0 or less.
    ''' </summary>
    Private Function GetJctIndexForRow(ByRef Grid1 As C1FlexGridClassic, ByRef Row As Integer, ByRef ColToCheck As Integer) As Integer
        Dim JctTag As Integer
        Dim JctIndex As Integer
        Dim Chaine As String
        JctIndex = -1
        With Grid1
            If Row > 0 Then
                Chaine = RemoveEndParentheticalString(.TextMatrix(Row, ColToCheck))
                Chaine = Trim(RemoveEndParentheticalString(.TextMatrix(Row, ColToCheck)))
                Chaine = RightX(Chaine, 1)
                JctTag = CInteger(Chaine, False)
                JctIndex = JctIndexFromTag(JctTag)
            End If
        End With
        Return JctIndex
    End Function

    ''' <summary>
    ''' Same steps as GetJctIndexForRow, but the tag is resolved with PipeIndexFromTag into a pipe
    ''' array index; -1 when Row is 0 or less.
    ''' </summary>
    Private Function GetPipeIndexForRow(ByRef Grid1 As C1FlexGridClassic, ByRef Row As Integer, ByRef ColToCheck As Integer) As Integer
        Dim PipeTag As Integer
        Dim PipeIndex As Integer
        Dim Chaine As String
        PipeIndex = -1
        With Grid1
            If Row > 0 Then
                Chaine = RemoveEndParentheticalString(.TextMatrix(Row, ColToCheck))
                Chaine = Trim(RemoveEndParentheticalString(.TextMatrix(Row, ColToCheck)))
                Chaine = RightX(Chaine, 1)
                PipeTag = CInteger(Chaine, False)
                PipeIndex = PipeIndexFromTag(PipeTag)
            End If
        End With
        Return PipeIndex
    End Function


    Private Sub GRD_Components_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ExportObjs.SetupEditor
    End Sub


    ''' <summary>
    ''' Refills the shared combo just before it opens over a cell, with choices that depend on the
    ''' column and on the row's current type, and records the cell in FilledRow and FilledCol for
    ''' the drop-down close handler.
    ''' </summary>
    Private Sub GRD_Component_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ExportObjs.SetupEditor
        Dim ObjPreviousType As Integer = -1

        'Prevents error during setup
        If LoadFlag Then Exit Sub

        Dim previousCursor As Cursor
        previousCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        ' Saved in fields because DropDownClosed gets no row or column of its own.
        Me.FilledRow = e.Row
        Me.FilledCol = e.Col

        With GRD_ExportObjs
            ' Only the three columns using CMB_ComponentEditor are handled; sheet and cell columns
            ' are edited as plain text.
            If .ColumnCollection(e.Col).Editor Is CMB_ComponentEditor Then

                CMB_ComponentEditor.Items.Clear()
                Select Case e.Col
                    Case grdExportObjsColEnum.grdExportObjsColApply
                        'Do nothing So it just toggles check box
                        Exit Sub
                    Case grdExportObjsColEnum.grdExportObjsColObjType

                        'Loading combobox w/ values after removing the |
                        CMB_ComponentEditor.Items.AddRange(BuildComboListComponentObjs().Split("|"c))

                    Case grdExportObjsColEnum.grdExportObjsColObjTag

                        ' The object list depends on the row's type text: "Pipe" takes key -1
                        ' directly, any other label is mapped by GetObjType, so summary types get
                        ' their filtered junction lists.
                        Select Case GRD_ExportObjs.TextMatrix(e.Row, grdExportObjsColEnum.grdExportObjsColObjType)
                            Case "Pipe"
                                CMB_ComponentEditor.Items.AddRange(BuildComboListComponents(-1).Split("|"c))
                            Case Else
                                ObjPreviousType = GetObjType(GRD_ExportObjs.TextMatrix(e.Row, grdExportObjsColEnum.grdExportObjsColObjType))
                                CMB_ComponentEditor.Items.AddRange(BuildComboListComponents(ObjPreviousType).Split("|"c))
                        End Select

                    Case grdExportObjsColEnum.grdExportObjsColObjParameter
                        ' The parameter list is the one for the row's current type, so it changes
                        ' when the type column changes.
                        CMB_ComponentEditor.Items.AddRange(BuildComboListComponentParameters(GetObjType(GRD_ExportObjs.TextMatrix(e.Row, grdExportObjsColEnum.grdExportObjsColObjType))).Split("|"c))
                End Select

                If CMB_ComponentEditor.Items.Count > 0 Then
                    'get the width of the longest item for use as the width of the drop down 
                    Dim g As System.Drawing.Graphics = CMB_ComponentEditor.CreateGraphics
                    ' Starts the drop-down width at 1 and widens it to the widest item measured
                    ' with the combo's font; for example, items 80 and 140 pixels wide give a
                    ' width of 140.
                    CMB_ComponentEditor.DropDownWidth = 1
                    For Each o As String In CMB_ComponentEditor.Items
                        Dim width As Integer = CInt(g.MeasureString(o, CMB_ComponentEditor.Font).Width) ' get the length of the string in pixels
                        If CMB_ComponentEditor.DropDownWidth < width Then CMB_ComponentEditor.DropDownWidth = width ' expand if nesc.
                    Next
                    g.Dispose()
                End If
            End If
        End With

        Cursor.Current = previousCursor

    End Sub

    ''' <summary>
    ''' Rebuilds ObjLists from the model arrays. Pipes go under -1, every junction under -2, and
    ''' pumps, valves of the five valve types, heat exchangers and tanks also under -3, -4, -5 and
    ''' -6, so a pump shows both in the Junction list and in the Pump Summary list.
    ''' </summary>
    Private Sub BuildObjLists()
        Dim JctTankList As SortedList(Of Integer, String)
        Dim JctPumpList As SortedList(Of Integer, String)
        Dim JctValveList As SortedList(Of Integer, String)
        Dim JctHexList As SortedList(Of Integer, String)
        Dim JctReservoirList As SortedList(Of Integer, String)

        ObjLists.Clear()

        Dim tagname As String = ""
        Dim PipeList As New SortedList(Of Integer, String)
        ' The object arrays are 1-based: entry 0 holds no pipe or junction of the model.
        For Each Pipe As CPipe In GlobalMod.PipeObj.Skip(1)
            If Pipe Is Nothing Then Continue For
            ' SortedList.Add throws on a repeated key, so each pipe number has to be distinct; the
            ' list is ordered by number, not by array position.
            PipeList.Add(Pipe.Number, Pipe.NumberAndName(True, 3, False))
        Next
        ObjLists.Add(-1, PipeList)
        JctTankList = New SortedList(Of Integer, String) 'All Junctions
        ObjLists.Add(-2, JctTankList)
        JctPumpList = New SortedList(Of Integer, String) 'Pumps
        ObjLists.Add(-3, JctPumpList)
        JctValveList = New SortedList(Of Integer, String) 'Valves
        ObjLists.Add(-4, JctValveList)
        JctHexList = New SortedList(Of Integer, String) 'Heat Exchangers
        ObjLists.Add(-5, JctHexList)
        JctReservoirList = New SortedList(Of Integer, String)
        ObjLists.Add(-6, JctReservoirList)

        ' Junctions are read from index 1 and empty entries are skipped, as for pipes above.
        For Each Jct As CJctCommon In GlobalMod.JctObj.Skip(1)
            If Jct Is Nothing Then Continue For

            'all JUNSETTYPEEnum.JCTType junctions
            ObjLists.Item(-2).Add(Jct.Number, Jct.NumberAndName(True, 1, False))
            'Pumps
            'Check If it's a pump
            If Jct.JctType = JunctionTypeEnum.PUMP Then
                ObjLists.Item(-3).Add(Jct.Number, Jct.NumberAndName(True, 1, False))
            End If
            'Valves
            If Jct.JctType = JunctionTypeEnum.VALVE _
                Or Jct.JctType = JunctionTypeEnum.CHECK_VALVE _
                Or Jct.JctType = JunctionTypeEnum.RELIEF_VALVE _
                Or Jct.JctType = JunctionTypeEnum.CONTROL_VALVE _
                Or Jct.JctType = JunctionTypeEnum.THREE_WAY_VALVE Then
                ObjLists.Item(-4).Add(Jct.Number, Jct.NumberAndName(True, 1, False))
            End If

            'Heat Exchangers
            If Jct.JctType = JunctionTypeEnum.HEAT_EXCH Then
                ObjLists.Item(-5).Add(Jct.Number, Jct.NumberAndName(True, 1, False))
            End If

            If Jct.JctType = JunctionTypeEnum.TANK Then
                ObjLists.Item(-6).Add(Jct.Number, Jct.NumberAndName(True, 1, False))
            End If

        Next
    End Sub

    Private Sub BuildParameterLists()
        ' With this set, a statement that fails, such as an Add whose header text is already in
        ' the list, is skipped and the loop goes on with the next element instead of ending the
        ' build.
        On Error Resume Next

        Dim ObjList As SortedList(Of Integer, String)
        Dim JctTankList As SortedList(Of String, Integer)
        Dim JctPumpList As SortedList(Of String, Integer)
        Dim JctValveList As SortedList(Of String, Integer)
        Dim JctHexList As SortedList(Of String, Integer)
        Dim JctReservoirList As SortedList(Of String, Integer)
        Dim LineLength As Integer

        Dim tagname As String = ""
        Dim Units As String = ""

        ' The six lists are added under -1 to -6 in the same order as ObjLists, whatever the local
        ' variable names suggest: pipes, all junctions, pump, valve, heat exchanger and tank
        ' summaries.
        ParameterLists.Clear()


        JctTankList = New SortedList(Of String, Integer)
        For Each Element As OutputDisplayStruct In OutputData.DisplayOrderPipe
            ' Only entries with a ParamID above 0 become choices.
            If Element.ParamID > 0 Then
                ' Units of "None" are dropped, and other units are appended in parentheses; for
                ' example a header "Flow" with units "gal/min" is keyed "Flow (gal/min)", and with
                ' "None" just "Flow".
                Units = Element.OutputDisplayUnits.Replace("None", "")
                If Units.Trim <> "" Then Units = " (" & Units.Trim & ")"

                ' The key is the display text and the value the ParamID, so the combo shows the
                ' text and the grid stores the id.
                JctTankList.Add(COMPDATA.PipeOutputParams(Element.ParamID).HeaderNoUnits & Units, Element.ParamID)
            End If
        Next
        ParameterLists.Add(-1, JctTankList)

        JctPumpList = New SortedList(Of String, Integer)
        For Each Element As OutputDisplayStruct In OutputData.DisplayOrderJct
            If Element.ParamID > 0 Then
                Units = Element.OutputDisplayUnits.Replace("None", "")
                If Units.Trim <> "" Then Units = " (" & Units.Trim & ")"

                JctPumpList.Add(COMPDATA.JctOutputParams(Element.ParamID).HeaderNoUnits & Units, Element.ParamID)
            End If
        Next
        ParameterLists.Add(-2, JctPumpList)

        JctHexList = New SortedList(Of String, Integer)
        For Each Element As OutputDisplayStruct In OutputData.DisplayOrderPumpSum
            If Element.ParamID > 0 Then
                Units = Element.OutputDisplayUnits.Replace("None", "")
                If Units.Trim <> "" Then Units = " (" & Units.Trim & ")"

                JctHexList.Add(COMPDATA.PumpSumOutputParams(Element.ParamID).HeaderNoUnits & Units, Element.ParamID)
            End If
        Next
        ParameterLists.Add(-3, JctHexList)

        JctValveList = New SortedList(Of String, Integer)
        For Each Element As OutputDisplayStruct In OutputData.DisplayOrderValveSum
            If Element.ParamID > 0 Then
                Units = Element.OutputDisplayUnits.Replace("None", "")
                If Units.Trim <> "" Then Units = " (" & Units.Trim & ")"

                JctValveList.Add(COMPDATA.ValveSumOutputParams(Element.ParamID).HeaderNoUnits & Units, Element.ParamID)
            End If
        Next
        ParameterLists.Add(-4, JctValveList)

        JctReservoirList = New SortedList(Of String, Integer)
        For Each Element As OutputDisplayStruct In OutputData.DisplayOrderHexSum
            If Element.ParamID > 0 Then
                Units = Element.OutputDisplayUnits.Replace("None", "")
                If Units.Trim <> "" Then Units = " (" & Units.Trim & ")"

                JctReservoirList.Add(COMPDATA.HexSumOutputParams(Element.ParamID).HeaderNoUnits & Units, Element.ParamID)
            End If
        Next
        ParameterLists.Add(-5, JctReservoirList)

        ' JctValveList is reused for a new list; the list filled above is already held in
        ' ParameterLists under -4, so that entry is unaffected.
        JctValveList = New SortedList(Of String, Integer)
        For Each Element As OutputDisplayStruct In OutputData.DisplayOrderTankSum
            If Element.ParamID > 0 Then
                Units = Element.OutputDisplayUnits.Replace("None", "")
                If Units.Trim <> "" Then Units = " (" & Units.Trim & ")"

                JctValveList.Add(COMPDATA.TankSumOutputParams(Element.ParamID).HeaderNoUnits & Units, Element.ParamID)
            End If
        Next
        ParameterLists.Add(-6, JctValveList)


    End Sub

    ''' <summary>
    ''' Joins the object texts of one type key with "|" in number order, for splitting into combo
    ''' items. An empty list gives "", which Split turns into a single empty item; a key not in
    ''' ObjLists makes the dictionary lookup throw.
    ''' </summary>
    Private Function BuildComboListComponents(ByRef JctType As Integer) As String
        Dim ObjList As SortedList(Of Integer, String)
        Dim retval As String
        retval = ""

        Dim Entry As String = ""
        For Each Entry In ObjLists.Item(JctType).Values
            retval = retval & Entry & "|"
        Next Entry
        'Remove the last |
        If retval.Length > 0 Then retval = retval.Substring(0, retval.Length - 1)
        Return retval

    End Function

    ''' <summary>
    ''' Joins the parameter texts of one type key with "|", in the sorted order of the texts, not in
    ''' the output display order.
    ''' </summary>
    Private Function BuildComboListComponentParameters(ByRef JctType As Integer) As String
        Dim ObjList As SortedList(Of String, Integer)
        Dim retval As String
        retval = ""

        Dim Entry As String = ""
        For Each Entry In ParameterLists.Item(JctType).Keys
            retval = retval & Entry & "|"
        Next Entry
        'Remove the last |
        If retval.Length > 0 Then retval = retval.Substring(0, retval.Length - 1)
        Return retval

    End Function


    ''' <summary>
    ''' Gives the display text of a pipe or junction: a positive index reads the model array, a
    ''' negative index reads the tag register entry at its absolute value and adds the "(*)" marker,
    ''' e.g. junction index -4 gives "J" with the tag number of entry 4. An index of 0 or another
    ''' type returns Nothing.
    ''' </summary>
    Private Function GetObjNameAndNumber(ByRef ObjType As COMPDATA.objtypesEnum, ByRef ObjIndex As Integer) As String
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypeJct
                If ObjIndex > 0 Then
                    Return GlobalMod.JctObj(ObjIndex).NumberAndName(True, 1, False)
                ElseIf ObjIndex < 0 Then
                    Return "J" & ToSTR(JctTagRegister(Math.Abs(ObjIndex)).TagNumber) & Space(3) & "(*)"
                End If
            Case COMPDATA.objtypesEnum.objtypePipe
                If ObjIndex > 0 Then
                    Return GlobalMod.PipeObj(ObjIndex).NumberAndName(True, 3, False)
                ElseIf ObjIndex < 0 Then
                    Return "P" & ToSTR(PipeTagRegister(Math.Abs(ObjIndex)).TagNumber) & Space(3) & "(*)"
                End If
            Case Else
                Exit Function
        End Select
    End Function

    ''' <summary>
    ''' Gives the number of a pipe or junction in the same way: positive index from the model array,
    ''' negative index from the tag register entry at its absolute value. Other cases fall through
    ''' to the Integer default, 0.
    ''' </summary>
    Private Function GetSortedObjTag(ByRef ObjType As COMPDATA.objtypesEnum, ByRef ObjIndex As Integer) As Integer
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypeJct
                If ObjIndex > 0 Then
                    Return GlobalMod.JctObj(ObjIndex).Number
                ElseIf ObjIndex < 0 Then
                    Return COMPDATA.JctTagRegister(Math.Abs(ObjIndex)).TagNumber
                End If
            Case COMPDATA.objtypesEnum.objtypePipe
                If ObjIndex > 0 Then
                    Return GlobalMod.PipeObj(ObjIndex).Number
                ElseIf ObjIndex < 0 Then
                    Return COMPDATA.PipeTagRegister(Math.Abs(ObjIndex)).TagNumber
                End If
            Case Else
        End Select
    End Function


    ''' <summary>
    ''' Returns the type labels for the type combo, joined with "|", in key order: tank or
    ''' reservoir, heat exchanger, valve and pump summaries, then Junction and Pipe.
    ''' </summary>
    Private Function BuildComboListComponentObjs() As String
        BuildComboListComponentObjs = ""

        ' Filled only on the first call; later calls reuse the same entries, and only the loop
        ' below looks at the current ObjLists.
        If ObjectTypeDisplay.Count = 0 Then
            ObjectTypeDisplay.Add(ObjTypeEnum.Pipe, "Pipe")
            ObjectTypeDisplay.Add(ObjTypeEnum.Junction, "Junction")

            If COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.PUMP) > 0 Then ObjectTypeDisplay.Add(ObjTypeEnum.PumpSummary, "Pump Summary")
            ' Valve Summary is offered when the counts of the five valve types add up to more than
            ' 0, the same five types BuildObjLists puts under -4.
            If COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.VALVE) + COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.CHECK_VALVE) +
                COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.RELIEF_VALVE) + COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.CONTROL_VALVE) +
                 COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.THREE_WAY_VALVE) > 0 Then _
                            ObjectTypeDisplay.Add(ObjTypeEnum.ValveSummary, "Valve Summary")

            If COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.HEAT_EXCH) > 0 Then _
                    ObjectTypeDisplay.Add(ObjTypeEnum.HexSummary, "Heat Exchanger Summary")

            If COMPDATA.NumberOfComponentTypes(JunctionTypeEnum.TANK) > 0 Then
                Dim Temp$ = ""
                ' The tank entry gets "Tank Summary" for appNumberArrow and "Reservoir Summary"
                ' otherwise; GetObjType accepts both labels.
                If GetAppNumber(Temp) = appNumbers.appNumberArrow Then
                    ObjectTypeDisplay.Add(ObjTypeEnum.TankSummary, "Tank Summary")
                Else
                    ObjectTypeDisplay.Add(ObjTypeEnum.TankSummary, "Reservoir Summary")
                End If
            End If


        End If

        ' Summary types whose object list is currently empty are not offered.
        For Each ObjTypeEntry As KeyValuePair(Of ObjTypeEnum, String) In ObjectTypeDisplay
            ' Keys -3 to -6 satisfy the test; Pipe (-1) and Junction (-2) are always offered, even
            ' with no objects.
            If ObjTypeEntry.Key <= ObjTypeEnum.PumpSummary AndAlso ObjLists.Item(ObjTypeEntry.Key).Count = 0 Then Continue For
            BuildComboListComponentObjs = BuildComboListComponentObjs & ObjTypeEntry.Value & "|"
        Next ObjTypeEntry

        ' Cuts the trailing "|"; because Pipe and Junction are always added, the string is never
        ' empty at this point.
        BuildComboListComponentObjs = BuildComboListComponentObjs.Substring(0, BuildComboListComponentObjs.Length - 1)

    End Function

    ''' <summary>
    ''' Appends a grid row that links the first object and first parameter of the default type to
    ''' cells A and B of the new row's number, on the previous row's sheet.
    ''' </summary>
    Private Sub BTN_NewComponent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Errors are skipped only in EXE_Mode; otherwise they are raised normally.
        If EXE_Mode Then On Error Resume Next
        Dim ObjType As Integer

        Dim SheetName As String
        ' Pipes are the default; a model without pipes starts the link on a junction instead.
        ObjType = If(ObjLists.Item(-1).Count > 0, -1, -2)
        ' With no pipes and no junctions, no row is added.
        If ObjLists.Item(ObjType).Count = 0 Then Exit Sub
        With GRD_ExportObjs
            .Rows = .Rows + 1
            Dim row As Integer = .Rows - 1
            'Set RowLevel   to 0
            .TextMatrix(row, 0) = ToSTR(row)
            .Cell(CellPropertySettings.flexcpData, row, 0, row, 0) = CStr(0)
            'Show little box as checked in apply Column
            .Cell(CellPropertySettings.flexcpChecked, row, 1, row, 1) = CellCheckedSettings.flexChecked
            .Cell(CellPropertySettings.flexcpData, row, 1, row, 1) = CStr(0)
            .Cell(CellPropertySettings.flexcpPictureAlignment, row, 1, row, 1) = PictureAlignmentSettings.flexPicAlignCenterCenter

            'Default the output object to a pipe, or to a junction when there are no pipes

            .TextMatrix(row, grdExportObjsColEnum.grdExportObjsColObjType) = ObjectTypeDisplay.Item(ObjType)
            .Cell(CellPropertySettings.flexcpData, row, grdExportObjsColEnum.grdExportObjsColObjType, row, grdExportObjsColEnum.grdExportObjsColObjType) = ObjType

            'Default object to first object of that type
            .TextMatrix(row, grdExportObjsColEnum.grdExportObjsColObjTag) = ObjLists.Item(ObjType).Values(0)
            .Cell(CellPropertySettings.flexcpData, row, grdExportObjsColEnum.grdExportObjsColObjTag, row, grdExportObjsColEnum.grdExportObjsColObjTag) = ObjLists.Item(ObjType).Keys(0)

            ' The first parameter in text order; ParameterLists for the type must not be empty,
            ' since Keys(0) would fail.
            .TextMatrix(row, grdExportObjsColEnum.grdExportObjsColObjParameter) = ParameterLists.Item(ObjType).Keys(0)
            .Cell(CellPropertySettings.flexcpData, row, grdExportObjsColEnum.grdExportObjsColObjParameter, row, grdExportObjsColEnum.grdExportObjsColObjParameter) = ParameterLists.Item(ObjType).Values(0)


            'get Value of previous ROW Excel Sheet column (if exists)
            SheetName = "Sheet1"
            ' From the second data row on, the sheet name is copied from the row above; the first
            ' row gets "Sheet1".
            If GRD_ExportObjs.Rows > 2 Then
                SheetName = CStr(.Cell(CellPropertySettings.flexcpText, GRD_ExportObjs.Rows - 2, grdExportObjsColEnum.grdExportObjsColObjExcelSheet))
            End If
            .Cell(CellPropertySettings.flexcpText, GRD_ExportObjs.Rows - 1, grdExportObjsColEnum.grdExportObjsColObjExcelSheet) = SheetName

            ' Default cells follow the new row number: the third data row gets value cell "A3" and
            ' units cell "B3".
            .Cell(CellPropertySettings.flexcpText, GRD_ExportObjs.Rows - 1, grdExportObjsColEnum.grdExportObjsColObjExcelValueCell) = "A" & CStr(GRD_ExportObjs.Rows - 1)
            .Cell(CellPropertySettings.flexcpText, GRD_ExportObjs.Rows - 1, grdExportObjsColEnum.grdExportObjsColObjExcelUnitsCell) = "B" & CStr(GRD_ExportObjs.Rows - 1)


        End With
        With GRD_ExportObjs
            If .Rows > 1 Then
                .Select(1, 1)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Applies the item chosen in the shared combo to the cell recorded by SetupEditor, keeps the
    ''' dependent columns consistent and saves the grid to the export object.
    ''' </summary>
    Private Sub CMB_ComponentEditor_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_ComponentEditor.DropDownClosed
        Dim TempString As String
        Dim TempObjString As String
        Dim FilledRow As Integer = Me.FilledRow
        Dim FilledCol As Integer = Me.FilledCol
        Dim ObjPreviousType As Integer = -1

        'Check Selection
        If CMB_ComponentEditor.SelectedItem Is Nothing Then
            If CMB_ComponentEditor.Items.Count > 0 Then
                CMB_ComponentEditor.SelectedIndex = 0
            Else
                Exit Sub
            End If
        End If


        TempString = CMB_ComponentEditor.SelectedItem.ToString


        'Exit if no change
        If TempString = GRD_ExportObjs.TextMatrix(FilledRow, FilledCol) Then Exit Sub

        'Stores the Selected Value so it displays
        GRD_ExportObjs.TextMatrix(FilledRow, FilledCol) = TempString
        With GRD_ExportObjs
            Select Case FilledCol
                ' A new type resets the object to the first one of that type and the parameter to
                ' that type's first, since the old ids belong to another list.
                Case grdExportObjsColEnum.grdExportObjsColObjType
                    ObjPreviousType = GetObjType(TempString)
                    .Cell(CellPropertySettings.flexcpData, FilledRow, grdExportObjsColEnum.grdExportObjsColObjType, FilledRow, grdExportObjsColEnum.grdExportObjsColObjType) = ObjPreviousType
                    'Add first Available object of the type Selected
                    .TextMatrix(FilledRow, grdExportObjsColEnum.grdExportObjsColObjTag) = ObjLists.Item(ObjPreviousType).Values(0)
                    .Cell(CellPropertySettings.flexcpData, FilledRow, grdExportObjsColEnum.grdExportObjsColObjTag, FilledRow, grdExportObjsColEnum.grdExportObjsColObjTag) = ObjLists.Item(ObjPreviousType).Keys(0)
                    'Add first Available Parameter of the type Selected
                    .TextMatrix(FilledRow, grdExportObjsColEnum.grdExportObjsColObjParameter) = GetParameter(ObjPreviousType).Key
                    .Cell(CellPropertySettings.flexcpData, FilledRow, grdExportObjsColEnum.grdExportObjsColObjParameter) = GetParameter(ObjPreviousType).Value
                Case grdExportObjsColEnum.grdExportObjsColObjTag
                    ' The type comes from the cell data set by a type change, a new row or a load,
                    ' not from the visible label.
                    ObjPreviousType = .Cell(CellPropertySettings.flexcpData, FilledRow, grdExportObjsColEnum.grdExportObjsColObjType)
                    .TextMatrix(FilledRow, grdExportObjsColEnum.grdExportObjsColObjTag) = TempString
                    ' Takes the first space-separated word and removes any "J" or "P"; for example
                    ' an item whose text starts "J12 " is stored as 12.
                    .Cell(CellPropertySettings.flexcpData, FilledRow, grdExportObjsColEnum.grdExportObjsColObjTag, FilledRow, grdExportObjsColEnum.grdExportObjsColObjTag) =
                        CInt(TempString.Split(" "c)(0).Replace("J", "").Replace("P", ""))

                    'Add first Available Parameter of the type Selected    

                    'reset the default parameter when the component changes, it is logical they want it re-set.  It was an issue if you selected the same default parameter for a different component.
                    .TextMatrix(FilledRow, grdExportObjsColEnum.grdExportObjsColObjParameter) = GetParameter(ObjPreviousType).Key
                    .Cell(CellPropertySettings.flexcpData, FilledRow, grdExportObjsColEnum.grdExportObjsColObjParameter) = GetParameter(ObjPreviousType).Value


                Case grdExportObjsColEnum.grdExportObjsColObjParameter
                    ObjPreviousType = .Cell(CellPropertySettings.flexcpData, FilledRow, grdExportObjsColEnum.grdExportObjsColObjType)
                    .TextMatrix(FilledRow, grdExportObjsColEnum.grdExportObjsColObjParameter) = TempString
                    ' The chosen text is a key of the same list the combo was filled from, so the
                    ' lookup finds its ParamID.
                    .Cell(CellPropertySettings.flexcpData, FilledRow, grdExportObjsColEnum.grdExportObjsColObjParameter) = ParameterLists.Item(ObjPreviousType).Item(TempString)

            End Select

            .AutoSizeCols(2, 7, 20)

            ' Each combo choice is written to the export object at once, as typed cells are in
            ' AfterEdit.
            SaveExcelExportObj(ExcelExportModule.ExcelExportObject)

        End With

    End Sub

    ''' <summary>
    ''' Maps a type label from the grid or combo back to its ObjTypeEnum value; both tank labels
    ''' give -6. An unknown label shows a message and returns 0, which matches no member of the
    ''' enum.
    ''' </summary>
    Public Function GetObjType(ByRef ObjectTypeName As String) As Integer
        Select Case ObjectTypeName
            Case "Pipe"
                Return ObjTypeEnum.Pipe
            Case "Junction"
                Return ObjTypeEnum.Junction
            Case "Pump Summary"
                Return ObjTypeEnum.PumpSummary
            Case "Valve Summary"
                Return ObjTypeEnum.ValveSummary
            Case "Heat Exchanger Summary"
                Return ObjTypeEnum.HexSummary
            Case "Reservoir Summary", "Tank Summary"
                Return ObjTypeEnum.TankSummary
            Case Else
                MsgBox("Junction Type Not Found")
                Return 0

        End Select

    End Function

    ''' <summary>
    ''' Returns the first parameter of a type in text order, with its ParamID turned into text, used
    ''' to reset the parameter column.
    ''' </summary>
    Private Function GetParameter(otype As ObjTypeEnum) As KeyValuePair(Of String, String)
        Dim p As New KeyValuePair(Of String, String)(ParameterLists(otype).Keys(0), CStr(ParameterLists(otype).Values(0)))

        Return p

    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call SaveExcelExportObj(ExcelExportModule.ExcelExportObject)
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call LoadExcelExportObj(ExcelExportModule.ExcelExportObject)
    End Sub

    ''' <summary>
    ''' Rebuilds every export item from scratch, one per data row, hidden or not, using the ids in
    ''' each cell's data rather than its text.
    ''' </summary>
    Public Sub SaveExcelExportObj(ExcelObj As cExcelExport)
        'Saves grid values back to the excelExportObj
        Dim addedItem As Boolean
        Dim RowHash As String = ""
        Dim RowCounter As Integer = 0
        Dim ExportData As cExcelExportItem

        ' UserData starts as Nothing until a path is chosen; an empty string keeps the ToString
        ' call below from failing.
        If tb_ex_export.UserData Is Nothing Then
            tb_ex_export.UserData = ""
        End If
        ExcelObj.WorkBookPath = tb_ex_export.UserData.ToString

        'Reset the object.items
        ExcelObj.Items.Clear()

        With GRD_ExportObjs
            For RowIndex As Integer = 1 To .Rows - 1
                RowHash = ""
                RowCounter = 0
                addedItem = False

                ExportData = New cExcelExportItem

                If .Cell(CellPropertySettings.flexcpChecked, RowIndex, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    ExportData.Apply = True
                Else
                    ExportData.Apply = False
                End If

                ' The ids come from flexcpData, so rows whose visible text is marked "(*)" still
                ' keep their saved tag.
                ExportData.ObjType = .Cell(CellPropertySettings.flexcpData, RowIndex, grdExportObjsColEnum.grdExportObjsColObjType)
                ExportData.ObjTag = .Cell(CellPropertySettings.flexcpData, RowIndex, grdExportObjsColEnum.grdExportObjsColObjTag)
                ExportData.ObjParameter = .Cell(CellPropertySettings.flexcpData, RowIndex, grdExportObjsColEnum.grdExportObjsColObjParameter)
                ExportData.ObjExcelSheet = CStr(.Cell(CellPropertySettings.flexcpText, RowIndex, grdExportObjsColEnum.grdExportObjsColObjExcelSheet))
                ExportData.ObjExcelValueCell = CStr(.Cell(CellPropertySettings.flexcpText, RowIndex, grdExportObjsColEnum.grdExportObjsColObjExcelValueCell))
                ExportData.ObjExcelUnitsCell = CStr(.Cell(CellPropertySettings.flexcpText, RowIndex, grdExportObjsColEnum.grdExportObjsColObjExcelUnitsCell))
                ExportData.GridRow = RowIndex

                ' Items are keyed by type, tag, parameter and a counter; two rows for pipe 5 and
                ' parameter 3 get keys "-1|5|3|0" and "-1|5|3|1", so duplicate links are kept as
                ' separate items.
                RowHash = ExportData.ObjType.ToString & "|" & ExportData.ObjTag.ToString & "|" & ExportData.ObjParameter.ToString & "|" & RowCounter

                While Not addedItem
                    If ExcelObj.Items.ContainsKey(RowHash) Then
                        RowCounter += 1
                        RowHash = ExportData.ObjType.ToString & "|" & ExportData.ObjTag.ToString & "|" & ExportData.ObjParameter.ToString & "|" & RowCounter
                    Else
                        ExcelObj.Items.Add(RowHash, ExportData)
                        addedItem = True
                        Exit While
                    End If
                End While

            Next
        End With
        ' Asks the output window to repaint after the links change.
        FORMOutput.Invalidate()

    End Sub
    Public Sub LoadExcelExportObj(ExcelObj As cExcelExport)
        'allows this form to load values from excelExportClass

        tb_ex_export.UserData = ExcelObj.WorkBookPath
        ' Clears the grid to its header row before adding one row per stored item, in the order
        ' the items collection gives its values.
        GRD_ExportObjs.Rows = 1
        For Each export As cExcelExportItem In ExcelObj.Items.Values
            'Import to Grid

            GRD_ExportObjs.Rows += 1

            If export.Apply Then
                GRD_ExportObjs.Cell(CellPropertySettings.flexcpChecked, GRD_ExportObjs.Rows - 1, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked
            Else
                GRD_ExportObjs.Cell(CellPropertySettings.flexcpChecked, GRD_ExportObjs.Rows - 1, 1) = C1.Win.C1FlexGrid.CheckEnum.Unchecked
            End If
            GRD_ExportObjs.Cell(CellPropertySettings.flexcpPictureAlignment, GRD_ExportObjs.Rows - 1, 1, GRD_ExportObjs.Rows - 1, 1) = PictureAlignmentSettings.flexPicAlignCenterCenter

            ' ObjectTypeDisplay.Item throws for a type that was not added in
            ' BuildComboListComponentObjs, so each stored type must be one of its keys.
            GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, GRD_ExportObjs.Rows - 1, grdExportObjsColEnum.grdExportObjsColObjType) = ObjectTypeDisplay.Item(export.ObjType)
            GRD_ExportObjs.Cell(CellPropertySettings.flexcpData, GRD_ExportObjs.Rows - 1, grdExportObjsColEnum.grdExportObjsColObjType) = export.ObjType

            ' A saved tag that is no longer in ObjLists, such as a deleted object, shows its
            ' number marked "(*)".
            Dim TagText As String = Nothing
            If Not ObjLists.Item(export.ObjType).TryGetValue(export.ObjTag, TagText) Then
                ' For example a pipe tag 14 that is not in the pipe list shows as "P14   (*)";
                ' every other type uses "J".
                TagText = If(export.ObjType = ObjTypeEnum.Pipe, "P", "J") & ToSTR(export.ObjTag) & Space(3) & "(*)"
            End If
            GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, GRD_ExportObjs.Rows - 1, grdExportObjsColEnum.grdExportObjsColObjTag) = TagText
            GRD_ExportObjs.Cell(CellPropertySettings.flexcpData, GRD_ExportObjs.Rows - 1, grdExportObjsColEnum.grdExportObjsColObjTag) = export.ObjTag

            ' The parameter text is found by ParamID in the type's list; an id not there shows
            ' "PARAMETER NOT FOUND".
            GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, GRD_ExportObjs.Rows - 1, grdExportObjsColEnum.grdExportObjsColObjParameter) = GetParameterName(export.ObjType, export.ObjParameter)
            GRD_ExportObjs.Cell(CellPropertySettings.flexcpData, GRD_ExportObjs.Rows - 1, grdExportObjsColEnum.grdExportObjsColObjParameter) = export.ObjParameter


            GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, GRD_ExportObjs.Rows - 1, grdExportObjsColEnum.grdExportObjsColObjExcelSheet) = export.ObjExcelSheet
            GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, GRD_ExportObjs.Rows - 1, grdExportObjsColEnum.grdExportObjsColObjExcelValueCell) = export.ObjExcelValueCell
            GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, GRD_ExportObjs.Rows - 1, grdExportObjsColEnum.grdExportObjsColObjExcelUnitsCell) = export.ObjExcelUnitsCell


        Next

        GRD_ExportObjs.AutoSizeCols(2, 7, 20)

        ' Writes the loaded rows straight back, so keys and GridRow values match the grid rows
        ' just created.
        Call SaveExcelExportObj(ExcelExportModule.ExcelExportObject)
    End Sub
    ''' <summary>
    ''' Linear search through one type's parameter list for the entry whose ParamID equals ParmId;
    ''' returns its display text or the "PARAMETER NOT FOUND" marker.
    ''' </summary>
    Public Function GetParameterName(ObjType As Integer, ParmId As Integer) As String
        'Get Parameter Name
        Dim ParamList As SortedList(Of String, Integer) = ParameterLists.Item(ObjType)
        For i As Integer = 0 To ParamList.Count - 1
            If ParamList.Values(i) = ParmId Then
                Return ParamList.Keys(i)
            End If
        Next
        Return "PARAMETER NOT FOUND"
    End Function

    ''' <summary>
    ''' Adds a row through BTN_NewComponent_Click and then copies the selected row onto it, so the
    ''' copy lands at the end of the grid.
    ''' </summary>
    Private Sub BTN_DuplicateComponent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim TempSelectedRow As Integer
        Dim NewEntryRow As Integer
        Dim col As Integer

        With GRD_ExportObjs
            'verify proper selection
            Select Case True
                ' Cases are tested in order: no data rows ends with a message, a single data row
                ' with no selection uses row 1, and more rows with no selection ask for one.
                Case (.Rows = 1)    'Nothing to copy
                    MsgBox("Nothing to duplicate!", MsgBoxStyle.Information, AFTAppName)
                    Exit Sub
                    'If no selection, prompt & Exit
                Case (.Row = 0 And .Rows = 2)
                    TempSelectedRow = 1
                Case (.Row = 0 And .Rows > 2)
                    MsgBox("Please first select a row to duplicate.", MsgBoxStyle.Information, AFTAppName)
                    Exit Sub
                Case Else
                    TempSelectedRow = .Row
            End Select
            'Add new entry
            BTN_NewComponent_Click(Nothing, New System.EventArgs())
            'Copy Values
            NewEntryRow = .Rows - 1


            ' The reason we need to handle the 'Apply' column separately is because
            'we need to copy the values AND CellPictures
            'so next 2 lines would handle the CellPicture part
            .Cell(CellPropertySettings.flexcpChecked, NewEntryRow, 1, NewEntryRow, 1) = .Cell(CellPropertySettings.flexcpChecked, TempSelectedRow, 1, TempSelectedRow, 1)
            ' Copies both text and data of columns 2 to 7, so the new row carries the same ids
            ' that SaveExcelExportObj reads.
            For col = 2 To grdExportObjsColEnum.grdExportObjsColMax
                .TextMatrix(NewEntryRow, col) = .TextMatrix(TempSelectedRow, col)
                .Cell(CellPropertySettings.flexcpData, NewEntryRow, col, NewEntryRow, col) = .Cell(CellPropertySettings.flexcpData, TempSelectedRow, col, TempSelectedRow, col)
            Next col
        End With





    End Sub

    ''' <summary>
    ''' Removes the selected data row after the user confirms; the header row cannot be removed.
    ''' </summary>
    Private Sub BTN_DeleteComponent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iResponse As Integer
        Dim vMsg As String

        With GRD_ExportObjs
            If .Row > 0 Then
                vMsg = "Delete Row " & ToSTR(.Row) & "?"
                iResponse = MsgBox(vMsg, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, AFTAppName)
                If iResponse = MsgBoxResult.Ok Then
                    .RemoveItem(.Row)
                End If
            Else
                vMsg = "No row is selected for deletion."
                MsgBox(vMsg, MsgBoxStyle.Information, AFTAppName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Setting Rows to 1 after confirmation keeps only the header row.
    ''' </summary>
    Private Sub BTN_DeleteAllComponents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim iResponse As Integer
        Dim vMsg As String


        With GRD_ExportObjs
            If .Rows > 1 Then
                vMsg = "Delete all variables?"
                iResponse = MsgBox(vMsg, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, AFTAppName)
                If iResponse = MsgBoxResult.Ok Then
                    .Rows = 1
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Checks the Apply column in every data row, rows 1 to Rows-1, with one range assignment.
    ''' </summary>
    Private Sub BTN_SelectGridVariable_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EXE_Mode Then On Error Resume Next
        Dim Col As Integer = 1

        With GRD_ExportObjs

            .Cell(CellPropertySettings.flexcpChecked, 1, Col, .Rows - 1, Col) = CellCheckedSettings.flexChecked

        End With

    End Sub

    ''' <summary>
    ''' Unchecks the Apply column in every data row with one range assignment.
    ''' </summary>
    Private Sub BTN_SelectGridVariable_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EXE_Mode Then On Error Resume Next
        Dim Col As Integer = 1

        With GRD_ExportObjs

            .Cell(CellPropertySettings.flexcpChecked, 1, Col, .Rows - 1, Col) = CellCheckedSettings.flexUnchecked

        End With
    End Sub

    ''' <summary>
    ''' Flips the Apply check of each data row one by one; a row that is not checked becomes
    ''' checked.
    ''' </summary>
    Private Sub BTN_SelectGridVariable_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim Col As Integer = 1

        With GRD_ExportObjs
            For i = 1 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, i, Col, i, Col) = CellCheckedSettings.flexChecked Then
                    .Cell(CellPropertySettings.flexcpChecked, i, Col, i, Col) = CellCheckedSettings.flexUnchecked
                Else
                    .Cell(CellPropertySettings.flexcpChecked, i, Col, i, Col) = CellCheckedSettings.flexChecked
                End If
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Passes False to HideGridUncheckedRows for the Apply column; ignored while LoadFlag is set.
    ''' </summary>
    Private Sub OPT_DisplayComponents_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If LoadFlag = True Then Exit Sub
        Call HideGridUncheckedRows(GRD_ExportObjs, 1, False)

    End Sub

    ''' <summary>
    ''' Passes True to HideGridUncheckedRows for the Apply column; ignored while LoadFlag is set.
    ''' </summary>
    Private Sub OPT_DisplayVariables_Selected_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If LoadFlag = True Then Exit Sub
        Call HideGridUncheckedRows(GRD_ExportObjs, 1, True)

    End Sub

    ''' <summary>
    ''' Moves the selected row one place up; the first data row only beeps, and no selection shows a
    ''' message.
    ''' </summary>
    Private Sub BTN_MoveVariable_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim vMsg As String
        Dim TempSelectedRow As Long
        With GRD_ExportObjs
            TempSelectedRow = .Row
            If .Row > 0 Then
                If .Row > 1 Then
                    ' RowPosition moves the row; the two row numbers in column 0 are then
                    ' rewritten for the swapped positions.
                    .RowPosition(TempSelectedRow) = TempSelectedRow - 1
                    .TextMatrix(TempSelectedRow, 0) = CStr(TempSelectedRow)
                    .TextMatrix(TempSelectedRow - 1, 0) = CStr(TempSelectedRow - 1)
                    ' Selects the moved row from column 1 to the last column and gives the grid
                    ' focus, so the move can be repeated.
                    .Row = TempSelectedRow - 1
                    .RowSel = TempSelectedRow - 1
                    .Col = 1
                    .ColSel = grdExportObjsColEnum.grdExportObjsColMax
                    .Focus()
                Else
                    Beep()
                End If
            Else
                vMsg = "No row is selected for moving."
                MsgBox(vMsg, MsgBoxStyle.Information, AFTAppName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Moves the selected row one place down with the same steps as the move up; the last row only
    ''' beeps.
    ''' </summary>
    Private Sub BTN_MoveVariable_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim vMsg As String
        Dim TempSelectedRow As Long
        With GRD_ExportObjs
            TempSelectedRow = .Row
            If .Row > 0 Then
                If .Row < .Rows - 1 Then
                    .RowPosition(TempSelectedRow) = TempSelectedRow + 1
                    .TextMatrix(TempSelectedRow, 0) = CStr(TempSelectedRow)
                    .TextMatrix(TempSelectedRow + 1, 0) = CStr(TempSelectedRow + 1)
                    .Row = TempSelectedRow + 1
                    .RowSel = TempSelectedRow + 1
                    .Col = 1
                    .ColSel = grdExportObjsColEnum.grdExportObjsColMax
                    .Focus()
                Else
                    Beep()
                End If
            Else
                vMsg = "No row is selected for moving."
                MsgBox(vMsg, MsgBoxStyle.Information, AFTAppName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reports an error for a blank value cell. Visual Basic Case blocks do not fall through, so
    ''' the empty cases for the type, sheet, units, parameter and object columns report nothing.
    ''' </summary>
    Private Sub GRD_ExportObjs_GetCellErrorInfo(sender As Object, e As C1.Win.C1FlexGrid.GetErrorInfoEventArgs) Handles GRD_ExportObjs.GetCellErrorInfo
        Dim Value As String

        If e.Row = 0 Or e.Col = 0 Then Exit Sub

        Value = GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, e.Row, e.Col).ToString.Trim

        Select Case e.Col
            Case grdExportObjsColEnum.grdExportObjsColObjType
            Case grdExportObjsColEnum.grdExportObjsColObjExcelSheet
            Case grdExportObjsColEnum.grdExportObjsColObjExcelUnitsCell
            Case grdExportObjsColEnum.grdExportObjsColObjExcelValueCell
                If Value = "" Then
                    e.ErrorText = "A valid Excel Cell (col/Row or Name) is required"
                End If
            Case grdExportObjsColEnum.grdExportObjsColObjParameter
            Case grdExportObjsColEnum.grdExportObjsColObjTag
        End Select

    End Sub

    ''' <summary>
    ''' Marks every key as handled so typed text never reaches the combo; values can only be picked
    ''' from the list.
    ''' </summary>
    Private Sub CMB_ComponentEditor_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_ComponentEditor.KeyPress
        e.Handled = True
    End Sub

    Private Sub btnExcelPath_Click(sender As Object, e As EventArgs)
        GetFileName()
    End Sub

    ''' <summary>
    ''' Asks for the workbook with the shared save dialog and stores its folder and file name.
    ''' Returns True only when the user confirms.
    ''' </summary>
    Public Function GetFileName() As Boolean
        Dim blFileSelected As Boolean = False
        Dim res As DialogResult


        With FormMDI.CMDialogSave
            .Title = "Save to Excel"
            .Filter = "Excel Workbook (*.xlsx)|*.xlsx|All (*.*)|*.*"
            .DefaultExt = ".xlsx"
            .FilterIndex = 1
            ' Neither an existing file nor an overwrite prompt is required, since the export may
            ' write to a new or existing workbook.
            .CheckFileExists = False
            .OverwritePrompt = False


            res = .ShowDialog()


            If res = DialogResult.OK Then
                ' The folder is kept in the toolbar item's UserData, which SaveExcelExportObj
                ' copies into WorkBookPath.
                tb_ex_export.UserData = IO.Path.GetDirectoryName(.FileName)
                ' The export writes to the workbook named WorkBookFileName in the folder WorkBookPath.
                ExcelExportObject.WorkBookPath = IO.Path.GetDirectoryName(.FileName)
                ExcelExportObject.WorkBookFileName = IO.Path.GetFileName(.FileName)
                blFileSelected = True
            Else
                blFileSelected = False
            End If

            ' The dialog is shared through FormMDI, so CheckFileExists is set back to True after
            ' use.
            .CheckFileExists = True
        End With
        Return blFileSelected
    End Function

    ''' <summary>
    ''' Handler for the export object's StatusMessage; the text is not shown, the call only lets the
    ''' window process pending messages during a long export.
    ''' </summary>
    Public Sub ShowStatus(txt As String)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Asks for a workbook first when no folder is stored, and exports only if one was chosen; a
    ''' successful export shows a completion message.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim success As Boolean = False
        If tb_ex_export.UserData.ToString.Trim = "" Then
            'prompt for location
            If GetFileName() Then
                success = ExcelExportObject.Export()
            End If
        Else
            success = ExcelExportObject.Export()
        End If


        If success Then MsgBox("Export Complete", MsgBoxStyle.OkOnly, AFTAppName)

    End Sub

    ''' <summary>
    ''' Saves the grid into the export object before hiding the form.
    ''' </summary>
    Private Sub BTN_OK_Click(sender As Object, e As EventArgs)
        SaveExcelExportObj(ExcelExportObject)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Adds a default row and saves the grid so the new link is in the export object.
    ''' </summary>
    Private Sub tb_Ex_NewLink_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles tb_Ex_NewLink.Click
        'New Link button
        Call BTN_NewComponent_Click(Nothing, Nothing)

        'Grid is automatically done updating.
        SaveExcelExportObj(ExcelExportObject)
        FORMOutput.Invalidate()

    End Sub

    ''' <summary>
    ''' Duplicates the selected row, then saves so the copy becomes its own item with a counter
    ''' suffix in its key.
    ''' </summary>
    Private Sub tb_Ex_DuplicateLink_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles tb_Ex_DuplicateLink.Click
        'Duplicate Link button
        Call BTN_DuplicateComponent_Click(Nothing, Nothing)

        'Grid is automatically done updating.
        SaveExcelExportObj(ExcelExportObject)

    End Sub

    ''' <summary>
    ''' Deletes the selected row if confirmed, then rebuilds the items from the remaining rows.
    ''' </summary>
    Private Sub tb_Ex_DeleteLink_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles tb_Ex_DeleteLink.Click
        Call BTN_DeleteComponent_Click(Nothing, Nothing)

        'Grid is automatically done updating.
        SaveExcelExportObj(ExcelExportObject)

    End Sub

    ''' <summary>
    ''' Clears all rows if confirmed, then saves, which leaves the export object with no items.
    ''' </summary>
    Private Sub tb_Ex_DeleteAllLinks_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles tb_Ex_DeleteAllLinks.Click
        Call BTN_DeleteAllComponents_Click(Nothing, Nothing)

        'Grid is automatically done updating.
        SaveExcelExportObj(ExcelExportObject)

    End Sub

    ''' <summary>
    ''' Runs the export with the links already saved; a False result shows an error message.
    ''' </summary>
    Private Sub tb_ex_export_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles tb_ex_export.Click
        If Not ExcelExportObject.Export() Then
            MsgBox("there was an error exporting to the woorkbook")
        End If

    End Sub

    ''' <summary>
    ''' Only chooses and stores the workbook location; nothing is exported.
    ''' </summary>
    Private Sub tb_ex_Path_Click(sender As Object, e As C1.Win.C1Command.ClickEventArgs) Handles tb_ex_Path.Click
        GetFileName()
    End Sub

End Class
