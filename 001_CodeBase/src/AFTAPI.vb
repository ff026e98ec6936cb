' Exposes the running desktop application to remote callers as a WCF service. HostOpen publishes
' AFTAPIService at a fixed local HTTP address with metadata turned on, but only when the process
' has Administrator rights, and HostClose shuts the host down. Every operation works on the same
' global state the user interface uses: the PipeObj and JctObj arrays, ScenarioMgr, SystemData,
' ModelSavedFlag and forms such as FORMMDI and FORMWorkspace. A call therefore acts on whatever
' model is open at that moment. Most edit operations report success as an empty string and failure
' as an error text, and reads return XML built in the instance's ReturnXML writer. Reads and
' writes of values first resolve a tag to an array index, then gather parameter data, then (for
' writes) apply the change, and only then serialise the object, parameter and error elements.
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Security.Permissions
Imports System.Reflection
Imports System.Security
Imports System.Security.Principal

''' <summary>
''' The two Friend flags below are module-level, so they are shared by every service instance and by
''' the rest of the application while a call is in progress.
''' </summary>
Module AFTAPI

    ''' <summary>
    ''' Created by HostOpen and left Nothing until then; HostClose tests for Nothing, so it can be
    ''' called even when opening never got this far.
    ''' </summary>
    Public AFTControlServiceHost As ServiceHost 'AFT Control service host
    ''' <summary>
    ''' Raised by AFTAPIStartRun just before FORMMDI.MNU_AnalysisRun and lowered once that handler
    ''' returns normally.
    ''' </summary>
    Friend APIRun As Boolean = False 'Used to tell the API whether or not to run the current scenario.
    ''' <summary>
    ''' Raised at the start of AFTAPIOpenExistingModel and lowered once the open completes without
    ''' an exception.
    ''' </summary>
    Friend APICall As Boolean = False 'Used to ignore the normal shutdown procedure when calling an action that leads to a shutdown call.


    ''' <summary>
    ''' Builds the host, attaches a metadata behaviour and opens it only when the current Windows
    ''' identity is in the built-in Administrators role. Returns True only after Open succeeds. A
    ''' refusal and any exception both return False, and each is shown to the user in a message box
    ''' instead of being thrown to the caller.
    ''' </summary>
    Public Function HostOpen() As Boolean

        Try

            'Create OperationContract for data exchange
            Dim bindingAddress As New System.Uri("http://localhost:8888/AFTControl") 'local address of the service
            ' HttpGetEnabled lets clients fetch the service description with a plain HTTP GET at
            ' the base address, which proxy generators use to learn the IAFTAPI contract.
            Dim AFTControlserviceMetadata As New System.ServiceModel.Description.ServiceMetadataBehavior
            AFTControlserviceMetadata.HttpGetEnabled = True
            ' The host receives the service type, not an instance, so WCF constructs AFTAPIService
            ' objects itself and each one runs New to get its own ReturnXML writer.
            AFTControlServiceHost = New ServiceHost(GetType(AFTAPIService), {bindingAddress})
            ' Exported metadata uses WS-Policy 1.5 for its policy assertions.
            AFTControlserviceMetadata.MetadataExporter.PolicyVersion = PolicyVersion.Policy15
            ' The behaviour is added before Open because a host's description can no longer be
            ' changed once it is open.
            AFTControlServiceHost.Description.Behaviors.Add(AFTControlserviceMetadata)

            'Check Elevated Status
            Dim Identity = Principal.WindowsIdentity.GetCurrent() 'NOTE: in .net 4.5, should just do System.Security.Principal.WindowIdentity.GetCurrent()
            Dim Principal1 = New Principal.WindowsPrincipal(Identity)
            ' Under UAC an administrator's filtered token fails this role check, so in practice
            ' the host opens only from an elevated process.
            Dim isElevated As Boolean = Principal1.IsInRole(Principal.WindowsBuiltInRole.Administrator)

            'Open Control Service, warning if it's not being opened with elevated privileges
            If isElevated = True Then
                ' Open starts the HTTP listener; if it fails, control jumps to the Catch, which
                ' also yields False.
                AFTControlServiceHost.Open()
                HostOpen = True
            Else
                MsgBox("You need to run this application as an administrator to use the AFT API Service")
                HostOpen = False
            End If


        Catch ex As Exception

            'There was a problem opening up the service
            MsgBox(ex.Message)
            ' Errors from building the host and from Open both end here, so the caller sees only
            ' False and the user sees the exception message.
            HostOpen = False

        End Try

    End Function

    ''' <summary>
    ''' Closes the host if one was created; exceptions from Close are swallowed, so shutdown code
    ''' can call this without checking state first.
    ''' </summary>
    Public Sub HostClose()

        Try

            'Check if service is opened
            If AFTControlServiceHost Is Nothing Then Exit Sub

            'Close the Control Service Host
            AFTControlServiceHost.Close()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Service class behind IAFTAPI. Each operation reads or changes the application's global
    ''' model, scenario and form state directly, and the XML-returning operations build their reply
    ''' in this instance's ReturnXML writer.
    ''' </summary>
    Public Class AFTAPIService
        Implements AFTAPI.IAFTAPI

        ''' <summary>
        ''' Holds the reply being built. AFTAPIGetValue and AFTAPISetValue replace it with a new
        ''' writer before writing, while AFTAPIGetAllObjects and AFTAPIGetCurrentModelAndScenario
        ''' write into it as it stands.
        ''' </summary>
        Private ReturnXML As FileIO_Mod.XMLStringWriter

        Public Sub New()
            ReturnXML = New FileIO_Mod.XMLStringWriter
        End Sub

        ''' <summary>
        ''' Starts the analysis through the same menu handler the user interface uses, with APIRun
        ''' raised around the call. Returns NoErrors (-1) when the handler returns and Errors (-2)
        ''' when it throws.
        ''' </summary>
        Public Function AFTAPIStartRun() As CodeBase.AFTAPI.ActionErrorEnum Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIStartRun
            Try
                APIRun = True
                FORMMDI.MNU_AnalysisRun()
                APIRun = False
                Return ActionErrorEnum.NoErrors
            Catch ex As Exception
                Return ActionErrorEnum.Errors
            End Try

        End Function

        ''' <summary>
        ''' Asks the iteration form to cancel only when AFTAPIModelRunStatus reports Running; when
        ''' nothing is running the call does nothing and still reports NoErrors.
        ''' </summary>
        Public Function AFTAPICancelRun() As CodeBase.AFTAPI.ActionErrorEnum Implements CodeBase.AFTAPI.IAFTAPI.AFTAPICancelRun
            If AFTAPIModelRunStatus() = CodeBase.AFTAPI.SolverStatus.Running Then
                FORMIterate.APICancel()
            End If
            Return ActionErrorEnum.NoErrors
        End Function

        ''' <summary>
        ''' Replays the new-model menu sequence: it refuses while the open model has unsaved
        ''' changes, then tears down the current project and sets up an empty one. A failure comes
        ''' back as the exception message.
        ''' </summary>
        Public Function AFTAPICreateNewModel() As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPICreateNewModel

            Try

                'Check the current model's saved status
                Dim FileAccessError As FileAccessErrorEnum = If(ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput Or ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired, FileAccessErrorEnum.ModelNotSaved, FileAccessErrorEnum.NoErr)

                'Throw an error if there is one
                If FileAccessError Then
                    Throw New Exception(ErrEnumToStr(FileAccessError))
                End If

                'This is from the mnu_newmodel_click command in frm_mdi

                FileIO_Mod.DeleteRecoveryFile()
                ' The recent-files list is written and the menus refreshed while the old project
                ' is still loaded, before ClearModelObjects empties it.
                FileIO_Mod.Write_INI_Lastfiles()
                FileIO_Mod.Update_LastFileOnMenus()
                Call Workspace_Mod.ClearModelObjects()
                ' All five readiness flags go into ClearOutputWindows as False, describing a state
                ' with no diagram, scenario, analysis or results ready.
                Dim MainDiagramInfoIsReady As Boolean = False
                Dim VRInfoIsReady As Boolean = False
                Dim ScenarioDefined As Boolean = False
                Dim AnalysisIsReady As Boolean = False
                Dim ResultsObtained As Boolean = False
                ClearOutputWindows(MainDiagramInfoIsReady, VRInfoIsReady, ScenarioDefined, AnalysisIsReady, ResultsObtained)
                ' ProjectPathName still names the project being closed, so this lock file belongs
                ' to the old model. Its attributes are reset to Normal first because Kill fails on
                ' a read-only file.
                Dim AFTPrjFullPathLocked As String = ProjectPathNameLocked(ProjectPathName)
                If System.IO.File.Exists(AFTPrjFullPathLocked) Then
                    System.IO.File.SetAttributes(AFTPrjFullPathLocked, System.IO.FileAttributes.Normal)
                    Kill(AFTPrjFullPathLocked)
                End If
                ' New project objects are set up only after the old objects and the lock file are
                ' gone. The scenario control, workspace view and layers are reinitialised
                ' afterwards so the forms show the new empty project.
                Call Workspace_Mod.InitializeProjectObjects()
                Call Workspace_Mod.SetupNewProject()
                FORMMDI.ScenarioMgrControl1.initialize()
                FORMWorkspace.ClearLastView()
                Workspace_Layers_Module.InitializeLayers(True, False)
                FORMMDI.WorkspaceLayers.AnimLayerVisibleCheck()

            Catch ex As Exception
                Return ex.Message
            End Try

        End Function

        ''' <summary>
        ''' Opens a model file in place of the current one by replaying the open-model menu
        ''' sequence. Returns "" on success or the error text otherwise, with APICall raised while
        ''' the open runs.
        ''' </summary>
        Public Function AFTAPIOpenExistingModel(FullFilePath As String) As String Implements AFTAPI.IAFTAPI.AFTAPIOpenExistingModel

            APICall = True

            Try

                'Check for errors
                Dim FileAccessError As FileAccessErrorEnum

                ' Checks run in a fixed order and the first hit wins: a missing file gives
                ' InvalidPath (1), an existing lock file for the path gives FileLocked (4), and
                ' unsaved changes in the open model give ModelNotSaved (6). Example: a file that
                ' exists and is locked, while the current model is also unsaved, reports only
                ' "Error: File locked".
                If Not System.IO.File.Exists(FullFilePath) Then
                    FileAccessError = FileAccessErrorEnum.InvalidPath
                ElseIf System.IO.File.Exists(ProjectPathNameLocked(FullFilePath)) Then
                    FileAccessError = FileAccessErrorEnum.FileLocked
                ElseIf ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput Or ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Then
                    FileAccessError = FileAccessErrorEnum.ModelNotSaved
                Else
                    FileAccessError = FileAccessErrorEnum.NoErr
                End If

                'Throw an error if there is one
                If FileAccessError Then
                    Throw New Exception(ErrEnumToStr(FileAccessError))
                End If

                'This is from the mnu_openmodel_click command in frm_mdi
                ProjectPathName = FullFilePath
                ' ProjectName is cut from the full path using the position of its last backslash.
                ' ProjectPathName was switched to the new file just above, so everything below
                ' works against the new path.
                ProjectName = RightX(FullFilePath, InStrRev(FullFilePath, "\"))
                ' The layers import flyout is disabled and hidden before the old objects are
                ' cleared.
                CanShowLayersImportFlyout = False
                FORMMDI.WorkspaceLayers.HideImportInfoFlyout()
                Workspace_Mod.ClearModelObjects()
                Dim MainDiagramInfoIsReady As Boolean = False
                Dim VRInfoIsReady As Boolean = False
                Dim ScenarioDefined As Boolean = False
                Dim AnalysisIsReady As Boolean = False
                Dim ResultsObtained As Boolean = False
                ' As in AFTAPICreateNewModel, the output windows are cleared with every readiness
                ' flag False before new project objects are initialised.
                Graphics.ClearOutputWindows(MainDiagramInfoIsReady, VRInfoIsReady, ScenarioDefined, AnalysisIsReady, ResultsObtained)
                Workspace_Mod.InitializeProjectObjects()
                ' The build file is read only when the project name does not contain ".asf"; a
                ' name that contains it leaves the freshly initialised objects as they are.
                If ProjectName.IndexOf(".asf") >= 0 Then
                Else
                    Dialog_Mod.OpenNamedBuildFile()
                End If
                ' The workspace view is recorded and the undefined-objects lists are loaded after
                ' the file has been read.
                FORMWorkspace.SaveLastWorkspaceView(False)
                FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()
                ' A model just loaded from disk matches its file, so the flag is set to saved and
                ' the next unsaved check in another call passes.
                ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved

            Catch ex As Exception
                Return ex.Message
            End Try

            ' Reached only when no exception was thrown; the Catch returns before this line.
            APICall = False

            Return "" 'If no error is thrown

        End Function

        ''' <summary>
        ''' Saves under a new name: the file becomes ParentDirPath\FileName.aro. The call fails if
        ''' the directory is missing or that file already exists.
        ''' </summary>
        Public Function AFTAPISaveModel(FileName As String, ParentDirPath As String) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPISaveModel

            Return WriteModel(FileName, ParentDirPath)

        End Function

        ''' <summary>
        ''' Saves over the current project file; in this mode WriteModel skips every path check.
        ''' </summary>
        Public Function AFTAPIOverwriteModel() As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIOverwriteModel

            Return WriteModel("", "", True)

        End Function

        ''' <summary>
        ''' Reads one parameter of one pipe or junction and returns it as XML. The tag is resolved
        ''' to an array index first because the parameter lookup needs that index. An unknown tag or
        ''' unsupported type still produces a complete reply, with ERR values and an error text.
        ''' </summary>
        Public Function AFTAPIGetValue(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer, ParameterID As CodeBase.AFTAPI.GetParameters) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIGetValue

            'Create APIGetInfo Object
            Dim APIData As New FileIO_Mod.APIGetInfo(ObjectType, ObjectTag, ParameterID)

            'Construct an APIObjectInfo
            APIGetObjectData(APIData.ObjectInfo)

            'Construct an APIParameterInfo
            APIGetParameterData(APIData.ObjectInfo, APIData.ParamInfo)

            'Initialize ReturnXML - This holds the XML that will be dumped to the web service
            ReturnXML = New FileIO_Mod.XMLStringWriter
            ' A new writer was created just above, so no text from an earlier reply carries over.
            ' Result and the Get element opened below stay open until CloseAllOpenedElements.
            ReturnXML.BeginElement("Result")
            ReturnXML.AddFullElement("version", "1.0")

            'Add Get Tag
            ReturnXML.BeginElement("Get")

            'Add Object Tag
            BuildObjectXML(APIData.ObjectInfo)

            'Add Parameter Tag
            BuildParameterXML(APIData.ParamInfo)

            'Check for error
            If APIData.ObjectInfo.ObjError = "None" Then
                ' Only one error element is written. An ObjError of "None" means the object lookup
                ' succeeded, and then the parameter error is reported. Otherwise the object error
                ' is reported, so a missing object is named instead of the parameter failure it
                ' causes.
                ReturnXML.AddFullElement("error", APIData.ParamInfo.ParamError)
            Else
                ReturnXML.AddFullElement("error", APIData.ObjectInfo.ObjError)
            End If

            ' Closes Get and Result together, which is why the Get element opened above has no
            ' matching EndElement.
            ReturnXML.CloseAllOpenedElements()


            'Put the XML on the web service
            Return ReturnXML.ToString

        End Function

        ''' <summary>
        ''' Running takes priority, so a form in the middle of a solution reports Running even if
        ''' output from an earlier run exists. AndAlso keeps SolutionFormStatus from being read when
        ''' FORMIterate is Nothing.
        ''' </summary>
        Public Function AFTAPIModelRunStatus() As CodeBase.AFTAPI.SolverStatus Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIModelRunStatus

            If Not (FORMIterate Is Nothing) AndAlso FORMIterate.SolutionFormStatus = IterateForm.solutionformEnum.solutionformRunning Then
                Return SolverStatus.Running

            ElseIf OutputData.IsThereOutput Then
                Return SolverStatus.NotRunningOutputExists

            Else
                Return SolverStatus.NotRunningNoOutput

            End If

        End Function

        ''' <summary>
        ''' The four typed Set operations differ only in the declared type of ChangeValue. Each one
        ''' boxes the value into Object and forwards it to AFTAPISetValue, where the runtime type
        ''' decides, for pipes, between the string and numeric paths.
        ''' </summary>
        Public Function AFTAPISetIntValue(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer, ParameterID As CodeBase.AFTAPI.SetParameters, ChangeCode As CodeBase.AFTAPI.SetType, ChangeValue As Integer, Optional ChangeUnits As String = Nothing) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPISetIntValue
            Return AFTAPISetValue(ObjectType, ObjectTag, ParameterID, ChangeCode, ChangeValue, ChangeUnits)
        End Function

        Public Function AFTAPISetFloatValue(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer, ParameterID As CodeBase.AFTAPI.SetParameters, ChangeCode As CodeBase.AFTAPI.SetType, ChangeValue As Single, Optional ChangeUnits As String = Nothing) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPISetFloatValue
            Return AFTAPISetValue(ObjectType, ObjectTag, ParameterID, ChangeCode, ChangeValue, ChangeUnits)
        End Function

        Public Function AFTAPISetDoubleValue(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer, ParameterID As CodeBase.AFTAPI.SetParameters, ChangeCode As CodeBase.AFTAPI.SetType, ChangeValue As Double, Optional ChangeUnits As String = Nothing) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPISetDoubleValue
            Return AFTAPISetValue(ObjectType, ObjectTag, ParameterID, ChangeCode, ChangeValue, ChangeUnits)
        End Function

        Public Function AFTAPISetStringValue(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer, ParameterID As CodeBase.AFTAPI.SetParameters, ChangeCode As CodeBase.AFTAPI.SetType, ChangeValue As String, Optional ChangeUnits As String = Nothing) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPISetStringValue
            Return AFTAPISetValue(ObjectType, ObjectTag, ParameterID, ChangeCode, ChangeValue, ChangeUnits)
        End Function

        ''' <summary>
        ''' Changes one parameter and returns XML describing the change. Order matters:
        ''' APIGetObjectData supplies the index, then APIGetParameterData fills ParamInfo, including
        ''' the ChangeParamEquivalentID the change call needs, and only then is the change applied.
        ''' </summary>
        Public Function AFTAPISetValue(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer, ParameterID As CodeBase.AFTAPI.SetParameters, ChangeCode As CodeBase.AFTAPI.SetType, ChangeValue As Object, Optional ChangeUnits As String = Nothing) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPISetValue

            'Create APISetInfo Object
            Dim SetData As New FileIO_Mod.APISetInfo(ObjectType, ObjectTag, ParameterID, ChangeCode, ChangeValue, ChangeUnits)

            'Construct an APIObjectInfo
            APIGetObjectData(SetData.ObjectInfo)

            'Construct an APIParameterInfo
            APIGetParameterData(SetData.ObjectInfo, SetData.ParamInfo)

            ' Does nothing when the object index is below 1, so an unknown tag leaves the model
            ' untouched while the reply still carries the error text.
            APISetParamAndGetAuxParameterData(SetData)

            'Initialize ReturnXML - This holds the XML that will be dumped to the web service
            ReturnXML = New FileIO_Mod.XMLStringWriter
            ' A fresh writer, as in AFTAPIGetValue. In a Set reply the auxiliary type,
            ' previousValue and userValue elements come before Object and Parameter.
            ReturnXML.BeginElement("Result")
            ReturnXML.AddFullElement("version", "1.0")

            'Add Set Tag
            ReturnXML.BeginElement("Set")

            'Add Aux Parameter Tags
            BuildAuxParameterXML(SetData)

            'Add Object Tag
            BuildObjectXML(SetData.ObjectInfo)

            'Add Parameter Tag
            BuildParameterXML(SetData.ParamInfo)

            'Check for error
            If SetData.ObjectInfo.ObjError = "None" Then
                ' Error selection works as in AFTAPIGetValue: the parameter error is used when the
                ' object was found, otherwise the object error.
                ReturnXML.AddFullElement("error", SetData.ParamInfo.ParamError)
            Else
                ReturnXML.AddFullElement("error", SetData.ObjectInfo.ObjError)
            End If

            ' Closes Set and Result in one step.
            ReturnXML.CloseAllOpenedElements()

            'Put the XML on the web service
            Return ReturnXML.ToString

        End Function

        ''' <summary>
        ''' Lists every pipe and then every junction, each with name, number and array index;
        ''' junctions also carry their type as the name of a JunctionTypeEnum member. No new writer
        ''' is created here, so the output is appended to whatever ReturnXML already holds.
        ''' </summary>
        Public Function AFTAPIGetAllObjects() As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIGetAllObjects

            'NOTE: returns all pipes first, then all junctions
            'NOTE: described by name and number
            'NOTE: no XML averts are used because you can only get good data at this point - there is no wrong way to call this function

            'Set up base
            ReturnXML.BeginElement("Result")
            ReturnXML.AddFullElement("version", "1.0")

            'Add all pipes
            For i As Integer = 1 To MaxPipeIndex
                ' Indexes run from 1 to MaxPipeIndex, so slot 0 of PipeObj is never listed. With
                ' MaxPipeIndex at 0 no pipe element is written at all.
                ReturnXML.BeginElement("pipe")
                ReturnXML.AddFullElement("name", PipeObj(i).Name)
                ReturnXML.AddFullElement("number", PipeObj(i).Number)
                ' The index is the object's slot in PipeObj, while number is the tag that
                ' CreateNewPipe stores in Number. Operations such as AFTAPIGetValue and
                ' AFTAPIRemoveObject take the tag, not the index.
                ReturnXML.AddFullElement("index", i)
                ReturnXML.EndElement()
            Next

            'Add all junctions
            For i As Integer = 1 To MaxJctIndex
                ReturnXML.BeginElement("junction")
                ReturnXML.AddFullElement("name", JctObj(i).Name)
                ReturnXML.AddFullElement("number", JctObj(i).Number)
                ' JctType is cast to JunctionTypeEnum so that ToString yields the member name
                ' instead of its integer.
                ReturnXML.AddFullElement("type", (CType(JctObj(i).JctType, JunctionTypeEnum)).ToString)
                ReturnXML.AddFullElement("index", i)
                ReturnXML.EndElement()
            Next

            'Close base
            ReturnXML.CloseAllOpenedElements()

            'Dump to web service
            Return ReturnXML.ToString

        End Function

        ''' <summary>
        ''' Deletes a pipe or junction by tag. A tag that does not resolve (index 0) returns "Error:
        ''' Invalid tag", and any other object type returns "Error: Invalid object type". A delete
        ''' that was attempted returns "", whatever ErrorNumber holds afterwards.
        ''' </summary>
        Public Function AFTAPIRemoveObject(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIRemoveObject

            'NOTE: at this time, only pipes and junctions can be resolved and deleted

            'For pipes
            Dim DeleteIndex As Integer
            ' ErrorNumber is passed into the delete routines and not read after them.
            Dim ErrorNumber As Integer
            If ObjectType = AFTAPI.ObjectType.Pipe Then

                'Get pipe index
                DeleteIndex = PipeIndexFromTag(ObjectTag)

                'Check to see if a pipe with the given index exists - Return error if it doesn't
                If DeleteIndex = 0 Then
                    Return "Error: Invalid tag"
                Else
                    'Delete the pipe
                    ErrorNumber = -1 'Doesn't matter - SwitchAndDelPipe fills alternative with this number if the commands isn't successful. Here it literally doesn't have to be successful (within API). The function would always be called with a pipe tag that has been verified to exist so no weirdness.
                    SwitchAndDelPipe(DeleteIndex, ErrorNumber, True)
                    Return ""
                End If

            ElseIf ObjectType = AFTAPI.ObjectType.Junction Then

                'Get junction index
                Dim Index As Integer = JctIndexFromTag(ObjectTag)

                'Check to see if a junction with the given index exists - Return error if it doesn't
                If Index = 0 Then
                    Return "Error: Invalid tag"
                Else
                    'Delete the junction
                    ErrorNumber = -1 'Doesn't matter - SwitchAndDelPipe fills alternative with this number if the commands isn't successful. Here it literally doesn't have to be successful (within API). The function would always be called with a pipe tag that has been verified to exist so no weirdness.
                    SwitchAndDelJct(Index, ErrorNumber, False, True)
                    Return ""
                End If

            Else
                Return "Error: Invalid object type"

            End If

        End Function

        ''' <summary>
        ''' Adds a junction at diagram coordinates. The Double coordinates become CreateNewJct's
        ''' Integer parameters through VB's round-half-to-even conversion, so 10.5 becomes 10 and
        ''' 11.5 becomes 12. The reply is "ERR" when CreateNewJct returns -1 and "" otherwise.
        ''' </summary>
        Public Function AFTAPIAddJctByCoords(JctType As CodeBase.GlobalMod.JunctionTypeEnum, ObjectTag As Integer, XCoord As Double, YCoord As Double) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIAddJctByCoords

            Dim JctIndex As Integer = CreateNewJct(JctType, ObjectTag, XCoord, YCoord)
            If JctIndex = -1 Then
                Return "ERR"
            Else
                Return ""
            End If


        End Function

        ''' <summary>
        ''' Adds a junction at one end of an existing pipe found by tag through PipeTagRegister. The
        ''' junction goes on the first point of the pipe's link for "Inlet" or the last point for
        ''' "Outlet". Any other PipeInletOutlet text returns "ERR" before anything is created.
        ''' </summary>
        Public Function AFTAPIAddJct(JctType As CodeBase.GlobalMod.JunctionTypeEnum, ObjectTag As Integer, ConnectToPipeTag As Integer, PipeInletOutlet As String) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIAddJct

            Dim XCoord As Integer
            Dim YCoord As Integer

            'Find point to put junction
            Dim Link As Northwoods.Go.GoLink = PipeObj(PipeTagRegister.GetObjIndexFromTag(ConnectToPipeTag)).GoPipe.RealLink
            Dim pt As PointF

            If PipeInletOutlet = "Inlet" Then

                pt = CType(Link, Northwoods.Go.GoStroke).GetPoint(0)
                ' CType to Integer rounds the Single coordinate half-to-even, so 7.5 becomes 8 and
                ' 6.5 becomes 6.
                XCoord = CType(pt.X, Integer)
                YCoord = CType(pt.Y, Integer)

            ElseIf PipeInletOutlet = "Outlet" Then

                ' The outlet is the last point, at index PointsCount - 1; a link drawn with three
                ' points has its outlet at index 2.
                pt = CType(Link, Northwoods.Go.GoStroke).GetPoint(CType(Link, Northwoods.Go.GoStroke).PointsCount - 1)
                XCoord = CType(pt.X, Integer)
                YCoord = CType(pt.Y, Integer)

            Else

                'NOTE: if it's not an Inlet or an Outlet, throw error
                Return "ERR"

            End If

            ' The junction is placed at that end point and gets its own tag; the pipe is
            ' identified only by ConnectToPipeTag.
            Dim JctIndex As Integer = CreateNewJct(JctType, ObjectTag, XCoord, YCoord)

            If JctIndex = -1 Then
                Return "ERR"
            Else
                Return ""
            End If

        End Function

        ''' <summary>
        ''' Adds a pipe between two coordinate pairs. As in AFTAPIAddJctByCoords, the Doubles are
        ''' rounded half-to-even to Integer on the way into CreateNewPipe, and a -1 from it becomes
        ''' "ERR".
        ''' </summary>
        Public Function AFTAPIAddPipeByCoords(ObjectTag As Integer, FromXCoord As Double, FromYCoord As Double, ToXCoord As Double, ToYCoord As Double) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIAddPipeByCoords

            'Create New Pipe
            Dim PipeIndex As Integer = CreateNewPipe(ObjectTag, FromXCoord, FromYCoord, ToXCoord, ToYCoord)

            If PipeIndex = -1 Then
                Return "ERR"
            Else
                Return ""
            End If

        End Function

        ''' <summary>
        ''' Adds a pipe whose two ends are placed at the centres of two existing junctions, each
        ''' found by tag through JctTagRegister. The new pipe gets its own tag, ObjectTag.
        ''' </summary>
        Public Function AFTAPIAddPipe(ObjectTag As Integer, ConnectFromJctTag As Integer, ConnectToJctTag As Integer) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIAddPipe

            'Find coords to put pipe
            Dim FromX As Integer
            Dim FromY As Integer
            Dim ToX As Integer
            Dim ToY As Integer

            'Get the centers of the two junctions
            Dim pt As PointF = GlobalDeclarations.JctObj(JctTagRegister.GetObjIndexFromTag(ConnectFromJctTag)).GoJunction.Center
            ' CInt rounds the centre coordinates half-to-even, so a centre at (120.5, 40.5)
            ' becomes (120, 40).
            FromX = CInt(pt.X)
            FromY = CInt(pt.Y)
            pt = GlobalDeclarations.JctObj(JctTagRegister.GetObjIndexFromTag(ConnectToJctTag)).GoJunction.Center
            ToX = CInt(pt.X)
            ToY = CInt(pt.Y)

            'Create New Pipe
            Dim PipeIndex As Integer = CreateNewPipe(ObjectTag, FromX, FromY, ToX, ToY)

            If PipeIndex = -1 Then
                Return "ERR"
            Else
                Return ""
            End If

        End Function

        ''' <summary>
        ''' Sets material, nominal size and type as three string sets, then reads the inside
        ''' diameter for that combination from PipeMaterialList and writes it as PipeID. The three
        ''' string sets come first so the pipe's own material data is in place before the diameter
        ''' is written.
        ''' </summary>
        Public Function AFTAPISetPipeMaterialInfo(PipeTag As Integer, NewMaterial As String, NewSize As String, NewType As String) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPISetPipeMaterialInfo

            AFTAPISetStringValue(AFTAPI.ObjectType.Pipe, PipeTag, AFTAPI.SetParameters.PipeMaterial, SetType.SetEqualTo, NewMaterial)
            AFTAPISetStringValue(AFTAPI.ObjectType.Pipe, PipeTag, AFTAPI.SetParameters.PipeNominalSizeSet, SetType.SetEqualTo, NewSize)
            AFTAPISetStringValue(AFTAPI.ObjectType.Pipe, PipeTag, AFTAPI.SetParameters.PipeNominalTypeSet, SetType.SetEqualTo, NewType)

            'Set pipe ID directly
            Dim ID As Single
            ' Lookup chain: material index from the name, then size index within that material,
            ' then type index within that size, all resolved from the same three strings.
            ' GetMatNameIndex(NewMaterial) is evaluated four times here and all four give the same
            ' entry.
            With PipeMaterialList(GetMatNameIndex(NewMaterial)).PipeSize(PipeMaterialList(GetMatNameIndex(NewMaterial)).GetSizeIndex(NewSize)).PipeType(PipeMaterialList(GetMatNameIndex(NewMaterial)).PipeSize(PipeMaterialList(GetMatNameIndex(NewMaterial)).GetSizeIndex(NewSize)).GetTypeIndex(NewType))
                ID = .ID
            End With
            ' The Single diameter is widened to Double for AFTAPISetDoubleValue and applied with
            ' SetEqualTo.
            AFTAPISetDoubleValue(AFTAPI.ObjectType.Pipe, PipeTag, AFTAPI.SetParameters.PipeID, SetType.SetEqualTo, ID)

        End Function

        ''' <summary>
        ''' Replaces the project fluid with one standard fluid at a given temperature. The enum is
        ''' turned into its display name, and the first custom-fluid entry with FluidType 1 and
        ''' exactly that name is copied into a new CFluid. SystemData is then reset to hold only
        ''' that fluid, and its density, viscosity and vapour pressure are computed at Temperature.
        ''' </summary>
        Public Function AFTAPISetFluid(Fluid As CodeBase.AFTAPI.AFTStandardFluids, Temperature As Double) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPISetFluid

            'Get fluid name
            Dim FluidName As String = EnumToFluidName(Fluid)

            'Get actual property data
            Dim System As New CFluid

            'Get the custom fluid array index
            Dim FluidIndex As Integer
            Dim TmpSG As Integer

            ' The loop stops at the first match. If no entry matches, FluidIndex stays 0 and the
            ' new CFluid keeps whatever state its constructor gave it.
            For i As Integer = 1 To NumCustomFluids

                With CustomFluidObj(i)
                    If .FluidType = 1 And .FluidName = FluidName Then
                        System.CopyMeFromFluidData(CustomFluidObj(i))
                        FluidIndex = i
                        ' SetUpCustomData runs on the matched database entry here and again on the
                        ' project's copy below, with TmpSG passed to both.
                        .SetUpCustomData(TmpSG, True)

                        Exit For
                    End If

                End With

            Next

            'Set up the project
            With SystemData

                ' ReDim discards any earlier project fluids. Only slot 1 is filled, which matches
                ' NumberOfProjectFluids = 1.
                ReDim .ProjectFluid(1)
                .ProjectFluid(1) = System
                .NumberOfProjectFluids = 1
                .DatabaseSource = 1   'fluids in fluid properties database
                .Temperature = Temperature
                ' SystemData and the project fluid both label the temperature "deg. R", so the
                ' Temperature argument is taken as degrees Rankine.
                .TemperatureUnits = "deg. R"
                .ProjectFluid(1).TemperatureUnits = "deg. R"
                .ProjectFluid(1).SetUpCustomData(TmpSG, True)

            End With

            'Calculate fluid data
            CalculateFluidProperties(Temperature, FluidIndex)

            'Update Checklist
            Dim dataComplete As New AnalysisSetup.DataComplete
            ' The checklist is refreshed last so that it reflects the fluid data just written.
            dataComplete.UpdateChecklistStatus()

        End Function

        ''' <summary>
        ''' Adds a child scenario under ParentFullPath. One pass over all scenarios checks both that
        ''' the parent exists and that no child of that parent already has the name. The parent
        ''' error is reported before the name error, and the separator check comes after both.
        ''' </summary>
        Public Function AFTAPICreateScenario(ParentFullPath As String, ChildScenarioName As String) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPICreateScenario

            Dim a As Integer
            Dim ParentExists As Boolean = False
            Dim NameIsUnique As Boolean = True

            With ScenarioMgr

                'Check to see if the parent path exists and if the new name is unique
                For a = 1 To .NumScenarios

                    'Check Parent Path
                    If .Scenario(a).FullPath = ParentFullPath Then
                        ParentExists = True
                    End If

                    'Check that name is unique
                    If .Scenario(a).Name = ChildScenarioName And .Scenario(a).Parent = ParentFullPath Then NameIsUnique = False

                Next

                'Throw error if parent path is invalid
                If Not ParentExists Then
                    Return "Error: Invalid parent path"
                End If

                'Throw error if child name is not unique
                If Not NameIsUnique Then
                    Return "Error: Scenario with given name and path already exists"
                End If

            End With

            'Check to see if the new name has any illegal characters - In this case the path separator character
            If ChildScenarioName.Contains(ScenarioMgr.ScenarioPathSeparator) Then
                ' The separator is forbidden because CreateScenario builds the child's path as
                ' parent & separator & name, so a name containing it would read as a deeper path.
                Return "Error: `" & ScenarioMgr.ScenarioPathSeparator & "` is an illegal character for scenario names"
            End If

            'Create the scenario
            Return CreateScenario(ParentFullPath, ChildScenarioName)

        End Function


        ''' <summary>
        ''' Does the actual creation after AFTAPICreateScenario has validated the names. It copies
        ''' the parent's data into the child, makes the child both the current and the workspace
        ''' scenario, and returns "" or "Error".
        ''' </summary>
        Private Function CreateScenario(ParentPath As String, ChildName As String) As String

            Dim ParentIndex As Integer
            Dim ChildIndex As Integer
            Dim ChildPath As String
            Dim ErrNum As Integer

            'Get the parent index
            ParentIndex = ScenarioMgr.GetScenarioIndex(ParentPath)

            ' The wait cursor is reset on both exits below.
            Cursor.Current = Cursors.WaitCursor

            ' The current scenario's data is stored first, before any scenario is added or copied.
            With ScenarioMgr

                'store current scenario data
                .UpdateCurrentScenario(True, True)

                'add new scenario and update scenario manager, scenario, and scenario mgr contorl data
                ChildPath = ParentPath & .ScenarioPathSeparator & ChildName
                ' Example: parent path P and name C give ChildPath P & separator & C. The path is
                ' looked up again right after, so a failed add is caught either by a nonzero
                ' ErrNum or by GetScenarioIndex returning 0.
                ErrNum = .AddScenario(ChildName, ChildPath, ParentPath, "", 0, False, False, 0, 0, False, 0)
                ChildIndex = .GetScenarioIndex(ChildPath)

            End With

            'Throw error if the scenario wasn't added or I can't find it
            If ErrNum Or ChildIndex = 0 Then
                ' The cursor is restored before the early failure return.
                Cursor.Current = Cursors.Default
                Return "Error"
            End If

            'copy old scenario into this scenario
            Graphics.ClearVR()

            With ScenarioMgr
                ' The child starts as a copy of the parent's data, and SetRawDataRefForScenarios
                ' then sets its raw-data references.
                .Scenario(ChildIndex).CopyMeFrom(.Scenario(ParentIndex), False)
                .SetRawDataRefForScenarios(ChildIndex)

                'copy the shown indicator from old scenario
                AnnotationMgr.SetShownAnnotSameAsScenario(ParentPath, ChildPath)

                'Copy kinetic energy file
                If EmptyString(.Scenario(ParentIndex).KBaseOutputFileName) = False Then
                    ' The parent's kinetic-energy output file is copied only when a name is
                    ' recorded and the file exists. GetNextKBaseFileName gives the child a file
                    ' name before the copy, so the copy is written under the child's name. If the
                    ' recorded file is missing, the child's name is set to "None".
                    If FileExists(.Scenario(ParentIndex).KBaseOutputFileNameFullPath) Then
                        ScenarioMgr.GetNextKBaseFileName(ChildIndex)
                        FileCopy(.Scenario(ParentIndex).KBaseOutputFileNameFullPath, .Scenario(ChildIndex).KBaseOutputFileNameFullPath)
                    Else
                        .Scenario(ChildIndex).KBaseOutputFileName = "None"
                    End If
                End If

            End With

            'update and load new scenariomgr control and tab data for new scenario
            With FORMMDI.ScenarioMgrControl1
                ' Both the current and the workspace path point at the child, so the tree and tab
                ' reload below show the new scenario.
                .CurrentScenarioPath = ChildPath
                .WorkspaceScenarioPath = ChildPath
                .LoadScenarioTreeView(False)
                .LoadSelectedScenario(.TVW_Scenarios, False)
            End With

            'Force user to save
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

            Cursor.Current = Cursors.Default

            Return ""

        End Function

        ''' <summary>
        ''' Deletes a scenario together with all of its descendants; the base scenario at index 1
        ''' cannot be deleted. After the delete, the current and workspace paths are repaired so
        ''' that neither points at a removed scenario.
        ''' </summary>
        Public Function AFTAPIDeleteScenario(ScenarioFullPath As String) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIDeleteScenario

            'Check that it's a valid scenario path
            With ScenarioMgr

                Dim Found As Boolean = False
                For i As Integer = 1 To .NumScenarios
                    If (.Scenario(i).FullPath = ScenarioFullPath) Then
                        Found = True
                        Exit For
                    End If
                Next

                ' An unknown path returns here, before GetScenarioIndex is consulted.
                If Not Found Then Return "Error: Invalid path"

            End With

            Dim DelPath As String
            Dim delIndex As Integer

            'get the index of the scenario to be deleted
            DelPath = ScenarioFullPath
            delIndex = ScenarioMgr.GetScenarioIndex(DelPath)

            'verify that Scenario can be deleted
            If delIndex = 1 Then
                ' Index 1 is the base scenario, which always stays.
                Return "Error: Cannot delete the base scenario"
            Else

                With FORMMDI.ScenarioMgrControl1

                    'delete the scenario and its children
                    .DeleteScenarioRecursive(delIndex, False, False)

                    'if the deleted scenario is the current scenario, set current scenario to workspace scenario
                    If .CurrentScenarioPath = DelPath Then .CurrentScenarioPath = .WorkspaceScenarioPath

                    'if deleted scenario is the Workspace scenario, set workspace scenario to base scenario
                    If .WorkspaceScenarioPath = DelPath Or ScenarioMgr.GetScenarioIndex(.WorkspaceScenarioPath) = 0 Then
                        ' The workspace falls back to the base scenario when it was the deleted
                        ' one, or when its path no longer resolves because it was a descendant
                        ' removed by the recursive delete. The base scenario is loaded and both
                        ' paths are set to it.
                        ScenarioMgr.LoadNewScenario(ScenarioMgr.Scenario(1).FullPath, False, False)
                        .WorkspaceScenarioPath = ScenarioMgr.Scenario(1).FullPath
                        .CurrentScenarioPath = .WorkspaceScenarioPath
                    Else
                        ' Otherwise the workspace scenario survived, and ScenarioMgr's current
                        ' path is pointed at it.
                        ScenarioMgr.CurrentPathName = .WorkspaceScenarioPath
                    End If

                    'load the scenarioMgr Control and set it to force updating
                    .NeedToReloadScenario = True
                    ' NeedToReloadScenario is set before the tree reload so the control refreshes
                    ' its view.
                    .LoadScenarioTreeView(False)

                End With

                'force user to save
                ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

            End If

            Return ""

        End Function


        ''' <summary>
        ''' Renames a scenario; its full path and the paths of its descendants change with it.
        ''' Validation runs in this order: the path exists, no sibling already has NewName, NewName
        ''' has no separator, and NewName does not parse as a number.
        ''' </summary>
        Public Function AFTAPIRenameScenario(ScenarioFullPath As String, NewName As String) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIRenameScenario

            'Check that it's a valid scenario path and that new name is unique to the given path
            Dim Index As Integer
            Dim RenameIndex As Integer
            ' The workspace scenario's index is captured before the rename because the rename
            ' rewrites full paths. The index stays valid while a stored path string would not, and
            ' it is used below to re-read the workspace path.
            Dim WorkspaceScenarioIndex As Integer
            Dim PathFound As Boolean = False
            Dim NameIsUnique As Boolean = True
            With ScenarioMgr
                ' There is no Exit For, so Index ends at the last scenario whose path matches.
                For i As Integer = 1 To .NumScenarios
                    If (.Scenario(i).FullPath = ScenarioFullPath) Then
                        PathFound = True
                        Index = i
                    End If
                Next

                If Not PathFound Then
                    Return "Error: Invalid path"
                End If

                ' Siblings are the scenarios sharing the target's Parent, and the target itself is
                ' among them, so renaming a scenario to its current name also fails. Example:
                ' children A and B of the same parent; renaming A to B or to A fails, renaming A
                ' to C passes.
                For i As Integer = 1 To .NumScenarios
                    If .Scenario(i).Name = NewName And .Scenario(i).Parent = .Scenario(Index).Parent Then NameIsUnique = False
                Next

                If Not NameIsUnique Then Return "Error: A scenario with the given name and path already exists"

            End With

            Dim OldName As String
            Dim ScenarioPath As String = ScenarioFullPath
            Dim ErrorNumber As Integer

            'get the index of the scenario to be renamed
            OldName = ScenarioMgr.Scenario(Index).Name
            RenameIndex = ScenarioMgr.GetScenarioIndex(ScenarioPath)

            'get the index of the Workspace Scenario
            WorkspaceScenarioIndex = ScenarioMgr.GetScenarioIndex(FORMMDI.ScenarioMgrControl1.WorkspaceScenarioPath)

            'Verify that the scenario's new name is allowed
            If NewName.Contains(ScenarioMgr.ScenarioPathSeparator) Then
                Return "Error: `" & ScenarioMgr.ScenarioPathSeparator & "` is an illegal character for scenario names"
            End If

            'a scenario name made only of numbers is not allowed
            Dim i2 As Single
            ' Any text that Single.TryParse accepts is refused, such as "12", "3.5" or "1e3", not
            ' only strings made of digits.
            If Single.TryParse(NewName, i2) = True Then
                Return "Error: The base scenario's name cannot be only numbers"
            End If

            ' The rename runs and the model is marked as needing a save that erases output.
            With ScenarioMgr
                'rename scenario and update full paths of all child scenarios - if a scenario with the given name already exists, the rename will fail.
                ErrorNumber = .RenameScenario(RenameIndex, NewName, False, False, True)

                'Make sure the user can't exit without saving
                ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

            End With

            'update data in scenarioMgr controls and project data
            With FORMMDI.ScenarioMgrControl1

                'update current scenario path
                .CurrentScenarioPath = ScenarioMgr.Scenario(RenameIndex).FullPath

                'update workspace scenario path
                If .WorkspaceScenarioPath = ScenarioPath Then
                    .WorkspaceScenarioPath = .CurrentScenarioPath
                End If

                ' The workspace path is re-read by the index captured before the rename, so a
                ' workspace scenario under the renamed one also picks up its new path.
                .WorkspaceScenarioPath = ScenarioMgr.Scenario(WorkspaceScenarioIndex).FullPath

                'update scenarioMgr tree view and tabs
                .LoadScenarioTreeView(False)

            End With

            Return ""

        End Function


        ''' <summary>
        ''' Copies a scenario, with its descendants unless IncludeChildren is False, under a new
        ''' parent with a new name. The clone then becomes the current and workspace scenario.
        ''' Errors are reported in this order: source path, target parent, name clash, separator.
        ''' </summary>
        Public Function AFTAPICloneScenario(CloneFromFullPath As String, CloneToParentFullPath As String, CloneName As String, Optional IncludeChildren As Boolean = True) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPICloneScenario

            Dim a As Integer
            Dim ScenarioIndex As Integer
            Dim NewScenIndex As Integer
            Dim CloneFromExists As Boolean = False
            Dim CloneToParentExists As Boolean = False
            Dim CloneNameIsUnique As Boolean = True

            With ScenarioMgr

                'Check if scenarios exist and if clone name is unique
                For a = 1 To .NumScenarios

                    'Check CloneFrom
                    If .Scenario(a).FullPath = CloneFromFullPath Then
                        CloneFromExists = True
                    End If

                    'Check CloneToParent
                    If .Scenario(a).FullPath = CloneToParentFullPath Then
                        CloneToParentExists = True
                    End If

                    'Check that name is unique
                    If .Scenario(a).Name = CloneName And .Scenario(a).Parent = CloneToParentFullPath Then CloneNameIsUnique = False

                Next

                'Throw error if CloneFrom scenario is not found
                If Not CloneFromExists Then
                    Return "Error: Invalid original scenario path"
                End If

                'Throw error if CloneTo scenario is not found
                If Not CloneToParentExists Then
                    Return "Error: Invalid parent path"
                End If

                'Throw error if CloneName is not unique
                If Not CloneNameIsUnique Then
                    ' A clash means some scenario already has CloneName and has
                    ' CloneToParentFullPath as its parent.
                    Return "Error: Scenario with given name and path already exists"
                End If

            End With

            'Check to see if the new name has any illegal characters - In this case the path separator character
            If CloneName.Contains(ScenarioMgr.ScenarioPathSeparator) Then
                Return "Error: `" & ScenarioMgr.ScenarioPathSeparator & "` is an illegal character for scenario names"
            End If

            'Get index of scenario to be cloned
            ScenarioIndex = ScenarioMgr.GetScenarioIndex(CloneFromFullPath)

            Cursor.Current = Cursors.WaitCursor
            ' The current scenario's data is stored before cloning, so a clone of the scenario in
            ' use is taken from its latest data.
            With ScenarioMgr
                'store current scenario Data
                .UpdateCurrentScenario(True, True)

                'Clone the Scenario
                NewScenIndex = .CloneScenario(ScenarioIndex, CloneToParentFullPath, IncludeChildren, CloneName)
            End With

            'update and load new scenariomgr control and tab data for new scenariomgr
            With FORMMDI.ScenarioMgrControl1
                ' Both control paths are taken from the entry at the index CloneScenario returned.
                .CurrentScenarioPath = ScenarioMgr.Scenario(NewScenIndex).FullPath
                .WorkspaceScenarioPath = ScenarioMgr.Scenario(NewScenIndex).FullPath
                .LoadScenarioTreeView(False)
                .LoadSelectedScenario(.TVW_Scenarios, False)

                'Set clone's shown annotaiton indicators to be identical to the original
                AnnotationMgr.SetShownAnnotSameAsScenario(CloneFromFullPath, .CurrentScenarioPath)
            End With
            Cursor.Current = Cursors.Default

            'Force user to save
            If ModelSavedFlag <> ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Then
                ' The flag is lowered only if the stronger pending state is not already set, so a
                ' model that already requires output erasure keeps that requirement. Example:
                ' modelNotSavedEraseOutputRequired stays as it is, while modelIsSaved becomes
                ' modelNotSavedDoNotEraseOutput.
                ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
            End If

            Return ""

        End Function

        ''' <summary>
        ''' Promotes a scenario through ScenarioMgr.PromoteChild, rebuilds and reloads the scenario
        ''' that ScenarioMgr then treats as current, and repaints the tree. Returns "Error: Invalid
        ''' path" for an unknown path and "" otherwise.
        ''' </summary>
        Public Function AFTAPIPromoteScenario(ScenarioFullPath As String) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIPromoteScenario

            'Get the index of the given scenario
            Dim Index As Integer = ScenarioMgr.GetScenarioIndex(ScenarioFullPath)

            'Check that it's a valid scenario path
            Dim WorkScenIndex As Integer
            ' The index was looked up before the path is validated; this loop decides whether the
            ' call goes on.
            With ScenarioMgr

                Dim Found As Boolean = False
                For i As Integer = 1 To .NumScenarios
                    If (.Scenario(i).FullPath = ScenarioFullPath) Then
                        Found = True
                        Exit For
                    End If
                Next

                If Not Found Then Return "Error: Invalid path"

            End With

            'Promote the scenario
            'store current scenario data
            ScenarioMgr.UpdateCurrentScenario(True, True)

            'Promote the scenario
            ScenarioMgr.PromoteChild(Index, True)

            'build data for parent of new current scenario
            WorkScenIndex = ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)

            'load parent scenario into global variables
            If WorkScenIndex > 0 Then
                'set parent child relationship for the new current scenario
                ScenarioMgr.BuildParentData(WorkScenIndex, False)
                ' Parent data is rebuilt for the scenario now named by CurrentPathName. That
                ' scenario is reloaded into the globals only when it is not the promoted one.
                If WorkScenIndex <> Index Then
                    'load parent scenario into global variables
                    ScenarioMgr.Scenario(WorkScenIndex).LoadScenario(False)
                End If
            End If


            'update and load new scenariomgr control and tab data for new scenariomgr
            With FORMMDI.ScenarioMgrControl1
                ' The path is re-read by index because promotion changes the promoted scenario's
                ' full path. The workspace path follows it only when it named the promoted
                ' scenario.
                .CurrentScenarioPath = ScenarioMgr.Scenario(Index).FullPath
                If .WorkspaceScenarioPath = ScenarioFullPath Then .WorkspaceScenarioPath = .CurrentScenarioPath
                .LoadScenarioTreeView(False)
            End With

            'Force user to save
            ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

            Return ""

        End Function


        ''' <summary>
        ''' Switches to an existing scenario and loads it as the workspace scenario, then rebuilds
        ''' the scenario control and selects the node for Path. An unknown path is thrown and caught
        ''' like any other failure, so every error comes back as its message.
        ''' </summary>
        Public Function AFTAPISetScenario(Path As String) As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPISetScenario

            Dim i As Integer
            Dim PathExits As Boolean = False

            Try

                'Check that scenario exists
                For i = 1 To ScenarioMgr.NumScenarios
                    ' Paths are compared as exact strings.
                    If ScenarioMgr.Scenario(i).FullPath = Path Then
                        PathExits = True
                        Exit For
                    End If
                Next

                If PathExits Then

                    'Set the scenario
                    ScenarioMgr.SetScenario(Path)

                    'Load the scenario as the default workspace scenario
                    ScenarioMgr.LoadNewScenario(Path, False, False)
                    ' The control is reinitialised after loading so its tree matches the new
                    ' scenario before FindScenarioNode selects it.
                    FORMMDI.ScenarioMgrControl1.initialize()
                    FORMMDI.ScenarioMgrControl1.FindScenarioNode(Path, True)

                Else
                    Throw New Exception("Error: Invalid scenario path")
                End If

            Catch ex As Exception
                Return ex.Message
            End Try

            Return "" 'No error, return nothing

        End Function

        ''' <summary>
        ''' Returns as XML the model file path, the full path of the scenario at
        ''' ScenarioMgr.CurrentNumber, and FORMMDI.ModelReady. As in AFTAPIGetAllObjects, no new
        ''' writer is created first.
        ''' </summary>
        Public Function AFTAPIGetCurrentModelAndScenario() As String Implements CodeBase.AFTAPI.IAFTAPI.AFTAPIGetCurrentModelAndScenario
            'NOTE: considered returning the path of the current scenario, but it makes more sense to get the workspace scenario.
            'NOTE: described by full path

            'Set up base
            ReturnXML.BeginElement("Result")
            ReturnXML.AddFullElement("version", "1.0")

            'Add.aro model file path
            ReturnXML.AddFullElement("modelFile", ProjectPathName)

            'Add the current workspace scenario path
            ReturnXML.AddFullElement("currentScenario", ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).FullPath)

            'Add whether or not the current model and scenario are defined
            ReturnXML.AddFullElement("scenarioDefined", FORMMDI.ModelReady)


            'Close base
            ReturnXML.CloseAllOpenedElements()

            'Dump to web service
            Return ReturnXML.ToString

        End Function

        ''' <summary>
        ''' Creates a pipe with the given tag between two points and draws it on the workspace
        ''' diagram. It returns -1 when adding is not allowed, when the tag is already registered,
        ''' or when the tag is 0 or negative. The register check runs before the sign check.
        ''' </summary>
        Private Function CreateNewPipe(PipeTag As Integer, FromX As Integer, FromY As Integer, ToX As Integer, ToY As Integer) As Integer

            'Check to see if a model and scenario are defined
            If Not OKToAddNewPipe() Then Return -1

            'Check to see if pipe with given tag already exists
            If PipeTagRegister.GetObjIndexFromTag(PipeTag) <> 0 Then Return -1

            'Check to see if the pipe tag given is less than smallest possible tag (1)
            If PipeTag <= 0 Then Return -1

            'Create pipe object
            MaxPipeIndex = MaxPipeIndex + 1
            ' The new pipe takes the next slot. Example: with MaxPipeIndex at 4 it becomes 5, and
            ' PipeObj is resized to upper bound 5 with existing entries kept. The tag is stored
            ' separately, as Number.
            Dim newPipeIndex = MaxPipeIndex
            ReDim Preserve PipeObj(MaxPipeIndex)
            PipeObj(newPipeIndex) = New CPipe
            PipeObj(newPipeIndex).PipeIndex = MaxPipeIndex
            ' The pipe is recorded against the scenario path that is current when it is created.
            PipeObj(newPipeIndex).ScenarioName = ScenarioMgr.CurrentPathName
            PipeObj(newPipeIndex).Number = PipeTag
            ' Links the diagram object back to the new CPipe stored in the array.
            PipeObj(newPipeIndex).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)

            'Draw Pipe
            With FORMWorkspace
                ' Selection is switched off while the link is built and placed.
                .DiagramWS.AllowSelect = False
                .GoCurrentPipe = PipeObj(MaxPipeIndex).GoPipe

                'Add the pipe to the document's link layer
                .DiagramWS.Document.Add(.GoCurrentPipe)
                .DiagramWS.Document.LinksLayer.MoveBefore(Nothing, .GoCurrentPipe)

                'Check snap to grid condition and set link start and end points
                Dim ptf1 As New PointF(FromX, FromY)
                Dim ptf2 As New PointF(ToX, ToY)

                ' Points are snapped only when the view's drag snap style is After; otherwise the
                ' coordinates are used as given.
                If .DiagramWS.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.After Then

                    'AFTDiagramView  will check to see if the point is in the grid
                    ptf1 = .DiagramWS.Grid.SnapPoint(ptf1, .GoCurrentPipe, .DiagramWS)
                    ptf2 = .DiagramWS.Grid.SnapPoint(ptf2, .GoCurrentPipe, .DiagramWS)

                End If

                'add the start and end points to the link
                CType(.GoCurrentPipe.RealLink, Northwoods.Go.GoStroke).AddPoint(ptf1) 'Sets Start point
                ' The first point added is the start and the second is the end. This order decides
                ' which end AFTAPIAddJct treats as Inlet (point 0) and which as Outlet (the last
                ' point).
                CType(.GoCurrentPipe.RealLink, Northwoods.Go.GoStroke).AddPoint(ptf2) 'Sets End point

                'If the users is creating a pipe, then the new pipe path will be in the collection as the last pipe
                'this fix is needed for isometric pipes to set the correct mouse up point
                If FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
                    .DiagramWS.AFTMouseDownAFTDiagramPipeRealLinks.Add(CType(.GoCurrentPipe.RealLink, AFTDiagramPipeRealLink))
                End If

                'Add new pipe to screen
                .DiagramWS.Selection.Clear()
                ' The new pipe ends up as the only selected object.
                .DiagramWS.Selection.Add(.GoCurrentPipe)

            End With

        End Function

        ''' <summary>
        ''' Creates a junction of JctType with the given tag at (XCoord, YCoord), puts its icon and
        ''' label on the diagram, and runs the model-change, connection and status updates. It
        ''' returns -1 when adding is not allowed, when the tag is already registered, when the tag
        ''' is 0 or below, or when the snap step reports a duplicate.
        ''' </summary>
        Private Function CreateNewJct(JctType As CodeBase.GlobalMod.JunctionTypeEnum, JctTag As Integer, XCoord As Integer, YCoord As Integer) As Integer

            'Check to see if a model and scenario is defined
            If Not Workspace_Mod.OKToAddNewJunction Then Return -1
            Dim Index As Integer
            Dim JunctionTemplateIndex As Integer

            If JctTagRegister.GetObjIndexFromTag(JctTag) <> 0 Then Return -1

            'Check if tag is less than the smallest possible value (1)
            If JctTag <= 0 Then Return -1


            'Add object
            MaxJctIndex = MaxJctIndex + 1
            Index = MaxJctIndex
            ' JctObj is resized to include slot MaxJctIndex. CreateJctObject fills that slot for
            ' the given type, and then Number and the centre are set.
            ReDim Preserve JctObj(MaxJctIndex)
            Call ComponentData.CreateJctObject("", Index, JctType, False, JunctionTemplateIndex)

            'Set Number and Center of Junction
            JctObj(Index).Number = JctTag

            'Set Position of Junction
            With JctObj(Index)
                .CenterX = XCoord
                .CenterY = YCoord
            End With

            'Add Icon to Screen
            With FORMWorkspace
                ' The icon is set up after CenterX and CenterY are assigned, so it is created for
                ' the requested point.
                LoadAndSetupJctIcon(Index, .DiagramWS, True, 0)

                'Create a label and add it to the object
                SetupObjectLabel(JctObj(Index).GoJunction)
                ' The label text comes from the junction's LabelText; the label is then aligned
                ' top-centre and refreshed.
                JctObj(Index).GoJunction.RENVEVIALabel.Text = JctObj(Index).LabelText

                'Align the Label
                JctObj(Index).GoJunction.RENVEVIAAlignLabel(RENVEVIADiagramAlign.TopCenter)

                'Update the lable
                JctObj(Index).UpdateJctLabel(True)

                'Update Undo TItle
                UpdateEditMenus()

                'Snap Junction to grid if needed
                Dim duplicateAdded As Boolean = False
                If WorkspacePref.SnapToGrid Then
                    ' MoveJunctionOffAJunction runs only when snap-to-grid is on, and it sets
                    ' duplicateAdded when it reports a duplicate.
                    MoveJunctionOffAJunction(JctObj(Index).GoJunction, .DiagramWS, duplicateAdded)
                End If

                'Remove the junction if there is a duplicate
                If duplicateAdded Then
                    ReDim Preserve JctObj(JctObj.Length - 1)
                    ' A duplicate ends the call with -1 and skips the change-effect and status
                    ' updates below.
                    Return -1

                    'if not a duplicate, do mouse Up Stuff
                Else

                    ModelChangeEffect(-1, True, False) 'Junction Created

                    If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
                        ' Connections are refreshed across the whole model only while the
                        ' object-status toolbar button is pressed.
                        AutoConnectAll(True)
                    End If

                    JctChangeEffect(Index, True)

                    SetModelStatus(False, False, True)

                    'Clear Selected Objects
                    .DiagramWS.Selection.Clear()
                    FORMMDI.UpdateStatusBarObjectInfo(False)
                End If

            End With

        End Function

        ''' <summary>
        ''' Resolves ObjectInfo.Tag to an array index for a pipe or junction and fills Index and
        ''' Name, plus JctType for junctions. On any failure Name becomes "ERR", ObjError gets a
        ''' message and Index is not assigned here; APIGetParameterData treats an Index below 1 as a
        ''' missing object.
        ''' </summary>
        Private Sub APIGetObjectData(ByRef ObjectInfo As FileIO_Mod.APIObjectInfo)

            'Retrieves Information Needed to Construct APIObjectInfo Member of FileIO_Mod.APIGetInfo Compound Object
            Dim Index As Integer

            If ObjectInfo.Type = CodeBase.AFTAPI.ObjectType.Pipe Then

                'Get Index
                Index = PipeIndexFromTag(ObjectInfo.Tag)

                'Check for Error    
                If Index < 1 Then
                    ' The tag lookups report a missing object as an index below 1.
                    ObjectInfo.Name = "ERR"
                    ObjectInfo.ObjError = "No Pipe with the given tag exists"
                Else

                    'Get Other Info
                    ObjectInfo.Index = Index
                    ObjectInfo.Name = PipeObj(Index).NumberAndName(True, 1, False)

                End If


                'Hanle junction
            ElseIf ObjectInfo.Type = CodeBase.AFTAPI.ObjectType.Junction Then

                'Get Index
                Dim JctIndex As Integer = JctIndexFromTag(ObjectInfo.Tag)

                'Check for Error    
                If JctIndex < 1 Then
                    ObjectInfo.Name = "ERR"
                    ObjectInfo.ObjError = "No Junction with the given tag exists"
                Else

                    'Get Other Info
                    ObjectInfo.Index = JctIndex
                    ObjectInfo.Name = JctObj(JctIndex).NumberAndName(True, 1, False)
                    ObjectInfo.JctType = JctObj(JctIndex).JctType

                End If

            Else
                'Not a pipe or a junction, AFTAPI currently doesn't handle this type of ojbect 
                ObjectInfo.Name = "ERR"
                ' Any type other than Pipe or Junction ends here, and BuildObjectXML still writes
                ' its type as "Junction".
                ObjectInfo.ObjError = "This object type is not supported by AFTAPI."

            End If


        End Sub

        ''' <summary>
        ''' Fills ParamInfo through ComponentData.APIMapAndGetParameterData and tells it whether the
        ''' object was found. For a missing object (Index below 1), the error text and the ERR
        ''' placeholders then overwrite whatever that call wrote.
        ''' </summary>
        Friend Sub APIGetParameterData(ObjInfo As FileIO_Mod.APIObjectInfo, ByRef ParamInfo As FileIO_Mod.APIParameterInfo)

            'Provides the data necessary for an APIParameterInfo object from an APIAffectedObject
            ComponentData.APIMapAndGetParameterData(ParamInfo, ObjInfo, If(ObjInfo.Index > 0, True, False))

            If ObjInfo.Index < 1 Then
                'Parameter cannot be read - given object does not exist
                ParamInfo.ParamError = "Parameter cannot be read - given object does not exist"
                ParamInfo.DataType = "ERR"
                ParamInfo.Value = "ERR"
                ParamInfo.Units = "ERR"
            Else
                'Everything checks out - the ParamInfo object was filled out by the called function
            End If

        End Sub

        ''' <summary>
        ''' Applies the change only to a resolved object (Index above 0). The API change type is
        ''' mapped to a change code first. The pipe or junction change routine then receives the
        ''' value in three forms: Single, Integer and String.
        ''' </summary>
        Private Sub APISetParamAndGetAuxParameterData(SetInfo As FileIO_Mod.APISetInfo)

            'Set the intended parameter
            If SetInfo.ObjectInfo.Index > 0 Then

                ComponentData.MapAPIChangeTypeToChangeCodeEnum(SetInfo) ' Make change code usable
                'Call appropriate change parameters function
                If SetInfo.ObjectInfo.Type = AFTAPI.ObjectType.Pipe Then
                    ' A String value sent to a pipe uses chngSetStringTo with zeros for the
                    ' numeric forms, whatever SetType was requested. So setting PipeMaterial with
                    ' SetEqualTo or with AddTo both end as a plain string assignment.
                    If TypeOf SetInfo.UserValue Is String Then
                        PipeObj(SetInfo.ObjectInfo.Index).ChangePipeParams(SetInfo.ParamInfo.ChangeParamEquivalentID, ChangeCodeEnum.chngSetStringTo, CSng(0), CInt(0), CStr(SetInfo.UserValue))
                    Else
                        ' The numeric value is passed as CSng, CInt and CStr of the same value:
                        ' 12.7 gives 12.7, 13 and "12.7". CInt rounds half-to-even, so 12.5 gives
                        ' 12.
                        PipeObj(SetInfo.ObjectInfo.Index).ChangePipeParams(SetInfo.ParamInfo.ChangeParamEquivalentID, SetInfo.ChangeCodeEquivalentID, CSng(SetInfo.UserValue), CInt(SetInfo.UserValue), CStr(SetInfo.UserValue))
                    End If

                ElseIf SetInfo.ObjectInfo.Type = AFTAPI.ObjectType.Junction Then
                    ' For junctions the first value argument is the boxed value itself, not a
                    ' Single, and String values take the same route as numbers.
                    JctObj(SetInfo.ObjectInfo.Index).ChangeJctParams(SetInfo.ParamInfo.ChangeParamEquivalentID, SetInfo.ChangeCodeEquivalentID, SetInfo.UserValue, CInt(SetInfo.UserValue), CStr(SetInfo.UserValue))
                End If

            End If

        End Sub

        ''' <summary>
        ''' Computes density, viscosity and vapour pressure of custom-fluid entry Index at
        ''' Temperature and writes them into SystemData with their unit labels. The project fluid
        ''' gets the same unit labels.
        ''' </summary>
        Private Sub CalculateFluidProperties(Temperature As Double, Index As Integer)

            Dim Density As Single
            Dim Viscosity As Single
            Dim VaporPressure As Single

            With CustomFluidObj(Index)

                Density = .GetDensityValue(Temperature, False)
                ' The value is converted to and from the same unit string. It is stored below
                ' under the label "lbm/ft3", so the unit used here and the label must stay in
                ' step; the same holds for viscosity.
                Density = Density * Convert_To_lbm_ft3("lbm/ft3") * Convert_From_lbm_ft3("lbm/ft3")
                Viscosity = .GetViscosityValue(Temperature, False)
                Viscosity = Viscosity * Convert_To_lbm_p_sec_ft("lbm/s-ft") * Convert_From_lbm_p_sec_ft("lbm/s-ft")
                VaporPressure = .GetVaporPressureValue(Temperature)
                ' A psia-to-psia conversion keeps the value in the unit written as its label
                ' below.
                VaporPressure = ConvertPressure(VaporPressure, "psia", "psia", -1)
            End With

            With SystemData.ProjectFluid(1)
                .DensityUnits = "lbm/ft3"
                .ViscosityUnits = "lbm/s-ft"
                .VaporPressureUnits = "psia"
            End With

            With SystemData
                .Density = Density
                .DensityUnits = "lbm/ft3"
                .Viscosity = Viscosity
                .ViscosityUnits = "lbm/s-ft"
                .VaporPressure = VaporPressure
                .VaporPressureUnits = "psia"
            End With

        End Sub

        ''' <summary>
        ''' Writes the model either over the current project file (Overwrite) or to Path\Name.aro.
        ''' For a new file the directory must exist and the target must neither exist nor be in use;
        ''' the project path and name then switch to the new file before saving, and the saved file
        ''' is locked afterwards. Returns "" on success or the error message.
        ''' </summary>
        Private Function WriteModel(Name As String, Path As String, Optional Overwrite As Boolean = False) As String

            'Set up base paths
            Dim PathTitle As String = "Save As"
            Dim FilterText As String = "AFT Arrow (*.aro)|*.aro"
            Dim DefaultExtension As String = ".aro"
            Dim FileExtension As String = "*.aro"

            Try

                If Overwrite Then
                    'Overwrite model
                    Call Dialog_Mod.SaveBuildFile(0, 0, True)
                    ' Exit Try skips the checks and the Catch and goes straight to the final
                    ' Return "".
                    Exit Try
                End If

                'Add the file extension to the full path
                Dim FullPath As String = Path & "\" & Name & DefaultExtension

                'Set up fileinfo object
                Dim File As New IO.FileInfo(FullPath)

                'Check for errors
                Dim FileAccessError As FileAccessErrorEnum

                ' The first failing check wins: a missing directory gives InvalidPath (1), an
                ' existing file FileAlreadyExists (2), a file held open FileInUse (5). Example:
                ' Path "Models" and Name "Run1" give "Models\Run1.aro"; if that file exists the
                ' reply is "Error: File with specified name and location already exists".
                If Not System.IO.Directory.Exists(Path) Then
                    FileAccessError = FileAccessErrorEnum.InvalidPath
                ElseIf System.IO.File.Exists(FullPath) Then
                    FileAccessError = FileAccessErrorEnum.FileAlreadyExists
                ElseIf IsFileOpen(File) Then
                    FileAccessError = FileAccessErrorEnum.FileInUse
                Else
                    FileAccessError = FileAccessErrorEnum.NoErr
                End If

                'Throw an error if there is one
                If FileAccessError Then
                    Throw New Exception(ErrEnumToStr(FileAccessError))
                End If

                'Set Extension
                FileExtension = Name & DefaultExtension

                Dim FileExtensionLength As Integer = FileExtension.Length

                'Set Project Path and Name
                ProjectPathName = FullPath
                ' ProjectName becomes the file name with its extension, for example "Run1.aro",
                ' and ProjectPathName the full path, before SaveBuildFile runs.
                ProjectName = FileExtension

                'Kill backup file
                GeneralPref.NumBackups = -(GeneralPref.NumBackups)

                'Call the save model callback
                If Path.Length = 0 Then FullPath = Nothing
                ' NumBackups was negated on the line above, so SaveBuildFile runs with that sign.
                ' Each later save through this branch flips the sign again.
                Call Dialog_Mod.SaveBuildFile(0, 0, True)

                'Lock aft3prj file
                LockBuildFile(True, "")

            Catch ex As Exception
                Return ex.Message
            End Try

            Return "" 'If no error is thrown

        End Function

        ''' <summary>
        ''' Tries to open the file for read and write with no sharing. If that throws an IOException
        ''' carrying a sharing or lock violation, the file counts as open; success, or any other
        ''' exception, returns False.
        ''' </summary>
        Private Function IsFileOpen(file As IO.FileInfo) As Boolean

            ' file is not locked
            Dim stream As IO.FileStream = Nothing

            Try
                stream = file.Open(IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
                ' The probe stream is closed at once so the check itself does not keep the file
                ' held.
                stream.Close()
            Catch exception1 As Exception
                ' check whether or not the exception was raised because the file is in use.
                If TypeOf exception1 Is IO.IOException AndAlso IsFileLocked(exception1) Then
                    Return True
                End If
            End Try

            Return False

        End Function

        ''' <summary>
        ''' Keeps the low 16 bits of the exception's HRESULT, which hold the Win32 error code: 32 is
        ''' a sharing violation and 33 a lock violation. Example: HRESULT 0x80070020 masked with
        ''' 0xFFFF gives 0x20, which is 32.
        ''' </summary>
        Private Function IsFileLocked(exception As Exception) As Boolean

            Dim errorCode As Integer = Runtime.InteropServices.Marshal.GetHRForException(exception) And &HFFFF
            Return errorCode = 32 OrElse errorCode = 33

        End Function

        ''' <summary>
        ''' Writes an Object element with type, tag and name; any type other than Pipe is written as
        ''' "Junction".
        ''' </summary>
        Private Sub BuildObjectXML(ObjInfo As FileIO_Mod.APIObjectInfo)

            ReturnXML.BeginElement("Object")

            Dim ObjectTypeAsString As String = If(ObjInfo.Type = AFTAPI.ObjectType.Pipe, "Pipe", "Junction")
            ReturnXML.AddFullElement("type", ObjectTypeAsString)
            ReturnXML.AddFullElement("tag", ObjInfo.Tag)
            ReturnXML.AddFullElement("name", ObjInfo.Name) 'NOTE: place name here in case the clean name is in the AFT arrow file for display
            ReturnXML.EndElement()

        End Sub

        ''' <summary>
        ''' Writes the change details for a Set reply: a fixed type of "Direct Assignment", then the
        ''' previous value and the user's value. Both values carry the parameter's data type as a
        ''' type attribute taken from the same dictionary.
        ''' </summary>
        Private Sub BuildAuxParameterXML(SetInfo As FileIO_Mod.APISetInfo)

            'Optional Information for Set methos - regarding changes that were made (if any)
            ReturnXML.AddFullElement("type", "Direct Assignment")
            Dim Attributes As New Dictionary(Of String, String)
            Attributes.Add("type", SetInfo.ParamInfo.DataType)
            ReturnXML.AddFullElement("previousValue", SetInfo.ParamPreviousValue, Attributes)
            ReturnXML.AddFullElement("userValue", SetInfo.UserValue, Attributes)

        End Sub

        ''' <summary>
        ''' Writes the Parameter element with the parameter ID as its attribute and name, value,
        ''' units and timestep inside it.
        ''' </summary>
        Private Sub BuildParameterXML(ParamInfo As FileIO_Mod.APIParameterInfo)

            Dim Attributes As New Dictionary(Of String, String)
            Attributes.Add("id", ParamInfo.ID)
            ReturnXML.BeginElement("Parameter", Attributes)
            ReturnXML.AddFullElement("name", ParamInfo.Name)
            ' The dictionary is cleared so the id attribute is not repeated on the value element,
            ' which carries only the data type.
            Attributes.Clear()
            Attributes.Add("type", ParamInfo.DataType)
            ReturnXML.AddFullElement("value", ParamInfo.Value, Attributes)
            ReturnXML.AddFullElement("units", ParamInfo.Units)
            ReturnXML.AddFullElement("timestep", ParamInfo.TimeStep)
            ReturnXML.EndElement()

        End Sub

        ''' <summary>
        ''' Maps each standard-fluid enum member to the display name that AFTAPISetFluid searches
        ''' for. A name takes effect there only if it equals a custom fluid's FluidName exactly, so
        ''' editing these strings changes which entry is found.
        ''' </summary>
        Private Function EnumToFluidName(Value As AFTStandardFluids) As String

            'Converts user friendly enum to full fluid name
            Select Case Value

                Case AFTStandardFluids.Butene : EnumToFluidName = "1-Butene (liquid)"
                Case AFTStandardFluids.Air1 : EnumToFluidName = "Air @ 1 atm (vapor)"
                Case AFTStandardFluids.Air100 : EnumToFluidName = "Air @ 100 psia (vapor)"
                Case AFTStandardFluids.Air1000 : EnumToFluidName = "Air @ 1000 psia (vapor)"
                Case AFTStandardFluids.Air250 : EnumToFluidName = "Air @ 250 psia (vapor)"
                Case AFTStandardFluids.Air35 : EnumToFluidName = "Air @ 35 psia (vapor)"
                Case AFTStandardFluids.Air50 : EnumToFluidName = "Air @ 50 psia (vapor)"
                Case AFTStandardFluids.Air500 : EnumToFluidName = "Air @ 500 psia (vapor)"
                Case AFTStandardFluids.Ammonia : EnumToFluidName = "Ammonia (liquid)"
                Case AFTStandardFluids.Ammonia1 : EnumToFluidName = "Ammonia @ 1 atm (vapor)"
                Case AFTStandardFluids.Argon : EnumToFluidName = "Argon (liquid)"
                Case AFTStandardFluids.Argon1 : EnumToFluidName = "Agon @ 1 atm (vapor)"
                Case AFTStandardFluids.Benzene : EnumToFluidName = "Benzene (liquid)"
                Case AFTStandardFluids.Bromine : EnumToFluidName = "Bromine (liquid)"
                Case AFTStandardFluids.CarbonDioxide : EnumToFluidName = "Carbon Dioxide (liquid)"
                Case AFTStandardFluids.CarbonDioxide1 : EnumToFluidName = "Carbon Dioxide @ 1 atm (vapor)"
                Case AFTStandardFluids.CarbonMonoxide : EnumToFluidName = "Carbon Monoxide (liquid)"
                Case AFTStandardFluids.CarbonTetrachloride : EnumToFluidName = "Carbon Tetrachloride (liquid)"
                Case AFTStandardFluids.Chlorine : EnumToFluidName = "Chlorind (liquid)"
                Case AFTStandardFluids.Chloroform : EnumToFluidName = "Chloroform (liquid)"
                Case AFTStandardFluids.DowthemA : EnumToFluidName = "Dowthem A (liquid)"
                Case AFTStandardFluids.DowthemJ : EnumToFluidName = "Dowthem J (liquid)"
                Case AFTStandardFluids.Ethane : EnumToFluidName = "Ethane (liquid)"
                Case AFTStandardFluids.Ethanol : EnumToFluidName = "Ethanol (liquid)"
                Case AFTStandardFluids.Ethylene : EnumToFluidName = "Ethylene (liquid)"
                Case AFTStandardFluids.Fluorine : EnumToFluidName = "Fluorine (liquid)"
                Case AFTStandardFluids.Helium : EnumToFluidName = "Helium (liquid)"
                Case AFTStandardFluids.Helium1 : EnumToFluidName = "Helium @ 1 atm (vapor)"
                Case AFTStandardFluids.Hydrazine : EnumToFluidName = "Hydrazine (liquid)"
                Case AFTStandardFluids.Hydrogen : EnumToFluidName = "Hydrogen (liquid)"
                Case AFTStandardFluids.Hydrogen1 : EnumToFluidName = "Hydrogen @ 1 atm (vapor)"
                Case AFTStandardFluids.HydrogenPeroxide : EnumToFluidName = "Hydrogen Peroxide (liquid)"
                Case AFTStandardFluids.Iodine : EnumToFluidName = "Iodine (liquid)"
                Case AFTStandardFluids.Methane : EnumToFluidName = "Methane (liquid)"
                Case AFTStandardFluids.Methane1 : EnumToFluidName = "Methane @ 1 atm (vapor)"
                Case AFTStandardFluids.Methanol : EnumToFluidName = "Methanol (liquid)"
                Case AFTStandardFluids.MethylChloride : EnumToFluidName = "Methyl Chloride (liquid)"
                Case AFTStandardFluids.MethyleneChloride : EnumToFluidName = "MethyleneChloride (liquid)"
                Case AFTStandardFluids.Naphthalene : EnumToFluidName = "Naphthalene (liquid)"
                Case AFTStandardFluids.nButanol : EnumToFluidName = "n-Butanol (liquid)"
                Case AFTStandardFluids.NitricOxide : EnumToFluidName = "Nitric Oxide (liquid)"
                Case AFTStandardFluids.Nitrogen : EnumToFluidName = "Nitrogen (liquid)"
                Case AFTStandardFluids.Nitrogen1 : EnumToFluidName = "Nitrogen @ 1 atm (vapor)"
                Case AFTStandardFluids.NitrogenDioxide : EnumToFluidName = "NitrogenDioxide (liquid)"
                Case AFTStandardFluids.NitrousOxide : EnumToFluidName = "Nitrous Oxide (liquid)"
                Case AFTStandardFluids.nPropanol : EnumToFluidName = "n-Propanol (liquid)"
                Case AFTStandardFluids.Oxygen : EnumToFluidName = "Oxygen (liquid)"
                Case AFTStandardFluids.Oxygen1 : EnumToFluidName = "Oxygen @ 1 atm (vapor)"
                Case AFTStandardFluids.Propane : EnumToFluidName = "Propane (liquid)"
                Case AFTStandardFluids.Propylene : EnumToFluidName = "Propylene (liquid)"
                Case AFTStandardFluids.RefrigerantEleven : EnumToFluidName = "Refrigerant 11 (liquid)"
                Case AFTStandardFluids.RefrigerantEleven1 : EnumToFluidName = "Refrigerant 11 @ 1 atm (vapor)"
                Case AFTStandardFluids.RefrigerantTwelve : EnumToFluidName = "Refrigerant 12 (liquid)"
                Case AFTStandardFluids.RefrigerantTwelve1 : EnumToFluidName = "Refrigerant 12 @ 1 atm (vapor)"
                Case AFTStandardFluids.RefrigerantThirteen : EnumToFluidName = "Refrigerant 13 (liquid)"
                Case AFTStandardFluids.RefrigerantThirteen1 : EnumToFluidName = "Refrigerant 13 @ 1 atm (vapor)"
                Case AFTStandardFluids.RefrigerantTwentyOne : EnumToFluidName = "Refrigerant 21 (liquid)"
                Case AFTStandardFluids.RefrigerantTwentyTwo : EnumToFluidName = "Refrigerant 22 (liquid)"
                Case AFTStandardFluids.RefrigerantTwentyTwo1 : EnumToFluidName = "Refrigerant 22 @ 1 atm (vapor)"
                Case AFTStandardFluids.Steam : EnumToFluidName = "Steam (saturated vapor)"
                Case AFTStandardFluids.Steam100 : EnumToFluidName = "Steam @ 100 psia"
                Case AFTStandardFluids.Steam1000 : EnumToFluidName = "Steam @ 1000 psia"
                Case AFTStandardFluids.Steam2000 : EnumToFluidName = "Steam @ 2000 psia"
                Case AFTStandardFluids.Steam250 : EnumToFluidName = "Steam @ 250 psia"
                Case AFTStandardFluids.Steam50 : EnumToFluidName = "Steam @ 50 psia"
                Case AFTStandardFluids.Steam500 : EnumToFluidName = "Steam @ 500 psia"
                Case AFTStandardFluids.Steam750 : EnumToFluidName = "Steam @ 750 psia"
                Case AFTStandardFluids.SulfurDioxide : EnumToFluidName = "Sulfur Dioxide (liquid)"
                Case AFTStandardFluids.SulfurTrioxide : EnumToFluidName = "Sulfur Trioxide (liquid)"
                Case AFTStandardFluids.Toluene : EnumToFluidName = "Toluene (liquid)"
                Case AFTStandardFluids.Water : EnumToFluidName = "Water (liquid)"

            End Select

        End Function

        ''' <summary>
        ''' Turns a FileAccessErrorEnum value, passed as its integer, into "Error: " followed by a
        ''' message. Example: FileInUse (5) gives "Error: File is in use".
        ''' </summary>
        Private Function ErrEnumToStr(ByVal Err As Integer)

            'Converts File Error Enum to user friendly string
            Dim RetText As String

            Select Case Err

                Case 1
                    RetText = "Invalid file path"
                Case 2
                    RetText = "File with specified name and location already exists"
                Case 3
                    RetText = "File is write-protected"
                Case 4
                    RetText = "File locked"
                Case 5
                    RetText = "File is in use"
                Case 6
                    RetText = "The current model is not saved"
                Case 7
                    RetText = "An error occurred"
            End Select

            Return "Error: " & RetText

        End Function

    End Class

    ''' <summary>
    ''' Pipe is 0 and Junction is 1; APIGetObjectData and AFTAPIRemoveObject reject any other value.
    ''' </summary>
    Public Enum ObjectType

        Pipe
        Junction

    End Enum

    ''' <summary>
    ''' Parameter IDs for reads, numbered implicitly from 0 in declaration order. The list includes
    ''' entries SetParameters has no counterpart for, such as VolumetricFlowrate, MassFlowrate and
    ''' TransPipePStagMax, so the two enums do not share numbers: PipeDesignFctAddLoss is 16 here
    ''' and 5010 in SetParameters.
    ''' </summary>
    Public Enum GetParameters

        PipeLength
        VolumetricFlowrate
        MassFlowrate
        TemperatureInlet
        TemperatureOutlet
        ValvePosition
        PumpSpeed
        MassFlowRateNetAtJunction
        CdAForSonicChoking
        PressureKnownPressureSet
        JctReliefVlvLossValue
        JctReliefVlvBlowdownPres
        JctReliefVlvOverPres
        JctReliefVlvSetPres
        JctReliefVlvRemoteHighPres
        TransPipePStagMax
        PipeDesignFctAddLoss
        PipeDesignFctHT
        PipeDesignFct
        PipeSpecialCond
        PipeOptLevel
        PipeScaleFactor
        PipeName
        PipeInitialGuessFlowrate
        PipeNominalSizeSet
        PipeNominalSizeInc
        PipeNominalTypeSet
        PipeID
        PipeDuctHeight
        PipeDuctWidth
        PipeFlowArea
        PipeWetPerim
        PipeSpecifiedLoss
        PipeRoughnessVal
        PipeHeatFlux
        PipeHeatRate
        PipeAmbTemp
        PipeAmbVelo
        PipeSoilTemp
        PipeBuriedDepth
        PipeUserExtConvectionCoeff
        PipeUserIntConvectionCoeff
        PipeAnnularOD
        PipeAnnularID
        PipeMaterial
        JctCommElevIn
        JctCommElevOut
        JctCommDesignFct
        JctCommSpecialCond
        JctCommOptLevel
        JctCommName
        JctCommInitialGuessPressure
        JctCommInitialGuessTemperature
        JctAirValveType
        JctAirValveOrificeCdAInflow
        JctAirValveOrificeCdAOutflow
        JctAirValveOrificeCdAIntermediate
        JctAirValveGasPressure
        JctAirValveGasTemperature
        JctAirValveInitialGasMass
        JctAirValveCrackPressure
        JctAirValveTrigger
        JctAChangeLossValue
        JctAChangeCdA
        JctBranchImposedFlow
        JctBranchImposedTemp
        JctCheckVlvLossValue
        JctCheckVlvFBArea
        JctCheckVlvEstVelDecelerationInterval
        JctCheckVlvFBSwingDistanceToCG
        JctCheckVlvCustomVelForwardCloseVelocity
        JctCheckVlvFBSwingInertia
        JctCheckVlvFBTransMaxLength
        JctCheckVlvEstVelMinVelocityToOpen
        JctCheckVlvCustomVelPressureToOpen
        JctCheckVlvFBSpringConst
        JctCheckVlvFBTransSpringForce
        JctCheckVlvFBSwingSpringTorque
        JctCheckVlvFBWeight
        JctCheckVlvXt
        JctCheckVlvCdA
        JctCtrlValveSetting
        JctCtrlValveFullOpenLoss
        JctCtrlValveXt
        JctElbowLossValue
        JctElbowCdA
        JctFlowKnownFlowSet
        JctFlowKnownFlowTemp
        JctGasAccInitialGas
        JctGasAccPolyConst
        JctGasAccTankVolume
        JctGasAccTankHeight
        JctGasAccTankLength
        JctGasAccTankDiameter
        JctGasAccTankMaxGasVolume
        JctGasAccTankMinGasVolume
        JctGasAccTankPrechargePress
        JctGasAccTankPrechargeVol
        JctGasAccTankPrechargeTemp
        JctGenCompLossValue
        JctGenCompCdA
        JctHEXLossValue
        JctHEXHeatRate
        JctHEXControlTemp
        JctHEXSecFlow
        JctHEXSecTemp
        JctHEXSecSpecHeat
        JctHEXOverallHTCoef
        JctHEXHTArea
        JctHEXDesignFctHT
        JctLiquidAccInitialVolume
        JctLiquidAccElasticity
        JctOrificeLossValue
        JctOrificeBackPres
        JctOrificeBackTemp
        JctOrificeAreaOrDiameter
        JctOrificeCdA
        JctPresKnownPressureSet
        JctPresKnownTemp
        JctPresKnownCdA
        JctPumpFlow
        JctPumpControlPoint
        JctPumpSpeedRPM
        JctPumpChkVlvVelToClose
        JctPumpChkVlvDeltaHeadReopen
        JctPumpSubmergedSuctionPress
        JctPumpImpellerRatioPct
        JctPumpPDNumHeads
        JctPumpPDOperatingSpeed
        JctPumpNominalEff
        JctPumpSurfacePressureHGL
        JctPumpLiquidDepth
        JctPumpSuctionTeperature
        JctPumpPolyConst
        JctReliefVlvBackPres
        JctReliefVlvXt
        JctReliefVlvCdA
        JctReliefVlvRemoteLowPres
        JctReliefVlvExitTemp
        JctScreenLossValue
        JctScreenCdA
        JctSprayLossValue
        JctSprayFlowArea
        JctSprayNumHoles
        JctSprayExitPres
        JctSprayExitTemp
        JctSprayCdA
        JctSprayLossType
        JctSprayGeometry
        JctSprayExitType
        JctSurgeTankSurfacePres
        JctSurgeTankContArea
        JctTankSurfPres
        JctTankTemp
        JctTankLiqSurfElev
        JctTankLiqSurfType
        JctTankBottomElev
        JctTankArea
        JctThreeWayValveOpenPercentage
        JctVlvLossValue
        JctVlvRestrictArea
        JctVlvOpenPercentage
        JctVlvBackPres
        JctVlvBackTemp
        JctVlvXt
        JctVlvCdA
        JctVenturiLossValue
        JctVenturiCdA
        JctVenturiFlowArea
        JctWeirType
        JctWeirSurfacePres
        JctWeirNotchWidth
        JctWeirChannelWidth
        JctWeirUpstreamBottomElev
        JctWeirUpstreamWeirHeight
        JctWeirUpstreamArea
        JctWeirDownstreamBottomElev
        JctWeirDownstreamWeirHeight
        JctWeirDownstreamArea

    End Enum

    ''' <summary>
    ''' Parameter IDs for writes, numbered consecutively from 5000 (PipeLength) to 5172
    ''' (JctWeirDownstreamArea), 173 entries in all. A new entry needs the next free number so that
    ''' existing IDs stay the same.
    ''' </summary>
    Public Enum SetParameters

        PipeLength = 5000
        ValvePosition = 5001
        PumpSpeed = 5002
        CdAForSonicChoking = 5003
        PressureKnownPressureSet = 5004
        JctReliefVlvLossValue = 5005
        JctReliefVlvBlowdownPres = 5006
        JctReliefVlvOverPres = 5007
        JctReliefVlvSetPres = 5008
        JctReliefVlvRemoteHighPres = 5009
        PipeDesignFctAddLoss = 5010
        PipeDesignFctHT = 5011
        PipeDesignFct = 5012
        PipeSpecialCond = 5013
        PipeOptLevel = 5014
        PipeScaleFactor = 5015
        PipeName = 5016
        PipeInitialGuessFlowrate = 5017
        PipeNominalSizeSet = 5018
        PipeNominalSizeInc = 5019
        PipeNominalTypeSet = 5020
        PipeID = 5021
        PipeDuctHeight = 5022
        PipeDuctWidth = 5023
        PipeFlowArea = 5024
        PipeWetPerim = 5025
        PipeSpecifiedLoss = 5026
        PipeRoughnessVal = 5027
        PipeHeatFlux = 5028
        PipeHeatRate = 5029
        PipeAmbTemp = 5030
        PipeAmbVelo = 5031
        PipeSoilTemp = 5032
        PipeBuriedDepth = 5033
        PipeUserExtConvectionCoeff = 5034
        PipeUserIntConvectionCoeff = 5035
        PipeAnnularOD = 5036
        PipeAnnularID = 5037
        PipeMaterial = 5038
        JctCommElevIn = 5039
        JctCommElevOut = 5040
        JctCommDesignFct = 5041
        JctCommSpecialCond = 5042
        JctCommOptLevel = 5043
        JctCommName = 5044
        JctCommInitialGuessPressure = 5045
        JctCommInitialGuessTemperature = 5046
        JctAirValveType = 5047
        JctAirValveOrificeCdAInflow = 5048
        JctAirValveOrificeCdAOutflow = 5049
        JctAirValveOrificeCdAIntermediate = 5050
        JctAirValveGasPressure = 5051
        JctAirValveGasTemperature = 5052
        JctAirValveInitialGasMass = 5053
        JctAirValveCrackPressure = 5054
        JctAirValveTrigger = 5055
        JctAChangeLossValue = 5056
        JctAChangeCdA = 5057
        JctBranchImposedFlow = 5058
        JctBranchImposedTemp = 5059
        JctCheckVlvLossValue = 5060
        JctCheckVlvFBArea = 5061
        JctCheckVlvEstVelDecelerationInterval = 5062
        JctCheckVlvFBSwingDistanceToCG = 5063
        JctCheckVlvCustomVelForwardCloseVelocity = 5064
        JctCheckVlvFBSwingInertia = 5065
        JctCheckVlvFBTransMaxLength = 5066
        JctCheckVlvEstVelMinVelocityToOpen = 5067
        JctCheckVlvCustomVelPressureToOpen = 5068
        JctCheckVlvFBSpringConst = 5069
        JctCheckVlvFBTransSpringForce = 5070
        JctCheckVlvFBSwingSpringTorque = 5071
        JctCheckVlvFBWeight = 5072
        JctCheckVlvXt = 5073
        JctCheckVlvCdA = 5074
        JctCtrlValveSetting = 5075
        JctCtrlValveFullOpenLoss = 5076
        JctCtrlValveXt = 5077
        JctElbowLossValue = 5078
        JctElbowCdA = 5079
        JctFlowKnownFlowSet = 5080
        JctFlowKnownFlowTemp = 5081
        JctGasAccInitialGas = 5082
        JctGasAccPolyConst = 5083
        JctGasAccTankVolume = 5084
        JctGasAccTankHeight = 5085
        JctGasAccTankLength = 5086
        JctGasAccTankDiameter = 5087
        JctGasAccTankMaxGasVolume = 5088
        JctGasAccTankMinGasVolume = 5089
        JctGasAccTankPrechargePress = 5090
        JctGasAccTankPrechargeVol = 5091
        JctGasAccTankPrechargeTemp = 5092
        JctGenCompLossValue = 5093
        JctGenCompCdA = 5094
        JctHEXLossValue = 5095
        JctHEXHeatRate = 5096
        JctHEXControlTemp = 5097
        JctHEXSecFlow = 5098
        JctHEXSecTemp = 5099
        JctHEXSecSpecHeat = 5100
        JctHEXOverallHTCoef = 5101
        JctHEXHTArea = 5102
        JctHEXDesignFctHT = 5103
        JctLiquidAccInitialVolume = 5104
        JctLiquidAccElasticity = 5105
        JctOrificeLossValue = 5106
        JctOrificeBackPres = 5107
        JctOrificeBackTemp = 5108
        JctOrificeAreaOrDiameter = 5109
        JctOrificeCdA = 5110
        JctPresKnownPressureSet = 5111
        JctPresKnownTemp = 5112
        JctPresKnownCdA = 5113
        JctPumpFlow = 5114
        JctPumpControlPoint = 5115
        JctPumpSpeedRPM = 5116
        JctPumpChkVlvVelToClose = 5117
        JctPumpChkVlvDeltaHeadReopen = 5118
        JctPumpSubmergedSuctionPress = 5119
        JctPumpImpellerRatioPct = 5120
        JctPumpPDNumHeads = 5121
        JctPumpPDOperatingSpeed = 5122
        JctPumpNominalEff = 5123
        JctPumpSurfacePressureHGL = 5124
        JctPumpLiquidDepth = 5125
        JctPumpSuctionTeperature = 5126
        JctPumpPolyConst = 5127
        JctReliefVlvBackPres = 5128
        JctReliefVlvXt = 5129
        JctReliefVlvCdA = 5130
        JctReliefVlvRemoteLowPres = 5131
        JctReliefVlvExitTemp = 5132
        JctScreenLossValue = 5133
        JctScreenCdA = 5134
        JctSprayLossValue = 5135
        JctSprayFlowArea = 5136
        JctSprayNumHoles = 5137
        JctSprayExitPres = 5138
        JctSprayExitTemp = 5139
        JctSprayCdA = 5140
        JctSprayLossType = 5141
        JctSprayGeometry = 5142
        JctSprayExitType = 5143
        JctSurgeTankSurfacePres = 5144
        JctSurgeTankContArea = 5145
        JctTankSurfPres = 5146
        JctTankTemp = 5147
        JctTankLiqSurfElev = 5148
        JctTankLiqSurfType = 5149
        JctTankBottomElev = 5150
        JctTankArea = 5151
        JctThreeWayValveOpenPercentage = 5152
        JctVlvLossValue = 5153
        JctVlvRestrictArea = 5154
        JctVlvOpenPercentage = 5155
        JctVlvBackPres = 5156
        JctVlvBackTemp = 5157
        JctVlvXt = 5158
        JctVlvCdA = 5159
        JctVenturiLossValue = 5160
        JctVenturiCdA = 5161
        JctVenturiFlowArea = 5162
        JctWeirType = 5163
        JctWeirSurfacePres = 5164
        JctWeirNotchWidth = 5165
        JctWeirChannelWidth = 5166
        JctWeirUpstreamBottomElev = 5167
        JctWeirUpstreamWeirHeight = 5168
        JctWeirUpstreamArea = 5169
        JctWeirDownstreamBottomElev = 5170
        JctWeirDownstreamWeirHeight = 5171
        JctWeirDownstreamArea = 5172

    End Enum

    ''' <summary>
    ''' Says how ChangeValue is applied: SetEqualTo is 0, AddTo 1 and ChangeByPercentage 2.
    ''' MapAPIChangeTypeToChangeCodeEnum turns it into the change code used by the change routines,
    ''' except for string values sent to pipes.
    ''' </summary>
    Public Enum SetType

        SetEqualTo
        AddTo
        ChangeByPercentage

    End Enum

    ''' <summary>
    ''' NotRunningNoOutput is 0, Running 1 and NotRunningOutputExists 2. AFTAPIModelRunStatus tests
    ''' Running first, then whether output exists.
    ''' </summary>
    Public Enum SolverStatus

        NotRunningNoOutput
        Running
        NotRunningOutputExists

    End Enum

    ''' <summary>
    ''' NoErr is 0, so a value can be tested directly in an If, where any nonzero value means
    ''' failure. The numbers 1 to 7 must stay aligned with the Case values in ErrEnumToStr.
    ''' </summary>
    Public Enum FileAccessErrorEnum

        NoErr = 0
        InvalidPath = 1
        FileAlreadyExists = 2
        FileWriteProtected = 3
        FileLocked = 4
        FileInUse = 5
        ModelNotSaved = 6
        ErrGeneral = 7

    End Enum

    ''' <summary>
    ''' Result codes of AFTAPIStartRun and AFTAPICancelRun: NoErrors is -1 and Errors is -2.
    ''' </summary>
    Public Enum ActionErrorEnum

        NoErrors = -1
        Errors = -2

    End Enum

    ''' <summary>
    ''' Members are numbered from 0 in declaration order, from Butene = 0 to Water = 70, and
    ''' EnumToFluidName maps each one to a display name.
    ''' </summary>
    Public Enum AFTStandardFluids
        'Note that this list does not include custom fluids

        Butene
        Air1
        Air100
        Air1000
        Air250
        Air35
        Air50
        Air500
        Ammonia
        Ammonia1
        Argon
        Argon1
        Benzene
        Bromine
        CarbonDioxide
        CarbonDioxide1
        CarbonMonoxide
        CarbonTetrachloride
        Chlorine
        Chloroform
        DowthemA
        DowthemJ
        Ethane
        Ethanol
        Ethylene
        Fluorine
        Helium
        Helium1
        Hydrazine
        Hydrogen
        Hydrogen1
        HydrogenPeroxide
        Iodine
        Methane
        Methane1
        Methanol
        MethylChloride
        MethyleneChloride
        Naphthalene
        nButanol
        NitricOxide
        Nitrogen
        Nitrogen1
        NitrogenDioxide
        NitrousOxide
        nPropanol
        Oxygen
        Oxygen1
        Propane
        Propylene
        RefrigerantEleven
        RefrigerantEleven1
        RefrigerantTwelve
        RefrigerantTwelve1
        RefrigerantThirteen
        RefrigerantThirteen1
        RefrigerantTwentyOne
        RefrigerantTwentyTwo
        RefrigerantTwentyTwo1
        Steam
        Steam100
        Steam1000
        Steam2000
        Steam250
        Steam50
        Steam500
        Steam750
        SulfurDioxide
        SulfurTrioxide
        Toluene
        Water

    End Enum

    ''' <summary>
    ''' The contract published by the host, implemented by AFTAPIService. Values are set through
    ''' separate operations per value type, each with its own operation name, because a contract
    ''' cannot expose overloads under one name without explicit names.
    ''' </summary>
    <System.ServiceModel.ServiceContract()> Public Interface IAFTAPI

        <System.ServiceModel.OperationContract()> Function AFTAPISetIntValue(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer, ParameterID As CodeBase.AFTAPI.SetParameters, ChangeCode As CodeBase.AFTAPI.SetType, ChangeValue As Integer, Optional ChangeUnits As String = Nothing) As String
        <System.ServiceModel.OperationContract()> Function AFTAPISetFloatValue(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer, ParameterID As CodeBase.AFTAPI.SetParameters, ChangeCode As CodeBase.AFTAPI.SetType, ChangeValue As Single, Optional ChangeUnits As String = Nothing) As String
        <System.ServiceModel.OperationContract()> Function AFTAPISetDoubleValue(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer, ParameterID As CodeBase.AFTAPI.SetParameters, ChangeCode As CodeBase.AFTAPI.SetType, ChangeValue As Double, Optional ChangeUnits As String = Nothing) As String
        <System.ServiceModel.OperationContract()> Function AFTAPISetStringValue(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer, ParameterID As CodeBase.AFTAPI.SetParameters, ChangeCode As CodeBase.AFTAPI.SetType, ChangeValue As String, Optional ChangeUnits As String = Nothing) As String
        <System.ServiceModel.OperationContract()> Function AFTAPISetValue(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer, ParameterID As CodeBase.AFTAPI.SetParameters, ChangeCode As CodeBase.AFTAPI.SetType, ChangeValue As Object, Optional ChangeUnits As String = Nothing) As String

        <System.ServiceModel.OperationContract()> Function AFTAPIRemoveObject(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer) As String
        <System.ServiceModel.OperationContract()> Function AFTAPIAddJctByCoords(JctType As CodeBase.GlobalMod.JunctionTypeEnum, ObjectTag As Integer, XCoord As Double, YCoord As Double) As String
        <System.ServiceModel.OperationContract()> Function AFTAPIAddJct(JctType As CodeBase.GlobalMod.JunctionTypeEnum, ObjectTag As Integer, ConnectToPipeTag As Integer, PipeInletOutlet As String) As String
        <System.ServiceModel.OperationContract()> Function AFTAPIAddPipeByCoords(ObjectTag As Integer, FromXCoord As Double, FromYCoord As Double, ToXCoord As Double, ToYCoord As Double) As String
        <System.ServiceModel.OperationContract()> Function AFTAPIAddPipe(ObjectTag As Integer, ConnectFromJctTag As Integer, ConnectToJctTag As Integer) As String

        <System.ServiceModel.OperationContract()> Function AFTAPISetPipeMaterialInfo(PipeTag As Integer, Material As String, Size As String, Type As String) As String

        <System.ServiceModel.OperationContract()> Function AFTAPIGetValue(ObjectType As CodeBase.AFTAPI.ObjectType, ObjectTag As Integer, ParameterID As CodeBase.AFTAPI.GetParameters) As String
        <System.ServiceModel.OperationContract()> Function AFTAPISetFluid(Fluid As CodeBase.AFTAPI.AFTStandardFluids, Temperature As Double) As String

        <System.ServiceModel.OperationContract()> Function AFTAPICreateScenario(ParentFullPath As String, ChildScenarioName As String) As String
        <System.ServiceModel.OperationContract()> Function AFTAPIDeleteScenario(ScenarioFullPath As String) As String
        <System.ServiceModel.OperationContract()> Function AFTAPIRenameScenario(ScenarioFullPath As String, NewName As String) As String
        <System.ServiceModel.OperationContract()> Function AFTAPICloneScenario(CloneFromFullPath As String, CloneToParentFullPath As String, CloneName As String, Optional IncludeChildren As Boolean = True) As String
        <System.ServiceModel.OperationContract()> Function AFTAPIPromoteScenario(ScenarioFullPath As String) As String
        <System.ServiceModel.OperationContract()> Function AFTAPISetScenario(Path As String) As String

        ''' <summary>
        ''' The run operations return enum codes instead of strings: ActionErrorEnum for start and
        ''' cancel, SolverStatus for the status query.
        ''' </summary>
        <System.ServiceModel.OperationContract()> Function AFTAPIStartRun() As CodeBase.AFTAPI.ActionErrorEnum
        <System.ServiceModel.OperationContract()> Function AFTAPIModelRunStatus() As CodeBase.AFTAPI.SolverStatus
        <System.ServiceModel.OperationContract()> Function AFTAPICancelRun() As CodeBase.AFTAPI.ActionErrorEnum

        <System.ServiceModel.OperationContract()> Function AFTAPICreateNewModel() As String
        <System.ServiceModel.OperationContract()> Function AFTAPIOpenExistingModel(FullFilePath As String) As String
        <System.ServiceModel.OperationContract()> Function AFTAPISaveModel(FileName As String, ParentDirPath As String) As String
        <System.ServiceModel.OperationContract()> Function AFTAPIOverwriteModel() As String

        <System.ServiceModel.OperationContract()> Function AFTAPIGetAllObjects() As String
        <System.ServiceModel.OperationContract()> Function AFTAPIGetCurrentModelAndScenario() As String

    End Interface

End Module
