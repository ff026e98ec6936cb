' Turns relink, move and resize transactions into one committed "Move Selection" edit and flags
' the workspace when one ends. Every other transaction is ended without committing. Undo acts only
' when the next edit's name contains "Move": it gathers the objects that edit changed and runs the
' base undo. It then has each junction refresh its connected pipes and each pipe its connected
' junctions.
Imports Northwoods.Go
<Serializable()> Public Class RENVEVIAUndoManager
    Inherits GoUndoManager

    Public Overrides Sub Undo()
        Dim CE As GoUndoManagerCompoundEdit
        ' For any other undo name nothing happens, because the base Undo is never reached.
        If MyBase.UndoPresentationName.Contains("Move") Then
            CE = EditToUndo

            Dim editstring As String = ""
            Dim alledits As Hashtable = New Hashtable
            Dim ce_alledits_count As Integer = 0

            ' Objects are collected before the base Undo runs. Keys are a running count, so an
            ' object changed several times is stored once per change.
            For Each e As GoChangedEventArgs In CE.AllEdits()

                If Not e.GoObject Is Nothing Then
                    ce_alledits_count += 1
                    alledits.Add(ce_alledits_count, e.GoObject)
                End If

            Next
            MyBase.Undo()
            For Each obj As GoObject In alledits.Values
                ' Annotations match the first, empty case and are skipped. Junctions and pipes get
                ' SetConnectedPipes(True) or SetConnectedJcts(True) after the base Undo.
                Select Case True
                    Case TypeOf obj Is AFTDiagramAnnotation
                    Case TypeOf obj Is RENVEVIADiagramJunction
                        CType(obj, RENVEVIADiagramJunction).RENVEVIAJunction.SetConnectedPipes(True)
                    Case TypeOf obj Is AFTDiagramPipe
                        CType(obj, AFTDiagramPipe).AFTPipe.SetConnectedJcts(True)
                End Select
            Next
        End If

    End Sub


    Public Overrides Function StartTransaction() As Boolean
        Return MyBase.StartTransaction()
    End Function

    Public Overrides Function SkipEvent(ByVal evt As GoChangedEventArgs) As Boolean
        Return MyBase.SkipEvent(evt)
    End Function

    Public Overrides Function EndTransaction(ByVal commit As Boolean, ByVal tname As String, ByVal pname As String) As Boolean
        ' The name passed on is always "Move Selection", whatever tname was, and that name is what
        ' Undo checks for.
        If tname = "Relink" Or tname = "Move Selection" Or tname = "Resize" Then
            FORMWorkspace.UndoFlag = editEnum.EditGO
            FORMWorkspace.SelectionMoved = True
            Return MyBase.EndTransaction(commit, "Move Selection", "Move Selection")

        ElseIf tname = "" Then
            Return MyBase.EndTransaction(False, tname, pname)
        Else : Return MyBase.EndTransaction(False, tname, pname)
        End If

    End Function

    Public Overrides Function CommitCompoundEdit(ByVal cedit As GoUndoManagerCompoundEdit) As GoUndoManagerCompoundEdit
        Return MyBase.CommitCompoundEdit(cedit)
    End Function

    Public Overrides Function CanUndo() As Boolean
        Return MyBase.CanUndo()
    End Function

    Public Overrides ReadOnly Property EditToRedo() As IGoUndoableEdit
        Get
            Return MyBase.EditToRedo()
        End Get
    End Property

    Public Overrides ReadOnly Property EditToUndo() As IGoUndoableEdit
        Get
            Return MyBase.EditToUndo()
        End Get
    End Property
    Public Overrides Sub DocumentChanged(sender As Object, e As GoChangedEventArgs)
        MyBase.DocumentChanged(sender, e)
    End Sub
End Class
