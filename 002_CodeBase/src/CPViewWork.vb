Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module CPViewWork

  Friend Function IsLDBFluid() As Boolean
    ' Determine if the fluid is an LDB fluid
    With GlobalMod.MainForm.TVW_ProjectFluids
      If .Nodes.Count <> 1 Then
        Return False
      End If
      ' A fluid counts as LDB only when it is the single project fluid and its IR is between 600
      ' and 755 inclusive.
      If Fluid.SysPropGetIR(.Nodes(0).Name) < 600 Or Fluid.SysPropGetIR(.Nodes(0).Name) > 755 Then
        Return False
      End If
    End With
    Return True
  End Function

  '********************************************************************************
  '* UserBrowseToData returns false if the user browses to a data path or true
  '* if the user decides not to browse to a data path
  '********************************************************************************

  Friend Function UserBrowseToData() As Boolean
    Dim ResultPath As String
    Dim Response As MsgBoxResult
    Dim Cancel As Boolean = False
    Dim NewPath As String
    Dim AddChempakPath As Integer

    ' In EXE_Mode a runtime error skips to the next statement instead of stopping. Any failed step
    ' leaves its variables at their prior values.
    If EXE_Mode Then
      On Error Resume Next
    End If

    ResultPath = PathObj(4).FileName

    Response = VB.MsgBox("The Chempak data files were not found. Would you like to browse to where they are located?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, AFTAppName)

    If Response = MsgBoxResult.Yes Then
      NewPath = ""

      Do
        Cancel = False
        NewPath = Browser.GetPathString(1, "Folder Containing Chempak Data", "")
        If VB.Left(NewPath, 3) = "*/*" Then
          Cancel = True
          NewPath = ""
        Else
          ' Convert to relative if possible. Assume relative to app dir
          NewPath = MakeRelativePath(NewPath, My.Application.Info.DirectoryPath)

          ' Set the current directory to the relative directory
          Response = SetCurrentDirectory(My.Application.Info.DirectoryPath)
          ' Setting the app directory first resolves a relative NewPath against it. FileExists
          ' then resolves a relative ResultPath against the chosen folder.
          Response = SetCurrentDirectory(NewPath)

          If Not FileExists(ResultPath) Then
            VB.MsgBox("Chempak data was not found in that folder.", MsgBoxStyle.Exclamation, AFTAppName)
            NewPath = ""
          End If
        End If
      Loop While Cancel = False And NewPath = ""

      If Cancel = False And NewPath <> "" Then
        ' The control file data path was changed.
        With PathObj(4)
          If Len(.FullPathString) > 0 Then
            ' The data path list is comma-separated, and the new folder is appended last.
            .FullPathString = .FullPathString & ", " & Trim(NewPath)
          Else
            .FullPathString = Trim(NewPath)
          End If

          AddChempakPath = .NumPaths
          AddChempakPath = .FindPathToFile(AddChempakPath, False)
        End With

        NewPath = "It is recommended that you update the control.aft file with this new Chempak data path information. Do you want to update the control.aft file now?"

        Response = VB.MsgBox(NewPath, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
        If Response = MsgBoxResult.Yes Then
          UpdateControlAFT(4)
        End If
      End If
    Else
      Cancel = True
    End If

    UserBrowseToData = Cancel
  End Function


  Friend Sub UpdateRecentFluids()
    Dim RowNum As Integer
    Dim FluidInList As Boolean
    Dim TempRecentFluidNum As Integer
    Dim MoveNum As Integer

    If EXE_Mode Then
      On Error Resume Next
    End If

    FluidInList = False
    TempRecentFluidNum = -1
    ' Check to see if the working name is already in the list
    For RowNum = 0 To NumRecentFluids - 1
      ' The match is by FluidName only. Alias and mixture makeup are not compared.
      If RecentFluids(RowNum).FluidName = WorkingFluidObj.FluidName Then
        TempRecentFluidNum = RowNum
        FluidInList = True
        Exit For
      End If
    Next RowNum

    If FluidInList Then
      ' The fluid is not at the top of the list so move all list items down one cell and
      ' put the fluid at the top of the list.
      If TempRecentFluidNum > 0 Then
        For MoveNum = TempRecentFluidNum To 1 Step -1
          RecentFluids(MoveNum) = RecentFluids(MoveNum - 1)
        Next MoveNum
        ' After the shift, slot 1 holds the old top object. A new instance keeps slot 0 from
        ' sharing that object.
        RecentFluids(0) = New CFluid
        RecentFluids(0).CopyMeFromFluidData(WorkingFluidObj)
      End If
    Else
      'The fluid is not in the list. Move all list items down one cell and put the fluid
      ' at the top of the list.
      If NumRecentFluids < MaxRecentFluids Then
        NumRecentFluids = NumRecentFluids + 1
        ReDim Preserve RecentFluids(NumRecentFluids - 1)
      ElseIf NumRecentFluids > MaxRecentFluids Then
        ' Somehow the recent fluids list is longer than the max number allowed.
        NumRecentFluids = MaxRecentFluids
        If NumRecentFluids > 0 Then
          ReDim Preserve RecentFluids(NumRecentFluids - 1)
        End If
      End If
      For MoveNum = NumRecentFluids - 1 To 1 Step -1
        RecentFluids(MoveNum) = RecentFluids(MoveNum - 1)
      Next MoveNum
      RecentFluids(0) = New CFluid
      RecentFluids(0).CopyMeFromFluidData(WorkingFluidObj)
    End If

    UpdateRecentFluidsMenu()

    ' Write to the ini file
    Write_INI_RecentFluids()
  End Sub

  Friend Sub UpdateRecentFluidsMenu()
    ' Updates the combobox for recent fluids to match the internal array of recent fluids

    Dim FluidNum As Integer
    Dim WidthMax As Integer

    If EXE_Mode Then
      On Error Resume Next
    End If

    ' Exits before clearing, so an empty list leaves the combobox as it is. ClearRecentFluids
    ' clears the items itself.
    If NumRecentFluids = 0 Then Exit Sub

    With MainForm
      ' Clear the combobox
      .CMB_RecentFluids.Items.Clear()

      ' Add the items with the 0 index having the most recent fluid
      WidthMax = 0

      For FluidNum = 0 To NumRecentFluids - 1
        If RecentFluids(FluidNum).CPMixtureNumber = 0 Then
          ' Check if there is an alias for the fluid name
          If RecentFluids(FluidNum).FluidNameAlias <> RecentFluids(FluidNum).FluidName Then
            .CMB_RecentFluids.Items.Add(RecentFluids(FluidNum).FluidNameAlias & " (" & RecentFluids(FluidNum).FluidName & ")")
          Else
            .CMB_RecentFluids.Items.Add(RecentFluids(FluidNum).FluidName)
          End If
        Else
          ' Mixtures are listed with "(mixture)" and no basis.
          .CMB_RecentFluids.Items.Add(RecentFluids(FluidNum).FluidName & " " & MixString(False))
        End If
        ' The label's width for each entry sizes the drop-down so the widest entry fits.
        .LBL_WidthTester.Text = CStr(.CMB_RecentFluids.Items(FluidNum))
        WidthMax = Maximum(WidthMax, .LBL_WidthTester.Width)
      Next FluidNum

      .CM_MenuStrip_ClearRecentFluids.Enabled = True

      .CMB_RecentFluids.DropDownWidth = WidthMax

      ' Select the most recent fluid
      If .TVW_ProjectFluids.Nodes.Count > 0 Then
        .CMB_RecentFluids.SelectedIndex = 0
      End If

    End With
  End Sub

  Friend Function MixString(Optional ByVal includeBasis As Boolean = True) As String

    ' Basis 1 gives "(mixture by mass fraction)" and basis 2 gives "(mixture by mole fraction)".
    ' Any other value, or includeBasis False, gives "(mixture)". TreeNodeClicked finds mixture
    ' nodes by this text.
    MixString = "(mixture"

    If includeBasis Then
      Select Case MixtureBasis
        Case 1
          MixString = MixString & " by mass fraction"
        Case 2
          MixString = MixString & " by mole fraction"
      End Select
    End If

    MixString = MixString & ")"

  End Function

  Friend Sub ChempakFromSAT_Any(ByVal KnownStateType As Integer, ByVal KnownValue As Double, ByRef ErrorFlag As Integer)
    ' Find a quality. Does fractional step until two points are found that surround the value.
    ' Divide fraction by 2 and try again.
    ' Continue until tolerance is met.

    Dim PropValues As Double()
    Dim Guesses As Double()
    Dim Tol As Double
    Dim MaxCount As Long
    Dim StepSize As Double
    Dim FindMin As Boolean
    Dim TempValue As Double
    Dim TGuess As Double
    Dim TEnvelope As Double
    Dim LiqValue As Double
    Dim VapValue As Double
    Dim LeftIsLiquid As Integer
    Dim Count As Long
    Dim PGuess As Double
    Dim TCritical As Double


    ReDim PropValues(3)
    ReDim Guesses(3)

    StepSize = 10
    Tol = 0.00001

    MaxCount = 10000
    ErrorFlag = 0

    If IsLDBFluid() Then
    Else
      ' Is pure fluid. Find temperatures where it is certain there is a dome.  At those temperatures
      ' compare the out put of the dome to the known value to determine if the known value is an
      ' input to the AFT dome value.
      TCritical = AFTGetPropertyResults(30, 0, False)
      ' As the other call sites show, Var1Calc takes the pressure in its first slot and the
      ' temperature in its second, and -1 marks a saturation call given only one of them. Here and
      ' in the search below, TCritical and the guesses go into the first slot.
      CPWCOMP.Var1Calc(CSng(TCritical), 0#, -1)
      PGuess = AFTGetPropertyResults(KnownStateType, 0, False)
    End If

    ' Make sure you are within the saturation zone
    CPWCOMP.Var1Calc(CSng(0.95 * TCritical), 0#, -1)
    LiqValue = AFTGetPropertyResults(KnownStateType, 0, False)
    VapValue = AFTGetPropertyResults(KnownStateType, 1, False)
    If LiqValue > VapValue Then
      'Increasing property values
      If KnownValue > PGuess Then
        ' LeftIsLiquid is used as the phase index for every read in this search. 0 reads the same
        ' side as LiqValue and 1 the same side as VapValue.
        LeftIsLiquid = 0
      Else
        LeftIsLiquid = 1
      End If
    Else
      'Decreasing property values
      If KnownValue > PGuess Then
        LeftIsLiquid = 1
      Else
        LeftIsLiquid = 0
      End If
    End If

    Guesses(3) = TCritical
    PropValues(3) = PGuess

    Guesses(1) = Guesses(3) - StepSize
    CPWCOMP.Var1Calc(CSng(Guesses(1)), 0#, -1)
    PropValues(1) = AFTGetPropertyResults(KnownStateType, LeftIsLiquid, False)

    ' Double-check that Tlow, Guesses(1) is not hi or lo as requested.

    If PropValues(3) > PropValues(1) Then
      'Increasing property values
      FindMin = True
    Else
      'Decreasing property values
      FindMin = False
    End If

    ' Search for an initial input that is less than (Min) the requested value

    Count = 0
    ' This steps the lower guess down by StepSize until KnownValue falls on the far side of
    ' PropValues(1). FindMin says which direction that is. For example, from 500 it tries 490,
    ' 480, 470.
    Do Until Count > MaxCount Or (KnownValue > PropValues(1) And FindMin) Or (KnownValue < PropValues(1) And FindMin = False)
      Count = Count + 1
      Guesses(3) = Guesses(1)
      PropValues(3) = PropValues(1)
      Guesses(1) = Guesses(3) - StepSize
      ' Keeps the Var1Calc input positive. Once the floor is reached every pass gives the same
      ' value, so the loop then ends only by MaxCount.
      If Guesses(1) <= 0 Then Guesses(1) = 0.0001
      CPWCOMP.Var1Calc(CSng(Guesses(1)), 0#, -1)
      PropValues(1) = AFTGetPropertyResults(KnownStateType, LeftIsLiquid, False)
    Loop

    If Count > MaxCount Then
      ' Cannot find initial values
      ErrorFlag = -1
      Exit Sub
    End If

    ' Now find initial middle guess
    Guesses(2) = Avg_S(Guesses(1), Guesses(3))
    CPWCOMP.Var1Calc(CSng(Guesses(2)), 0#, -1)
    PropValues(2) = AFTGetPropertyResults(KnownStateType, LeftIsLiquid, False)

    TGuess = Guesses(2)
    ' Equal end values skip the bisection. The engine is then left at the Guesses(2) state set
    ' above and ErrorFlag stays 0.
    If PropValues(1) <> PropValues(3) Then
      Count = 0

      ' The engine state from the last Var1Calc in this loop is the result that callers read. No
      ' other Var1Calc may run after the final midpoint.
      Do
        Count = Count + 1
        TEnvelope = TGuess
        If (KnownValue > PropValues(2) And FindMin) Then
          'Decreasing property values
          PropValues(1) = PropValues(2)
          Guesses(1) = Guesses(2)
        ElseIf (KnownValue < PropValues(2) And FindMin = False) Then
          'Increasing property values
          PropValues(1) = PropValues(2)
          Guesses(1) = Guesses(2)
        Else
          PropValues(3) = PropValues(2)
          Guesses(3) = Guesses(2)
        End If

        Guesses(2) = Avg_S(Guesses(1), Guesses(3))

        ' Check to see if onesided (end result within twopoint tolerance) 

        TGuess = Guesses(2)
        CPWCOMP.Var1Calc(CSng(Guesses(2)), 0#, -1)
        PropValues(2) = AFTGetPropertyResults(KnownStateType, LeftIsLiquid, False)
        TempValue = PropValues(2)

      Loop Until Count > MaxCount Or (Math.Abs((KnownValue - TempValue) / KnownValue) < Tol And Math.Abs((TGuess - TEnvelope) / TGuess) < Tol)

      If Count > MaxCount Then
        ErrorFlag = -1
        Exit Sub
      End If

    End If

  End Sub

  Friend Sub ChempakFromT_Any(ByVal KnownStateType As Integer, ByVal KnownValue As Double, ByVal TKnown As Double, ByRef ErrorFlag As Integer)
    ' Find a quality. Does fractional step until two points are found that surround the value.
    ' Divide fraction by 2 and try again.
    ' Continue until tolerance is met.

    Dim PropValues() As Double
    Dim Guesses() As Double
    Dim Tol As Double
    Dim MaxCount As Long
    Dim StepSize As Double
    Dim FindMin As Boolean
    Dim TempValue As Double
    Dim TEnvelope As Double
    Dim TGuess As Double
    Dim LiqValue As Double
    Dim VapValue As Double
    Dim DomeValue As Double
    Dim Count As Long
    Dim PGuess As Double
    Dim PhaseIndex As Integer
    Dim NewQuality As Double

    ReDim PropValues(3)
    ReDim Guesses(3)

    StepSize = 10
    Tol = 0.00001

    MaxCount = 10000

    ErrorFlag = 0

    '1. Find PGuess--the saturation pressure for this temperature

    If IsLDBFluid() Then
    Else
      ' Is pure fluid. The saturation pressure at the known temperature is the edge of the dome.
      CPWCOMP.Var1Calc(0.0#, CSng(TKnown), -1)
      PGuess = AFTGetPropertyResults(1, 0, False)
    End If

    '2. Calculate dome values at the known temperature. If the known value lies between the
    '   liquid and vapor dome values, the state is inside the dome and the quality is set directly.
    LiqValue = AFTGetPropertyResults(KnownStateType, 0, False)
    VapValue = AFTGetPropertyResults(KnownStateType, 1, False)
    ' The quality is set directly only when KnownValue lies strictly between the two dome values.
    ' For example, Liq 100, Vap 500 and Known 200 give (100-200)/(100-500) = 0.25. A value exactly
    ' on an edge falls through to the search.
    If (KnownValue < LiqValue And KnownValue > VapValue) Or (KnownValue > LiqValue And KnownValue < VapValue) Then
      NewQuality = (LiqValue - KnownValue) / (LiqValue - VapValue)
      CPWCOMP.AFTSetQuality(CSng(NewQuality))
      Exit Sub
    End If

    ' First guess just below the saturation pressure
    If PGuess > 2 * StepSize Then
      Guesses(1) = PGuess - StepSize
    Else
      Guesses(1) = 0.9 * PGuess
    End If

    CPWCOMP.Var1Calc(CSng(Guesses(1)), TKnown, 0)
    ' Property code 11 is read as a phase index and used for the property read that follows, as
    ' CalcOutputProps does. Every two-value flash in these searches repeats this pair.
    PhaseIndex = AFTGetPropertyResults(11, 0, False)
    PropValues(1) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)

    ' Find the dome edge value nearest the known value
    If KnownValue > VapValue And VapValue > LiqValue Then
      DomeValue = VapValue
    ElseIf KnownValue < LiqValue And LiqValue < VapValue Then
      DomeValue = LiqValue
    ElseIf KnownValue > VapValue And VapValue < LiqValue Then
      DomeValue = LiqValue
    ElseIf KnownValue < LiqValue And LiqValue > VapValue Then
      DomeValue = VapValue
    End If

    ' The sample just below saturation decides the search direction. A sample that lies between
    ' the two edge values matches neither branch, so FindMin keeps its default of False.
    If PropValues(1) > VapValue And PropValues(1) > LiqValue Then
      ' Increasing property values
      FindMin = False
    ElseIf PropValues(1) < VapValue And PropValues(1) < LiqValue Then
      ' Decreaseing values
      FindMin = True
    End If

    Count = 0

    ' A KnownValue beyond both edges, on the side away from the sub-saturation sample, is searched
    ' above the saturation pressure. Every other case is searched below it.
    If (KnownValue > VapValue And KnownValue > LiqValue And FindMin) Or (KnownValue < VapValue And KnownValue < LiqValue And FindMin = False) Then
      ' Search up from just above the saturation pressure
      Guesses(1) = PGuess + 0.0001
      Guesses(3) = Guesses(1) + StepSize
      Guesses(2) = Avg_S(Guesses(1), Guesses(3))

      ' Calculate property values for those inputs
      CPWCOMP.Var1Calc(CSng(Guesses(1)), TKnown, 0)
      PhaseIndex = AFTGetPropertyResults(11, 0, False)
      PropValues(1) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)
      CPWCOMP.Var1Calc(CSng(Guesses(2)), TKnown, 0)
      PhaseIndex = AFTGetPropertyResults(11, 0, False)
      PropValues(2) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)
      CPWCOMP.Var1Calc(CSng(Guesses(3)), TKnown, 0)
      PhaseIndex = AFTGetPropertyResults(11, 0, False)
      PropValues(3) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)

      ' Search up until the value is bracketed between Guesses(1) and Guesses(3)
      Do Until Count > MaxCount Or (KnownValue < PropValues(3) And FindMin) Or (KnownValue > PropValues(3) And FindMin = False)
        Count = Count + 1
        PropValues(1) = PropValues(3)
        Guesses(1) = Guesses(3)
        Guesses(3) = Guesses(3) + StepSize
        CPWCOMP.Var1Calc(CSng(Guesses(3)), TKnown, 0)
        PhaseIndex = AFTGetPropertyResults(11, 0, False)
        PropValues(3) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)
        If ErrorFlag > 0 Then
          ' finished getting PHigh
          If EXE_Mode = True Then Exit Sub
          Exit Sub
        End If
        ' This stops the search when adding StepSize no longer changes the double.
        If Guesses(3) = Guesses(1) Then
          ErrorFlag = -1
          Exit Sub
        End If
      Loop
    Else
      ' Search down from just below the saturation pressure
      Guesses(3) = PGuess - 0.0001
      If Guesses(3) > 2 * StepSize Then
        Guesses(1) = Guesses(3) - StepSize
      Else
        Guesses(1) = 0.9 * Guesses(3)
      End If
      If Guesses(1) <= 0 Then Guesses(1) = 0.01
      CPWCOMP.Var1Calc(CSng(Guesses(1)), TKnown, 0)
      PhaseIndex = AFTGetPropertyResults(11, 0, False)
      PropValues(1) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)
      CPWCOMP.Var1Calc(CSng(Guesses(3)), TKnown, 0)
      PhaseIndex = AFTGetPropertyResults(11, 0, False)
      PropValues(3) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)

      ' The first point below saturation already passes KnownValue, so the bracket becomes that
      ' point and the saturation pressure. The saturation end takes DomeValue as its property
      ' value without a flash at PGuess.
      If (KnownValue > PropValues(3) And FindMin) Or (KnownValue < PropValues(3) And FindMin = False) Then
        ' The value lies between this point and the dome edge, so use the
        ' saturation pressure as the upper limit of the BinarySearch.
        PropValues(1) = PropValues(3)
        Guesses(1) = Guesses(3)
        PropValues(3) = DomeValue
        Guesses(3) = PGuess
      Else
        ' Find max/min pressure
        Do Until Count > MaxCount Or (KnownValue > PropValues(1) And FindMin) Or (KnownValue < PropValues(1) And FindMin = False)
          Count = Count + 1
          PropValues(3) = PropValues(1)
          Guesses(3) = Guesses(1)
          ' Above 2*StepSize the guess drops by 10. Below that it drops by 10% so it never reaches
          ' zero. For example, starting at 35 the guesses are 25, 15, 13.5 and 12.15.
          If Guesses(3) > 2 * StepSize Then
            Guesses(1) = Guesses(3) - StepSize
          Else
            Guesses(1) = 0.9 * Guesses(3)
          End If
          If Guesses(1) <= 0 Then Guesses(1) = 0.0001
          CPWCOMP.Var1Calc(CSng(Guesses(1)), TKnown, 0)
          PhaseIndex = AFTGetPropertyResults(11, 0, False)
          PropValues(1) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)
          ' This stops the search when a step no longer changes the guess.
          If Guesses(3) = Guesses(1) Then
            ErrorFlag = -1
            Exit Sub
          End If
        Loop
      End If
    End If

    ' Do Binary search

    If Count >= MaxCount Then
      ErrorFlag = -1
      Exit Sub
    End If
    ' Now find initial middle guess
    Guesses(2) = Avg_S(Guesses(1), Guesses(3))
    CPWCOMP.Var1Calc(CSng(Guesses(2)), TKnown, 0)
    PhaseIndex = AFTGetPropertyResults(11, 0, False)
    PropValues(2) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)

    TGuess = Guesses(2)
    If PropValues(1) <> PropValues(3) Then
      Count = 0
      Do
        Count = Count + 1
        TEnvelope = TGuess
        If KnownValue > PropValues(2) And FindMin Then
          ' Decreasing values
          PropValues(1) = PropValues(2)
          Guesses(1) = Guesses(2)
        ElseIf KnownValue < PropValues(2) And FindMin = False Then
          ' Increasing values
          PropValues(1) = PropValues(2)
          Guesses(1) = Guesses(2)
        Else
          PropValues(3) = PropValues(2)
          Guesses(3) = Guesses(2)
        End If
        Guesses(2) = Avg_S(Guesses(1), Guesses(3))
        TGuess = Guesses(2)

        CPWCOMP.Var1Calc(CSng(Guesses(2)), TKnown, 0)
        PhaseIndex = AFTGetPropertyResults(11, 0, False)
        PropValues(2) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)
        TempValue = PropValues(2)
      Loop Until Count > MaxCount Or (Math.Abs((KnownValue - TempValue) / KnownValue) < Tol And Math.Abs((TGuess - TEnvelope) / TGuess) < Tol)
      If Count >= MaxCount Then
        ErrorFlag = -1
        Exit Sub
      End If
    End If
  End Sub

  Friend Sub ChempakFromP_Any(ByVal KnownStateType As Integer, ByVal KnownValue As Double, ByVal PKnown As Double, ByRef ErrorFlag As Integer)
    ' Find a quality. Does fractional step until two points are found that surround the value.
    ' Divide fraction by 2 and try again.
    ' Continue until tolerance is met.

    Dim EdgeFactor As Double
    Dim PropValues() As Double
    Dim Guesses() As Double
    Dim Tol As Double
    Dim MaxCount As Long
    Dim StepSize As Double
    Dim FindMin As Boolean
    Dim TempValue As Double
    Dim PEnvelope As Double
    Dim LastEnvelope As Double
    Dim LiqValue As Double
    Dim VapValue As Double
    Dim DomeValue As Double
    Dim Count As Long
    Dim TGuess As Double
    Dim PhaseIndex As Integer
    Dim NewQuality As Double

    ReDim Guesses(3)
    ReDim PropValues(3)

    StepSize = 10
    Tol = 0.00001

    MaxCount = 10000

    ErrorFlag = 0

    EdgeFactor = 0.999999 'for finding a lower quality

    '1. Find TGuess--the saturation temperature for this pressure

    If (IsLDBFluid() = True) Then
    Else
      ' Is pure fluid. The saturation temperature at the known pressure is the edge of the dome.
      CPWCOMP.Var1Calc(CSng(PKnown), 0.0#, -1)
      ' The saturation temperature at PKnown. The dome reads at 615 rely on the engine still
      ' holding this saturation state.
      TGuess = AFTGetPropertyResults(2, 0, False)
    End If

    '2. Calculate dome values at the known pressure. If the known value lies between the
    '   liquid and vapor dome values, the state is inside the dome and the quality is set directly.
    LiqValue = AFTGetPropertyResults(KnownStateType, 0, False)
    VapValue = AFTGetPropertyResults(KnownStateType, 1, False)
    ' EdgeFactor widens the dome band by about 1e-6 relative, so a value just past an edge still
    ' counts as inside. For example, Liq 100, Vap 500 and Known 99.9999 give a quality of
    ' -0.00000025.
    If (KnownValue <= LiqValue / EdgeFactor And KnownValue >= EdgeFactor * VapValue) Or (KnownValue >= EdgeFactor * LiqValue And KnownValue <= VapValue / EdgeFactor) Then
      NewQuality = (LiqValue - KnownValue) / (LiqValue - VapValue)
      CPWCOMP.AFTSetQuality(CSng(NewQuality))
      Exit Sub
    End If

    ' Searching for the first guess of two by looking for the temperature boundary for the
    ' zone of the quality property.

    If TGuess > 2 * StepSize Then
      Guesses(1) = TGuess - StepSize
    Else
      Guesses(1) = 0.9 * TGuess
    End If

    CPWCOMP.Var1Calc(CSng(PKnown), CSng(Guesses(1)), 0)
    PhaseIndex = AFTGetPropertyResults(11, 0, False)
    PropValues(1) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)

    ' This section is used to determine which dome value is nearest the known value. It uses
    ' VapValue and LiqValue to represent the hi and lo values of the properties.

    If KnownValue > VapValue And VapValue > LiqValue Then
      DomeValue = VapValue
    ElseIf KnownValue < LiqValue And LiqValue < VapValue Then
      DomeValue = LiqValue
    ElseIf KnownValue > VapValue And VapValue < LiqValue Then
      DomeValue = LiqValue
    ElseIf KnownValue < LiqValue And LiqValue > VapValue Then
      DomeValue = VapValue
    End If

    If PropValues(1) > VapValue And PropValues(1) > LiqValue Then
      'Increasing property values
      FindMin = False
    ElseIf PropValues(1) < VapValue And PropValues(1) < LiqValue Then
      'Decreaseing values
      FindMin = True
    End If

    ' If the known value is beyond both the liquid and vapor dome edge values in the
    ' direction of the search, then search up from the dome edge.

    Count = 0

    If (KnownValue > VapValue And KnownValue > LiqValue And FindMin) Or (KnownValue < VapValue And KnownValue < LiqValue And FindMin = False) Then
      ' Search up from just above the saturation temperature
      Guesses(1) = TGuess + 0.0001
      Guesses(3) = Guesses(1) + StepSize
      Guesses(2) = Avg_S(Guesses(1), Guesses(3))

      ' Calculate property values for those inputs
      CPWCOMP.Var1Calc(CSng(PKnown), CSng(Guesses(1)), 0)
      PhaseIndex = AFTGetPropertyResults(11, 0, False)
      PropValues(1) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)
      CPWCOMP.Var1Calc(CSng(PKnown), CSng(Guesses(2)), 0)
      PhaseIndex = AFTGetPropertyResults(11, 0, False)
      PropValues(2) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)
      CPWCOMP.Var1Calc(CSng(PKnown), CSng(Guesses(3)), 0)
      PhaseIndex = AFTGetPropertyResults(11, 0, False)
      PropValues(3) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)

      ' Search up until the value is bracketed between Guesses(1) and Guesses(3)
      Do Until Count > MaxCount Or (KnownValue < PropValues(3) And FindMin) Or (KnownValue > PropValues(3) And FindMin = False)
        Count = Count + 1
        PropValues(1) = PropValues(3)
        Guesses(1) = Guesses(3)
        Guesses(3) = Guesses(3) + StepSize
        CPWCOMP.Var1Calc(CSng(PKnown), CSng(Guesses(3)), 0)
        PhaseIndex = AFTGetPropertyResults(11, 0, False)
        PropValues(3) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)

        If ErrorFlag > 0 Then
          ' finished getting TMax
          If EXE_Mode = True Then Exit Sub
          Exit Sub
        End If

        If Guesses(3) = Guesses(1) Then
          ErrorFlag = -1
          Exit Sub
        End If
      Loop
    Else
      ' Search down from just below the saturation temperature
      Guesses(3) = TGuess - 0.0001
      If Guesses(3) > 2 * StepSize Then
        Guesses(1) = Guesses(3) - StepSize
      Else
        Guesses(1) = 0.9 * Guesses(3)
      End If
      If Guesses(1) <= 0 Then Guesses(1) = 0.01
      CPWCOMP.Var1Calc(CSng(PKnown), CSng(Guesses(1)), 0)
      PhaseIndex = AFTGetPropertyResults(11, 0, False)
      PropValues(1) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)
      CPWCOMP.Var1Calc(CSng(PKnown), CSng(Guesses(3)), 0)
      PhaseIndex = AFTGetPropertyResults(11, 0, False)
      PropValues(3) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)

      If (KnownValue > PropValues(3) And FindMin) Or (KnownValue < PropValues(3) And FindMin = False) Then
        ' The value lies between this point and the dome edge, so use the
        ' saturation temperature as the upper limit of the BinarySearch.
        PropValues(1) = PropValues(3)
        Guesses(1) = Guesses(3)
        PropValues(3) = DomeValue
        ' The saturation end takes DomeValue, the edge value nearest KnownValue, without a flash
        ' at TGuess.
        Guesses(3) = TGuess
      Else
        ' CONTINUE SEARCHING DOWN UNTIL THE CORRECT LIMIT IS FOUND.
        Do Until Count > MaxCount Or (KnownValue > PropValues(1) And FindMin) Or (KnownValue < PropValues(1) And FindMin = False)
          Count = Count + 1
          PropValues(3) = PropValues(1)
          Guesses(3) = Guesses(1)
          If Guesses(3) > 2 * StepSize Then
            Guesses(1) = Guesses(3) - StepSize
          Else
            Guesses(1) = 0.9 * Guesses(3)
          End If
          If Guesses(1) <= 0 Then Guesses(1) = 0.0001
          CPWCOMP.Var1Calc(CSng(PKnown), CSng(Guesses(1)), 0)
          PhaseIndex = AFTGetPropertyResults(11, 0, False)
          PropValues(1) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)

          If Guesses(3) = Guesses(1) Then
            ErrorFlag = -1
            Exit Sub
          End If
        Loop
      End If
    End If

    ' Do Binary search
    If Count >= MaxCount Then
      ErrorFlag = -1
      Exit Sub
    End If
    ' Now find initial middle guess
    Guesses(2) = Avg_S(Guesses(1), Guesses(3))
    CPWCOMP.Var1Calc(CSng(PKnown), CSng(Guesses(2)), 0)
    PhaseIndex = AFTGetPropertyResults(11, 0, False)
    PropValues(2) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)

    PEnvelope = Guesses(2)
    If PropValues(1) <> PropValues(3) Then
      Count = 0

      Do
        Count = Count + 1
        LastEnvelope = PEnvelope
        ' Check to see if onesided (end result within twopoint tolerance)

        If KnownValue > PropValues(2) And FindMin Then
          'Decreasing property values
          PropValues(1) = PropValues(2)
          Guesses(1) = Guesses(2)
        ElseIf KnownValue < PropValues(2) And FindMin = False Then
          'Increasing property values
          PropValues(1) = PropValues(2)
          Guesses(1) = Guesses(2)
        Else
          PropValues(3) = PropValues(2)
          Guesses(3) = Guesses(2)

        End If
        Guesses(2) = Avg_S(Guesses(1), Guesses(3))
        PEnvelope = Guesses(2)
        CPWCOMP.Var1Calc(CSng(PKnown), CSng(Guesses(2)), 0)
        PhaseIndex = AFTGetPropertyResults(11, 0, False)
        PropValues(2) = AFTGetPropertyResults(KnownStateType, PhaseIndex, False)
        TempValue = PropValues(2)
      Loop Until Count > MaxCount Or (Math.Abs((KnownValue - TempValue) / KnownValue) < Tol And Math.Abs((PEnvelope - LastEnvelope) / PEnvelope) < Tol)
      If Count >= MaxCount Then
        ErrorFlag = -1
        Exit Sub
      End If
    End If
  End Sub

  Friend Sub ChempakLDBFromP_Any(ByVal KnownStateType As Integer, ByVal KnownValue As Double, ByRef ErrorFlag As Boolean)
    ' Find a quality. Does fractional step until two points are found that surround the value.
    ' Divide fraction by 2 and try again.
    ' Continue until tolerance is met.

    Dim PropValues() As Double
    Dim Guesses() As Double
    Dim Tol As Double
    Dim MaxCount As Long
    Dim StepSize As Double
    Dim FindMin As Boolean
    Dim TempValue As Double
    Dim PEnvelope As Double
    Dim LastEnvelope As Double
    Dim PGuess As Double
    Dim Count As Long
    Dim PhaseIndex As Integer

    ReDim Guesses(3)
    ReDim PropValues(3)

    StepSize = 10
    Tol = 0.00001

    MaxCount = 10000

    ErrorFlag = False

    '   Make the initial guess the Critical Temperature.
    PhaseIndex = 3
    ' The search starts from property code 31, read in phase 3 with LDB set. Every read in this
    ' routine uses the same phase and LDB flag.
    PGuess = AFTGetPropertyResults(31, PhaseIndex, True)


    '   Search down
    Guesses(3) = PGuess - 1
    ' Var2Calc takes a single input. LDB fluids are driven by one known value, not a pair.
    CPWCOMP.Var2Calc(CSng(Guesses(3)))
    PropValues(3) = AFTGetPropertyResults(KnownStateType, PhaseIndex, True)

    '   Search for initial guess
    Guesses(1) = PGuess - StepSize
    CPWCOMP.Var2Calc(CSng(Guesses(1)))
    PropValues(1) = AFTGetPropertyResults(KnownStateType, PhaseIndex, True)


    ' Find if the property values are increasing or decreasing within the zone

    If PropValues(3) > PropValues(1) Then
      'Increasing property values
      FindMin = True
    Else
      'Decreaseing values
      FindMin = False
    End If


    Count = 0
    ' This steps down by StepSize until KnownValue is passed. No lower floor is applied in this
    ' routine.
    Do Until Count > MaxCount Or (KnownValue > PropValues(1) And FindMin) Or (KnownValue < PropValues(1) And FindMin = False)
      Count = Count + 1

      PropValues(3) = PropValues(1)
      Guesses(3) = Guesses(1)
      Guesses(1) = Guesses(1) - StepSize

      CPWCOMP.Var2Calc(CSng(Guesses(1)))
      PropValues(1) = AFTGetPropertyResults(KnownStateType, PhaseIndex, True)

      If Guesses(3) = Guesses(1) Then
        ErrorFlag = True
        Exit Sub
      End If
    Loop


    If Count >= MaxCount Then
      ' Cannot find initial values
      ErrorFlag = True
      Exit Sub
    End If

    ' Now find initial middle guess
    Guesses(2) = Avg_S(Guesses(1), Guesses(3))

    CPWCOMP.Var2Calc(CSng(Guesses(2)))
    PropValues(2) = AFTGetPropertyResults(KnownStateType, PhaseIndex, True)

    PEnvelope = Guesses(2)
    If PropValues(1) <> PropValues(3) Then

      Count = 0


      Do

        Count = Count + 1
        LastEnvelope = PEnvelope
        If (KnownValue > PropValues(2) And FindMin) Then
          'Increasing property values
          PropValues(1) = PropValues(2)
          Guesses(1) = Guesses(2)
        ElseIf (KnownValue < PropValues(2) And FindMin = False) Then
          'Decreaseing values
          PropValues(1) = PropValues(2)
          Guesses(1) = Guesses(2)
        Else
          PropValues(3) = PropValues(2)
          Guesses(3) = Guesses(2)

        End If
        ' The next guess comes from Interpolate_Y on the bracket ends rather than from Avg_S as in
        ' the other searches. Convergence uses the same two 1e-5 relative tests.
        Guesses(2) = Interpolate_Y(KnownValue, PropValues(3), PropValues(1), Guesses(3), Guesses(1))
        PEnvelope = Guesses(2)
        CPWCOMP.Var2Calc(CSng(Guesses(2)))
        PropValues(2) = AFTGetPropertyResults(KnownStateType, PhaseIndex, True)
        TempValue = PropValues(2)
      Loop Until Count > MaxCount Or (Math.Abs((KnownValue - TempValue) / KnownValue) < Tol And Math.Abs((PEnvelope - LastEnvelope) / PEnvelope) < Tol)

      If Count >= MaxCount Then
        ErrorFlag = True
        Exit Sub
      End If

    End If


  End Sub

  Friend Sub CalculatePureFluidLDB(ByVal Property1Type As Integer, ByVal Property1Value As Double, ByVal Property1Units As String, ByRef CancelOp As Boolean)

    Dim PropVar As Integer
    Dim ReturnMsg As String
    Dim Response As MsgBoxResult
    Dim OriginalValue As Double

    If EXE_Mode Then
      On Error Resume Next
    End If

    OriginalValue = Property1Value

    ' Convert input values to the correct units.
    Select Case Property1Type
      Case 1 'Pressure
        Property1Value = ConvertPressure(Property1Value, Property1Units, "")
      Case 2 'Temperature
        Property1Value = ConvertTemperature(Property1Value, Property1Units, "", False)
      Case 9 'Satd Liquid
        'Nothing to convert
      Case 10 'Satd Vapor
        'Nothing to convert
      Case 8 'Quality
        Property1Value = Property1Value / 100
      Case 4 'Density
        Property1Value = Property1Value * Convert_To_lbm_ft3(Property1Units)
      Case 5 'Specific Volume
        Property1Value = Property1Value * Convert_To_ft3_lbm(Property1Units)
      Case 3, 7 'Enthalpy, Internal Energy
        Property1Value = Property1Value * Convert_To_Btu_p_lbm(Property1Units)
      Case 6 'Entropy, Cp, Cv, Heat Capacity, Heat Transfer Coeff
        Property1Value = Property1Value * Convert_To_Btu_p_lbm_R(Property1Units)
    End Select

    PropVar = 0
    ' Only temperature and the types 3 to 7 drive the engine here. Pressure, quality and saturated
    ' inputs are converted above but start no calculation, so the engine keeps its prior state.
    Select Case Property1Type
      Case 2 ' Temperature
        CPWCOMP.Var2Calc(CSng(Property1Value))
      Case 3, 4, 5, 6, 7 ' Enthalpy, Density, Specific Volume, Entropy, Internal Energy
        ' PropVar is an Integer passed to a ByRef Boolean. Under Option Strict Off it comes back
        ' as -1 for True and 0 for False, so the If below reads it as a flag.
        ChempakLDBFromP_Any(Property1Type, Property1Value, PropVar)
    End Select

    CancelOp = False

    If PropVar Then
      ' Load the output dialog
      Cursor.Current = Cursors.Default
      ReturnMsg = "Error calculating properties for: " & vbCrLf
      ReturnMsg = ReturnMsg & vbCrLf & PropOutputParams(Property1Type).OutputCtrlName & " = " _
                   & CStr(OriginalValue) & " " & Property1Units
      ' When not ranging, the error is reported and CancelOp is set, so the caller reads no
      ' output.
      If GetPropertyTypeForRange() < 0 Then
        ' Single point or 2 points
        MsgBox(ReturnMsg, MsgBoxStyle.Critical, AFTAppName)
        CancelOp = True
      Else
        ' Ranging
        ReturnMsg = ReturnMsg & vbCrLf
        ReturnMsg = ReturnMsg & vbCrLf & "Do you want to continue this range calculation?"

        Response = MsgBox(ReturnMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, AFTAppName)
        If Response = MsgBoxResult.No Then
          CancelOp = True
        End If
      End If
    End If

  End Sub

  Friend Sub CalcOutputProps(ByVal RangeSetNum As Long, ByVal Property1Type As propertyEnum, ByVal Property2Type As propertyEnum, _
                   ByVal Property1Value As Double, ByVal Property2Value As Double, ByRef CancelOp As Boolean)

    Dim ColNum As Integer
    Dim ReturnMsg As String
    Dim CurrentQuality As Integer
    Dim UseLDB As Boolean
    Dim InputMode As inputmodeEnum
    Dim flipInputMode As Integer
    Dim RowColPos As rowcolEnum
    Dim TempOutput As Double
    Dim PropNum As Integer
    Dim RowNumber As Integer
    Dim ColumnNumber As Integer
    Dim SpecialPropExist As Boolean

    If EXE_Mode Then
      On Error Resume Next
    End If

    InputMode = MainForm.InputMode
    flipInputMode = -1
    If InputMode = inputmodeEnum.inputmodeSingle Then
      flipInputMode = 0
    Else
      flipInputMode = 1
    End If

    RowColPos = OutputData.RowColOrder(flipInputMode)

    CancelOp = False

    ' Set up the quality value
    UseLDB = IsLDBFluid()
    If UseLDB Then
      ' Setting -1 keeps Property2Type from matching the saturated or quality tests below, since
      ' LDB fluids use only property 1.
      Property2Type = -1 ' reset to prevent error later
    End If

    ' Determine the value for the variable IsCompressedPhase
    SpecialPropExist = False
    If Property1Type = propertyEnum.propertySaturatedLiquid Or _
         Property2Type = propertyEnum.propertySaturatedLiquid Then
      SpecialPropExist = True
      CurrentQuality = 0
    ElseIf Property1Type = propertyEnum.propertySaturatedVapor Or _
           Property2Type = propertyEnum.propertySaturatedVapor Then
      SpecialPropExist = True
      CurrentQuality = 1
    ElseIf Property1Type = propertyEnum.propertyQuality Or _
           Property2Type = propertyEnum.propertyQuality Then
      ' Determine if the quality is 0 or 1 and use the appropriate value for
      ' IsCompressedPhase. Saves time setting PH flashes when changing values close
      ' to quality of 1
      SpecialPropExist = True
      CurrentQuality = 2
      If Property1Type = propertyEnum.propertyQuality Then
        ' The quality is compared in percent because callers pass the raw user input. 100 gives 1,
        ' and 50 gives 2.
        If Property1Value = 0 Then
          CurrentQuality = 0
        ElseIf Property1Value = 100 Then
          CurrentQuality = 1
        Else
          CurrentQuality = 2
        End If
      ElseIf Property2Type = propertyEnum.propertyQuality Then
        If Property2Value = 0 Then
          CurrentQuality = 0
        ElseIf Property2Value = 100 Then
          CurrentQuality = 1
        Else
          CurrentQuality = 2
        End If
      End If
    Else
      ' There is no special property
      SpecialPropExist = False
      CurrentQuality = CPWCOMP.AFTGetPropertyResults(11, 0, False)
    End If

    ' Make sure fluid is within limits
    UseLDB = IsLDBFluid()
    ReturnMsg = ""
    If AFTLimitsOk(UseLDB, SpecialPropExist, ReturnMsg) = False Then
      Cursor.Current = Cursors.Default
      MsgBox(ReturnMsg, MsgBoxStyle.Exclamation, AFTAppName)
      CancelOp = True
      Exit Sub
    End If

    ' *************************************************************
    ' Get ChempakResults and load into output variables.
    ' *************************************************************
    TempOutput = 0
    RowNumber = 0
    ColumnNumber = 0
    For ColNum = 1 To UBound(OutputData.ShownParameters)
      PropNum = OutputData.ShownParameters(ColNum).PropertyIndex
      ' With column data each property is a row and each point a column. Otherwise the layout is
      ' transposed. For example, point 3 and property 5 go to (5,3) or (3,5).
      If RowColPos = rowcolEnum.rowcolColData Then
        RowNumber = ColNum
        ColumnNumber = RangeSetNum ' Should be 1 for single or 1,2 for 2 points or some number 1-.. for range
      Else
        RowNumber = RangeSetNum
        ColumnNumber = ColNum
      End If

      ' Special properties are skipped in this pass. They are filled in the second pass, after
      ' AFTCalcSpecialProps has run.
      If IsSpecialProperty(PropNum) = False Then
        If PropOutputParams(PropNum).TextOnlyOutput Then
          ' Get results that are text
          ResultsMatrix(RowNumber, ColumnNumber) = CPWCOMP.AFTGetPropertyResults(PropNum, CurrentQuality, UseLDB)
        Else
          ' Get results that are numerical values
          TempOutput = CPWCOMP.AFTGetPropertyResults(PropNum, CurrentQuality, UseLDB)

          ResultsMatrix(RowNumber, ColumnNumber) = GetResultsInUserUnits((TempOutput), PropNum, OutputData.ShownParameters(ColNum).Units)
        End If
      End If
    Next ColNum

    ' Now, for the neat properties like Vs, gamma, and beta.
    ' have to call those routines separately because they use values from a Routine
    ' different from the other properties
    If SpecialPropertiesExist Then
      ' find out if the flash has an error (off critical region for some fluids?)
      CPWCOMP.AFTCalcSpecialProps(CurrentQuality, UseLDB)

      For ColNum = 1 To UBound(OutputData.ShownParameters)
        PropNum = OutputData.ShownParameters(ColNum).PropertyIndex

        If RowColPos = rowcolEnum.rowcolColData Then
          RowNumber = ColNum
          ColumnNumber = RangeSetNum ' Should be 1 for single or 1,2 for 2 points or some number 1-.. for range
        Else
          RowNumber = RangeSetNum
          ColumnNumber = ColNum
        End If

        If IsSpecialProperty(PropNum) = True Then
          If PropOutputParams(PropNum).TextOnlyOutput Then
            ' Get results that are text
            ResultsMatrix(RowNumber, ColumnNumber) = CPWCOMP.AFTGetPropertyResults(PropNum, CurrentQuality, UseLDB)
          Else
            ' Get results that are numerical values
            TempOutput = CPWCOMP.AFTGetPropertyResults(PropNum, CurrentQuality, UseLDB)
            ResultsMatrix(RowNumber, ColumnNumber) = GetResultsInUserUnits((TempOutput), PropNum, OutputData.ShownParameters(ColNum).Units)
          End If
        End If

      Next ColNum
    End If

  End Sub

  Private Function IsSpecialProperty(ByVal PropertyType As propertyEnum) As Boolean
    ' Returns true if the property is a special property that is calculated AFTER the inputs
    ' have been set.

    Select Case PropertyType
      ' Only these three are read after AFTCalcSpecialProps. The names in the next case stay in
      ' the ordinary pass, the same as any unlisted property.
      Case propertyEnum.propertySonicVelocity, _
           propertyEnum.propertyGamma, _
           propertyEnum.propertyBulkModulus
        Return True

      Case propertyEnum.propertyViscosity, _
           propertyEnum.propertyKinematicViscosity, _
           propertyEnum.propertyThermalConductivity, _
           propertyEnum.propertyPrandtlNumber, _
           propertyEnum.propertySurfaceTension, _
           propertyEnum.propertyVaporPressure, _
           propertyEnum.propertyCriticalPressure, _
           propertyEnum.propertyCriticalTemperature, _
          propertyEnum.propertyTempSat
        Return False
    End Select

    Return False

  End Function

  Private Function SpecialPropertiesExist() As Boolean
    ' Returns true if any special properties are in the list to be output
    Dim PropNumber As Integer
    Dim PropIndex As Integer

    For PropIndex = 1 To UBound(OutputData.ShownParameters)
      PropNumber = OutputData.ShownParameters(PropIndex).PropertyIndex
      If IsSpecialProperty(PropNumber) Then
        Return True
      End If
    Next PropIndex

    Return False

  End Function

  Private Function GetResultsInUserUnits(ByVal PropertyValue As Double, ByVal PropertyType As propertyEnum, ByVal PropertyUnits As String) As Double

    ' Values below the flag threshold are special markers. They are returned as they are so unit
    ' factors never alter them.
    If PropertyValue < GetSpecialOutputFlags(0, False) Then
      ' This property is equal to some special value
      Return PropertyValue

    Else
      ' This property must be converted
      Select Case PropertyType
        Case propertyEnum.propertyPressure, _
             propertyEnum.propertyBulkModulus, _
             propertyEnum.propertyVaporPressure, _
             propertyEnum.propertyCriticalPressure
          Return ConvertPressure(PropertyValue, "", PropertyUnits)

        Case propertyEnum.propertyTemperature, _
             propertyEnum.propertyTempSat, _
             propertyEnum.propertyCriticalTemperature
          Return ConvertTemperature(PropertyValue, "", PropertyUnits, False)

        Case propertyEnum.propertyDensity
          Return PropertyValue * Convert_From_lbm_ft3(PropertyUnits)

        Case propertyEnum.propertySpecificVolume
          Return PropertyValue * Convert_From_ft3_lbm(PropertyUnits)

        Case propertyEnum.propertyEnthalpy, _
               propertyEnum.propertyInternalEnergy
          Return PropertyValue * Convert_From_Btu_p_lbm(PropertyUnits)

        Case propertyEnum.propertyEntropy, _
             propertyEnum.propertyCp, _
              propertyEnum.propertyCv
          Return PropertyValue * Convert_From_Btu_p_lbm_R(PropertyUnits)

        Case propertyEnum.propertyViscosity
          Return PropertyValue * Convert_From_lbm_p_sec_ft(PropertyUnits)

        Case propertyEnum.propertyThermalConductivity
          Return PropertyValue * Convert_From_Btu_p_hr_ft_R(PropertyUnits)

        Case propertyEnum.propertySonicVelocity
          Return PropertyValue * Convert_From_FPS(PropertyUnits)

        Case propertyEnum.propertyKinematicViscosity
          Return PropertyValue * Convert_From_Centistoke(PropertyUnits)

        Case propertyEnum.propertySurfaceTension
          Return PropertyValue * Convert_From_Dynes_p_cm(PropertyUnits)

          ' Special conversions (not using PropOutputParams conversions )
        Case propertyEnum.propertyBeta
          Return PropertyValue / ConvertTemperature(1, "", ChangeBetaUnitsToTemperature(PropertyUnits), False)

          ' Special conversion for Temp Super/Sub. The conversion factor is
          ' (T) / (T-Tsat).
        Case propertyEnum.propertyTSuperSub
          Return PropertyValue * ConvertTemperature(1, "", PropertyUnits, True)

        Case Else
          ' The other properties are in units that are not converted and are not in PropOutputParams
          ' (i.e., gamma, Ps/Pd, Ts/Td, ...)
          Return PropertyValue

      End Select
    End If

  End Function

  Friend Sub CalculateOutput_SinglePoint(ByVal FluidType As Fluid.FluidTypes, ByVal Property1Type As propertyEnum, ByVal Property1Value As Double, _
       ByVal Property1Units As String, ByVal Property2Type As propertyEnum, ByVal Property2Value As Double, _
       ByVal Property2Units As String, ByRef CancelOp As Boolean)
    Dim IRNumber As Long

    ' *************************************************************
    ' Chempak Input
    ' *************************************************************
    If FluidType = Fluid.FluidTypes.Pure Then
      ' Initialize Chempak for Single Component.
      IRNumber = SysPropGetIR(MainForm.TVW_ProjectFluids.Nodes(0).Name)
      If IsLDBFluid() Then
        AFTInitialize(IRNumber, True)
      Else
        AFTInitialize(IRNumber, False)
      End If
    ElseIf FluidType = Fluid.FluidTypes.Mixture Then
      ' Initialize Chempak for Mixtures
      AFTInitializeMixture()
    End If

    ' Input the known values into Chempak and find any properties that
    ' are not calculated directly by Chempak
    If FluidType = Fluid.FluidTypes.Pure AndAlso IsLDBFluid() Then
      CalculatePureFluidLDB(Property1Type, Property1Value, Property1Units, CancelOp)
      If CancelOp Then Exit Sub
    Else
      ' Pure or mixture using something other than LDB
      If (Property1Type = propertyEnum.propertySaturatedLiquid) OrElse (Property1Type = propertyEnum.propertySaturatedVapor) Then
        CalculateFluidNonLDB(Property2Type, Property2Value, Property2Units, _
                Property1Type, Property1Value, Property1Units, CancelOp)
      Else
        CalculateFluidNonLDB(Property1Type, Property1Value, Property1Units, _
                Property2Type, Property2Value, Property2Units, CancelOp)
      End If
      If CancelOp Then Exit Sub
    End If

    CalcOutputProps(1, Property1Type, Property2Type, Property1Value, Property2Value, CancelOp)
    If CancelOp Then Exit Sub

  End Sub

  Friend Sub CalculateOutput_TwoPoints(ByVal FluidType As Fluid.FluidTypes, ByVal Property1Type As propertyEnum, ByVal Property1Value1 As Double, _
      ByVal Property1Value2 As Double, ByVal Property1Units As String, ByVal Property2Type As propertyEnum, _
      ByVal Property2Value1 As Double, ByVal Property2Value2 As Double, _
      ByVal Property2Units As String, ByRef CancelOp As Boolean)
    Dim IRNumber As Long

    ' Output the first set of answers
    CalculateOutput_SinglePoint(FluidType, Property1Type, Property1Value1, Property1Units, _
          Property2Type, Property2Value1, Property2Units, CancelOp)
    If CancelOp Then Exit Sub

    ' *************************************************************
    ' Chempak Input
    ' *************************************************************
    If FluidType = Fluid.FluidTypes.Pure Then
      ' Initialize Chempak for Single Component.
      IRNumber = SysPropGetIR(MainForm.TVW_ProjectFluids.Nodes(0).Name)
      If IsLDBFluid() Then
        AFTInitialize(IRNumber, True)

        ' Input the second known values into Chempak and find any properties that
        ' are not calculated directly by Chempak.
        CalculatePureFluidLDB(Property1Type, Property1Value2, Property1Units, CancelOp)
        If CancelOp Then Exit Sub
      Else
        AFTInitialize(IRNumber, False)
        ' Only one saturated input is swapped. A liquid first point pairs with a vapor second
        ' point and the other way round.
        If Property2Type = propertyEnum.propertySaturatedLiquid Then
          Property2Type = propertyEnum.propertySaturatedVapor
        ElseIf Property2Type = propertyEnum.propertySaturatedVapor Then
          Property2Type = propertyEnum.propertySaturatedLiquid
        ElseIf (Property1Type = propertyEnum.propertySaturatedLiquid) Then
          Property1Type = propertyEnum.propertySaturatedVapor
        ElseIf (Property1Type = propertyEnum.propertySaturatedVapor) Then
          Property1Type = propertyEnum.propertySaturatedLiquid
        End If

        ' Input the second known values into Chempak and find any properties that
        ' are not calculated directly by Chempak.
        ' Pure or mixture using something other than LDB
        If (Property1Type = propertyEnum.propertySaturatedLiquid) OrElse (Property1Type = propertyEnum.propertySaturatedVapor) Then
          CalculateFluidNonLDB(Property2Type, Property2Value2, Property2Units, _
                    Property1Type, Property1Value2, Property1Units, CancelOp)
        Else
          CalculateFluidNonLDB(Property1Type, Property1Value2, Property1Units, _
                    Property2Type, Property2Value2, Property2Units, CancelOp)
        End If
        If CancelOp Then Exit Sub
      End If
    ElseIf FluidType = Fluid.FluidTypes.Mixture Then
      ' Initialize Chempak for Mixtures
      ' Mixtures cannot use LDB data
      AFTInitializeMixture()
      ' Mixtures take the inputs in the given order, with no swap and no reordering.
      CalculateFluidNonLDB(Property1Type, Property1Value2, Property1Units, _
              Property2Type, Property2Value2, Property2Units, CancelOp)
      If CancelOp Then Exit Sub
    End If

    CalcOutputProps(2, Property1Type, Property2Type, Property1Value2, Property2Value2, CancelOp)
    If CancelOp Then Exit Sub

    ' Calculate the delta column for pressure or temperature
    Dim CheckIndex As Integer
    Dim PropNumber As Integer

    For CheckIndex = 1 To UBound(OutputData.ShownParameters)
      PropNumber = OutputData.ShownParameters(CheckIndex).PropertyIndex
      ' RowColOrder(1) is the same entry CalcOutputProps uses for any mode other than single, so
      ' the delta lands beside the stored values.
      If OutputData.RowColOrder(1) = rowcolEnum.rowcolColData Then
        ' The data in the ResultsMatrix are stored in columns
        ' Each property is a row
        ' i.e.
        '       Col0        Col1        Col2        Col3
        ' Row0  PropName    value       value       Delta
        ' Row1  Prop2       value       value       value
        If PropOutputParams(PropNumber).TextOnlyOutput Then
          ' The value is text only
          ResultsMatrix(CheckIndex, 3) = GetSpecialOutputFlags(3, False)
        Else
          ' The value is numeric
          If (ResultsMatrix(CheckIndex, 1) > GetSpecialOutputFlags(0, True) And ResultsMatrix(CheckIndex, 2) > GetSpecialOutputFlags(0, True)) Then
            ResultsMatrix(CheckIndex, 3) = ResultsMatrix(CheckIndex, 2) - ResultsMatrix(CheckIndex, 1)
          Else
            ResultsMatrix(CheckIndex, 3) = GetSpecialOutputFlags(3, False)
          End If
        End If
      Else
        ' The data in the ResultsMatrix are stored in rows
        ' Each property is a column
        ' i.e.
        '       Col0        Col1        Col2        Col3        Col4
        ' Row0  PropName    PropName2
        ' Row1  value       value
        ' Row2  value       value
        ' Row3  Delta       Delta
        If PropOutputParams(PropNumber).TextOnlyOutput Then
          ' The value is text only
          ResultsMatrix(3, CheckIndex) = GetSpecialOutputFlags(3, False)
        Else
          ' The value is numeric
          If (ResultsMatrix(1, CheckIndex) > GetSpecialOutputFlags(0, True) And ResultsMatrix(2, CheckIndex) > GetSpecialOutputFlags(0, True)) Then
            ResultsMatrix(3, CheckIndex) = ResultsMatrix(2, CheckIndex) - ResultsMatrix(1, CheckIndex)
          Else
            ResultsMatrix(3, CheckIndex) = GetSpecialOutputFlags(3, False)
          End If
        End If
      End If
    Next CheckIndex

  End Sub

  Friend Sub CalculateOutput_Range(ByVal FluidType As Fluid.FluidTypes, ByVal Property1Type As propertyEnum, _
        ByVal Property1Value As Double, ByVal Property1Units As String, ByVal Property2Type As propertyEnum, _
        ByVal Property2Start As Double, ByVal Property2Units As String, ByRef CancelOp As Boolean)
    Dim IRNumber As Long
    Dim LoopIndex As Integer
    Dim NumCalcs As Integer
    Dim VarValue1 As Double
    Dim VarValue2 As Double
    Dim Increment As Double
    Dim SaveReplyIndex As Integer
    Dim FindPropType As propertyEnum

    ' A refused range adds no row: the caller clears the output.
    If Not RangeCheck() Then
      CancelOp = True
      Exit Sub
    End If
    Call GetRangeSettings(SaveReplyIndex, VarValue1, VarValue2, Increment)


    ' *************************************************************
    ' Chempak Input
    ' *************************************************************
    If FluidType = Fluid.FluidTypes.Pure Then
      ' Initialize Chempak for Single Component.
      IRNumber = SysPropGetIR(MainForm.TVW_ProjectFluids.Nodes(0).Name)
      AFTInitialize(IRNumber, IsLDBFluid())
    ElseIf FluidType = Fluid.FluidTypes.Mixture Then
      ' Initialize Chempak for Mixtures
      AFTInitializeMixture()
    End If

    NumCalcs = NumRangeCalcs()

    ' *****************************************************************************************
    ' Cycle through all values for the range and get the output
    ' *****************************************************************************************

    If FluidType = Fluid.FluidTypes.Pure AndAlso IsLDBFluid() Then
      ' LDB Pure Fluid
      For LoopIndex = 1 To NumCalcs
        ' For LDB fluids the range always steps property 1. For example, a start of 100 with an
        ' increment of 25 gives 100, 125 and 150.
        Property1Value = VarValue1 ' property1 is always the vary property for LDB fluids
        CalculatePureFluidLDB(Property1Type, Property1Value, Property1Units, CancelOp)
        If CancelOp Then Exit Sub
        CalcOutputProps(LoopIndex, Property1Type, Property2Type, Property1Value, Property2Start, CancelOp)
        If CancelOp Then Exit Sub
        VarValue1 = VarValue1 + Increment
      Next LoopIndex
    ElseIf ((FluidType = Fluid.FluidTypes.Pure And Not IsLDBFluid()) Or (FluidType = Fluid.FluidTypes.Mixture)) Then
      FindPropType = GetPropertyTypeForRange()

      For LoopIndex = 1 To NumCalcs
        'VarValue1 is the range property.
        If FindPropType = Property1Type Then
          Property1Value = VarValue1
        ElseIf FindPropType = Property2Type Then
          Property2Start = VarValue1
        End If
        CalculateFluidNonLDB(Property1Type, Property1Value, Property1Units, _
             Property2Type, Property2Start, Property2Units, CancelOp)
        If CancelOp Then Exit Sub
        CalcOutputProps(LoopIndex, Property1Type, Property2Type, Property1Value, Property2Start, CancelOp)
        If CancelOp Then Exit Sub
        VarValue1 = VarValue1 + Increment
      Next LoopIndex
    End If

  End Sub

  Private Sub CalculateFluidNonLDB(ByVal Property1Type As Integer, _
       ByVal Property1Value As Double, ByVal Property1Units As String, _
       ByVal Property2Type As Integer, ByVal Property2Value As Double, _
       ByVal Property2Units As String, ByRef CancelOp As Boolean)
    Dim ReturnMsg As String
    Dim Response As MsgBoxResult
    Dim ErrorFlag As Integer
    Dim p1Original As Double
    Dim p2Original As Double

    If EXE_Mode Then
      On Error Resume Next
    End If

    p1Original = Property1Value
    p2Original = Property2Value

    ' Set up input values into Chempak
    CPWCOMP.AFTSetQuality(-1)

    ' Convert input values to the correct units.
    Select Case Property1Type
      Case 1 'Pressure
        Property1Value = ConvertPressure(Property1Value, Property1Units, "")
      Case 2 'Temperature
        Property1Value = ConvertTemperature(Property1Value, Property1Units, "", False)
      Case 9 'Satd Liquid
        CPWCOMP.AFTSetQuality(0)
      Case 10 'Satd Vapor
        CPWCOMP.AFTSetQuality(1)
      Case 8 'Quality
        ' The quality must be a percentage from 0 to 100 inclusive. Out-of-range input cancels
        ' before any engine call.
        If (Property1Value > 100 Or Property1Value < 0) Then
          Cursor.Current = Cursors.Default
          ReturnMsg = "Quality must be greater than or equal to zero and less than or equal to 100."
          MsgBox(ReturnMsg, MsgBoxStyle.Critical, AFTAppName)

          CancelOp = True
          If ((MainForm.TXT_Property1Value1.Enabled) And (MainForm.TXT_Property1Value1.Visible)) Then
            ' Set focus to the first property1 value text box
            MainForm.TXT_Property1Value1.Focus()
          End If
          Exit Sub
        Else
          Property1Value = (Property1Value) / 100
          CPWCOMP.AFTSetQuality(CType(Property1Value, Single))
        End If
      Case 4 'Density
        Property1Value = Property1Value * Convert_To_lbm_ft3(Property1Units)
      Case 5 'Specific Volume
        Property1Value = Property1Value * Convert_To_ft3_lbm(Property1Units)
      Case 3, 7 'Enthalpy, Internal Energy
        Property1Value = Property1Value * Convert_To_Btu_p_lbm(Property1Units)
      Case 6 'Entropy, Cp, Cv, Heat Capacity, Heat Transfer Coeff
        Property1Value = Property1Value * Convert_To_Btu_p_lbm_R(Property1Units)
    End Select

    Select Case Property2Type
      Case 1 'Pressure
        Property2Value = ConvertPressure(Property2Value, Property2Units, "")
      Case 2 'Temperature
        Property2Value = ConvertTemperature(Property2Value, Property2Units, "", False)
      Case 9 'Satd Liquid
        CPWCOMP.AFTSetQuality(0)
      Case 10 'Satd Vapor
        CPWCOMP.AFTSetQuality(1)
      Case 8 'Quality
        If (Property2Value > 100 Or Property2Value < 0) Then
          Cursor.Current = Cursors.Default
          ReturnMsg = "Quality must be greater than or equal to zero and less than or equal to 100."
          MsgBox(ReturnMsg, MsgBoxStyle.Critical, AFTAppName)
          CancelOp = True
          If ((MainForm.TXT_Property2Value1.Enabled) And (MainForm.TXT_Property2Value1.Visible)) Then
            ' Set focus to the first property2 value text box
            MainForm.TXT_Property2Value1.Focus()
          End If
          Exit Sub
        Else
          Property2Value = (Property2Value) / 100
          CPWCOMP.AFTSetQuality(CType(Property2Value, Single))
        End If

      Case 4 'Density
        Property2Value = Property2Value * Convert_To_lbm_ft3(Property2Units)
      Case 5 'Specific Volume
        Property2Value = Property2Value * Convert_To_ft3_lbm(Property2Units)
      Case 3, 7 'Enthalpy, Internal Energy
        Property2Value = Property2Value * Convert_To_Btu_p_lbm(Property2Units)
      Case 6 'Entropy, Cp, Cv, Heat Capacity, Heat Transfer Coeff
        Property2Value = Property2Value * Convert_To_Btu_p_lbm_R(Property2Units)
    End Select

    ErrorFlag = 0

    ' Pairs not listed here make no engine call, and ErrorFlag stays 0.
    Select Case Property1Type
      Case 1 ' Pressure
        Select Case Property2Type
          Case 2 ' temperature
            CPWCOMP.Var1Calc(CSng(Property1Value), CSng(Property2Value), 0)
          Case 8, 9, 10 ' Quality, Sat Liquid, or Sat Vapor
            ' The quality set at 1543 from property 2 stays in force for this saturation call.
            CPWCOMP.Var1Calc(CSng(Property1Value), 0, -1)
          Case 3, 4, 5, 6, 7 '3 = Enthaply, 4 = Density, 5 = Specific Volume,
            '6 = Entropy/Cp/Cv/HeatCap/HT Coeff, 7 = Internal Energy
            ChempakFromP_Any(CInt(Property2Type), CDbl(Property2Value), CDbl(Property1Value), ErrorFlag)
        End Select

      Case 2 ' Temperature
        Select Case Property2Type
          Case 1 ' Pressure
            CPWCOMP.Var1Calc(CSng(Property2Value), CSng(Property1Value), 0)
          Case 8, 9, 10 ' Quality = 8, Sat Liquid = 9, or Sat Vapor = 10
            CPWCOMP.Var1Calc(0, CSng(Property1Value), -1)
          Case 2 ' Temperature
            ' do nothing
          Case 3, 4, 5, 6, 7 ' Enthalpy, Density, Specific Volume, Entropy, Internal Energy
            ChempakFromT_Any(CInt(Property2Type), CDbl(Property2Value), CDbl(Property1Value), ErrorFlag)
        End Select

      Case 9, 10 ' Saturated Liquid or Saturated Vapor
        Select Case Property2Type
          Case 1 ' Pressure
            CPWCOMP.Var1Calc(CSng(Property2Value), 0, -1)
          Case 2 ' Temperature
            CPWCOMP.Var1Calc(0, CSng(Property2Value), -1)
          Case 3, 4, 5, 6, 7 ' Enthalpy, Density, Specific Volume, Entropy, Internal Energy
            ChempakFromSAT_Any(CInt(Property2Type), CDbl(Property2Value), ErrorFlag)
        End Select

      Case 8 ' Quality
        Select Case Property2Type
          Case 1 ' Pressure
            CPWCOMP.Var1Calc(CSng(Property2Value), 0, -1)
            ' Property1Value is already a fraction here, because it was divided by 100 above.
            CPWCOMP.AFTSetQuality(CType(Property1Value, Single))
          Case 2 ' Temperature
            CPWCOMP.Var1Calc(0, CSng(Property2Value), -1)
            CPWCOMP.AFTSetQuality(CType(Property1Value, Single))
        End Select

      Case 3, 4, 5, 6, 7 ' Rest of the properties
        Select Case Property2Type
          Case 1 ' Pressure
            ChempakFromP_Any(CInt(Property1Type), CDbl(Property1Value), CDbl(Property2Value), ErrorFlag)
          Case 2 ' Temperature
            ChempakFromT_Any(CInt(Property1Type), CDbl(Property1Value), CDbl(Property2Value), ErrorFlag)
          Case 9, 10  ' Saturated Liquid or Saturated Vapor
            ChempakFromSAT_Any(CInt(Property1Type), CDbl(Property1Value), ErrorFlag)
        End Select

    End Select

    CancelOp = False

    ' An ErrorFlag of -1 is true here. When ranging, OK continues with the next point and Cancel
    ' stops the run.
    If ErrorFlag Then
      ' Load the output dialog
      Cursor.Current = Cursors.Default
      ReturnMsg = "Error calculating properties for: " & vbCrLf
      ReturnMsg = ReturnMsg & vbCrLf _
          & PropOutputParams(Property1Type).OutputCtrlName & " = " _
          & CStr(p1Original) & " " & Property1Units

      ReturnMsg = ReturnMsg & vbCrLf _
         & PropOutputParams(Property2Type).OutputCtrlName & " = " _
         & CStr(p2Original) & " " & Property2Units

      If GetPropertyTypeForRange() < 0 Then
        ' Single point or 2 points
        MsgBox(ReturnMsg, MsgBoxStyle.Critical, AFTAppName)
        CancelOp = True
      Else
        ' Ranging
        ReturnMsg = ReturnMsg & vbCrLf
        ReturnMsg = ReturnMsg & vbCrLf & "Do you want to continue this range calculation?"

        Response = MsgBox(ReturnMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, AFTAppName)
        If Response = MsgBoxResult.Cancel Then
          CancelOp = True
        End If
      End If
    End If

  End Sub

  Friend Sub TransferAliasToFluidObject()
    ' Set the Alias names to the WorkingFluid and RecentFluids objects. This changes the AliasName
    ' if the user has updated the AliasName while the fluid is still selected
    Dim MixNum As Integer

    With MainForm.TVW_ProjectFluids

      If .Nodes.Count = 0 Then Exit Sub

      Select Case Fluid.SysPropFluidType(.Nodes(0).Name)
        Case 0 'Pure
          WorkingFluidObj.FluidNameAlias = GetAliasName(WorkingFluidObj.FluidName)

        Case 1 'Mixture
          WorkingFluidObj.FluidNameAlias = GetAliasName(WorkingFluidObj.FluidName)
          For MixNum = 0 To WorkingFluidObj.CPNumFluidsInMixture - 1
            WorkingFluidObj.CPMixture(MixNum).FluidNameAlias = GetAliasName(WorkingFluidObj.CPMixture(MixNum).FluidName)
          Next MixNum
      End Select

    End With

    ' Slot 0 is taken to be the working fluid, which UpdateRecentFluids puts at the top.
    RecentFluids(0).CopyMeFromFluidData(WorkingFluidObj)

  End Sub

  Friend Function GetAliasName(ByVal FluidName As String) As String
    ' Check to see if the fluid has an alias.
    Dim FluidFound As Boolean
    Dim RowNum As Integer

    FluidFound = False
    For RowNum = 0 To MainForm.NumFluidAlias - 1
      If MainForm.CPFluidName(RowNum) = FluidName Then
        FluidFound = True
        Exit For
      End If
    Next RowNum

    If FluidFound Then
      ' Exit For leaves RowNum on the first match. Since AddNewAlias never removes duplicates, the
      ' first one added wins.
      Return MainForm.CPFluidNameAlias(RowNum)
    Else
      Return FluidName
    End If

  End Function

  Private Sub CalculateOutput_CheckChempak()
    Dim returnMsg As String
    Dim dummy As String = ""
    Dim LicMode As Integer = 1
    Dim isOK As Boolean = True
    Dim isVerifyOK As Boolean = True

    ' This routine assumes we are processing Chempak properties
    ' Check Chempak lic and then AFT lic
    ' Check general AFT protection before checking more specific Chempak protection
    ' AFT protection is handled in CPView and Verbatim.
    ' This section will thus give an additional Chempak protection check

    CopyControl.CheckAppProtection(LicMode, dummy, isOK, isVerifyOK)

    ' Check for Chempak protection and data
    isVerifyOK = True
    CopyControl.CheckChempakProtection(dummy, isVerifyOK)
    ' Exit on AFT error. Chempak is the core access to AFT
    ' If AFT fluid prop data cannot be licensed, then Chempak must stop
    If GlobalMod.ChempakStatus = 0 Then
      returnMsg = "A valid Chempak fluid database license could not be obtained."
      If Not String.IsNullOrWhiteSpace(dummy) Then
        returnMsg = returnMsg & vbCrLf & vbCrLf & dummy
      End If
      MsgBox(returnMsg, MsgBoxStyle.Critical, GlobalMod.AFTAppName)
      Environment.Exit(0)
    End If

  End Sub

  Friend Function CalculateOutput() As Boolean
    ' Calculate properties and show in grid

    Dim Property2Value1 As Double
    Dim Property2Value2 As Double
    Dim FluidTypeValue As Fluid.FluidTypes
    Dim CancelOp As Boolean
    Dim ReturnMsg As String
    Dim InputMode As inputmodeEnum
    Dim Property1Type As propertyEnum
    Dim Property2Type As propertyEnum
    Dim Property1Units As String
    Dim Property2Units As String
    Dim Property1Value1 As Double
    Dim Property1Value2 As Double

    If EXE_Mode Then
      On Error Resume Next
    End If

    ' ******************************************************************************
    ' Check for fluid.
    ' ******************************************************************************
    FluidTypeValue = MainForm.FluidType
    If FluidTypeValue = Fluid.FluidTypes.None Then
      ReturnMsg = "You must first select a fluid before calculating properties."
      MsgBox(ReturnMsg, MsgBoxStyle.Information, GlobalMod.AFTAppName)
      Return False
    End If

    ' ******************************************************************************
    ' Check if the demo period has expired.
    ' ******************************************************************************
    If GlobalMod.DemoType = 3 Then
      If Not CheckDemoOK() Then
        Return False
      End If
    End If

    ' ******************************************************************************
    ' Check the license
    ' ******************************************************************************
    CalculateOutput_CheckLicense()
    CalculateOutput_CheckChempak()

    ' ********************************************************************************
    ' Set the mouse pointer to an egg timer
    ' ********************************************************************************
    Cursor.Current = Cursors.WaitCursor

    ' ********************************************************************************
    ' Set Up WorkingFluidObject and reset the aliases of the Grid.
    ' ********************************************************************************
    TransferAliasToFluidObject()

    ' ********************************************************************************
    ' Load all the variables with the correct values depending on the inputmode state.
    ' ********************************************************************************
    InputMode = MainForm.InputMode
    Property1Type = MainForm.Property1Type
    Property2Type = MainForm.Property2Type
    Property1Units = MainForm.Property1Units
    Property2Units = MainForm.Property2Units

    Property1Value1 = MainForm.Property1Value1
    Property1Value2 = MainForm.Property1Value2

    Property2Value1 = MainForm.Property2Value1
    Property2Value2 = MainForm.Property2Value2

    ' ********************************************************************************
    ' Set up the grid
    ' ********************************************************************************
    SetupGridHeaders(InputMode)

    ' ********************************************************************************
    ' Calculate the output properties
    ' In the subroutines called, set the necessary input values
    ' ********************************************************************************
    CancelOp = False

    ' ********************************************************************************
    ' Change the random input values of the property selected for the demo.
    ' ********************************************************************************
    If GlobalMod.DemoType > 0 Then
      MainForm.Loading = True

      ' Change property1 value
      Property1Value1 *= GetRandomMultiplier(0.5, 2.0)
      If IsLDBFluid() = False Then
        ' Change property2 value
        Property2Value1 *= GetRandomMultiplier(0.5, 2.0)
      End If
      MainForm.LBL_DemoInfo.Text = "Input values have been changed. Results are based on inputs shown."
      MainForm.LBL_DemoInfo.Visible = True
      MainForm.Loading = False
    End If

    Select Case InputMode
      Case inputmodeEnum.inputmodeSingle
        CalculateOutput_SinglePoint(FluidTypeValue, Property1Type, Property1Value1, _
            Property1Units, Property2Type, Property2Value1, Property2Units, CancelOp)
      Case inputmodeEnum.inputmodeTwoPoints
        CalculateOutput_TwoPoints(FluidTypeValue, Property1Type, Property1Value1, Property1Value2, _
             Property1Units, Property2Type, Property2Value1, Property2Value2, Property2Units, CancelOp)
      Case inputmodeEnum.inputmode2ndRange
        CalculateOutput_Range(FluidTypeValue, Property1Type, Property1Value1, _
               Property1Units, Property2Type, Property2Value1, Property2Units, CancelOp)
    End Select

    If CancelOp Then
      ClearOutput()
      Cursor.Current = Cursors.Default
      Return False
    End If

    LoadOutputGrid(InputMode)

    SizeOutputGrid()

    Cursor.Current = Cursors.Default

    SetToolsEnabled(True)

    ' Disable toolbar button for graphing, if necessary
    If GetPropertyTypeForRange() >= 0 Then
      SetGraphToolsEnabled(True)
    Else
      SetGraphToolsEnabled(False)
    End If

    ' Calculation successful
    Return True

  End Function
  Friend Sub ClearRecentFluids()
    ' Clears the recent fluids menu
    With MainForm
      .CMB_RecentFluids.Items.Clear()
      .CMB_RecentFluids.DropDownWidth = .CMB_RecentFluids.Width
      .CMB_RecentFluids.DropDownHeight = 106
      .TVW_ProjectFluids.Nodes.Clear()

      .TXT_Alias.Clear()
      .TXT_Alias.Tag = Nothing

    End With

    ' Clear the recent fluids array
    NumRecentFluids = 0

    ' Clear the recent fluids information in the ini file.
    Write_INI_RecentFluids()

    MainForm.CM_MenuStrip_ClearRecentFluids.Enabled = False

  End Sub

  Friend Sub AddNewAlias(ByVal FluidName As String, ByVal FluidAlias As String)
    With MainForm
      ' This appends without checking for an existing name.
      .NumFluidAlias += 1
      ReDim Preserve .CPFluidName(.NumFluidAlias - 1)
      ReDim Preserve .CPFluidNameAlias(.NumFluidAlias - 1)
      .CPFluidName(.NumFluidAlias - 1) = FluidName
      .CPFluidNameAlias(.NumFluidAlias - 1) = FluidAlias
    End With
  End Sub

  Friend Sub LoadChempakIntoTree()
    Dim NewNode As System.Windows.Forms.TreeNode
    Dim NewSubNode As System.Windows.Forms.TreeNode
    Dim IRKey As String
    Dim IRValue As String
    Dim ItemName As String
    Dim MixNum As Integer

    If EXE_Mode Then
      On Error Resume Next
    End If

    ' This line is used instead of LoadFluids because CPView
    ' does not need to input mixtures from the control.aft files.
    MainForm.TVW_ProjectFluids.Nodes.Clear()

    With WorkingFluidObj
      If .FluidName.Length > 0 Then
        Select Case GlobalMod.WorkingFluidObj.CPFluidIR
          ' An IR above 0 is treated as a pure fluid. Zero or below is treated as a mixture.
          Case Is > 0 'Pure
            NewNode = MainForm.TVW_ProjectFluids.Nodes.Add(Fluid.MixKey(0, 0) & CStr(.CPFluidIR), .FluidName)
            'Store fluid aliases
            AddNewAlias(NewNode.Text, .FluidNameAlias)
          Case Else 'Mixture
            IRKey = Fluid.MixKey(1, .CPMixtureNumber)
            NewNode = MainForm.TVW_ProjectFluids.Nodes.Add(IRKey, .FluidName & " " & MixString(True))

            For MixNum = 0 To .CPNumFluidsInMixture - 1
              ItemName = .CPMixture(MixNum).FluidName & _
                         " (" & CStr(100 * .CPMixture(MixNum).MixtureFraction) & "%)"
              IRValue = Fluid.MixKey(2, .CPMixtureNumber) & CStr(.CPMixture(MixNum).FluidIR)

              NewSubNode = NewNode.Nodes.Add(IRValue, ItemName)
              'Store fluid aliases
              AddNewAlias(.CPMixture(MixNum).FluidName, .CPMixture(MixNum).FluidNameAlias)

              NewSubNode.Tag = .CPMixture(MixNum).MixtureFraction

            Next MixNum

            NewNode.Expand()

        End Select
      End If
    End With


    ' Add the fluid to the RecentFluids array.
    UpdateRecentFluids()

    With MainForm.TVW_ProjectFluids
      If .Nodes.Count > 0 Then
        NewNode = .Nodes(0)
        .SelectedNode = NewNode
        Call TreeNodeClicked(NewNode)
      End If
    End With

  End Sub
  Friend Sub SetAliasName(ByVal FluidName As String, ByVal FluidAlias As String)
    Dim FluidFound As Boolean
    Dim RowNum As Integer

    ' Remove the %
    FluidName = RemoveEndParentheticalString((FluidName))


    With MainForm
      FluidFound = False
      For RowNum = 0 To .NumFluidAlias - 1
        If .CPFluidName(RowNum) = FluidName Then
          FluidFound = True
          Exit For
        End If
      Next RowNum

      ' An unknown name or an empty alias leaves the table unchanged.
      If FluidFound And FluidAlias.Length > 0 Then
        .CPFluidNameAlias(RowNum) = FluidAlias
      End If
    End With

  End Sub

  Friend Sub TreeNodeClicked(ByVal node As System.Windows.Forms.TreeNode)

    With MainForm
      ' Mixture nodes carry MixString(True) in their text and have alias editing turned off. Pure
      ' fluids and mixture components can be edited.
      If InStr(node.Text, MixString(True), CompareMethod.Binary) = 0 Then
        .TXT_Alias.Enabled = True
        .LBL_Alias.Enabled = True
        .BTN_SetAlias.Enabled = True
        .BTN_ResetAlias.Enabled = True

        ' Tag keeps the bare fluid name that the alias buttons act on.
        .TXT_Alias.Tag = RemoveEndParentheticalString(node.Text)
        .TXT_Alias.Text = GetAliasName(CStr(.TXT_Alias.Tag))

      Else
        .TXT_Alias.Enabled = False
        .LBL_Alias.Enabled = False
        .BTN_SetAlias.Enabled = False
        .BTN_ResetAlias.Enabled = False
        .TXT_Alias.Tag = Nothing
        .TXT_Alias.Clear()
      End If

    End With
  End Sub

  Friend Sub RemoveFluid()
    With MainForm
      If .TVW_ProjectFluids.Nodes.Count > 0 Then
        ' Aliases are saved into the recent list and ini file before the alias arrays below are
        ' cleared, because GetAliasName reads them.
        Call TransferAliasToFluidObject()
        Call UpdateRecentFluidsMenu()
        Call Write_INI_RecentFluids()

      End If

      .TVW_ProjectFluids.Nodes.Clear()

      ' Set the alias array data to nothing
      .CPFluidName = Nothing
      .CPFluidNameAlias = Nothing
      .NumFluidAlias = 0

      If Not WorkingFluidObj Is Nothing Then
        WorkingFluidObj.ClearAllMixtures()
      End If

    End With

  End Sub

  Friend Sub SetupWorkingFluid(ByVal FluidType As Integer)
    ' FluidType = 1 if changing the fluid from cpview
    ' FluidType = 2 if fluid being set from the control.aft file (verbatim)

    Dim TreeNumber As Integer
    Dim MixtureCount As Integer
    Dim MixIndex As Integer
    Dim FluidNode As System.Windows.Forms.TreeNode

    If EXE_Mode Then
      On Error Resume Next
    End If

    TreeNumber = 0
    MixtureCount = 0

    ' Only the first tree node is used, so the tree must hold at least one node.
    TreeNumber += 1
    ' Save the necessary variables into WorkingFluidObject
    FluidNode = MainForm.TVW_ProjectFluids.Nodes(TreeNumber - 1)
    WorkingFluidObj = New CFluid
    With WorkingFluidObj
      .FluidType = FluidType
      .MixtureFractionType = MixtureBasis
      If SysPropFluidType(FluidNode.Name) = 1 Then
        'Mixture
        .FluidName = RemoveEndParentheticalString(FluidNode.Text)
        .FluidNameAlias = GetAliasName(.FluidName)
        MixtureCount += 1
        .CPFluidIR = 0
        ' MixtureCount is always 1 here, so a mixture always gets mixture number 1.
        .CPMixtureNumber = MixtureCount

        For MixIndex = 0 To FluidNode.Nodes.Count - 1
          .AddMixtureItem()
          .CPMixture(MixIndex).FluidName = RemoveEndParentheticalString(FluidNode.Nodes(MixIndex).Text)
          .CPMixture(MixIndex).FluidNameAlias = GetAliasName(.CPMixture(MixIndex).FluidName)
          .CPMixture(MixIndex).FluidIR = SysPropGetIR(FluidNode.Nodes(MixIndex).Name)
          ' The fraction comes back from the component node's Tag through its string form.
          .CPMixture(MixIndex).MixtureFraction = CSingle(CStr(FluidNode.Nodes(MixIndex).Tag), False, False)
          ' Each call appends aliases again. Repeated setup lengthens the alias table, and lookups
          ' return the first match.
          AddNewAlias(.CPMixture(MixIndex).FluidName, .CPMixture(MixIndex).FluidNameAlias)
        Next MixIndex

      Else
        'Pure, Solution, or NonComp
        .FluidName = FluidNode.Text
        .FluidNameAlias = GetAliasName(.FluidName)
        .CPMixtureNumber = 0
        .CPFluidIR = SysPropGetIR(FluidNode.Name)
        AddNewAlias(FluidNode.Text, .FluidNameAlias)

        TreeNodeClicked(FluidNode)

      End If

      .TemperatureUnits = ParameterData.PreferredUnits(7)
    End With

  End Sub

  ' Copied from CreateMixtureForm.EditMode when that form closes with OK.
  Friend Editing As Boolean

  Private Sub CalculateOutput_CheckLicense()
    Dim dummy As String = ""
    Dim LicMode As Integer = 1
    Dim isOK As Boolean = True
    Dim isVerifyOK As Boolean = True

    ' Check the application's own protection before any calculation. With isOK True a failed
    ' check ends the program inside CheckAppProtection.
    CopyControl.CheckAppProtection(LicMode, dummy, isOK, isVerifyOK)

  End Sub

