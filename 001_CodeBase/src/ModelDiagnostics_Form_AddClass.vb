' Groups diagnostic results by main source node and tracks the highest impact seen for each node.
' The constructor creates an empty result list and a None impact for every MainSourceNodesEnum
' value, so lookups by node always find a key. Add merges a DiagnosticInfo into its node's list,
' treating entries with the same source and test as one, and raises the node's highest impact
' through UpdateHighestImpact. Clear empties both tables but keeps their keys. Option Compare Text
' makes string = ignore case, so DiagnosticInfo equality ignores case in test names.
Option Compare Text

''' <summary> A list of source info </summary>
Friend Class SourceList
    Implements IList

    ''' <summary> The source info </summary>
    Private SourceInfoList As New SortedList(Of ModelDiagnostics_Form.MainSourceNodesEnum, List(Of DiagnosticInfo))
    ''' <summary> The impact info </summary>
    Private HighestImpactList As New SortedList(Of ModelDiagnostics_Form.MainSourceNodesEnum, ModelDiagnostics_Form.ImpactEnum)

    ''' <summary> New Empty SourceList </summary>
    Friend Sub New()

        ' If the enum gave the same underlying value twice, SortedList.Add would throw on the
        ' duplicate key.
        For Each itm2 As Integer In [Enum].GetValues(GetType(ModelDiagnostics_Form.MainSourceNodesEnum))
            SourceInfoList.Add(itm2, New List(Of DiagnosticInfo))
            HighestImpactList.Add(itm2, ModelDiagnostics_Form.ImpactEnum.None)
        Next

    End Sub

    Public Property Item(index As Integer) As Object Implements IList.Item
        Get
            ' The integer is cast to a node key and the List(Of DiagnosticInfo) for that node is
            ' returned; an integer that is not a node value makes SortedList throw
            ' KeyNotFoundException.
            Return Me.SourceInfoList.Item(CType(index, ModelDiagnostics_Form.MainSourceNodesEnum))
        End Get
        Set(value As Object)
            If Not EXE_Mode Then
                Throw New NotImplementedException
            End If
        End Set
    End Property

    Public ReadOnly Property IsReadOnly() As Boolean Implements IList.IsReadOnly
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsFixedSize() As Boolean Implements IList.IsFixedSize
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Count() As Integer Implements ICollection.Count
        Get
            ' This counts node keys fixed at construction, not the diagnostics stored under them.
            Return Me.SourceInfoList.Count
        End Get
    End Property

    Public ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
        Get
            If Not EXE_Mode Then
                Throw New NotImplementedException
            End If
        End Get
    End Property

    Public ReadOnly Property IsSynchronized() As Boolean Implements ICollection.IsSynchronized
        Get
            If Not EXE_Mode Then
                Throw New NotImplementedException
            End If
        End Get
    End Property

    Friend Function Add(value As Object) As Integer
        If Not EXE_Mode Then
            Throw New NotImplementedException
        End If
    End Function

    Private Function IListAdd(value As Object) As Integer Implements IList.Add
        Return Add(value)
    End Function

    Friend Sub Add(SourceIn As ModelDiagnostics_Form.MainSourceNodesEnum,
                   ByRef DiagnosticInfoIn As DiagnosticInfo)
        ' The key always exists because the constructor adds every node and Clear never removes
        ' keys.
        Dim TmpList As List(Of DiagnosticInfo) = SourceInfoList(SourceIn)
        ' Contains uses DiagnosticInfo's IEquatable Equals, so only source and test name decide
        ' whether this is a new entry.
        If TmpList.Contains(DiagnosticInfoIn) = False Then
            TmpList.Add(DiagnosticInfoIn)
            UpdateHighestImpact(SourceIn, DiagnosticInfoIn.Impact)
        Else
            ' From here the incoming values are merged into the existing instance; the incoming
            ' object itself is not stored.
            Dim ExistingInt As Integer = TmpList.IndexOf(DiagnosticInfoIn)
            ' A result can only move from False to True, so one passing report keeps the entry
            ' True.
            If TmpList(ExistingInt).DiagnosticResult = False AndAlso DiagnosticInfoIn.DiagnosticResult = True Then TmpList(ExistingInt).DiagnosticResult = DiagnosticInfoIn.DiagnosticResult
            ' Example: existing Impact Low and incoming High raises the entry and the node to
            ' High; incoming Low against existing High changes neither.
            If DiagnosticInfoIn.Impact > TmpList(ExistingInt).Impact Then
                TmpList(ExistingInt).Impact = DiagnosticInfoIn.Impact
                UpdateHighestImpact(SourceIn, DiagnosticInfoIn.Impact)
            End If
            ' Details from the first report that had any are kept; later details never overwrite
            ' them.
            If String.IsNullOrEmpty(TmpList(ExistingInt).ResultsDetails) And Not String.IsNullOrEmpty(DiagnosticInfoIn.ResultsDetails) Then
                TmpList(ExistingInt).ResultsDetails = DiagnosticInfoIn.ResultsDetails
            End If

            ' AttachedObjects stays Nothing when no non-empty object was ever given, hence this
            ' check; NewAttachedObject skips names already present.
            If DiagnosticInfoIn.AttachedObjects IsNot Nothing Then
                If DiagnosticInfoIn.AttachedObjects.Count <> 0 Then
                    For Each tmpstring As String In DiagnosticInfoIn.AttachedObjects
                        TmpList(ExistingInt).NewAttachedObject(tmpstring)
                    Next
                End If
            End If
        End If
    End Sub

    Friend Function GetHighestImpact(SourceIn As ModelDiagnostics_Form.MainSourceNodesEnum) As ModelDiagnostics_Form.ImpactEnum
        ' Gives the highest impact added since construction or the last Clear, or None for a node
        ' with no diagnostics.
        Return HighestImpactList(SourceIn)
    End Function

    Public Function Contains(value As Object) As Boolean Implements IList.Contains
        If Not EXE_Mode Then
            Throw New NotImplementedException
        End If
    End Function

    Public Sub Clear() Implements IList.Clear
        ' Lists are emptied in place rather than replaced, so a list obtained earlier through Item
        ' is emptied too.
        For Each itm As ModelDiagnostics_Form.MainSourceNodesEnum In Me.SourceInfoList.Keys
            Me.SourceInfoList(itm).Clear()
            Me.HighestImpactList(itm) = ModelDiagnostics_Form.ImpactEnum.None
        Next
    End Sub

    Public Function IndexOf(value As Object) As Integer Implements IList.IndexOf
        If Not EXE_Mode Then
            Throw New NotImplementedException
        End If
    End Function

    Public Function IndexOf(value As ModelDiagnostics_Form.MainSourceNodesEnum) As Object
        ' Returns the node's position in ascending key order, boxed as Object.
        Return Me.SourceInfoList.IndexOfKey(value)
    End Function

    Public Sub Insert(index As Integer, value As Object) Implements IList.Insert
        If Not EXE_Mode Then
            Throw New NotImplementedException
        End If
    End Sub

    Public Sub Remove(value As Object) Implements IList.Remove
        If Not EXE_Mode Then
            Throw New NotImplementedException
        End If
    End Sub

    Public Sub RemoveAt(index As Integer) Implements IList.RemoveAt
        If Not EXE_Mode Then
            Throw New NotImplementedException
        End If
    End Sub

    Public Sub CopyTo(array As Array, index As Integer) Implements ICollection.CopyTo
        If Not EXE_Mode Then
            Throw New NotImplementedException
        End If
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        ' Enumeration yields KeyValuePair entries of node and list in ascending node order.
        Return SourceInfoList.GetEnumerator
    End Function

    Friend Sub UpdateHighestImpact(ByVal SourceIn As ModelDiagnostics_Form.MainSourceNodesEnum, ByVal ImpactIn As ModelDiagnostics_Form.ImpactEnum)
        ' This only ever raises the value, relying on ImpactEnum's numeric order ranking impacts.
        If ImpactIn > HighestImpactList(SourceIn) Then HighestImpactList(SourceIn) = ImpactIn
    End Sub
