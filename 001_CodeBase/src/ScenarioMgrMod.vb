Option Strict Off
Option Explicit On

''' <summary>
''' Constants and file helpers shared by the scenario classes and the scenario manager windows.
''' </summary>
Module ScenarioMgrMod

    ''' <summary>
    ''' Done-flag value for a scenario entry already used (None, 0, is not yet used).
    ''' </summary>
    Public Const YES As Integer = 1

    ''' <summary>
    ''' CTagRegister.RegisterType of the junction and the pipe tag registers.
    ''' </summary>
    Public Const JCT_BRANCH_TAG_REGISTER As Integer = 1
    Public Const PIPE_BRANCH_TAG_REGISTER As Integer = 2

    ''' <summary>
    ''' Value types of the sizing control parameters (the ParamType codes of
    ''' Optimization.OptCtrlTypeEnum: 1 integer, 2 real, 3 boolean).
    ''' </summary>
    Public Enum DataTypeScalarEnum
        datatypeScalarlong = 1
        datatypeScalardouble = 2
        datatypeScalarboolean = 3
        datatypeScalarsingle = 5
    End Enum

    ''' <summary>
    ''' Fixed entries of COMPDATA.DatabaseObj: entry 1 holds the section headers of the model file
    ''' (visual report control among them).
    ''' </summary>
    Public Enum E_DATABASE
        eVisualReportControl = 1
    End Enum

    ''' <summary>
    ''' SystemData.VariableProperties: properties vary in pipes and at junctions.
    ''' </summary>
    Public Enum VariableFluidFlags
        FullyVariableProperties = 1
    End Enum

    ''' <summary>
    ''' True while a scenario is loaded only to show its output (the output window going to another
    ''' scenario): SetScenario then skips the archive and loads the output from the output file.
    ''' </summary>
    Public UseOutputFileOnly As Boolean

    ''' <summary>
    ''' Owner handed to READMOD.DisplayErrors with the scenario read errors it shows; Nothing
    ''' (never set here) leaves the choice of window to DisplayErrors.
    ''' </summary>
    Public ppAppHook As Object

    ''' <summary>
    ''' Deletes the file when it exists.
    ''' </summary>
    Public Sub DeleteFile(ByVal FileName As String)
        If Len(FileName) = 0 Then Exit Sub
        If FileExists(FileName) Then Kill(FileName)
    End Sub

    ''' <summary>
    ''' True when the output file name does not carry the model file's name (the output file of a
    ''' model is named after it, e.g. "Pipes_3.out" for "Pipes.aro").
    ''' </summary>
    Public Function OutputFileNameDifferentFromInput(ByVal OutputFileName As String) As Boolean
        Dim ModelName As String
        Dim OutName As String

        ModelName = System.IO.Path.GetFileNameWithoutExtension(Trim(ProjectName))
        OutName = System.IO.Path.GetFileNameWithoutExtension(Trim(OutputFileName))
        If Len(ModelName) = 0 Then Return False
        Return Not OutName.StartsWith(ModelName, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Gives a scenario's output file a name of its own beside the model: the model's name, "_",
    ''' the first free number and the old extension. The file is moved to it (copied when KeepOld is
    ''' set). Returns the new name, or OldName when the file could not be moved.
    ''' </summary>
    Public Function RenameOutFile(ByVal OldName As String, ByVal OldFullPath As String, ByVal KeepOld As Boolean) As String
        Dim ModelName As String
        Dim NewName As String
        Dim NewFullPath As String
        Dim n As Integer

        ModelName = System.IO.Path.GetFileNameWithoutExtension(Trim(ProjectName))
        n = 1
        Do
            NewName = ModelName & "_" & ToSTR(n) & System.IO.Path.GetExtension(OldName)
            NewFullPath = ProjectDir & "\" & NewName
            n = n + 1
        Loop While FileExists(NewFullPath)

        Try
            If KeepOld Then
                FileCopy(OldFullPath, NewFullPath)
            Else
                Rename(OldFullPath, NewFullPath)
            End If
        Catch ex As Exception
            Return OldName
        End Try
        Return NewName
    End Function

    ''' <summary>
    ''' Expand True opens the node and every node above it, so it shows; False closes the node.
    ''' </summary>
    Public Sub ExpandTreeViewAtNode(ByVal Expand As Boolean, ByVal Tree As System.Windows.Forms.TreeView, ByVal Node As System.Windows.Forms.TreeNode)
        Dim AboveNode As System.Windows.Forms.TreeNode

        If Tree Is Nothing Or Node Is Nothing Then Exit Sub
        If Expand Then
            AboveNode = Node.Parent
            Do Until AboveNode Is Nothing
                AboveNode.Expand()
                AboveNode = AboveNode.Parent
            Loop
            Node.Expand()
            Node.EnsureVisible()
        Else
            Node.Collapse()
        End If
    End Sub

    ''' <summary>
    ''' Error number and description for an error message, e.g. " Error 53: File not found".
    ''' </summary>
    Public Function GetErrorInfo(ByVal ErrObj As ErrObject) As String
        If ErrObj Is Nothing Then Return ""
        Return " Error " & ToSTR(ErrObj.Number) & ": " & ErrObj.Description
    End Function

End Module