#Region "Input controls"

  ''' <summary>
  ''' True when the two input properties can be given together. The pairs are the ones
  ''' CalculateFluidNonLDB passes to the engine.
  ''' </summary>
  Private Function IsInputPairValid(ByVal PropType As propertyEnum, ByVal OtherType As propertyEnum) As Boolean
    Select Case PropType
      Case propertyEnum.propertyPressure, propertyEnum.propertyTemperature
        Return OtherType <> PropType
      Case propertyEnum.propertySaturatedLiquid, propertyEnum.propertySaturatedVapor
        Return OtherType >= propertyEnum.propertyPressure And OtherType <= propertyEnum.propertyInternalEnergy
      Case propertyEnum.propertyQuality
        Return OtherType = propertyEnum.propertyPressure Or OtherType = propertyEnum.propertyTemperature
      Case Else
        ' Enthalpy, density, specific volume, entropy and internal energy
        Return OtherType = propertyEnum.propertyPressure Or OtherType = propertyEnum.propertyTemperature Or _
               OtherType = propertyEnum.propertySaturatedLiquid Or OtherType = propertyEnum.propertySaturatedVapor
    End Select
  End Function

  ''' <summary>
  ''' Loads the input property list of row PropertyNumber (1 or 2) with the properties that can be
  ''' paired with the one chosen in the other row. The current choice is kept when it is still in
  ''' the list and SelectFirst is False; otherwise the first property is chosen.
  ''' </summary>
  Friend Sub LoadInputStateSelections(ByVal PropertyNumber As Integer, ByVal SelectFirst As Boolean)
    Dim ThisCombo As AFTComboBox
    Dim OtherCombo As AFTComboBox
    Dim CurrentType As Integer
    Dim OtherType As Integer
    Dim PropType As Integer

    With MainForm
      If PropertyNumber = 1 Then
        ThisCombo = .CMB_Property1
        OtherCombo = .CMB_Property2
      Else
        ThisCombo = .CMB_Property2
        OtherCombo = .CMB_Property1
      End If
    End With

    CurrentType = ThisCombo.AFTListSelectedValue
    OtherType = OtherCombo.AFTListSelectedValue

    ThisCombo.BindStart()
    For PropType = propertyEnum.propertyPressure To propertyEnum.propertyInputMax
      ' An empty other list (-1) allows every property.
      If OtherType < 0 OrElse IsInputPairValid(PropType, OtherType) Then
        ThisCombo.AFTListAdd(PropOutputParams(PropType).OutputCtrlName, PropType)
      End If
    Next PropType
    ThisCombo.BindEnd()

    If SelectFirst OrElse ThisCombo.AFTListGetIndex(CurrentType) < 0 Then
      If ThisCombo.Items.Count > 0 Then ThisCombo.SelectedIndex = 0
    Else
      ThisCombo.AFTListSetSelectedItem(CurrentType)
    End If

  End Sub

  ''' <summary>
  ''' Loads UnitsCombo with the units of the property chosen in PropertyCombo and selects the
  ''' preferred unit. A property without units leaves the list empty.
  ''' </summary>
  Friend Sub LoadStateUnits(ByVal PropertyCombo As AFTComboBox, ByVal UnitsCombo As AFTComboBox)
    Dim PropType As Integer

    PropType = PropertyCombo.AFTListSelectedValue
    If PropType < 0 OrElse PropOutputParams(PropType).UsesUnits = False Then
      UnitsCombo.BindStart()
      UnitsCombo.BindEnd()
      UnitsCombo.Enabled = False
      Exit Sub
    End If

    LoadUnitsInControl(UnitsCombo, PropOutputParams(PropType).UnitType)
    UnitsCombo.Enabled = True

  End Sub

  ''' <summary>
  ''' Clears the input values. With ResetSelections both property lists are loaded with every
  ''' input property, so that a project file can choose any pair.
  ''' </summary>
  Friend Sub ClearInputProps(ByVal ResetSelections As Boolean)
    Dim PropType As Integer

    With MainForm
      .Loading = True
      .TXT_Property1Value1.Clear()
      .TXT_Property1Value2.Clear()
      .TXT_Property1Inc.Clear()
      .TXT_Property2Value1.Clear()
      .TXT_Property2Value2.Clear()
      .TXT_Property2Inc.Clear()

      If ResetSelections Then
        .CMB_Property1.BindStart()
        .CMB_Property2.BindStart()
        For PropType = propertyEnum.propertyPressure To propertyEnum.propertyInputMax
          .CMB_Property1.AFTListAdd(PropOutputParams(PropType).OutputCtrlName, PropType)
          .CMB_Property2.AFTListAdd(PropOutputParams(PropType).OutputCtrlName, PropType)
        Next PropType
        .CMB_Property1.BindEnd()
        .CMB_Property2.BindEnd()
      End If
      .Loading = False
    End With

    ClearOutput()

  End Sub

  ''' <summary>
  ''' Shows the value boxes that the input mode and the chosen properties need. Saturated liquid
  ''' and vapor take no value. An LDB fluid takes property 1 only, and its range is on property 1.
  ''' </summary>
  Friend Sub SetInputControls()
    Dim Mode As inputmodeEnum
    Dim UseProperty2 As Boolean
    Dim Prop1HasValue As Boolean
    Dim Prop2HasValue As Boolean
    Dim RangeOnProperty1 As Boolean

    With MainForm
      Mode = .InputMode
      UseProperty2 = Not IsLDBFluid()
      RangeOnProperty1 = (Mode = inputmodeEnum.inputmode2ndRange) And Not UseProperty2

      Prop1HasValue = .Property1Type <> propertyEnum.propertySaturatedLiquid And .Property1Type <> propertyEnum.propertySaturatedVapor
      Prop2HasValue = .Property2Type <> propertyEnum.propertySaturatedLiquid And .Property2Type <> propertyEnum.propertySaturatedVapor

      Select Case Mode
        Case inputmodeEnum.inputmodeSingle
          .LBL_Value1.Text = "Value"
        Case inputmodeEnum.inputmodeTwoPoints
          .LBL_Value1.Text = "Point 1"
          .LBL_Value2.Text = "Point 2"
        Case inputmodeEnum.inputmode2ndRange
          .LBL_Value1.Text = "Start"
          .LBL_Value2.Text = "End"
      End Select
      .LBL_Value2.Visible = Mode <> inputmodeEnum.inputmodeSingle
      .LBL_Increment.Visible = Mode = inputmodeEnum.inputmode2ndRange

      .TXT_Property1Value1.Visible = Prop1HasValue
      .TXT_Property1Value2.Visible = Prop1HasValue And (Mode = inputmodeEnum.inputmodeTwoPoints Or RangeOnProperty1)
      .TXT_Property1Inc.Visible = Prop1HasValue And RangeOnProperty1
      .CMB_Property1Units.Visible = Prop1HasValue

      .CMB_Property2.Visible = UseProperty2
      .TXT_Property2Value1.Visible = UseProperty2 And Prop2HasValue
      .TXT_Property2Value2.Visible = UseProperty2 And Prop2HasValue And Mode <> inputmodeEnum.inputmodeSingle
      .TXT_Property2Inc.Visible = UseProperty2 And Prop2HasValue And Mode = inputmodeEnum.inputmode2ndRange
      .CMB_Property2Units.Visible = UseProperty2 And Prop2HasValue
    End With

    CheckCalcButtonEnabled()

  End Sub

  ''' <summary>
  ''' Calculate is enabled when there is a fluid and every shown value box holds a number.
  ''' </summary>
  Friend Function CheckCalcButtonEnabled() As Boolean
    Dim CalcEnabled As Boolean
    Dim ValueBox As TextBox

    With MainForm
      CalcEnabled = .FluidType <> Fluid.FluidTypes.None
      For Each ValueBox In New TextBox() {.TXT_Property1Value1, .TXT_Property1Value2, .TXT_Property1Inc, _
                                          .TXT_Property2Value1, .TXT_Property2Value2, .TXT_Property2Inc}
        If ValueBox.Visible AndAlso Not IsNumeric(StripThousandSep(Trim(ValueBox.Text))) Then CalcEnabled = False
      Next

      .BTN_Calculate.Enabled = CalcEnabled
      .MNU_Tools_Calculate.Enabled = CalcEnabled
      .TSB_Calculate.Enabled = CalcEnabled
    End With

    Return CalcEnabled

  End Function

  Friend Sub SetWindowCaption()
    MainForm.Text = AFTAppNameVer & " - [" & ProjectName & "]"
  End Sub

  ''' <summary>
  ''' Starts an empty, untitled project: no fluid, no input values and no output.
  ''' </summary>
  Friend Sub NewProject()

    RemoveFluid()

    With MainForm
      .TXT_Alias.Clear()
      .TXT_Alias.Tag = Nothing
      .TXT_Alias.Enabled = False
      .LBL_Alias.Enabled = False
      .BTN_SetAlias.Enabled = False
      .BTN_ResetAlias.Enabled = False
    End With

    ClearInputProps(False)

    ProjectName = "Untitled"
    ProjectPathName = "Untitled"
    OutputFilePathName = ""
    ModelSavedFlag = True

    SetWindowCaption()
    SetInputControls()

  End Sub

  ''' <summary>
  ''' Offers to save an unsaved project. Returns True when the user cancels the action that asked.
  ''' </summary>
  Friend Function CancelAction(ByVal ShowMessage As Boolean) As Boolean
    Dim Response As MsgBoxResult
    Dim CancelOp As Boolean

    If ModelSavedFlag OrElse Not ShowMessage Then Return False

    Response = MsgBox("Do you want to save the changes to " & ProjectName & "?", _
                      MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, AFTAppName)
    Select Case Response
      Case MsgBoxResult.Yes
        CancelOp = False
        SaveProjectDialog(CancelOp)
        Return CancelOp
      Case MsgBoxResult.No
        Return False
      Case Else
        Return True
    End Select

  End Function

