Option Explicit On
''' <summary>
''' Fills the property windows' sizing lists from the project's pump lists, control valve lists
''' and pipe size ranges, and the link combos from the pipes, pumps and control valves of the model.
''' Each list item's value is the index of its entry (or the tag of the linked object).
''' </summary>
Partial Module Optimization

    ''' <summary>
    ''' The project's pump lists, value = index into PumpLists.
    ''' </summary>
    Public Sub LoadPumpList(ByRef LocalList As AFTListBox)
        Dim i As Integer

        LocalList.BindStart()
        For i = 1 To NumberOfProjectPumpLists
            LocalList.AFTListAdd(PumpLists(i).ListName, i)
        Next i
        LocalList.BindEnd()
        LocalList.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' The project's control valve lists, value = index into CVLists.
    ''' </summary>
    Public Sub LoadCVList(ByRef LocalList As AFTListBox)
        Dim i As Integer

        LocalList.BindStart()
        For i = 1 To NumberOfProjectCVLists
            LocalList.AFTListAdd(CVLists(i).ListName, i)
        Next i
        LocalList.BindEnd()
        LocalList.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' The project's pipe size ranges, value = index into PipeSizeRange.
    ''' </summary>
    Public Sub LoadPipeSizeRangeList(ByRef LocalList As AFTListBox)
        Dim i As Integer

        LocalList.BindStart()
        For i = 1 To NumberOfProjectPipeSizeRanges
            LocalList.AFTListAdd(PipeSizeRange(i).Name, i)
        Next i
        LocalList.BindEnd()
        LocalList.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' The control valves of the model a valve can be linked to, as "number (name)", value = the
    ''' valve's tag (what LinkData stores).
    ''' </summary>
    Public Sub LoadCVLinkList(ByRef LocalCombo As AFTComboBox)
        Dim i As Integer

        LocalCombo.BindStart()
        For i = 1 To MaxJctIndex
            If JctObj(i).JctType = 9 Then
                LocalCombo.AFTListAdd(JctObj(i).NumberAndName(False, 1, False), JctObj(i).Number)
            End If
        Next i
        LocalCombo.BindEnd()
        LocalCombo.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' The pumps of the model a pump can be linked to, as "number (name)", value = the pump's tag
    ''' (what LinkData stores).
    ''' </summary>
    Public Sub LoadPumpLinkList(ByRef LocalCombo As AFTComboBox)
        Dim i As Integer

        LocalCombo.BindStart()
        For i = 1 To MaxJctIndex
            If JctObj(i).JctType = JunctionTypeEnum.PUMP Then
                LocalCombo.AFTListAdd(JctObj(i).NumberAndName(False, 1, False), JctObj(i).Number)
            End If
        Next i
        LocalCombo.BindEnd()
        LocalCombo.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' The pipes of the model a pipe can be linked to, as "number (name)", value = the pipe's
    ''' tag (what LinkData stores).
    ''' </summary>
    Public Sub LoadPipeLinkList(ByRef LocalCombo As AFTComboBox)
        Dim i As Integer

        LocalCombo.BindStart()
        For i = 1 To MaxPipeIndex
            LocalCombo.AFTListAdd(PipeObj(i).NumberAndName(False, 1, False), PipeObj(i).Number)
        Next i
        LocalCombo.BindEnd()
        LocalCombo.SelectedIndex = -1

    End Sub

End Module
