' Keeps the label parameter choices for pipes and junctions, each a dictionary from output
' parameter group to a list of (parameter ID, units) pairs, and moves them to and from a text
' stream. Each save rebuilds its dictionary from the current selection list, then writes one
' "group,ID,units" line per entry followed by a blank line. Each load clears its dictionary and
' reads lines until that blank line or the end of the stream. Because the blank line ends a
' section, pipe and junction sections can share one stream, but they must be loaded in the order
' they were saved. The constructor fills both dictionaries with defaults that stay in use until a
' load replaces them.
Option Strict Off
Option Explicit On

Partial Module COMPDATA

    ''' <summary>
    ''' One instance held by the module; other code reads its dictionaries after a load or save.
    ''' </summary>
    Friend WorkspaceLabelsPref As WorkspaceLabelDefaults = New WorkspaceLabelDefaults 'workspace label defaults

    Friend Class WorkspaceLabelDefaults
        ''' <summary>
        ''' Rebuilds PipeParameters as it writes, so after a save the dictionary mirrors
        ''' CurrentPipeSelectedParameters in list order, grouped by Group.
        ''' </summary>
        Public Sub SavePipePrefsToFile(ByRef writer As System.IO.StreamWriter)
            PipeParameters.Clear()

            Dim config As OutputParamGroupEnum
            Dim Paramater As Integer
            Dim units As String
            For AddIndex As Integer = 0 To CurrentPipeSelectedParameters.Count - 1
                config = CurrentPipeSelectedParameters(AddIndex).Group
                Paramater = CurrentPipeSelectedParameters(AddIndex).ID
                units = CurrentPipeSelectedParameters(AddIndex).Units
                If PipeParameters.Keys.Contains(config) Then
                    PipeParameters(config).Add(Tuple.Create(Paramater, units))
                Else
                    PipeParameters.Add(config, New List(Of Tuple(Of Integer, String)))
                    PipeParameters(config).Add(Tuple.Create(Paramater, units))
                End If
                ' Str gives positive numbers a leading space, which Trim removes; an entry in
                ' group 4 with ID 12 and units "psia" is written as "4,12,psia".
                writer.WriteLine(Str(config).Trim & "," & Str(Paramater).Trim & "," & units)
            Next

            ' This blank line ends the section, and the matching load stops on it.
            writer.WriteLine()

        End Sub
        Public Sub LoadPipePrefsFromFile(ByRef reader As System.IO.StreamReader)
            PipeParameters.Clear()

            Dim config As OutputParamGroupEnum
            Dim paramater As Integer
            Dim units As String

            ' Seeded so the loop is entered; the loop only ends through the Return below, on a
            ' blank line or at the end of the stream, where ReadLine gives Nothing.
            Dim RowString As String = "temp"
            While Not String.IsNullOrEmpty(RowString)
                RowString = reader.ReadLine()
                If String.IsNullOrEmpty(RowString) Then Return
                Dim RowParts As String() = RowString.Split(",")

                ' With Option Strict Off the text converts implicitly to the enum and to Integer.
                ' A non-numeric field throws, and a row with fewer than three fields fails on the
                ' index. The row "4,12,psia" adds (12, "psia") under group 4.
                config = RowParts(0)
                paramater = RowParts(1)
                units = RowParts(2)

                If PipeParameters.Keys.Contains(config) Then
                    PipeParameters(config).Add(Tuple.Create(paramater, units))
                Else
                    PipeParameters.Add(config, New List(Of Tuple(Of Integer, String)))
                    PipeParameters(config).Add(Tuple.Create(paramater, units))
                End If
            End While
        End Sub
        ''' <summary>
        ''' Works like the pipe save, but rebuilds JctParameters from CurrentJctSelectedParameters.
        ''' </summary>
        Public Sub SaveJctPrefsToFile(ByRef writer As System.IO.StreamWriter)
            JctParameters.Clear()

            Dim config As OutputParamGroupEnum
            Dim paramater As Integer
            Dim units As String

            For AddIndex As Integer = 0 To CurrentJctSelectedParameters.Count - 1
                config = CurrentJctSelectedParameters(AddIndex).Group
                paramater = CurrentJctSelectedParameters(AddIndex).ID
                units = CurrentJctSelectedParameters(AddIndex).Units
                If JctParameters.Keys.Contains(config) Then
                    JctParameters(config).Add(Tuple.Create(paramater, units))
                Else
                    JctParameters.Add(config, New List(Of Tuple(Of Integer, String)))
                    JctParameters(config).Add(Tuple.Create(paramater, units))
                End If
                writer.WriteLine(Str(config).Trim & "," & Str(paramater).Trim & "," & units)
            Next
            writer.WriteLine()

        End Sub
        ''' <summary>
        ''' Reads only the rows up to the next blank line, so it must be called at the point in the
        ''' stream where SaveJctPrefsToFile wrote them.
        ''' </summary>
        Public Sub LoadJctPrefsFromFile(ByRef reader As System.IO.StreamReader)
            JctParameters.Clear()

            Dim config As OutputParamGroupEnum
            Dim paramater As Integer
            Dim units As String

            Dim RowString As String = "temp"
            While Not String.IsNullOrEmpty(RowString)
                RowString = reader.ReadLine()
                If String.IsNullOrEmpty(RowString) Then Return
                Dim RowParts As String() = RowString.Split(",")

                config = RowParts(0)
                paramater = RowParts(1)
                units = RowParts(2)

                If JctParameters.Keys.Contains(config) Then
                    JctParameters(config).Add(Tuple.Create(paramater, units))
                Else
                    JctParameters.Add(config, New List(Of Tuple(Of Integer, String)))
                    JctParameters(config).Add(Tuple.Create(paramater, units))
                End If


            End While
        End Sub

        Public PipeParameters As New Dictionary(Of OutputParamGroupEnum, List(Of Tuple(Of Integer, String)))
        Public JctParameters As New Dictionary(Of OutputParamGroupEnum, List(Of Tuple(Of Integer, String)))
        ''' <summary>
        ''' Each dictionary starts with only its special group, holding two IDs with units "None". A
        ''' load clears these defaults, so a file section with no rows leaves the dictionary empty.
        ''' </summary>
        Public Sub New()
            'Setup default preferences
            'these are all special pipe parameters so that they initialize graphed labels correctly.
            PipeParameters.Add(OutputParamGroupEnum.paramGroupPipeSpecial, New List(Of Tuple(Of Integer, String)))
            PipeParameters(OutputParamGroupEnum.paramGroupPipeSpecial).Add(Tuple.Create(Convert.ToInt32(2), "None"))
            PipeParameters(OutputParamGroupEnum.paramGroupPipeSpecial).Add(Tuple.Create(Convert.ToInt32(5), "None"))

            JctParameters.Add(OutputParamGroupEnum.paramGroupJctSpecial, New List(Of Tuple(Of Integer, String)))
            JctParameters(OutputParamGroupEnum.paramGroupJctSpecial).Add(Tuple.Create(Convert.ToInt32(2), "None"))
            JctParameters(OutputParamGroupEnum.paramGroupJctSpecial).Add(Tuple.Create(Convert.ToInt32(3), "None"))

        End Sub
    End Class

End Module
