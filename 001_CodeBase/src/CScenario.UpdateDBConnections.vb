' Rebuilds the scenario's database connection lines: a header line holding the count, then one
' line per database. Databases after the static ones are first copied into ScenarioDBObjs. After
' that, either every one is written, or only the differences from the parent scenario's
' connections are kept. The first scenario, a forced call or a disconnected scenario gets the full
' list.
Partial Friend Class CScenario

    Public Sub UpdateCurrentScenarioDBConnections(Optional ByRef ForceFullBuild As Boolean = False)

  If EXE_Mode Then
    On Error Resume Next
  End If
  
  Dim s As String
  
  Dim i As Integer
  Dim a As Integer
  Dim j As Integer
  Dim pos As Integer
  Dim DoFullBuild As Boolean
  Dim L As Integer
  Dim V As String
  Dim ScenIndex As Integer
  Dim Used() As Boolean

  DoFullBuild = False
  
  ScenIndex = ScenarioMgr.GetScenarioIndex(FullPath)
  If ScenIndex = 1 Then
    DoFullBuild = True
    
  ElseIf ForceFullBuild = True Then
    DoFullBuild = True
    
  ElseIf DisconnectedFlag Then
    DoFullBuild = True
    
  End If

  ' Databases after the static ones belong to the scenario: with 7 databases and 3 static, indexes
  ' 4 to 7 become ScenarioDBObjs 1 to 4.
  mvarNumScenarioDBConnects = NumDatabases - NumStaticDatabases
  ReDim ScenarioDBObjs(mvarNumScenarioDBConnects)
  j = 0
  For i = NumStaticDatabases + 1 To NumDatabases
    j = j + 1
    With DatabaseObj(i)
      s = .BuildDBString
    End With
    ' Each entry is a new object parsed from the source's string rather than the DatabaseObj entry
    ' itself.
    ScenarioDBObjs(j) = New CDatabaseObject
    ScenarioDBObjs(j).ParseDBInfo(s, "")
  Next i
    
  If DoFullBuild Then
    If mvarNumScenarioDBConnects > 0 Then
      ' Slot 1 holds the count, so 4 databases give 5 lines.
      mvarNumDBConnectionLines = mvarNumScenarioDBConnects + 1
      ReDim mvarDBConnectionName(mvarNumDBConnectionLines)
      ReDim mvarDBConnectionLine(mvarNumDBConnectionLines)
      mvarDBConnectionName(1) = "Number of Databases"
      mvarDBConnectionLine(1) = ToSTR(mvarNumScenarioDBConnects)
      For i = 1 To mvarNumScenarioDBConnects
        mvarDBConnectionName(i + 1) = "Database" & ToSTR(i)
        mvarDBConnectionLine(i + 1) = ScenarioDBObjs(i).BuildDBString()
      Next i
    
    Else
      mvarNumDBConnectionLines = 0
  
    End If
    
  Else

    ReDim Used(mvarNumParentDBConnects)
    For i = 1 To mvarNumParentDBConnects
      Used(i) = False
    Next i
      
    ' Starting at 1 reserves the header slot. Lines are appended grouped by DBCategory 1 to 5, so
    ' a database in any other category gets no line here.
    mvarNumDBConnectionLines = 1
    For L = 1 To 5
    For i = 1 To mvarNumScenarioDBConnects
      If ScenarioDBObjs(i).DBCategory = L Then
        pos = 0
        For a = 1 To mvarNumParentDBConnects
          If ScenarioDBObjs(i).Description = mvarParentDBObjs(a).Description Then
            Used(a) = True
            pos = a
            Exit For
          End If
        Next a
      
        If pos > 0 Then
          V = ScenarioDBObjs(i).BuildDBString
          s = mvarParentDBObjs(pos).BuildDBString()
          s = ScenarioDBObjs(i).BuildScenarioData(2, 1, V, 1, s, 0, "")
          
          ' When not every field of the comparison with the same-Description parent is null, the
          ' database differs from the parent, so pos is reset and its full line is written.
          If Not AreAllFieldsNull(s, 1) Then pos = 0
          
        End If
        
        If pos = 0 Then
          mvarNumDBConnectionLines = mvarNumDBConnectionLines + 1
          ReDim Preserve mvarDBConnectionName(mvarNumDBConnectionLines)
          ReDim Preserve mvarDBConnectionLine(mvarNumDBConnectionLines)
          mvarDBConnectionName(mvarNumDBConnectionLines) = "Database" & ToSTR(mvarNumDBConnectionLines - 1)
          mvarDBConnectionLine(mvarNumDBConnectionLines) = ScenarioDBObjs(i).BuildDBString()
        End If
      End If
    Next i
    Next L
  
    For a = 1 To mvarNumParentDBConnects
      ' A parent database with no matching Description gets a line starting with -1.
      If Not Used(a) Then
        s = mvarParentDBObjs(a).BuildDBString()
        j = InStr(s, mvarParentDBObjs(a).Description)
        V = "-1," & RightX(s, j - 1)
        
        mvarNumDBConnectionLines = mvarNumDBConnectionLines + 1
        ReDim Preserve mvarDBConnectionName(mvarNumDBConnectionLines)
        ReDim Preserve mvarDBConnectionLine(mvarNumDBConnectionLines)
        
        mvarDBConnectionName(mvarNumDBConnectionLines) = "Database" & ToSTR(mvarNumDBConnectionLines - 1)
        mvarDBConnectionLine(mvarNumDBConnectionLines) = V
      End If
    Next a
  
    ' A count still at 1 means only the header slot was used, so no lines are stored.
    If mvarNumDBConnectionLines = 1 Then
      mvarNumDBConnectionLines = 0
    Else
      mvarDBConnectionName(1) = "Number of Databases"
      mvarDBConnectionLine(1) = ToSTR(mvarNumDBConnectionLines - 1)
    End If
  
  End If

End Sub

End Class
