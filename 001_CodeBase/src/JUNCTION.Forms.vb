Option Compare Text

Partial Module JUNCTION

    ''' <summary>
    ''' The junction object a specification window works on: the window's own FormJctObj, which
    ''' every junction window declares.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function cFormJCTObj(ByVal CurrentForm As iCommonJunctionForm) As CJctCommon
        Dim SpecWindow As Object = CurrentForm
        Return SpecWindow.FormJctObj
    End Function

    ''' <summary>
    ''' Fills the window's name list with the names the model's junctions use (each once) and
    ''' selects the junction's own name; a junction of the model also shows its number.
    ''' </summary>
    Public Sub SetupJctName(ByRef CurrentForm As iCommonJunctionForm)
        Dim Names As New Hashtable
        Dim I As Integer

        With CurrentForm.cCMB_Name
            .BindStart()
            For I = 1 To MaxJctIndex
                ' A junction with no name makes the Hashtable throw, and that junction is skipped.
                Try
                    If Not Names.Contains(JctObj(I).Name) Then
                        Names.Add(JctObj(I).Name, -1)
                        .AFTListAdd(JctObj(I).Name, -1)
                    End If
                Catch ex As Exception
                End Try
            Next I
            .BindEnd()
            .AFTListSetSelectedItem(CurrentForm.cFormJCTObj.Name, True)
            .Text = CurrentForm.cFormJCTObj.Name
        End With
        If CurrentForm.cCurrentJctIndex > 0 Then CurrentForm.cTXT_JctNumber.Text = ToSTR(CurrentForm.cFormJCTObj.Number)
    End Sub

    ''' <summary>
    ''' Writes the data every junction window shares back to the window's junction object, the
    ''' reverse of LoadCommonJctData: number and name, elevation, initial pressure and
    ''' temperature, special conditions, name display, icon and its size, design factor and notes.
    ''' </summary>
    Public Sub XferCommonJctData(ByRef CurrentForm As iCommonJunctionForm)
        If EXE_Mode Then On Error Resume Next

        With CurrentForm.cFormJCTObj
            If CurrentForm.cCurrentJctIndex > 0 And Len(CurrentForm.cTXT_JctNumber.Text) > 0 Then
                .Number = CInteger(CurrentForm.cTXT_JctNumber.Text, False)
            End If
            .Name = CurrentForm.cCMB_Name.Text

            If Len(CurrentForm.cTXT_Elevation.Text) > 0 Then
                .Elevation = CSingle(CurrentForm.cTXT_Elevation.Text, False, False)
                .ElevationUnits = CurrentForm.cCMB_ElevationUnits.Text
            Else
                .Elevation = 0
                .ElevationUnits = "None"
            End If

            ' Types 2 and 4 have no initial pressure or temperature on their windows.
            If .JctType <> 2 And .JctType <> 4 Then
                If Len(CurrentForm.cTXT_InitialPressure.Text) > 0 Then
                    .InitialPressure = CSingle(CurrentForm.cTXT_InitialPressure.Text, False, False)
                    .InitialPressureUnits = CurrentForm.cCMB_InitialPressureUnits.Text
                Else
                    .InitialPressure = 0
                    .InitialPressureUnits = "None"
                End If
                If OUTPUT.IsHeatTransferModeled() Then
                    If Len(CurrentForm.cTXT_InitialTemperature.Text) > 0 Then
                        .InitialTemperature = CSingle(CurrentForm.cTXT_InitialTemperature.Text, False, False)
                        .InitialTemperatureUnits = CurrentForm.cCMB_InitialTemperatureUnits.Text
                    Else
                        .InitialTemperature = 0
                        .InitialTemperatureUnits = "None"
                    End If
                End If
            End If

            ' The reverse of the load's mapping: Alt1 is 2 for type 21 and 1 for the others, Alt2
            ' is 2 (a stored 5, also shown as Alt2, is kept). Type 27 keeps its own setting.
            If .JctType <> 27 Then
                If CurrentForm.cOPT_SpecialCondition_None.Checked Then
                    .SpecialCondition = 0
                ElseIf CurrentForm.cOPT_SpecialCondition_Alt1.Checked Then
                    If .JctType = 21 Then .SpecialCondition = 2 Else .SpecialCondition = 1
                ElseIf CurrentForm.cOPT_SpecialCondition_Alt2.Checked Then
                    If .SpecialCondition <> 5 Then .SpecialCondition = 2
                End If
            End If

            If CurrentForm.cOPT_ApplyTransientNone.Checked Then
                .SpecificJunctionType.TransientSpecialCondition = 0
            ElseIf CurrentForm.cOPT_ApplyTransientIgnore.Checked Then
                .SpecificJunctionType.TransientSpecialCondition = 1
            ElseIf CurrentForm.cOPT_ApplyTransientInfinitePipe.Checked Then
                .SpecificJunctionType.TransientSpecialCondition = 2
            End If

            ' Bit flags: 1 shows the number, 2 the name, so both checked gives 3.
            .ShowNameNum = 0
            If CurrentForm.cCHK_DisplayNumber.Checked Then .ShowNameNum = 1
            If CurrentForm.cCHK_DisplayName.Checked Then .ShowNameNum = .ShowNameNum + 2

            ' The icon's tag holds the icon index the window shows.
            If Not CurrentForm.cIMG_Icon.Tag Is Nothing Then .IconIndex = CInt(Val(CStr(CurrentForm.cIMG_Icon.Tag)))

            ' -1 means the workspace's default size; otherwise the percent chosen (25 to 200).
            If CurrentForm.cCHK_DefaultIconSize.Checked Then
                .ImageSize = -1
            Else
                .ImageSize = CurrentForm.cCMB_IconSize.AFTListSelectedValue
            End If

            If JctUsesDesignFactor(.JctType) Then
                If Len(CurrentForm.cTXT_DesignFactorJct.Text) > 0 Then
                    .DesignFactor = CSingle(CurrentForm.cTXT_DesignFactorJct.Text, False, False)
                Else
                    .DesignFactor = 1
                End If
            End If

            .Notes = RemoveNotesCRLF(CurrentForm.cTXT_Notes.Text, "", True)
        End With
    End Sub

    ' How much of a junction CJctCommon.CopyMeFrom copies (its CopyLevel): all of it.
    Public Enum copyObjectEnum
        jctall = 0
    End Enum

    ''' <summary>
    ''' Shows on the window the base area the junction's losses refer to: the upstream pipe's
    ''' reduced area times the ratio the window's base area choice gives (BaseAreaRatioSpecWindow),
    ''' in square feet; empty when no pipe is connected upstream.
    ''' </summary>
    Public Sub SetBaseAreaOnSpecWindow(ByRef CurrentForm As iCommonJunctionForm)
        Dim UpPipeIndex As Integer
        Dim BaseArea As Single

        If EXE_Mode Then On Error Resume Next

        UpPipeIndex = PipeIndexFromTag(System.Math.Abs(CurrentForm.cFormJCTObj.PipeNumber(1)))
        If UpPipeIndex <= 0 Then
            CurrentForm.cTXT_BaseArea.Text = ""
            Exit Sub
        End If
        BaseArea = BaseAreaRatioSpecWindow(CurrentForm, Nothing, 0) * PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInputReduced)
        CurrentForm.cTXT_BaseArea.Text = ToSTR(BaseArea) & " feet2"
    End Sub

    ''' <summary>
    ''' Shows the numbers of the pipes connected upstream (the window's LBL_ConnectedPipe_Upstream)
    ''' and downstream of the junction, "None" (and the label disabled) where there is none.
    ''' ShowAbsolute shows the numbers without the sign that marks a pipe's direction.
    ''' </summary>
    Public Sub SetPipeLabels(ByRef CurrentForm As iCommonJunctionForm, ByVal ShowAbsolute As Boolean)
        Dim Jct As CJctCommon = CurrentForm.cFormJCTObj
        Dim Window As Control = TryCast(CurrentForm, Control)

        If Window IsNot Nothing Then
            Dim Found() As Control = Window.Controls.Find("LBL_ConnectedPipe_Upstream", True)
            If Found.Length > 0 Then SetPipeLabel(Found(0), Jct.PipeNumber(1), ShowAbsolute)
        End If
        SetPipeLabel(CurrentForm.cLBL_ConnectedPipe_Downstream, Jct.PipeNumber(2), ShowAbsolute)
    End Sub

    Private Sub SetPipeLabel(ByVal PipeLabel As Control, ByVal PipeNumber As Integer, ByVal ShowAbsolute As Boolean)
        If PipeLabel Is Nothing Then Exit Sub
        If PipeNumber = 0 Then
            PipeLabel.Text = "None"
            PipeLabel.Enabled = False
        Else
            If ShowAbsolute Then PipeNumber = System.Math.Abs(PipeNumber)
            PipeLabel.Text = ToSTR(PipeNumber)
            PipeLabel.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Fills a window's base area list with the base areas a junction's losses can refer to
    ''' (BaseAreaTypeEnum) and selects the one of value SelectValue; with KeepSelection an entry
    ''' already selected before the list is refilled stays selected.
    ''' </summary>
    Public Sub LoadUserBaseAreaTypes(ByVal Combo As AFTComboBox, ByVal SelectValue As Integer, ByVal KeepSelection As Boolean)
        If KeepSelection And Combo.SelectedIndex >= 0 Then SelectValue = Combo.AFTListSelectedValue()
        With Combo
            .BindStart()
            .AFTListAdd("Upstream Pipe Area", BaseAreaTypeEnum.baseareaUpstream)
            .AFTListAdd("Upstream Pipe Area Reduced", BaseAreaTypeEnum.baseareaUpstreamReduced)
            .AFTListAdd("Downstream Pipe Area", BaseAreaTypeEnum.baseareaDownstream)
            .AFTListAdd("Downstream Pipe Area Reduced", BaseAreaTypeEnum.baseareaDownstreamReduced)
            .AFTListAdd("User Specified Area", BaseAreaTypeEnum.baseareaUserArea)
            .AFTListAdd("User Specified Diameter", BaseAreaTypeEnum.baseareaUserDiameter)
            .BindEnd()
            .SelectedIndex = .AFTListGetIndex(SelectValue)
        End With
    End Sub

End Module
