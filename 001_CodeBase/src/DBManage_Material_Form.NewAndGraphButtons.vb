Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports DevExpress.XtraCharts
Imports DevExpress.Utils
Imports DevExpress.XtraEditors

Imports EGIS.ShapeFileLib
Imports DevExpress.Spreadsheet
Imports System.Drawing
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet.Charts

Imports System.IO.Directory
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid


Partial Friend Class DBManage_Material_Form

    Inherits System.Windows.Forms.Form

    'Keeps track if an item was added, changed or deleted for saving on exit

#Region "Private Methods"

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        AFTHelp(HelpSource.HelpEnum.Adding_Custom_Pipe_Materials_to_the_Material_Database).OpenHelpFile()
    End Sub


    Private Sub BTN_Graph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Graph.Click
        Dim GraphNumber, I As Integer
        Dim TValue, FoundValue As Single
        Dim CstmProp(4) As Single
        Dim CurveType As Integer

        ' In EXE mode, errors from any later line are skipped silently and execution goes on with
        ' whatever values were already set.
        If EXE_Mode Then On Error Resume Next

        GraphNumber = CMB_GraphPropertyTypes.AFTListSelectedValue()

        Dim CurrentMaterialIndex As Integer = GetMaterialIndex()

        ' A graph needs at least one curve constant and valid property units. Otherwise nothing is
        ' built.
        If (PipeMaterialList(CurrentMaterialIndex).NumCurveFitConsts(GraphNumber) = 0) Or (UnitsExist(PipeMaterialList(CurrentMaterialIndex).PropertyUnits(GraphNumber)) = False) Then
            Call ShowMessage(CMB_GraphPropertyTypes.Text & " not specified. Cannot show graph.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If

        'set up the form and I have to set properties for the graph itself in code, since can't figure out how else to do it
        Dim NewGraph As New QuickGraph_Form(False)
        With NewGraph
            .LBL_Text_0.Text = PipeMaterialList(CurrentMaterialIndex).Name
            .GRA_Curve.SetDefaultStyle(True, Nothing, Nothing)
            ' The series list is cleared so that index 0 below refers to the curve added here.
            .GRA_Curve.Series.Clear()

            Dim TitleText As String
            Dim RawData As RawDataSet
            Dim IndependentColumn As Integer

            CurveType = PipeMaterialList(CurrentMaterialIndex).CurveFitType(GraphNumber)
            TitleText = "Temperature (" & PipeMaterialList(CurrentMaterialIndex).TemperatureUnits & ")"
            Select Case CurveType
                Case 1 'polynomial

                    .LBL_Text_1.Text = "Polynomial, " & GetPipeMaterialPropertyText(GraphNumber, True) & " (" & PipeMaterialList(CurrentMaterialIndex).PropertyUnits(GraphNumber) & ") vs. " & TitleText
                    .LBL_Text_2.Text = GetPipeMaterialPropertyText(GraphNumber, True) & "(T) = a + bT + cT^2 + dT^3 + eT^4"


                    'Show the actual constants 
                    For I = 0 To (PipeMaterialList(CurrentMaterialIndex).NumCurveFitConsts(GraphNumber) - 1)
                        Select Case I + 3
                            Case 3
                                .LBL_Text_3.Text = Convert.ToChar(Asc("a") + I) & ": " & ToSTR(PipeMaterialList(CurrentMaterialIndex).CurveFitConst(GraphNumber, I))
                            Case 4
                                .LBL_Text_4.Text = Convert.ToChar(Asc("a") + I) & ": " & ToSTR(PipeMaterialList(CurrentMaterialIndex).CurveFitConst(GraphNumber, I))
                            Case 5
                                .LBL_Text_5.Text = Convert.ToChar(Asc("a") + I) & ": " & ToSTR(PipeMaterialList(CurrentMaterialIndex).CurveFitConst(GraphNumber, I))
                            Case 6
                                .LBL_Text_6.Text = Convert.ToChar(Asc("a") + I) & ": " & ToSTR(PipeMaterialList(CurrentMaterialIndex).CurveFitConst(GraphNumber, I))
                            Case 7
                                .LBL_Text_7.Text = Convert.ToChar(Asc("a") + I) & ": " & ToSTR(PipeMaterialList(CurrentMaterialIndex).CurveFitConst(GraphNumber, I))
                        End Select
                        CstmProp(I) = PipeMaterialList(CurrentMaterialIndex).CurveFitConst(GraphNumber, I)

                    Next I

                Case 2

                    .LBL_Text_1.Text = "X-Y Interpolated Data, " & GetPipeMaterialPropertyText(GraphNumber, True) & " (" & PipeMaterialList(CurrentMaterialIndex).PropertyUnits(GraphNumber) & ") vs. " & TitleText

                    RawData = PipeMaterialList(CurrentMaterialIndex).RawDataSet()
                    IndependentColumn = PipeMaterialList(CurrentMaterialIndex).InterpolatedColumn(GraphNumber)

            End Select

            Dim XMax As Single = PipeMaterialList(CurrentMaterialIndex).MaxTemp
            Dim XMin As Single = PipeMaterialList(CurrentMaterialIndex).MinTemp
            ' When MaxTemp equals MinTemp the step is set large enough to move past XMax, so the
            ' loop below ends after plotting a single point.
            ' Example: 0 to 100 with 50 table points gives a step of about 2 and about 51 plotted
            ' points.
            Dim XStep As Single = (XMax - XMin - 0.000001) / ParameterData.MaxDataPointsInTablesThisModel 'Temperature Range (low to high)/Max points to graph/Min temp change per pnt
            If XMax = XMin Then XStep = Math.Abs(XMin) + 1
            With .GRA_Curve
                .AxisX.WholeRange.SetMinMaxValues(XMin, XMax)
                Dim Series1 As DevExpress.XtraCharts.Series
                'this is your chart data
                Series1 = New DevExpress.XtraCharts.Series("Curve Fit", ViewType.Line)

                For TValue = XMin To XMax Step XStep 'from XMin to XMax in XStep increments
                    ' Only type 2 reads the interpolated raw data set, and RawData is only
                    ' assigned in that case. Every other type is evaluated from CstmProp.
                    If CurveType <> 2 Then
                        FoundValue = GetCstmFluidProp(CurveType, TValue, CstmProp)
                    Else
                        FoundValue = RawData.GetInterpolatedValue(TValue, IndependentColumn, True, False, 0)
                    End If

                    ' A value below -9.0E+30 marks a failed evaluation, so plotting stops at the
                    ' first one. FoundValue keeps that value after the loop, and the check further
                    ' down relies on it.
                    If FoundValue < -9.0E+30 Then Exit For
                    Dim p As New SeriesPoint(TValue, FoundValue)
                    Series1.Points.Add(p)
                Next TValue
                .Series.Add(Series1)

                ' Index 0 is the series added just above, because the list was cleared first.
                NewGraph.GRA_Curve(0).MarkerVisibility = DevExpress.Utils.DefaultBoolean.False
                'also set the line style
                NewGraph.GRA_Curve.SetDefaultLinesStyle(-1, 0)

                'Format the graph
                FormatGraphVisuals(NewGraph.GRA_Curve, True, True)

                'left axis title
                .AxisX.Title.Visibility = DefaultBoolean.True
                .AxisY.Title.Visibility = DefaultBoolean.True
                .AxisX.Title.Text = TitleText
                .AxisY.Title.Text = GetPipeMaterialPropertyText(GraphNumber, True) & " (" & PipeMaterialList(CurrentMaterialIndex).PropertyUnits(GraphNumber) & ")"
            End With

            ' FoundValue holds the last point computed, so a failed evaluation anywhere closes the
            ' graph unshown. If the loop never ran, FoundValue is still 0 and an empty graph is
            ' shown.
            If FoundValue > -9.0E+30 Then
                NewGraph.ShowDialog()  'use the curve drawn (like if have specified units!)
            Else
                NewGraph.Close() 'forget the new graph, don't draw it
            End If
        End With


    End Sub

    Private Sub BTN_ImportFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ImportFile.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim ImportFile As New DBImport_Material_Form
        ImportFile.ShowDialog()
        ' The list is reloaded after the import dialog closes, and the database is marked changed
        ' whether or not anything was imported.
        LoadUserMaterial()
        DBChanged = True
    End Sub

    Private Sub BTN_New_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_New.Click

        'Adds a new material, size, or type that is blank and doesn't require user input to make it functional
        Dim materialIndex As Integer = GetMaterialIndex()
        Dim sizeIndex As Integer = GetSizeIndex()
        Dim typeIndex As Integer = GetTypeIndex()
        Dim ADBClass As Object
        Dim editMode As editEnum
        Dim dlgresult As System.Windows.Forms.DialogResult

        Dim ADBForm As DBEdit_Material_Form

        Dim ErrorMessage As String

        'Determine what is selected or editMode
        If sizeIndex > 0 Then
            ADBClass = PipeMaterialList(materialIndex).PipeSize(sizeIndex)
            editMode = editEnum.editNewType
            'Check if this _DB is read-only
            If DatabaseObj(ADBClass.MSTSourceDBIndex).DBReadOnly = True Then
                ErrorMessage = "This is a read-only library and cannot be edited."
            End If
        ElseIf materialIndex > 0 Then
            ADBClass = PipeMaterialList(materialIndex)
            editMode = editEnum.editNewSize
            'Check if this _DB is read-only
            If DatabaseObj(ADBClass.MSTSourceDBIndex).DBReadOnly = True Then
                ErrorMessage = "This is a read-only library and cannot be edited."
            End If
        Else
            editMode = editEnum.editNewMaterial
            ErrorMessage = ""
        End If

        ' ErrorMessage is still Nothing when the selected library is writable, and IsNullOrEmpty
        ' treats that the same as "".
        If Not String.IsNullOrEmpty(ErrorMessage) Then
            Call ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
        Else
            ADBForm = New DBEdit_Material_Form
            With ADBForm
                'Setup the form for editing or adding new info
                Call .SetupMSTEdit(editMode)

                Select Case editMode
                    Case editEnum.editNewType
                        .TXT_Material.Text = ADBClass.MaterialName
                        .TXT_Size.Text = ADBClass.Name
                        .Geometry = ADBClass.MaterialGeometry
                        .CMB_Geometry.SelectedIndex = .CMB_Geometry.AFTListGetIndex(.Geometry)
                    Case editEnum.editNewSize
                        .TXT_Material.Text = ADBClass.Name
                        .Geometry = ADBClass.Geometry
                        .CMB_Geometry.SelectedIndex = .CMB_Geometry.AFTListGetIndex(.Geometry)
                End Select

                dlgresult = ADBForm.ShowDialog

                If dlgresult = Windows.Forms.DialogResult.OK Then
                    'User clicked accepted so done
                    'Save the type to the CDB (and update pipemat database settings/class(s))
                    Dim newDataString As String
                    Dim dbIndex As Integer

                    Select Case editMode
                        Case editEnum.editNewMaterial
                            'Create new type
                            newDataString = .BuildMSTDataString(0, False, True, False)
                            dbIndex = 2
                            Call PutMatInDB(newDataString, dbIndex)
                            'Create new size
                            newDataString = .BuildMSTDataString(-1, True, False, False)
                            dbIndex = 2
                            Call PutMatInDB(newDataString, dbIndex)
                        Case editEnum.editNewSize
                            'Create new size
                            newDataString = .BuildMSTDataString(-1, True, False, False)
                            dbIndex = 2
                            Call PutMatInDB(newDataString, dbIndex)
                        Case editEnum.editNewType
                            'Create new type
                            newDataString = .BuildMSTDataString(-1, True, False, False)
                            dbIndex = 2
                            Call PutMatInDB(newDataString, dbIndex)
                    End Select

                    'Reload the user materials
                    Call LoadUserMaterial()

                    'Set the newly added Material in the list view
                    Call SelectMST(.TXT_Material.Text, .TXT_Size.Text, .TXT_Type.Text)
                    ' The database is marked changed only when the dialog was accepted.
                    DBChanged = True
                End If
            End With
        End If
    End Sub

    Private Sub BTN_NewFrictionDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewFrictionDataSet.Click

        'Adds a new friction data set to a selected _DB type
        Dim materialIndex As Integer = GetMaterialIndex()
        Dim sizeIndex As Integer = GetSizeIndex()
        Dim typeIndex As Integer = GetTypeIndex()
        Dim ADBClass As Object
        Dim addOK As Boolean

        Dim ADBFormFrictionSet As New DBEdit_Material_Form

        Call ADBFormFrictionSet.SetupMSTEdit(editEnum.editNewFrictionSet)

        'Determine what is selected or editMode
        If typeIndex > 0 Then
            ADBClass = PipeMaterialList(materialIndex).PipeSize(sizeIndex).PipeType(typeIndex)
            With ADBFormFrictionSet
                .TXT_Material.Text = ADBClass.MaterialName
                .TXT_Size.Text = ADBClass.SizeName
                .TXT_Type.Text = ADBClass.Name
                .TXT_InnerDiameter.Text = ToSTR(ADBClass.ID)
                'Start with current calc/disp IDUnits 
                addOK = .CMB_InnerDiameterUnits.Change_ComboBox_ListIndex(ADBClass.IDUnits, False, False, False)
                If addOK = False Then
                    'Current display unit type is not nec in the list, so add it
                    Dim currentDisplayUnits As String = GetCustomDisplayUnit(10, ADBClass.IDUnits)
                    Call .CMB_InnerDiameterUnits.AFTListAdd(currentDisplayUnits, ADBClass.IDUnits, -1)
                    addOK = .CMB_InnerDiameterUnits.Change_ComboBox_ListIndex(ADBClass.IDUnits, False, False, False)
                End If
                ' Wall thickness is filled in only when its units exist and can be selected.
                ' Otherwise the field stays empty.
                If UnitsExist(ADBClass.WallThicknessUnits) Then
                    'Start with current calc/disp WallThicknessUnits 
                    addOK = .CMB_WallThicknessUnits.Change_ComboBox_ListIndex(ADBClass.WallThicknessUnits, False, False, False)
                    If addOK Then
                        .TXT_WallThickness.Text = ToSTR(ADBClass.WallThickness)
                    End If
                End If
                .TXT_FrictionDescription.Text = GetNewFrictionName(ADBClass)
            End With
        ElseIf sizeIndex > 0 Then
            ADBClass = PipeMaterialList(materialIndex).PipeSize(sizeIndex)
            With ADBFormFrictionSet
                .TXT_Material.Text = ADBClass.MaterialName
                .TXT_Size.Text = ADBClass.Name
                .TXT_FrictionDescription.Text = GetNewFrictionName(ADBClass)
            End With
        ElseIf materialIndex > 0 Then
            ADBClass = PipeMaterialList(materialIndex)
            With ADBFormFrictionSet
                .TXT_Material.Text = ADBClass.Name
                .TXT_FrictionDescription.Text = GetNewFrictionName(ADBClass)
            End With
        End If


        Dim dlgresult As System.Windows.Forms.DialogResult = ADBFormFrictionSet.ShowDialog

        If dlgresult = Windows.Forms.DialogResult.OK Then
            'User clicked accepted so done with friction dataset
            'Save the friction dataset to the CDB (and update pipemat database settings/class(s))
            With ADBFormFrictionSet
                If typeIndex > 0 Then
                    'current level is the native level
                    Dim newDataString As String = .BuildMSTDataString(2, False, True, False)
                    Dim dbIndex As Integer = 2
                    Call PutMatInDB(newDataString, dbIndex)
                ElseIf sizeIndex > 0 Then
                    'current level is native (so higher)
                    Dim newDataString As String = .BuildMSTDataString(1, False, True, False)
                    Dim dbIndex As Integer = 2
                    Call PutMatInDB(newDataString, dbIndex)
                ElseIf materialIndex > 0 Then
                    'current level is native (so higher)
                    Dim newDataString As String = .BuildMSTDataString(0, False, True, False)
                    Dim dbIndex As Integer = 2
                    Call PutMatInDB(newDataString, dbIndex)
                End If

                'Reload listview
                Call LoadMaterialInListView(New TreeViewEventArgs(TVW_Materials.SelectedNode))
                DBChanged = True
            End With
        End If
    End Sub

    Private Sub BTN_NewInsulationDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewInsulationDataSet.Click

        'Adds a new insulation data set to a selected _DB type
        Dim materialIndex As Integer = GetMaterialIndex()
        Dim sizeIndex As Integer = GetSizeIndex()
        Dim typeIndex As Integer = GetTypeIndex()
        Dim ADBClass As Object
        Dim addOK As Boolean

        Dim ADBFormInsulationSet As New DBEdit_Material_Form

        Call ADBFormInsulationSet.SetupMSTEdit(editEnum.editNewInsulationSet)

        'Determine what is selected or editMode
        If typeIndex > 0 Then
            ADBClass = PipeMaterialList(materialIndex).PipeSize(sizeIndex).PipeType(typeIndex)
            With ADBFormInsulationSet
                .TXT_Material.Text = ADBClass.MaterialName
                .TXT_Size.Text = ADBClass.SizeName
                .TXT_Type.Text = ADBClass.Name
                .TXT_InnerDiameter.Text = ToSTR(ADBClass.ID)
                'Start with current calc/disp IDUnits 
                addOK = .CMB_InnerDiameterUnits.Change_ComboBox_ListIndex(ADBClass.IDUnits, False, False, False)
                If addOK = False Then
                    'Current display unit type is not nec in the list, so add it
                    Dim currentDisplayUnits As String = GetCustomDisplayUnit(10, ADBClass.IDUnits)
                    Call .CMB_InnerDiameterUnits.AFTListAdd(currentDisplayUnits, ADBClass.IDUnits, -1)
                    addOK = .CMB_InnerDiameterUnits.Change_ComboBox_ListIndex(ADBClass.IDUnits, False, False, False)
                End If
                .TXT_InsulationDescription.Text = GetNewInsulationName(ADBClass)
            End With
        ElseIf sizeIndex > 0 Then
            ADBClass = PipeMaterialList(materialIndex).PipeSize(sizeIndex)
            With ADBFormInsulationSet
                .TXT_Material.Text = ADBClass.MaterialName
                .TXT_Size.Text = ADBClass.Name
                .TXT_InsulationDescription.Text = GetNewInsulationName(ADBClass)
            End With
        ElseIf materialIndex > 0 Then
            ADBClass = PipeMaterialList(materialIndex)
            With ADBFormInsulationSet
                .TXT_Material.Text = ADBClass.Name
                .TXT_InsulationDescription.Text = GetNewInsulationName(ADBClass)
            End With
        End If


        Dim dlgresult As System.Windows.Forms.DialogResult = ADBFormInsulationSet.ShowDialog

        If dlgresult = Windows.Forms.DialogResult.OK Then
            'User clicked accepted so done with insulation dataset
            'Save the insulation dataset to the CDB (and update pipemat database settings/class(s))
            With ADBFormInsulationSet
                If typeIndex > 0 Then
                    'current level is the native level so add it unless add was cancelled
                    Dim newDataString As String = .BuildMSTDataString(2, False, False, True)
                    Dim dbIndex As Integer = 2
                    Call PutMatInDB(newDataString, dbIndex)
                ElseIf sizeIndex > 0 Then
                    'current level is native (so higher)
                    Dim newDataString As String = .BuildMSTDataString(1, False, False, True)
                    Dim dbIndex As Integer = 2
                    Call PutMatInDB(newDataString, dbIndex)
                ElseIf materialIndex > 0 Then
                    'current level is native (so higher)
                    Dim newDataString As String = .BuildMSTDataString(0, False, False, True)
                    Dim dbIndex As Integer = 2
                    Call PutMatInDB(newDataString, dbIndex)
                End If

                'Reload listview
                Call LoadMaterialInListView(New TreeViewEventArgs(TVW_Materials.SelectedNode))
                DBChanged = True
            End With
        End If
    End Sub


#End Region

#Region "Friend Methods"


    ''' <summary>
    ''' The material list is written back only when this form added or imported something.
    ''' </summary>
    Friend Sub UpdatePipeMaterialFile()
        If DBChanged Then
            Call UpdateCstmMatList()
        End If
    End Sub


#End Region

End Class