#End Region

#Region "Range"

  ''' <summary>
  ''' The property that a range calculation steps, or -1 when the input mode is not a range.
  ''' </summary>
  Friend Function GetPropertyTypeForRange() As propertyEnum
    With MainForm
      If .InputMode <> inputmodeEnum.inputmode2ndRange Then Return -1
      If IsLDBFluid() Then Return .Property1Type
      Return .Property2Type
    End With
  End Function

  ''' <summary>
  ''' Returns the input mode and the start, end and increment of the range, in the units shown.
  ''' </summary>
  Friend Sub GetRangeSettings(ByRef RangeType As Integer, ByRef StartValue As Double, ByRef EndValue As Double, ByRef Increment As Double)
    With MainForm
      RangeType = .InputMode
      If IsLDBFluid() Then
        StartValue = .Property1Value1
        EndValue = .Property1Value2
        Increment = .Property1Increment
      Else
        StartValue = .Property2Value1
        EndValue = .Property2Value2
        Increment = .Property2Increment
      End If
    End With
  End Sub

  ''' <summary>
  ''' Number of points in the range, the start and the end included. For example 100 to 150 by 25
  ''' gives 3.
  ''' </summary>
  Friend Function NumRangeCalcs() As Integer
    Dim RangeType As Integer
    Dim StartValue As Double
    Dim EndValue As Double
    Dim Increment As Double

    GetRangeSettings(RangeType, StartValue, EndValue, Increment)
    If Increment = 0 Then Return 1
    ' The small allowance keeps an end that is reached exactly from being lost to round-off.
    Return CInt(Int((EndValue - StartValue) / Increment + 0.000001)) + 1

  End Function

  ''' <summary>
  ''' True when the range reaches its end from its start; otherwise the user is told why not.
  ''' </summary>
  Friend Function RangeCheck() As Boolean
    Dim RangeType As Integer
    Dim StartValue As Double
    Dim EndValue As Double
    Dim Increment As Double
    Dim Msg As String = ""

    GetRangeSettings(RangeType, StartValue, EndValue, Increment)

    If Increment = 0 Then
      Msg = "The range increment must not be zero."
    ElseIf (EndValue - StartValue) / Increment < 0 Then
      Msg = "The range increment must step from the start value toward the end value."
    End If

    If Msg.Length > 0 Then
      Cursor.Current = Cursors.Default
      MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
      Return False
    End If

    Return True

  End Function

#End Region

#Region "Output grid"

  ''' <summary>
  ''' Number of result points for the input mode. Two points have a third column for the change.
  ''' </summary>
  Private Function NumOutputPoints(ByVal InputMode As inputmodeEnum) As Integer
    Select Case InputMode
      Case inputmodeEnum.inputmodeTwoPoints
        Return 3
      Case inputmodeEnum.inputmode2ndRange
        Return NumRangeCalcs()
      Case Else
        Return 1
    End Select
  End Function

  ''' <summary>
  ''' Sizes ResultsMatrix and the grid for the shown parameters and writes the header cells. Row
  ''' and column 0 hold the headers; with column data each property is a row.
  ''' </summary>
  Friend Sub SetupGridHeaders(ByVal InputMode As inputmodeEnum)
    Dim NumProps As Integer
    Dim NumPoints As Integer
    Dim flipInputMode As Integer
    Dim RowColPos As rowcolEnum
    Dim PropIndex As Integer
    Dim PointNum As Integer
    Dim HeaderText As String
    Dim HeaderStyle As DataGridViewCellStyle

    NumProps = UBound(OutputData.ShownParameters)
    NumPoints = NumOutputPoints(InputMode)
    If InputMode = inputmodeEnum.inputmodeSingle Then flipInputMode = 0 Else flipInputMode = 1
    RowColPos = OutputData.RowColOrder(flipInputMode)

    If RowColPos = rowcolEnum.rowcolColData Then
      ReDim ResultsMatrix(NumProps, NumPoints)
    Else
      ReDim ResultsMatrix(NumPoints, NumProps)
    End If

    With MainForm.GRD_Output
      .Rows.Clear()
      .Columns.Clear()
      If RowColPos = rowcolEnum.rowcolColData Then
        .ColumnCount = NumPoints + 1
        .RowCount = NumProps + 1
      Else
        .ColumnCount = NumProps + 1
        .RowCount = NumPoints + 1
      End If

      .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
      .DefaultCellStyle.WrapMode = DataGridViewTriState.True
      HeaderStyle = New DataGridViewCellStyle(.DefaultCellStyle)
      HeaderStyle.BackColor = SystemColors.Control
      HeaderStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
      .Rows(0).DefaultCellStyle = HeaderStyle
      .Columns(0).DefaultCellStyle = HeaderStyle

      For PropIndex = 1 To NumProps
        With OutputData.ShownParameters(PropIndex)
          HeaderText = BuildGridHeader(.PropertyIndex, OutputData.ShortNames(flipInputMode), OutputData.WrapHeaders(flipInputMode), _
                                       PropOutputParams(.PropertyIndex).UsesUnits, .Units)
        End With
        If RowColPos = rowcolEnum.rowcolColData Then
          MainForm.GRD_Output(0, PropIndex).Value = HeaderText
        Else
          MainForm.GRD_Output(PropIndex, 0).Value = HeaderText
        End If
      Next PropIndex

      For PointNum = 1 To NumPoints
        If InputMode = inputmodeEnum.inputmodeTwoPoints And PointNum = 3 Then
          HeaderText = "Change"
        ElseIf InputMode = inputmodeEnum.inputmodeSingle Then
          HeaderText = "Value"
        Else
          HeaderText = "Point " & CStr(PointNum)
        End If
        If RowColPos = rowcolEnum.rowcolColData Then
          MainForm.GRD_Output(PointNum, 0).Value = HeaderText
        Else
          MainForm.GRD_Output(0, PointNum).Value = HeaderText
        End If
      Next PointNum
    End With

  End Sub

  ''' <summary>
  ''' Text of a phase code from the engine's phase result.
  ''' </summary>
  Private Function PhaseText(ByVal PhaseCode As Double) As String
    Select Case CInt(PhaseCode)
      Case 0
        Return "Saturated Liquid"
      Case 1
        Return "Saturated Vapor"
      Case 2
        Return "Two-Phase"
      Case 3
        Return "Liquid"
      Case 4
        Return "Vapor"
      Case 5
        Return "Liquid (P > Pc)"
      Case 6
        Return "Gas (T > Tc)"
      Case -3
        Return "Supercritical"
      Case Else
        Return "N/A"
    End Select
  End Function

  ''' <summary>
  ''' Writes ResultsMatrix into the grid. Each property's values share one number format, chosen
  ''' from their largest and smallest magnitudes. Special result flags show as "N/A".
  ''' </summary>
  Friend Sub LoadOutputGrid(ByVal InputMode As inputmodeEnum)
    Dim NumProps As Integer
    Dim NumPoints As Integer
    Dim flipInputMode As Integer
    Dim RowColPos As rowcolEnum
    Dim PropIndex As Integer
    Dim PointNum As Integer
    Dim Values() As Double
    Dim MaxValue As Double
    Dim MinValue As Double
    Dim NumFormat As String
    Dim CellText As String

    NumProps = UBound(OutputData.ShownParameters)
    NumPoints = NumOutputPoints(InputMode)
    If InputMode = inputmodeEnum.inputmodeSingle Then flipInputMode = 0 Else flipInputMode = 1
    RowColPos = OutputData.RowColOrder(flipInputMode)

    ReDim Values(NumPoints)
    For PropIndex = 1 To NumProps
      For PointNum = 1 To NumPoints
        If RowColPos = rowcolEnum.rowcolColData Then
          Values(PointNum) = ResultsMatrix(PropIndex, PointNum)
        Else
          Values(PointNum) = ResultsMatrix(PointNum, PropIndex)
        End If
      Next PointNum

      Find_MaxMin_AbsoluteValues_In_Array(Values, 1, NumPoints, MaxValue, MinValue)
      NumFormat = CompData.GenerateNumberFormat(MinValue, MaxValue, OutputData.Digits)

      For PointNum = 1 To NumPoints
        If Values(PointNum) < GetSpecialOutputFlags(0, False) Then
          CellText = "N/A"
        ElseIf PropOutputParams(OutputData.ShownParameters(PropIndex).PropertyIndex).TextOnlyOutput Then
          CellText = PhaseText(Values(PointNum))
        Else
          CellText = String.Format(NumFormat, Values(PointNum))
        End If
        If RowColPos = rowcolEnum.rowcolColData Then
          MainForm.GRD_Output(PointNum, PropIndex).Value = CellText
        Else
          MainForm.GRD_Output(PropIndex, PointNum).Value = CellText
        End If
      Next PointNum
    Next PropIndex

  End Sub

  Friend Sub SizeOutputGrid()
    With MainForm.GRD_Output
      .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
      .AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
      .ClearSelection()
    End With
  End Sub

  Friend Sub ClearOutput()
    With MainForm
      .GRD_Output.Rows.Clear()
      .GRD_Output.Columns.Clear()
      .LBL_DemoInfo.Visible = False
    End With
    SetToolsEnabled(False)
    SetGraphToolsEnabled(False)
  End Sub

  ''' <summary>
  ''' Turns on or off the tools that work on the results: print, export and save output.
  ''' </summary>
  Friend Sub SetToolsEnabled(ByVal ToolsEnabled As Boolean)
    With MainForm
      .MNU_File_PrintContent.Enabled = ToolsEnabled
      .MNU_File_ExportOutput.Enabled = ToolsEnabled
      .MNU_File_SaveOutput.Enabled = ToolsEnabled
      .MNU_File_SaveOutputAs.Enabled = ToolsEnabled
      .TSB_PrintContent.Enabled = ToolsEnabled
      .TSB_SaveOutput.Enabled = ToolsEnabled
      .TSB_SaveOutputAs.Enabled = ToolsEnabled
    End With
  End Sub

  ''' <summary>
  ''' The graph takes its data from a range calculation only.
  ''' </summary>
  Friend Sub SetGraphToolsEnabled(ByVal ToolsEnabled As Boolean)
    With MainForm
      .MNU_Tools_Graph.Enabled = ToolsEnabled
      .TSB_Graph.Enabled = ToolsEnabled
    End With
  End Sub

#End Region

End Module
