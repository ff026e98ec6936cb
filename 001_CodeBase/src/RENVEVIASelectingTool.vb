' Overrides the selecting tool so that DoSelect ignores a click made with Control or Shift held,
' and passes every other click to the standard GoDiagram selection handling.
Imports Northwoods.Go

<Serializable()> Public Class RENVEVIASelectingTool

    Inherits GoToolSelecting

    Public Sub New(ByVal v As GoView)
        MyBase.New(v)
    End Sub

    Public Overrides Sub Start()
        MyBase.Start()
    End Sub

    Public Overrides Sub [Stop]()
        MyBase.Stop()
    End Sub


    Public Overrides Sub DoSelect(ByVal evt As Northwoods.Go.GoInputEventArgs)

        Dim obj As GoObject = View.PickObject(True, False, evt.DocPoint, True)

        If evt.Control Or evt.Shift Then
            Return
        Else
            MyBase.DoSelect(evt)
        End If

    End Sub


End Class
