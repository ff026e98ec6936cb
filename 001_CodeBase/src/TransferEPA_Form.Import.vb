' Imports a pipe network from a .inp text file with bracketed section headers into an EPA_Info
' object, then hands it to the workspace for placement. Import reads the file twice. The first
' pass only scans the node and pipe sections to find the largest numeric IDs and to give numbers
' after them to IDs that contain letters. The second pass reopens the file named in TXT_Path.Text
' and parses every known section, turning lettered IDs into numbers through the dictionaries built
' in the first pass. Afterwards it adjusts pumps, valves, junction numbers and spacing, attaches
' vertices to pipes, and passes the result to FORMWorkspace.EPA_PlaceComponents.
Partial Friend Class TransferEPA_Form
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' The file number must already be open for input, and the second pass reopens TXT_Path.Text on
  ''' the same number, so both should name the same file. Any exception stops the import and reaches
  ''' the Catch at the end.
  ''' </summary>
  Private Sub Import(ByVal file As Integer)
    ' The dictionaries map IDs that contain letters to the integer numbers assigned to them. The
    ' name lists keep those IDs in file order until numbers are handed out. A lettered ID that
    ' appears twice makes Dictionary.Add throw, which ends the import.
    Dim newJcts As EPA_Info = New EPA_Info, dicJunctions As New Dictionary(Of String, Integer),
    dicPipes As New Dictionary(Of String, Integer), jctNames As New List(Of String),
    pipeNames As New List(Of String)
    ' JctNumber and PipeNumber first hold the largest numeric node and pipe IDs. They then become
    ' the next free number for lettered items.
    Dim Count, JctNumber, PipeNumber, ItemNumber, UpJct, DownJct As Integer, line As String, JctString() As String
    Dim InitialStatus As String = "", JctName As String, CurveName As String = "", CurveID As String = "", JctID As String = ""
    Dim ValveType As EPA_ValveTypes, PipeStatus As EPA_PipeStatus
    ' These pump values are reset for every pump line. patternPump is a String, so -1 is stored as
    ' its text.
    Dim forPumpsDefaults As Single = 1, powerPump As Single = -1, patternPump As String = -1
    ' Fields may be separated by spaces or tabs. Splitting with RemoveEmptyEntries turns a run of
    ' separators into one break.
    Dim tok As Char = ControlChars.Tab, delim As Char() = {Chr(32), tok}

    Try
      ' A line is read before the loop. Each section loop ends with the next header already in
      ' line, so those branches use Continue While and skip the read at the bottom.
      line = LineInput(file)

      While Not EOF(file)
        ' Junctions, reservoirs and tanks all feed one node list, so they share a single number
        ' space.
        If line = "[JUNCTIONS]" OrElse line = "[RESERVOIRS]" OrElse line = "[TANKS]" Then
          'Read junctions.
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              ' A line that starts with "[" is the next section header. It stays in line so the
              ' outer loop can dispatch on it.
              If line.Substring(0, 1) = "[" Then Exit While
              ' Comment lines are skipped. Empty lines are skipped by the length test above.
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              ' IDs that contain letters are queued for numbering. Numeric IDs are compared as
              ' numbers to track the largest one. For example, node IDs 10, 2 and J1 leave
              ' JctNumber at 10 and J1 in jctNames.
              If HasAlphaCharacters(JctString(0)) Then
                jctNames.Add(JctString(0))
              Else
                If JctString(0) > JctNumber Then JctNumber = JctString(0)
              End If
            End If
          End While
          ' This skips the read at the bottom of the outer loop, because line already holds the
          ' next header.
          Continue While
        ElseIf line = "[PIPES]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              If HasAlphaCharacters(JctString(0)) Then
                pipeNames.Add(JctString(0))
              Else
                ' Pipe IDs get their own running maximum, separate from the node numbers.
                If JctString(0) > PipeNumber Then PipeNumber = JctString(0)
              End If
            End If
          End While
          Continue While
        End If
        line = LineInput(file) 'Read next line.
      End While

      ' Lettered IDs are numbered from one past the largest numeric ID. With a largest node ID of
      ' 10 and names J1 and J2, J1 becomes 11, J2 becomes 12 and JctNumber ends at 13. Pipes are
      ' numbered the same way in their own range.
      JctNumber += 1
      PipeNumber += 1
      For Each Item In jctNames
        dicJunctions.Add(Item, JctNumber)
        JctNumber += 1
      Next
      For Each Item In pipeNames
        dicPipes.Add(Item, PipeNumber)
        PipeNumber += 1
      Next
      ' Closing and reopening the file starts the second pass back at the first line.
      FileClose(file)
      FileOpen(file, TXT_Path.Text, OpenMode.Input)
      line = LineInput(file)

      While Not EOF(file)
        ' In the second pass, a lettered junction gets the number assigned in the first pass, and
        ' a numeric one keeps its ID as its number. The original ID text is also passed as the
        ' last argument to AddJct.
        If line = "[JUNCTIONS]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              If HasAlphaCharacters(JctString(0)) Then
                ' When the last field is a comment of more than two characters, its ";" is dropped
                ' and the rest becomes the name, so ";Hill" gives "Hill". Otherwise the name is
                ' "Branch " plus the ID.
                If JctString(JctString.Length - 1).Length > 2 AndAlso JctString(JctString.Length - 1).StartsWith(";") Then
                  JctName = JctString(JctString.Length - 1).Substring(1, JctString(JctString.Length - 1).Length - 1)
                Else
                  JctName = "Branch " & JctString(0)
                End If
                ItemNumber = dicJunctions(JctString(0))
                newJcts.AddJct(JctName, ItemNumber, JctString(1), JctString(2), 0, JctString(0))
              Else
                ' Numeric junctions follow the same naming rule as lettered ones.
                If JctString(JctString.Length - 1).Length > 2 AndAlso JctString(JctString.Length - 1).StartsWith(";") Then
                  JctName = JctString(JctString.Length - 1).Substring(1, JctString(JctString.Length - 1).Length - 1)
                Else
                  JctName = "Branch " & JctString(0)
                End If
                newJcts.AddJct(JctName, JctString(0), JctString(1), JctString(2), 0, JctString(0))
              End If
            End If
          End While
          ' The next free node number moves up once more here. With JctNumber at 13 after the
          ' first pass, the first lettered pump or valve read later gets 14.
          JctNumber += 1
          Continue While

        ElseIf line = "[RESERVOIRS]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              ' Reservoirs keep a numeric ID as their number, or use the number the first pass
              ' assigned to a lettered ID.
              If Not HasAlphaCharacters(JctString(0)) Then
                newJcts.AddReservoir(JctString(0), JctString(1), 0)
              Else
                ItemNumber = dicJunctions(JctString(0))
                newJcts.AddReservoir(ItemNumber, JctString(1), 0)
              End If
            End If
          End While
          Continue While

        ElseIf line = "[TANKS]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              JctID = ""
              ' A tank line needs at least seven fields. An eighth field that is not a comment is
              ' passed as the tank's ID string; otherwise an empty string is passed.
              If JctString.Length > 7 Then
                If JctString(7) <> "" AndAlso Not JctString(7).StartsWith(";") Then JctID = JctString(7)
              End If
              If Not HasAlphaCharacters(JctString(0)) Then
                newJcts.AddTank(JctString(0), JctString(1), JctString(2), JctString(3), JctString(4), JctString(5), JctString(6), JctID)
              Else
                ItemNumber = dicJunctions(JctString(0))
                newJcts.AddTank(ItemNumber, JctString(1), JctString(2), JctString(3), JctString(4), JctString(5), JctString(6), JctID)
              End If
            End If
          End While
          Continue While

        ElseIf line = "[PUMPS]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              JctID = ""
              forPumpsDefaults = 1
              powerPump = -1
              patternPump = -1
              ' Keyword and value pairs are read from the fourth field on, and Count += 1 steps
              ' over each value. For example, "P1 J1 J2 HEAD C1 SPEED 1.2" sets JctID to "C1" and
              ' forPumpsDefaults to 1.2. A keyword in the last field reads past the array and
              ' throws.
              For Count = 3 To JctString.Length - 1
                Select Case JctString(Count).ToUpper
                  Case "HEAD" : JctID = JctString(Count + 1) : Count += 1
                  Case "SPEED" : forPumpsDefaults = CommonNumbers.CSingle(JctString(Count + 1), False, False) : Count += 1
                  Case "POWER" : powerPump = CommonNumbers.CSingle(JctString(Count + 1), False, False) : Count += 1
                  Case "PATTERN" : patternPump = JctString(Count + 1) : Count += 1
                End Select
              Next
              ' Lettered endpoints are translated through dicJunctions, and a name missing there
              ' throws. Numeric endpoints are converted and used directly.
              If HasAlphaCharacters(JctString(1)) Then
                UpJct = dicJunctions(JctString(1))
              Else
                UpJct = JctString(1)
              End If
              If HasAlphaCharacters(JctString(2)) Then
                DownJct = dicJunctions(JctString(2))
              Else
                DownJct = JctString(2)
              End If
              ' The first pass did not collect pump IDs. So a lettered pump gets the next free
              ' node number here and is added to dicJunctions, where later sections such as
              ' vertices can find it.
              If Not HasAlphaCharacters(JctString(0)) Then
                newJcts.AddPump(JctString(0), UpJct, DownJct, JctID, JctString(0), JctString(1), JctString(2))
              Else
                newJcts.AddPump(JctNumber, UpJct, DownJct, JctID, JctString(0), JctString(1), JctString(2))
                dicJunctions.Add(JctString(0), JctNumber)
                JctNumber += 1
              End If
            End If
          End While
          Continue While

        ElseIf line = "[PIPES]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              ' The eighth field gives the initial status. A missing or unrecognised status counts
              ' as OPEN.
              If JctString.Length > 7 Then
                Select Case JctString(7).ToUpper
                  Case "OPEN" : PipeStatus = EPA_PipeStatus.OPEN
                  Case "CLOSED" : PipeStatus = EPA_PipeStatus.CLOSED
                  Case "CV" : PipeStatus = EPA_PipeStatus.CV
                  Case Else : PipeStatus = EPA_PipeStatus.OPEN
                End Select
              Else
                PipeStatus = EPA_PipeStatus.OPEN 'Default, no INITSTATUS set.
              End If
              If HasAlphaCharacters(JctString(1)) Then
                UpJct = dicJunctions(JctString(1))
              Else
                UpJct = JctString(1)
              End If
              If HasAlphaCharacters(JctString(2)) Then
                DownJct = dicJunctions(JctString(2))
              Else
                DownJct = JctString(2)
              End If
              JctName = "Pipe " & JctString(0)
              ' A lettered pipe ID takes its number from dicPipes, which holds only IDs seen in a
              ' [PIPES] section during the first pass.
              If Not HasAlphaCharacters(JctString(0)) Then
                ItemNumber = JctString(0)
                newJcts.AddPipe(ItemNumber, UpJct, DownJct, JctString(3), JctString(4), JctString(5), JctString(6), PipeStatus, False, False, JctName, JctString(0), JctString(1), JctString(2))
              Else
                ItemNumber = dicPipes(JctString(0))
                newJcts.AddPipe(ItemNumber, UpJct, DownJct, JctString(3), JctString(4), JctString(5), JctString(6), PipeStatus, False, False, JctName, JctString(0), JctString(1), JctString(2))
              End If
              ' Each pipe is recorded on both of its end nodes by their raw ID text: -1 marks the
              ' start node and 1 marks the end node.
              newJcts.SetPipeOnJct(JctString(1), JctString(0), -1)
              newJcts.SetPipeOnJct(JctString(2), JctString(0), 1)
            End If
          End While
          Continue While

        ElseIf line = "[VALVES]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              ' The fifth field gives the valve type. An unrecognised type leaves ValveType as it
              ' was after the previous valve line.
              Select Case JctString(4).ToUpper
                Case "PRV" : ValveType = EPA_ValveTypes.PRV
                Case "PSV" : ValveType = EPA_ValveTypes.PSV
                Case "PBV" : ValveType = EPA_ValveTypes.PBV
                Case "FCV" : ValveType = EPA_ValveTypes.FCV
                Case "TCV" : ValveType = EPA_ValveTypes.TCV
                Case "GPV" : ValveType = EPA_ValveTypes.GPV
              End Select
              If HasAlphaCharacters(JctString(1)) Then
                UpJct = dicJunctions(JctString(1))
              Else
                UpJct = JctString(1)
              End If
              If HasAlphaCharacters(JctString(2)) Then
                DownJct = dicJunctions(JctString(2))
              Else
                DownJct = JctString(2)
              End If
              ' Like pumps, lettered valves get the next free node number and are added to
              ' dicJunctions.
              If Not HasAlphaCharacters(JctString(0)) Then
                newJcts.AddValve(JctString(0), UpJct, DownJct, JctString(3), JctString(5), ValveType, JctString(0), JctString(1), JctString(2))
              Else
                newJcts.AddValve(JctNumber, UpJct, DownJct, JctString(3), JctString(5), ValveType, JctString(0), JctString(1), JctString(2))
                dicJunctions.Add(JctString(0), JctNumber)
                JctNumber += 1
              End If
            End If
          End While
          Continue While

        ElseIf line = "[EMITTERS]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              ' A lettered emitter ID must already be in dicJunctions, or the lookup throws.
              If Not HasAlphaCharacters(JctString(0)) Then
                newJcts.AddEmitter(JctString(0), JctString(1))
              Else
                newJcts.AddEmitter(dicJunctions(JctString(0)), JctString(1))
              End If
            End If
          End While
          Continue While

        ElseIf line = "[CURVES]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              ' In this section, comment lines carry metadata. A ";ID" line with at least three
              ' fields sets the curve name and ID. A line whose first word starts with PUMP,
              ' VOLUME or EFFICIENCY sets the curve type held in InitialStatus. That type stays in
              ' force for the following curves until another such line changes it.
              If line.Substring(0, 1) = ";" Then
                line = line.Remove(0, 1)
                JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
                If JctString(0).ToUpper = "ID" Then
                  If JctString.Length > 2 Then
                    CurveName = JctString(1)
                    CurveID = JctString(2)
                  Else
                    CurveName = ""
                    CurveID = ""
                  End If
                  JctID = "" 'Reset variables.
                ElseIf JctString(0).Length >= 4 AndAlso JctString(0).Substring(0, 4).ToUpper = "PUMP" Then
                  InitialStatus = "PUMP"
                  JctID = "" 'Reset variables.
                ElseIf JctString(0).Length >= 6 AndAlso JctString(0).Substring(0, 6).ToUpper = "VOLUME" Then
                  InitialStatus = "VOLUME"
                  JctID = "" 'Reset variables.
                ElseIf JctString(0).Length >= 10 AndAlso JctString(0).Substring(0, 10).ToUpper = "EFFICIENCY" Then
                  InitialStatus = "EFFICIENCY"
                  JctID = "" 'Reset variables.
                End If
                Continue While
              End If
              ' Each data line adds one point under the ID in its first field. A line with only
              ' two fields passes 0 as the last value.
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              JctID = JctString(0)
              If JctString.Length = 2 Then
                newJcts.AddCurvePair(JctID, InitialStatus, CurveName, CurveID, CommonNumbers.CDouble(JctString(1), False, False), 0)
              Else
                newJcts.AddCurvePair(JctID, InitialStatus, CurveName, CurveID, CommonNumbers.CDouble(JctString(1), False, False), CommonNumbers.CDouble(JctString(2), False, False))
              End If
            End If
          End While
          Continue While

        ElseIf line = "[COORDINATES]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              ' Numeric IDs are used directly. Lettered IDs are translated through dicJunctions,
              ' which by now also holds lettered pumps and valves.
              If Not HasAlphaCharacters(JctString(0)) Then
                newJcts.AddCoord(JctString(0), JctString(1), JctString(2), JctString(0))
              Else
                If dicJunctions.ContainsKey(JctString(0)) Then
                  newJcts.AddCoord(dicJunctions(JctString(0)), JctString(1), JctString(2), JctString(0))
                Else
                  'Coordinates of an ID that is not a known junction are skipped.
                End If
              End If
            End If
          End While
          Continue While

        ElseIf line = "[TIMES]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              ' The key is matched without regard to case, and its value is stored as the text of
              ' the field after the key.
              Dim Times As String = JctString(0).ToUpper
              ' Two-word keys are joined, and the value is moved into the second field. For
              ' example, "Hydraulic Timestep 1:00" becomes key "HYDRAULIC TIMESTEP" with value
              ' "1:00". A two-word key with no value keeps its first word, matches no case and is
              ' ignored.
              If JctString.Length > 2 AndAlso (Times = "HYDRAULIC" OrElse Times = "QUALITY" OrElse Times = "PATTERN" OrElse Times = "REPORT" OrElse Times = "START") Then
                Times &= " " & JctString(1).ToUpper
                JctString(1) = JctString(2)
              End If
              Select Case Times
                Case "DURATION" : newJcts.timeInfo.Duration = JctString(1)
                Case "HYDRAULIC TIMESTEP" : newJcts.timeInfo.HydroStep = JctString(1)
                Case "QUALITY TIMESTEP" : newJcts.timeInfo.QualStep = JctString(1)
                Case "PATTERN TIMESTEP" : newJcts.timeInfo.PattStep = JctString(1)
                Case "PATTERN START" : newJcts.timeInfo.PattStart = JctString(1)
                Case "REPORT TIMESTEP" : newJcts.timeInfo.ReportStep = JctString(1)
                Case "REPORT START" : newJcts.timeInfo.ReportStart = JctString(1)
                Case "START CLOCKTIME" : newJcts.timeInfo.ClockStart = JctString(1)
                Case "STATISTIC" : newJcts.timeInfo.Statistic = JctString(1)
              End Select
            End If
          End While
          Continue While

        ElseIf line = "[OPTIONS]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              ' As in TIMES, the key is matched and only the field after it is stored.
              Dim Options As String = JctString(0).ToUpper
              ' "Specific Gravity 1.0" becomes key "SPECIFIC GRAVITY" with value "1.0". A plain
              ' "PATTERN 1" line matches the one-word case below.
              If JctString.Length > 2 AndAlso (Options = "SPECIFIC" OrElse Options = "DEMAND" OrElse Options = "EMITTER") Then
                Options &= " " & JctString(1).ToUpper
                JctString(1) = JctString(2)
              End If
              Select Case Options
                Case "UNITS" : newJcts.options.Units = JctString(1)
                Case "HEADLOSS" : newJcts.options.HeadLossModel = JctString(1)
                Case "SPECIFIC GRAVITY" : newJcts.options.SysSpecGrav = JctString(1)
                Case "VISCOSITY" : newJcts.options.SysViscosity = JctString(1)
                Case "TRIALS" : newJcts.options.Trials = JctString(1)
                Case "ACCURACY" : newJcts.options.Accuracy = JctString(1)
                Case "CHECKFREQ" : newJcts.options.CheckFrequency = JctString(1)
                Case "MAXCHECK" : newJcts.options.MaxCheck = JctString(1)
                Case "DAMPLIMIT" : newJcts.options.DampLimit = JctString(1)
                Case "UNBALANCED" : newJcts.options.ActionIfUnbalanced = JctString(1)
                Case "PATTERN" : newJcts.options.Pattern = JctString(1)
                Case "DEMAND MULTIPLIER" : newJcts.options.DemandMult = JctString(1)
                Case "EMITTER EXPONENT" : newJcts.options.EmitterExp = JctString(1)
                Case "QUALITY" : newJcts.options.Quality = JctString(1)
                Case "DIFFUSIVITY" : newJcts.options.Diffusivity = JctString(1)
                Case "TOLERANCE" : newJcts.options.Tolerance = JctString(1)
              End Select
            End If
          End While
          Continue While

        ElseIf line = "[VERTICES]" Then
          While 1
            line = LineInput(file)
            If line.Length > 0 Then
              If line.Substring(0, 1) = "[" Then Exit While
              If line.Substring(0, 1) = ";" Then Continue While
              JctString = line.Split(delim, StringSplitOptions.RemoveEmptyEntries)
              For Count = 0 To JctString.Length - 1
                JctString(Count) = JctString(Count).Trim
              Next
              ' A lettered vertex ID is looked up first among the pipes and then among the nodes.
              ' An ID found in neither dictionary throws.
              If Not HasAlphaCharacters(JctString(0)) Then
                newJcts.AddVertex(JctString(0), JctString(1), JctString(2))
              Else
                If dicPipes.ContainsKey(JctString(0)) Then
                  newJcts.AddVertex(dicPipes(JctString(0)), JctString(1), JctString(2))
                Else
                  newJcts.AddVertex(dicJunctions(JctString(0)), JctString(1), JctString(2))
                End If
              End If
            End If
          End While
          Continue While

        End If
        line = LineInput(file) 'Read next line.
      End While

      FileClose(file)

      ' These run after the file is closed, once every section has been stored in newJcts.
      newJcts.AdjustPumps()
      newJcts.AdjustValves()

      ' dicJunctions now also holds the numbers given to lettered pumps and valves during the
      ' second pass.
      FixSpecialJunctionNumbers(newJcts.GetJcts, newJcts.GetResvrs, newJcts.GetTanks, newJcts.GetValves, newJcts.GetPumps, dicJunctions, newJcts)
      MakeAllJunctionList(newJcts, dicJunctions)
      CorrectNodeSpacing(newJcts)

      Dim Vertices As EPA_Vertex() = newJcts.GetVertices
      ' The loop starts at index 1, so element 0 of the vertex array is never attached. A result
      ' of 0 from FindPipeIndexFromNumber means no pipe matched, and that vertex is left
      ' unattached.
      For Count = 1 To Vertices.Length - 1
        PipeNumber = FindPipeIndexFromNumber(Vertices(Count).Number, newJcts.GetPipes)
        If PipeNumber <> 0 Then newJcts.AddVertexToPipe(PipeNumber, Vertices(Count))
      Next

      btn_Cancel.Visible = False
      ' Both dictionaries go along with the network, so placement can map the original lettered
      ' IDs to their numbers.
      FORMWorkspace.EPA_PlaceComponents(newJcts, dicJunctions, dicPipes, Me)

    Catch ex As Exception
      ' Short lines, missing dictionary keys and failed number conversions all end up here, and no
      ' part of the network is placed.
      ShowMessage(ex, Me, "An error occurred while reading the .inp file.")
    End Try
  End Sub

End Class
