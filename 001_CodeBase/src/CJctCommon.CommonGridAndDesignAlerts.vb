' Builds the rows of a property-editing grid for the settings shared by all junctions, and keeps
' the junction's list of attached design alert sets. FillEditGridJctCommon adds one row per
' setting through CommonControls helpers, tagging each with a jctcomlistItems number that
' identifies the row, and reads the ShowNameNum bit flags through IsTextShownOnWksp. The design
' alert members keep three parallel 1-based arrays in step with NumDesignAlerts. AddDesignAlert
' appends only unseen set IDs, and RemoveDesignAlert closes the gap and shrinks the arrays.
' UpdateDesignAlertUsage uses GetDesignAlertIndexInObject to choose between adding and removing.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctCommon

    '=" Globals For Gridded Input "========================================
    '======= Select Case List Column Numbers ====================================
    'Chiefly Common to All Junctions - for MANY
    Private Enum jctcomlistItems
        jctcomlistType = 1
        jctcomlistName
        jctcomlistCustomName
        jctcomlistShow
        jctcomlistElevation
        jctcomlistInitialPressure
        jctcomlistInitialTemp
        jctcomlistNotes
        jctcomlistDefined 'If Balance is a Reference
        jctcomlistPipes ' Pipes Connected To It
        jctcomlistShowOnWksp
        jctcomlistShowInOutput
        jctcomlistShowOnVR
        jctcomlistDesignFactor
        jctcomlistIcon
        jctcomlistElevationOut
        jctcomlistUseInElev
        jctcomlistIconSize
        jctcomlistCostDBsUsed
        jctcomlistEnergyCostDBsUsed
        jctcomlistCostMultMaterial
        jctcomlistCostMultInstallation
        jctcomlistCostMultMaintenance
        jctcomlistCostMultOperation
        jctcomlistMaxGroupMaterial
        jctcomlistMaxGroupInstallation
        jctcomlistMaxGroupMaintenance
        jctcomlistServiceStart
        jctcomlistServiceEnd
        jctcomlistDesignAlert
        jctcomlistClosedBy = 99
        jctcomlistSpecialCondition = 101
    End Enum

    ''' <summary>
    ''' With CommonJctData true the grid is emptied and framed with "Common Data" and "Design
    ''' Alerts" sections, then its columns are sized; with it false, rows are appended to whatever
    ''' the grid already holds and the icon row is added.
    ''' </summary>
    Public Function FillEditGridJctCommon(ByRef GEGrid As C1FlexGridClassic, ByRef Parent As CJctCommon, Optional ByRef CommonJctData As Boolean = False) As Boolean

        ' In EXE_Mode a failing row is skipped and the remaining rows are still added; in other
        ' modes the error is raised to the caller.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        Dim sShowText As String
        Dim bOK, bSection As Boolean
        Dim sLabels As String
        Dim sUnspecified As String = "Unspecified"

        ' Common-data mode starts from zero rows; when ElevationUnits is not set, the row shows
        ' "Unspecified" rather than a bare number.
        If CommonJctData Then
            GEGrid.Rows = 0
            bSection = CommonControls.AddGEGridSection(GEGrid, "Common Data", 0, 0)
            If CommonStrings.UnitsExist(ElevationUnits) Then
                bOK = CommonControls.AddGEGridRow(GEGrid, "Elevation", Elevation & " " & ElevationUnits, 0, jctcomlistItems.jctcomlistElevation, "")
            Else
                bOK = CommonControls.AddGEGridRow(GEGrid, "Elevation", sUnspecified, 0, jctcomlistItems.jctcomlistElevation, "")
            End If
        End If

        ' The combo list text is kept in a GlobalMod field, so it is shared by every junction grid
        ' filled after this one.
        GlobalMod.geJctShowOnWorkspaceComboText = CommonStrings.GetGEJctGridComboListText(0)
        sShowText = ""
        With Parent
            ' Examples: ShowNameNum 0 gives "No Label Text"; bits 1 and 2 both set give "Number,
            ' Name"; only bit 2 gives "Name"; a nonzero value with neither bit set leaves the text
            ' empty.
            If .ShowNameNum = 0 Then
                sShowText &= "No Label Text"
            Else
                sLabels = ""
                If .IsTextShownOnWksp(1) Then
                    sLabels = "Number"
                End If
                If .IsTextShownOnWksp(2) Then
                    If Len(sLabels) > 0 Then
                        sLabels &= ", "
                    End If
                    sLabels &= "Name"
                End If
                sShowText &= sLabels
            End If
        End With
        bOK = CommonControls.AddGEGridRow(GEGrid, "Show on Workspace", sShowText, 1, jctcomlistItems.jctcomlistShow, GlobalMod.geJctShowOnWorkspaceComboText)

        bOK = CommonControls.AddGEGridRow(GEGrid, "Design Factor", CommonStrings.ToSTR(DesignFactor), 0, jctcomlistItems.jctcomlistDesignFactor, "")

        ' And binds tighter than Or, so this reads (type is neither 4 nor 2) Or CommonJctData;
        ' common-data mode therefore always shows the pressure rows, while types 2 and 4 (always
        ' reference pressures in IsReferencePressure) otherwise omit them.
        If Not (JctType = 4) And Not (JctType = 2) Or CommonJctData Then
            GlobalMod.geJctInitialPressureComboText = CommonStrings.GetGEJctGridComboListText(0)
            If CommonStrings.UnitsExist(mvarInitialPressureUnits) Then
                bOK = CommonControls.AddGEGridRow(GEGrid, "Initial Pressure/HGL", CommonStrings.ToSTR(mvarInitialPressure) & " " & mvarInitialPressureUnits, 5, jctcomlistItems.jctcomlistInitialPressure, GlobalMod.geJctInitialPressureComboText)
            Else
                bOK = CommonControls.AddGEGridRow(GEGrid, "Initial Pressure/HGL", sUnspecified, 5, jctcomlistItems.jctcomlistInitialPressure, GlobalMod.geJctInitialPressureComboText)
            End If

            ' The temperature row depends on the heat transfer setting read from OUTPUT, not on
            ' the junction type.
            If OUTPUT.IsHeatTransferModeled() Then
                GlobalMod.geJctInitialTemperatureComboText = CommonStrings.GetGEJctGridComboListText(0)
                If CommonStrings.UnitsExist(mvarInitialTemperatureUnits) Then
                    bOK = CommonControls.AddGEGridRow(GEGrid, "Initial Temperature", CommonStrings.ToSTR(mvarInitialTemperature) & " " & mvarInitialTemperatureUnits, 8, jctcomlistItems.jctcomlistInitialTemp, GlobalMod.geJctInitialTemperatureComboText)
                Else
                    bOK = CommonControls.AddGEGridRow(GEGrid, "Initial Temperature", sUnspecified, 8, jctcomlistItems.jctcomlistInitialTemp, GlobalMod.geJctInitialTemperatureComboText)
                End If
            End If
        End If

        ' Applying an icon only makes sense for specific junctions, so the common-data grid leaves
        ' this row out.
        If Not CommonJctData Then
            bOK = CommonControls.AddGEGridRow(GEGrid, "Junction Icon", "Apply Selected Junction Icon", 0, jctcomlistItems.jctcomlistIcon, "")
        End If

        ' ImageSize -1 means "Default"; the listed percentages map to text directly, and any other
        ' value adds no size row and only writes a log entry.
        Select Case ImageSize
            Case -1
                bOK = CommonControls.AddGEGridRow(GEGrid, "Junction Size", "Default", 0, jctcomlistItems.jctcomlistIconSize, "")
            Case 100
                bOK = CommonControls.AddGEGridRow(GEGrid, "Junction Size", "100%", 0, jctcomlistItems.jctcomlistIconSize, "")
            Case 75
                bOK = CommonControls.AddGEGridRow(GEGrid, "Junction Size", "75%", 0, jctcomlistItems.jctcomlistIconSize, "")
            Case 50
                bOK = CommonControls.AddGEGridRow(GEGrid, "Junction Size", "50%", 0, jctcomlistItems.jctcomlistIconSize, "")
            Case 25
                bOK = CommonControls.AddGEGridRow(GEGrid, "Junction Size", "25%", 0, jctcomlistItems.jctcomlistIconSize, "")
            Case 200
                bOK = CommonControls.AddGEGridRow(GEGrid, "Junction Size", "200%", 0, jctcomlistItems.jctcomlistIconSize, "")
            Case 150
                bOK = CommonControls.AddGEGridRow(GEGrid, "Junction Size", "150%", 0, jctcomlistItems.jctcomlistIconSize, "")
            Case Else
                CommonFiles.WriteLog()
        End Select

        ' The summary counts attached sets, e.g. NumDesignAlerts 3 shows "( 3 defined )" and 0
        ' shows "(none)".
        If CommonJctData Then
            bSection = CommonControls.AddGEGridSection(GEGrid, "Design Alerts", 0, 0)
            GlobalMod.geJctDesignLimitsComboText = CommonStrings.GetGEJctGridComboListText(0)
            If NumDesignAlerts = 0 Then
                bOK = CommonControls.AddGEGridRow(GEGrid, "Design Alerts", "(none)", 3, jctcomlistItems.jctcomlistDesignAlert, GlobalMod.geJctDesignLimitsComboText)
            Else
                bOK = CommonControls.AddGEGridRow(GEGrid, "Design Alerts", "( " & CommonStrings.ToSTR(NumDesignAlerts) & " defined )", 3, jctcomlistItems.jctcomlistDesignAlert, GlobalMod.geJctDesignLimitsComboText)
            End If
        End If

        If CommonJctData Then
            With GEGrid
                ' Column 0 is kept narrow, and the label, value and remaining columns are
                ' auto-sized with different padding.
                .ColWidth(0) = 20
                .AutoSizeCols(1, 1, 10)
                .AutoSizeCols(2, 2, 20)
                .AutoSizeCols(3, .Cols - 1, 5)
            End With
        End If

    End Function

    ''' <summary>
    ''' textType 0 is true only when no label is shown; 1 and 2 test bits of ShowNameNum through
    ''' GetBit; any other value returns False.
    ''' </summary>
    Public Function IsTextShownOnWksp(ByRef textType As Integer) As Boolean
        Dim bShown As Boolean
        Select Case textType
            Case 0
                If ShowNameNum = 0 Then
                    bShown = True
                Else
                    bShown = False
                End If
            Case 1
                bShown = CommonNumbers.GetBit(1, ShowNameNum) <> 0
            Case 2
                bShown = CommonNumbers.GetBit(2, ShowNameNum) <> 0
        End Select
        Return bShown
    End Function

    ''' <summary>
    ''' Types 2 and 4 are always reference pressures; type 8 is one when JValve.ExitType is nonzero
    ''' and type 3 when JFlowKnown.UseReferencePressure is nonzero; types 22, 24 and all others
    ''' return False.
    ''' </summary>
    Public Function IsReferencePressure() As Boolean
        Dim bReference As Boolean = False
        Select Case JctType
            Case 2
                bReference = True
            Case 4
                bReference = True
            Case 8
                If JValve.ExitType <> 0 Then
                    bReference = True
                End If
            Case 22
            Case 24
            Case 3
                If JFlowKnown.UseReferencePressure <> 0 Then
                    bReference = True
                End If
        End Select
        Return bReference
    End Function

    ''' <summary>
    ''' Resets the count and drops both message arrays together, so the count never refers to stale
    ''' entries.
    ''' </summary>
    Public Sub ClearTransientMessages()
        NumTransientMessages = 0
        mvarTransientMessages = Nothing
        mvarTransientMessageTime = Nothing
    End Sub

    Public Property StoredCdAUser() As Single
        Get
            Return mvarStoredCdAUser
        End Get
        Set(ByVal value As Single)
            mvarStoredCdAUser = value
        End Set
    End Property

    Public Function DesignAlertExists_FathomArrow(ByRef GraphParam As GlobalMod.GraphProfileEnum, ByRef MaxMin As GlobalMod.MaxMinEnum, ByRef DesignAlertValue As Single) As Boolean
        DesignAlertValue = 0
        Dim iDASetIndex As Integer
        Dim bExists As Boolean = False
        Dim iAlert, iParam As Integer
        For iAlert = 1 To NumDesignAlerts
            ' Stored set IDs are turned into indexes of COMPDATA.DesignAlertMgr before its
            ' parameters are read.
            iDASetIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(mvarDesignAlertSetID(iAlert))
            For iParam = 1 To COMPDATA.DesignAlertMgr.DesignAlertSet(iDASetIndex).NumDesignAlertParams
                With COMPDATA.DesignAlertMgr.DesignAlertSet(iDASetIndex).DesignAlertParam(iParam)
                    If .MinMax = MaxMin Then
                    End If
                End With
            Next
        Next
        Return bExists
    End Function

    ''' <summary>
    ''' DASetIndex is an index into the manager, not into this junction; it is turned into a set ID
    ''' first. Adding when present or removing when absent changes nothing, so repeated calls are
    ''' harmless.
    ''' </summary>
    Public Sub UpdateDesignAlertUsage(ByRef DASetIndex As Integer, ByRef UseDASet As Boolean)
        Dim iIndex As Integer
        Dim iSetID As Integer = COMPDATA.DesignAlertMgr.DesignAlertSet(DASetIndex).DASetID
        Dim eObjType As COMPDATA.objtypesEnum = COMPDATA.DesignAlertMgr.DesignAlertSet(DASetIndex).DASetObjType
        iIndex = GetDesignAlertIndexInObject(iSetID)
        If UseDASet Then
            If iIndex = 0 Then
                ' New attachments are recorded with version 2.
                AddDesignAlert(iSetID, 2, eObjType)
            End If
        ElseIf iIndex > 0 Then
            RemoveDesignAlert(iSetID)
        End If
    End Sub

    ''' <summary>
    ''' Linear search over slots 1 to NumDesignAlerts returning the first match; 0 means not found,
    ''' which is why slot 0 of the arrays is never used.
    ''' </summary>
    Public Function GetDesignAlertIndexInObject(ByVal DASetID As Integer) As Integer
        Dim iAlert As Integer
        For iAlert = 1 To NumDesignAlerts
            If mvarDesignAlertSetID(iAlert) = DASetID Then
                Return iAlert
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Duplicate set IDs are ignored. Each ReDim Preserve sets the upper bound to the new count,
    ''' keeping slot 0 unused and the three arrays the same length.
    ''' </summary>
    Public Sub AddDesignAlert(ByVal DASetID As Integer, ByVal DASetVersion As Integer, ByVal DASetObjType As COMPDATA.objtypesEnum)
        Dim iAlert As Integer
        For iAlert = 1 To NumDesignAlerts
            If mvarDesignAlertSetID(iAlert) = DASetID Then
                Exit Sub
            End If
        Next
        NumDesignAlerts = NumDesignAlerts + 1
        ReDim Preserve mvarDesignAlertSetID(NumDesignAlerts)
        ReDim Preserve mvarDesignAlertVersion(NumDesignAlerts)
        ReDim Preserve mvarDesignAlertObjType(NumDesignAlerts)
        mvarDesignAlertSetID(NumDesignAlerts) = DASetID
        mvarDesignAlertVersion(NumDesignAlerts) = DASetVersion
        mvarDesignAlertObjType(NumDesignAlerts) = DASetObjType
    End Sub

    ''' <summary>
    ''' ReDim to upper bound 0 leaves one-element arrays rather than Nothing, so a later
    ''' AddDesignAlert can ReDim Preserve them.
    ''' </summary>
    Public Sub ClearAllDesignAlerts()
        NumDesignAlerts = 0
        ReDim mvarDesignAlertSetID(NumDesignAlerts)
        ReDim mvarDesignAlertVersion(NumDesignAlerts)
        ReDim mvarDesignAlertObjType(NumDesignAlerts)
    End Sub

    ''' <summary>
    ''' Example: IDs at slots 1-3 are 5, 7, 9; removing 7 finds index 2, copies 9 into slot 2, drops
    ''' the count to 2 and trims the arrays to 5, 9 in the same order. An ID that is not attached
    ''' leaves everything unchanged.
    ''' </summary>
    Public Sub RemoveDesignAlert(ByVal DASetID As Integer)
        Dim iAlert As Integer
        Dim iIndex As Integer = GetDesignAlertIndexInObject(DASetID)
        If iIndex > 0 Then
            For iAlert = iIndex To NumDesignAlerts - 1
                mvarDesignAlertSetID(iAlert) = mvarDesignAlertSetID(iAlert + 1)
                mvarDesignAlertVersion(iAlert) = mvarDesignAlertVersion(iAlert + 1)
                mvarDesignAlertObjType(iAlert) = mvarDesignAlertObjType(iAlert + 1)
            Next
            NumDesignAlerts = NumDesignAlerts - 1
            ReDim Preserve mvarDesignAlertSetID(NumDesignAlerts)
            ReDim Preserve mvarDesignAlertVersion(NumDesignAlerts)
            ReDim Preserve mvarDesignAlertObjType(NumDesignAlerts)
        End If
    End Sub

End Class
