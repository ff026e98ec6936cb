Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class CPipeAddLoss
	
	' *******************************************************************************************
	' Name:    AddLoss
	' Purpose: manages add losses for this pipe
	
	Private mvarNumAddLosses As Integer 'how many additonal losses assigned to this pipe
	''' <summary>
	''' All per-loss arrays are parallel and used from index 1 to mvarNumAddLosses; slot 0 is
	''' allocated by ReDim but never used.
	''' </summary>
	Private mvarCategory() As CAddLoss.addlossCatEnum
	Private mvarID() As Integer
	Private mvarQuantity() As Integer
	Private mvarAngle() As Single
	Private mvarAreaRatio() As Single
	Private mvarLossIndex() As Integer
	Private mvarLossValue() As Single
	Private mvarLossIsDynamic() As Boolean
    ''' <summary>
    ''' True only after a full pass (CalcDynamicLossesOnly = False) that found no dynamic losses, so
    ''' a later dynamic-only pass can return mvarSumStaticK without looping.
    ''' </summary>
    Public AllKsAreSet As Boolean      'used by CalcTotalK and CalcDynamic to speed things up
	''' <summary>
	''' Sum of the static Ks from the last full pass in CalcTotalK; dynamic-only passes add it to
	''' their own total.
	''' </summary>
	Private mvarSumStaticK As Single
	
	'***********************************************************************
	'FUNCTION: BuildLossString
	'
	' PURPOSE: this function makes a string of all the losses on this
	'   pipe, sort of the inverse of what ParseLossString does.  The the
	'   the requirement is to accumulate what all the pipes have in an
	'   element string.
	'***********************************************************************
    Public Function BuildLossString() As String
        ' When EXE_Mode is set, a failing line is skipped and execution carries on with the next
        ' one.
        If EXE_Mode Then On Error Resume Next

        Dim LocalLossString As String
        Dim I As Integer

        LocalLossString = ""

        For I = 1 To mvarNumAddLosses
            If Len(LocalLossString) > 0 Then
                LocalLossString = LocalLossString & " "
            End If
            ' Each entry is written as ID:Quantity, separated by spaces, e.g. ID 5 with quantity 2
            ' gives "5:2".
            LocalLossString = LocalLossString & ToSTR(mvarID(I)) & _
              ":" & ToSTR(mvarQuantity(I))
            ' Special entries add two more fields, giving ID:Quantity:Angle:AreaRatio.
            If mvarCategory(I) = CAddLoss.addlossCatEnum.addlossCatSpecial Then
                LocalLossString = LocalLossString & ":" & _
                CDecimalWrite(ToSTR(mvarAngle(I))) & ":" & CDecimalWrite(ToSTR(mvarAreaRatio(I)))
            End If
        Next

        BuildLossString = LocalLossString

    End Function
	
	'***********************************************************************
	'SUB: AddNewLoss
	'
	' PURPOSE: here is where we add an loss as defined by its loss index in the
	'   manager.  first we check if the loss already exists in the pipe,
	'   then we add to existing or create new add loss
	
	'***********************************************************************
	Public Sub AddNewLoss(ByRef LocalCat As CAddLoss.addlossCatEnum, ByRef LocalID As Integer, ByRef LocalQuantity As Integer, ByRef LocalAngle As Single, ByRef LocalAreaRatio As Single, ByRef LocalLossIndex As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim LocalIndex As Integer

        ' Matches on ID only, so the first entry with this ID is found whatever its category.
        LocalIndex = GetLossIndexInPipe(LocalID)

        'first check if the loss already exists on this pipe
        If LocalIndex = 0 Or _
          (LocalCat = CAddLoss.addlossCatEnum.addlossCatSpecial And LocalID <> 800) Then
            'if not add to the pipe

            'need to add a new loss assigned to this pipe
            mvarNumAddLosses = mvarNumAddLosses + 1
            ReDim Preserve mvarCategory(mvarNumAddLosses)
            ReDim Preserve mvarID(mvarNumAddLosses)
            ReDim Preserve mvarQuantity(mvarNumAddLosses)
            ReDim Preserve mvarAngle(mvarNumAddLosses)
            ReDim Preserve mvarAreaRatio(mvarNumAddLosses)
            ReDim Preserve mvarLossIndex(mvarNumAddLosses)
            ReDim Preserve mvarLossValue(mvarNumAddLosses)
            ReDim Preserve mvarLossIsDynamic(mvarNumAddLosses)
            LocalIndex = mvarNumAddLosses
            'initialize it so we can not worry about this state later on
            mvarQuantity(LocalIndex) = 0
            mvarAngle(LocalIndex) = 0
        End If

        'add what we were sent
        mvarCategory(LocalIndex) = LocalCat
        mvarID(LocalIndex) = LocalID
        If LocalCat = CAddLoss.addlossCatEnum.addlossCatSpecial And LocalID = 800 Then
            'this is a addition to the angle of a uniform bend.  there
            '  can be only one of these and it appears to add up the angles.
            '  so we reinterpret the passed "quantity" as the angle which
            '  we add.  also quanity is 1 by definition
            mvarQuantity(LocalIndex) = 1
            mvarAngle(LocalIndex) = mvarAngle(LocalIndex) + LocalAngle
        Else
            'add to any amount already in the pipe
            mvarQuantity(LocalIndex) = mvarQuantity(LocalIndex) + LocalQuantity
            ' For every other loss the newest angle replaces the old one, while quantities add,
            ' e.g. 2 then 3 gives 5.
            mvarAngle(LocalIndex) = LocalAngle
        End If
        mvarAreaRatio(LocalIndex) = LocalAreaRatio
        mvarLossIndex(LocalIndex) = LocalLossIndex
        ' -1 marks no stored value; only an ID 800 entry with an area ratio of -1 gets a value,
        ' which is the summed angle.
        mvarLossValue(LocalIndex) = -1
        mvarLossIsDynamic(LocalIndex) = False

        If mvarCategory(LocalIndex) = CAddLoss.addlossCatEnum.addlossCatSpecial Then
            If mvarID(LocalIndex) = 800 Then
                'we only want this value for uniform bends
                If mvarAreaRatio(LocalIndex) = -1 Then
                    mvarLossValue(LocalIndex) = mvarAngle(LocalIndex)
                End If
            End If
        ElseIf LocalLossIndex > 0 Then
            mvarLossIsDynamic(LocalIndex) = AddLossMgr.AddLossItem(LocalLossIndex).IsDynamicK
        End If

    End Sub
	
	'***********************************************************************
	'FUNCTION: GetLossIndexInPipe
	'
	' PURPOSE: given a loss ID, return its index in this pipe
	'***********************************************************************
	Private Function GetLossIndexInPipe(ByRef LocalID As Integer) As Integer
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        ' Returns 0 when no entry has this ID, and AddNewLoss treats 0 as "not on this pipe".
        GetLossIndexInPipe = 0
        For I = 1 To mvarNumAddLosses
            If mvarID(I) = LocalID Then
                GetLossIndexInPipe = I
                Exit For
            End If
        Next
    End Function
	
    Public Function AreAllLossesStatic() As Boolean
        Dim J As Integer

        AreAllLossesStatic = True
        For J = 1 To mvarNumAddLosses
            If mvarLossIsDynamic(J) = True Then
                AreAllLossesStatic = False
                Exit For
            End If
        Next
    End Function
	
	'***********************************************************************
	'FUNCTION: CalcSpecialAddLoss
	'
	' PURPOSE: this function calcs the K for the special additional losses stuff.
	'***********************************************************************
    Public Function CalcSpecialAddLoss(ByRef PipeSpecificLossIndex As Integer) As Single
        If EXE_Mode Then On Error Resume Next

        Select Case mvarID(PipeSpecificLossIndex)
            Case 1 'abrupt increase
                ' CInt rounds the stored angle to a whole number before it is passed on.
                CalcSpecialAddLoss = Calc_PipeAreaChange_K(mvarID(PipeSpecificLossIndex), CInt(mvarAngle(PipeSpecificLossIndex)), mvarAreaRatio(PipeSpecificLossIndex))
                CalcSpecialAddLoss = CalcSpecialAddLoss * mvarQuantity(PipeSpecificLossIndex)
            Case 2 'abrupt contraction
                CalcSpecialAddLoss = Calc_PipeAreaChange_K(mvarID(PipeSpecificLossIndex), CInt(mvarAngle(PipeSpecificLossIndex)), mvarAreaRatio(PipeSpecificLossIndex))
                CalcSpecialAddLoss = CalcSpecialAddLoss * mvarQuantity(PipeSpecificLossIndex)
            Case 3 'gradual increase
                CalcSpecialAddLoss = Calc_PipeAreaChange_K(mvarID(PipeSpecificLossIndex), CInt(mvarAngle(PipeSpecificLossIndex)), mvarAreaRatio(PipeSpecificLossIndex)) / mvarAreaRatio(PipeSpecificLossIndex) ^ 2
                CalcSpecialAddLoss = CalcSpecialAddLoss * mvarQuantity(PipeSpecificLossIndex)
            Case 4 'gradual contraction
                CalcSpecialAddLoss = Calc_PipeAreaChange_K(mvarID(PipeSpecificLossIndex), CInt(mvarAngle(PipeSpecificLossIndex)), mvarAreaRatio(PipeSpecificLossIndex)) / mvarAreaRatio(PipeSpecificLossIndex) ^ 2
                CalcSpecialAddLoss = CalcSpecialAddLoss * mvarQuantity(PipeSpecificLossIndex)
            Case 800 'additional angle on uniform bend
                CalcSpecialAddLoss = mvarAngle(PipeSpecificLossIndex)
        End Select

    End Function
	
	'***********************************************************************
	'FUNCTION: CalcTotalK
	'
	' PURPOSE: this function calcs the total K of all own addtional losses that
	'   are not 3K (3K done via call to CalcPipe3KLoss).  it also looks in special
	'   add loss category for a change in lamina.
	'***********************************************************************
	Public Function CalcTotalK(ByRef CalcDynamicLossesOnly As Boolean, ByRef PipeIndex As Integer, Optional ByRef InputPipeDia As Single = 0, Optional ByRef InputPipeFlow As Double = 0) As Single
        If EXE_Mode Then On Error Resume Next


        'this logic prevents more than 1 calc for a dynamic to static path
        If AllKsAreSet = True And CalcDynamicLossesOnly = True Then
            CalcTotalK = mvarSumStaticK
            Exit Function
        End If

        Dim AtLeastOneLossIsDynamic As Boolean

        Dim PipeDia As Single
        Dim I As Integer
        Dim LossThis As Single
        Dim LossAccum As Single
        LossAccum = 0
        AtLeastOneLossIsDynamic = False

        'if we are only calcing losses for the dynamic pass, then
        '   we will add losses from static pass, which are stored in
        '   mvarSumStaticK
        If CalcDynamicLossesOnly = False Then
            ' Only a full pass resets the cache; in a dynamic-only pass static entries are
            ' skipped, so the cache is left unchanged.
            mvarSumStaticK = 0
        End If

        'if we got called by  a preissmann slot, we will sent this
        If PipeIndex = -1 Then
            PipeDia = InputPipeDia
        Else
            PipeDia = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver)
            If PipeDia = 0 Then PipeDia = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
        End If

        'go through each addional loss
        For I = 1 To mvarNumAddLosses

            'only calc losses that we want
            If mvarLossIsDynamic(I) = True Or CalcDynamicLossesOnly = False Then
                LossThis = 0

                'branch on loss type
                Select Case mvarCategory(I)
                    Case CAddLoss.addlossCatEnum.addlossCatSpecial
                        LossThis = CalcSpecialAddLoss(I)
                    Case Else
                        If mvarLossIndex(I) > 0 Then

                            LossThis = AddLossMgr.AddLossItem(mvarLossIndex(I)).CalcLossForItem(-1, PipeDia, InputPipeFlow)
                                LossThis = LossThis * mvarQuantity(I)

                                'check for negative losses, in x.1x.3 some Ks were negative.
                                'which is BAD BAD BAD.  this guards against that but needs
                                'to be redone to allow twenty point ks to be able to go negative.
                            If LossThis < 0 Then LossThis = 0
                        Else
                            LossThis = 0
                        End If
                End Select

                'accumulate the loss
                LossAccum = LossAccum + LossThis

                'set flag if a dynamic loss if found so we know again if
                '   all ks are now set
                If mvarLossIsDynamic(I) = True Then
                    AtLeastOneLossIsDynamic = True
                Else
                    mvarSumStaticK = mvarSumStaticK + LossThis
                End If
            End If
        Next

        'if were calcing dynamic losses only, then we add in the saved
        '   static losses from when we last calc'ed
        If CalcDynamicLossesOnly = True Then
            LossAccum = LossAccum + mvarSumStaticK
        Else
            If AtLeastOneLossIsDynamic = True Then
                AllKsAreSet = False
            Else
                AllKsAreSet = True
            End If
        End If

        CalcTotalK = LossAccum
    End Function
	
	'***********************************************************************
	'FUNCTION: CalcPipe3KLoss
	'
	' PURPOSE: this function calcs the total loss of all addtional losses
	'   assigned to this pipe that are 3k
	'***********************************************************************
	Public Function CalcPipe3KLoss(ByRef PipeIndex As Integer, Optional ByRef InputPipeDia As Single = 0, Optional ByRef InputPipeFlow As Double = 0) As Single
        If EXE_Mode Then On Error Resume Next


        Dim AtLeastOneLossIsDynamic As Boolean

        Dim PipeDia As Single
        Dim I As Integer
        Dim LossThis As Single
        Dim LossAccum As Single
        LossAccum = 0
        AtLeastOneLossIsDynamic = False

        'if we got called by  a preissmann slot, we will send this
        If PipeIndex = -1 Then
            PipeDia = InputPipeDia
        Else
            PipeDia = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolver)
            If PipeDia = 0 Then PipeDia = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaInput)
        End If

        'go through each addional loss
        For I = 1 To mvarNumAddLosses

            If mvarLossIsDynamic(I) = True Then
                LossThis = 0

                'branch on loss type
                If mvarLossIndex(I) > 0 Then

                    With AddLossMgr.AddLossItem(mvarLossIndex(I))
                        If .Source = CAddLoss.addlossSourceEnum.addlossSourceDarby3K Then
                            LossThis = .CalcLossForItem(PipeIndex, PipeDia, InputPipeFlow)
                        End If
                        LossThis = LossThis * mvarQuantity(I)

                        'check for negative losses
                        If LossThis < 0 Then LossThis = 0
                    End With
                Else
                    LossThis = 0
                End If

                'accumulate the loss
                LossAccum = LossAccum + LossThis

            End If
        Next

        CalcPipe3KLoss = LossAccum

    End Function
	
	'***********************************************************************
	'SUB: RemoveLoss
	'
	' PURPOSE: this sub removes an add loss from this pipe.  this could
	'   be called by the regular command as well as parsing the add loss string.
	'   recall when using the parsestringroutine, all we care about is the number anyway.
	'***********************************************************************
	Public Sub RemoveLoss(ByRef LossIndex As Integer)
        If EXE_Mode Then On Error Resume Next


        Dim I As Integer

        ' Positions above the current count are ignored.
        If LossIndex < 0 Or LossIndex > mvarNumAddLosses Then
            Exit Sub
        End If

        'squish out the loss in the arrays
        For I = LossIndex + 1 To mvarNumAddLosses
            mvarCategory(I - 1) = mvarCategory(I)
            mvarID(I - 1) = mvarID(I)
            mvarQuantity(I - 1) = mvarQuantity(I)
            mvarAngle(I - 1) = mvarAngle(I)
            mvarAreaRatio(I - 1) = mvarAreaRatio(I)
            mvarLossIndex(I - 1) = mvarLossIndex(I)
            mvarLossValue(I - 1) = mvarLossValue(I)
            mvarLossIsDynamic(I - 1) = mvarLossIsDynamic(I)
        Next

        'now trim the arrays so we don't have garbage at the end
        mvarNumAddLosses = mvarNumAddLosses - 1

        ReDim Preserve mvarCategory(mvarNumAddLosses)
        ReDim Preserve mvarID(mvarNumAddLosses)
        ReDim Preserve mvarQuantity(mvarNumAddLosses)
        ReDim Preserve mvarAngle(mvarNumAddLosses)
        ReDim Preserve mvarAreaRatio(mvarNumAddLosses)
        ReDim Preserve mvarLossIndex(mvarNumAddLosses)
        ReDim Preserve mvarLossValue(mvarNumAddLosses)
        ReDim Preserve mvarLossIsDynamic(mvarNumAddLosses)
    End Sub
	
    ''' <summary>
    ''' After Erase the arrays are empty; the count of 0 keeps every loop from touching them, and
    ''' AddNewLoss's ReDim Preserve recreates them.
    ''' </summary>
    Friend Sub ClearAllAddLosses()
        mvarNumAddLosses = 0
        Erase mvarCategory
        Erase mvarID
        Erase mvarQuantity
        Erase mvarAngle
        Erase mvarAreaRatio
        Erase mvarLossIndex
        Erase mvarLossIsDynamic
    End Sub
	
	
    ''' <summary>
    ''' The default property, so obj(i) gives the category. This getter and the ones below return 0
    ''' for an index outside 1 to NumAddLosses.
    ''' </summary>
    Default Public ReadOnly Property LossCategory(ByVal Index As Integer) As Integer
        Get
            If Index <= 0 Or Index > mvarNumAddLosses Then Exit Property
            LossCategory = mvarCategory(Index)
        End Get
    End Property
	
    Public ReadOnly Property LossID(ByVal Index As Integer) As Integer
        Get
            If Index <= 0 Or Index > mvarNumAddLosses Then Exit Property
            LossID = mvarID(Index)
        End Get
    End Property

    Public ReadOnly Property Quantity(ByVal Index As Integer) As Integer
        Get
            If Index <= 0 Or Index > mvarNumAddLosses Then Exit Property
            Quantity = mvarQuantity(Index)
        End Get
    End Property

    Public ReadOnly Property Angle(ByVal Index As Integer) As Single
        Get
            If Index <= 0 Or Index > mvarNumAddLosses Then Exit Property
            Angle = mvarAngle(Index)
        End Get
    End Property

    Public ReadOnly Property LossIndex(ByVal Index As Integer) As Integer
        Get
            If Index <= 0 Or Index > mvarNumAddLosses Then Exit Property
            LossIndex = mvarLossIndex(Index)
        End Get
    End Property

    Public ReadOnly Property AreaRatio(ByVal Index As Integer) As Single
        Get
            If Index <= 0 Or Index > mvarNumAddLosses Then Exit Property
            AreaRatio = mvarAreaRatio(Index)
        End Get
    End Property
	
    ''' <summary>
    ''' True when loss Index is one this pipe has: a count above zero of an item of the loss
    ''' list (LossIndex above zero).
    ''' </summary>
    Public ReadOnly Property LossInPipe(ByVal Index As Integer) As Boolean
        Get
            If Index <= 0 Or Index > mvarNumAddLosses Then Exit Property
            LossInPipe = mvarQuantity(Index) > 0 And mvarLossIndex(Index) > 0
        End Get
    End Property

    Public ReadOnly Property NumAddLosses() As Integer
        Get
            NumAddLosses = mvarNumAddLosses
        End Get
    End Property
	
	
	
	'***********************************************************************
	'SUB: ChangeAddLossQuantity
	'***********************************************************************
	Public Sub ChangeAddLossQuantity(ByRef Index As Integer, ByRef ChangeBy As Integer)
        If EXE_Mode Then On Error Resume Next

        mvarQuantity(Index) = mvarQuantity(Index) + ChangeBy
        If mvarQuantity(Index) < 0 Then mvarQuantity(Index) = 0
    End Sub
	
	
	'***********************************************************************
	'SUB: ParseLossString
	'
	' PURPOSE: watch out when going from an element string to this class data,
	'   we only store the last instance of each.  therefore when reading string
	'   never add to an existing - that would cause a problem with the special
	'   category addlosses.
	'  INPUT:
	'    1)  LossString - the string to parse
	'    2)  AddToExisting - OPTIONAL, DEFAULT = FALSE, if TRUE, will not clear out
	'         existing add losses before parsing the string
	'***********************************************************************
    Public Sub ParseLossString(ByRef LossString As String, Optional ByRef AddToExisting As Boolean = False)
        If EXE_Mode Then On Error Resume Next


        Dim IStart As Integer
        ' By default the pipe's list is replaced. With AddToExisting the parsed entries go through
        ' AddNewLoss, so matching plain IDs add their quantities to the existing entries.
        If AddToExisting = False Then ClearAllAddLosses()

        If EmptyString(LossString) = True Then
            Exit Sub
        End If

        Dim AreaRatio As Single
        Dim Angle As Single
        Dim LossQuantity As Integer
        Dim LossCat As CAddLoss.addlossCatEnum
        Dim LossID As Integer
        Dim LossIndex As Integer
        IStart = 1
        Do
            ' The manager parser reads one entry from position IStart per call; a negative LossID
            ' ends the loop and is never added.
            AddLossMgr.ParseLossString(IStart, LossString, LossCat, LossID, LossQuantity, Angle, AreaRatio, LossIndex)
            If LossID > -1 Then
                ' Repeated plain IDs in the string are merged with their quantities summed, and
                ' repeated ID 800 entries sum their angles.
                AddNewLoss(LossCat, LossID, LossQuantity, Angle, AreaRatio, LossIndex)
            End If
        Loop While LossID >= 0
    End Sub
	
	
	
	
	'***********************************************************************
	'SUB: Class_Initialize
	'***********************************************************************
    Private Sub Class_Initialize_Renamed()
        ClearAllAddLosses()
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
	
	
	
End Class