End Class

''' <summary> Info about a single diagnostic performed </summary>
Friend Class DiagnosticInfo
    Implements IEquatable(Of DiagnosticInfo)
    ''' <summary> The source displaying this diagnostic </summary>
    Friend Property DiagnosticSource As ModelDiagnostics_Form.DiagnosticSourceEnum
    ''' <summary>
    ''' Together with DiagnosticSource this forms the identity used by Equals and by SourceList.Add.
    ''' </summary>
    Friend Property DiagnosticTest As String
    ''' <summary> The diagnostic result </summary>
    Friend Property DiagnosticResult As Boolean
    ''' <summary> The Impact of the diagnostic result </summary>
    Friend Property Impact As ModelDiagnostics_Form.ImpactEnum
    ''' <summary> The diagnostic results details </summary>
    Friend Property ResultsDetails As String
    ''' <summary> The objects attached to the diagnostic result </summary>
    Friend Property AttachedObjects As List(Of String)

    ''' <summary> Creates a new DiagnosticInfo object </summary>
    ''' <param name="DiagnosticSourceIn"> The source displaying this diagnostic </param>
    ''' <param name="DiagnosticResultin"> The diagnostic result </param>
    ''' <param name="ImpactIn"> The Impact of the diagnostic result </param>
    ''' <param name="DetailsIn"> The diagnostic results details </param>
    Friend Sub New(DiagnosticSourceIn As ModelDiagnostics_Form.DiagnosticSourceEnum,
                   DiagnosticTestIn As String,
                   DiagnosticResultin As Boolean,
                   ImpactIn As ModelDiagnostics_Form.ImpactEnum,
                   DetailsIn As String,
                   Optional AttachedObjectIn As String = "")
        DiagnosticSource = DiagnosticSourceIn
        DiagnosticTest = DiagnosticTestIn
        DiagnosticResult = DiagnosticResultin
        Impact = ImpactIn
        ResultsDetails = DetailsIn
        ' With the default empty string nothing is added and AttachedObjects remains Nothing.
        NewAttachedObject(AttachedObjectIn)
    End Sub

    Friend Sub NewAttachedObject(AttachedObjectIn As String)
        If String.IsNullOrEmpty(AttachedObjectIn) = False Then
            ' The list is created only when the first non-empty name arrives.
            If AttachedObjects Is Nothing Then AttachedObjects = New List(Of String)
            If AttachedObjects.Contains(AttachedObjectIn) = False Then
                AttachedObjects.Add(AttachedObjectIn)
            End If
        End If
    End Sub

    Friend Overloads Function Equals(DiagnosticInfo2 As DiagnosticInfo) As Boolean Implements IEquatable(Of DiagnosticInfo).Equals
        If DiagnosticInfo2 Is Nothing Then Return False
        ' Impact, result, details and attachments play no part in equality, and the test names are
        ' compared ignoring case because of Option Compare Text.
        If Me.DiagnosticSource = DiagnosticInfo2.DiagnosticSource AndAlso Me.DiagnosticTest = DiagnosticInfo2.DiagnosticTest Then
            Return True
        End If
        Return False
    End Function
End Class
