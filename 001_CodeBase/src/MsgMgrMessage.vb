' Holds a message as an ordered list of fragments and turns it into text for a DevExpress
' TreeList, a ListBox, or a plain string. Every output path renders each fragment by the same
' four-way rule. Constraint-group text is used literally, or with its parameter keys replaced when
' "xxxx" is set. Any other group is looked up through the shared language object, with or without
' the four parameters. display splits the text into tree nodes at fragments flagged addNewline and
' takes IDs from objID in order for newObj fragments. ToString and dbgDisplay instead put line
' breaks and indents into one string, and Equals compares messages by their ToString text.
Imports System.Text

Class MsgMgrMessage
    ''' <summary>
    ''' Fragments are rendered in list order, so the order of insertion is the order of the text.
    ''' </summary>
    Friend msgFragments As List(Of messageFragment)
    Friend warningLevel As Output_Mod.warninglevelEnum
    Friend msgType As MessageMgr.messageTypeEnum
    Friend outputType As messageOutputTypeEnum
    Friend objtype As ComponentData.objtypesEnum
    ''' <summary>
    ''' In display each newObj fragment that starts a node consumes the next entry, and the final
    ''' node always uses the last entry, so the list needs at least one entry before display runs.
    ''' </summary>
    Friend objID As List(Of Integer)
    Friend multiObjFgmntSkip As Integer
    Friend paramList As List(Of String)
    Friend isTransient As Boolean
    ''' <summary>
    ''' Indent width for addTab fragments is numTabs * 5, i.e. 2 * 5 = 10 spaces.
    ''' </summary>
    Private Shared numTabs As Integer = 2

    ''' <summary>
    ''' Starts with no fragments and no object IDs.
    ''' </summary>
    Public Sub New()
        msgFragments = New List(Of messageFragment)
        objID = New List(Of Integer)
        multiObjFgmntSkip = 0
    End Sub

    ''' <summary>
    ''' Text is collected until a fragment flagged addNewline arrives; the collected text becomes a
    ''' node and that fragment's text starts the next one. The first such node hangs under wrnlvl,
    ''' later ones become its children. Example: fragments A, B(newline), C(newline) give node "A"
    ''' under wrnlvl, then children "B" and "C" under "A". The addTab flag is not read here.
    ''' </summary>
    Friend Sub display(ByVal tree As DevExpress.XtraTreeList.TreeList, ByVal wrnlvl As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal scenPath As String, Optional ByVal FirstDA As Boolean = False)
        Dim responseStr As New StringBuilder
        Dim newNode As New DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim newDANode As New DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim newnodeFlg As Boolean = False
        Dim currentFrag As Integer = -1
        Dim fragCounterObjID As Integer = 0
        Dim skipCntr As Integer = multiObjFgmntSkip

        'msgtype can be error, warning or information
        For Each msgFragment In msgFragments
            currentFrag = currentFrag + 1

            With msgFragment

                ' When FirstDA is True, the first fragment never closes a node, even if flagged
                ' addNewline; the flag is then cleared so later fragments behave normally.
                If Not FirstDA Then
                    If .addNewline And newnodeFlg = False Then
                        If msgFragment.newObj Then
                            ' A newObj fragment gives the node its object type, the next object ID
                            ' and the scenario path as extra columns, and advances the ID counter.
                            newNode = tree.AppendNode(New Object() {responseStr.ToString, objtype, objID(fragCounterObjID), scenPath}, wrnlvl)
                            fragCounterObjID += 1
                        Else
                            ' Nodes not tied to an object get empty strings in the extra columns.
                            newNode = tree.AppendNode(New Object() {responseStr.ToString, "", "", ""}, wrnlvl)
                        End If
                        newnodeFlg = True
                        responseStr.Clear()
                    ' Once the top-level node exists, every further line break adds a child under
                    ' it, so the tree is at most two levels deep per message.
                    ElseIf .addNewline Then
                        If msgFragment.newObj Then
                            newDANode = tree.AppendNode(New Object() {responseStr.ToString, objtype, objID(fragCounterObjID), scenPath}, newNode)
                            fragCounterObjID += 1
                        Else
                            newDANode = tree.AppendNode(New Object() {responseStr.ToString, "", "", ""}, newNode)
                        End If
                        responseStr.Clear()
                    End If
                Else
                    FirstDA = False
                End If

                ' And is not short-circuiting, so params("xxxx") is always read. The constructor
                ' of messageFragment seeds that key, so the lookup finds it unless params was
                ' replaced.
                If .langGroup = LangGroupEnum.langgroupCONSTRAINTS And String.IsNullOrEmpty(msgFragment.params("xxxx")) Then
                    responseStr.Append(.FragmentString)
                ElseIf .langGroup = LangGroupEnum.langgroupCONSTRAINTS And Not String.IsNullOrEmpty(msgFragment.params("xxxx")) Then
                    Dim StrFragString As String
                    StrFragString = .FragmentString
                    ' Each key is replaced literally in the fragment text by its value, and keys
                    ' with empty values are left untouched. For example, "limit xxxx" with xxxx =
                    ' "5" becomes "limit 5".
                    For Each lstr As String In .params.Keys
                        If Not String.IsNullOrEmpty(msgFragment.params(lstr)) Then
                            StrFragString = StrFragString.Replace(lstr, msgFragment.params(lstr))
                        End If
                    Next
                    responseStr.Append(StrFragString)
                ElseIf .langGroup <> LangGroupEnum.langgroupNOTHING And String.IsNullOrEmpty(msgFragment.params("xxxx")) Then
                    ' For any other non-constraint group with no parameters, FragmentString is
                    ' treated as a lookup key in the language object.
                    responseStr.Append(GlobalDeclarations.LanguageObj.GetLangString(msgFragment.langGroup, .FragmentString))
                Else
                    ' This branch also covers langgroupNOTHING, which is still passed to
                    ' GetLangString together with all four parameter values.
                    responseStr.Append(GlobalDeclarations.LanguageObj.GetLangString(msgFragment.langGroup, msgFragment.FragmentString, msgFragment.params("xxxx"), msgFragment.params("yyyy"), msgFragment.params("zzzz"), msgFragment.params("aaaa")))
                End If
                If msgFragment.addSpace Then responseStr.Append(" ")
            End With

        Next

        ' The text left after the loop always becomes one more node. It sits under wrnlvl if no
        ' line break occurred, otherwise it becomes a child of the top-level node, and in both
        ' cases it is tagged with the last object ID.
        If newnodeFlg = False Then
            newNode = tree.AppendNode(New Object() {responseStr.ToString, objtype, objID(objID.Count - 1), scenPath}, wrnlvl)
        Else
            newDANode = tree.AppendNode(New Object() {responseStr.ToString, objtype, objID(objID.Count - 1), scenPath}, newNode)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same fragment rendering as display but ignores line breaks and tabs, so each
    ''' message becomes exactly one ListBox item.
    ''' </summary>
    Friend Sub displayListBox(ByVal LocalListBox As System.Windows.Forms.ListBox, ByVal scenPath As String)
        Dim responseStr As New StringBuilder
        Dim currentFrag As Integer = -1
        Dim fragCounterObjID As Integer = 0
        Dim skipCntr As Integer = multiObjFgmntSkip

        'msgtype can be error, warning or information
        For Each msgFragment In msgFragments
            currentFrag = currentFrag + 1

            With msgFragment
                If .langGroup = LangGroupEnum.langgroupCONSTRAINTS And String.IsNullOrEmpty(msgFragment.params("xxxx")) Then
                    responseStr.Append(.FragmentString)
                ElseIf .langGroup = LangGroupEnum.langgroupCONSTRAINTS And Not String.IsNullOrEmpty(msgFragment.params("xxxx")) Then
                    Dim StrFragString As String
                    StrFragString = .FragmentString
                    For Each lstr As String In .params.Keys
                        If Not String.IsNullOrEmpty(msgFragment.params(lstr)) Then
                            StrFragString = StrFragString.Replace(lstr, msgFragment.params(lstr))
                        End If
                    Next
                    responseStr.Append(StrFragString)
                ElseIf .langGroup <> LangGroupEnum.langgroupNOTHING And String.IsNullOrEmpty(msgFragment.params("xxxx")) Then
                    responseStr.Append(GlobalDeclarations.LanguageObj.GetLangString(msgFragment.langGroup, .FragmentString))
                Else
                    responseStr.Append(GlobalDeclarations.LanguageObj.GetLangString(msgFragment.langGroup, msgFragment.FragmentString, msgFragment.params("xxxx"), msgFragment.params("yyyy"), msgFragment.params("zzzz"), msgFragment.params("aaaa")))
                End If
                If .addSpace Then responseStr.Append(" ")
            End With
        Next

        ' Only the final concatenated text is added; objtype, objID and scenPath are not used
        ' here.
        LocalListBox.Items.Add(responseStr.ToString)

    End Sub

    ''' <summary>
    ''' Same text as ToString, prefixed with the translated severity label in asterisks, e.g. "***"
    ''' + translation of "WARNING" + "*** ". Levels not listed in the Select Case get no prefix.
    ''' </summary>
    Friend Function dbgDisplay() As String
        Dim responseStr As New StringBuilder

        ' Translate each fragment of the message and concatenate it

        Select Case warningLevel
            Case Output_Mod.warninglevelEnum.warninglevelError
                responseStr.Append("***" & GlobalDeclarations.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "ERROR") & "*** ")
            Case Output_Mod.warninglevelEnum.warninglevelCritical
                responseStr.Append("***" & GlobalDeclarations.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CRITICAL WARNING") & "*** ")
            Case Output_Mod.warninglevelEnum.warninglevelWarning
                responseStr.Append("***" & GlobalDeclarations.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "WARNING") & "*** ")
            Case Output_Mod.warninglevelEnum.warninglevelRecommendation
                responseStr.Append("***" & GlobalDeclarations.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "RECOMMENDATION") & "*** ")
            Case Output_Mod.warninglevelEnum.warninglevelCaution
                responseStr.Append("***" & GlobalDeclarations.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "CAUTION") & "*** ")
            Case Output_Mod.warninglevelEnum.warninglevelInfo
                responseStr.Append("***" & GlobalDeclarations.LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "INFORMATION") & "*** ")
        End Select
        ' msgtype can be error, warning or information
        For Each msgFragment In msgFragments
            With msgFragment
                ' The line break is placed before the fragment's text, so a flag on the first
                ' fragment produces a leading newline.
                If .addNewline Then responseStr.Append(vbNewLine)
                If .addTab Then responseStr.Append(Space(numTabs * 5))
                If .langGroup = LangGroupEnum.langgroupCONSTRAINTS And String.IsNullOrEmpty(msgFragment.params("xxxx")) Then
                    responseStr.Append(.FragmentString)
                ElseIf .langGroup = LangGroupEnum.langgroupCONSTRAINTS And Not String.IsNullOrEmpty(msgFragment.params("xxxx")) Then
                    Dim StrFragString As String
                    StrFragString = .FragmentString
                    For Each lstr As String In .params.Keys
                        If Not String.IsNullOrEmpty(msgFragment.params(lstr)) Then
                            StrFragString = StrFragString.Replace(lstr, msgFragment.params(lstr))
                        End If
                    Next
                    responseStr.Append(StrFragString)
                ElseIf .langGroup <> LangGroupEnum.langgroupNOTHING And String.IsNullOrEmpty(msgFragment.params("xxxx")) Then
                    responseStr.Append(GlobalDeclarations.LanguageObj.GetLangString(msgFragment.langGroup, .FragmentString))
                Else
                    responseStr.Append(GlobalDeclarations.LanguageObj.GetLangString(msgFragment.langGroup, msgFragment.FragmentString, msgFragment.params("xxxx"), msgFragment.params("yyyy"), msgFragment.params("zzzz"), msgFragment.params("aaaa")))
                End If
            End With
        Next

        Return responseStr.ToString

    End Function

    ''' <summary>
    ''' Line breaks and 10-space indents come from the fragment flags, but addSpace is not read, so
    ''' fragments join directly unless their own text holds separators.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim responseStr As New StringBuilder

        ' Translate each fragment of the message and concatenate it
        ' msgtype can be error, warning or information
        For Each msgFragment In msgFragments
            With msgFragment
                If .addNewline Then responseStr.Append(vbNewLine)
                If .addTab Then responseStr.Append(Space(numTabs * 5))
                If .langGroup = LangGroupEnum.langgroupCONSTRAINTS And String.IsNullOrEmpty(msgFragment.params("xxxx")) Then
                    responseStr.Append(.FragmentString)
                ElseIf .langGroup = LangGroupEnum.langgroupCONSTRAINTS And Not String.IsNullOrEmpty(msgFragment.params("xxxx")) Then
                    Dim StrFragString As String
                    StrFragString = .FragmentString
                    For Each lstr As String In .params.Keys
                        If Not String.IsNullOrEmpty(msgFragment.params(lstr)) Then
                            StrFragString = StrFragString.Replace(lstr, msgFragment.params(lstr))
                        End If
                    Next
                    responseStr.Append(StrFragString)
                ElseIf .langGroup <> LangGroupEnum.langgroupNOTHING And String.IsNullOrEmpty(msgFragment.params("xxxx")) Then
                    responseStr.Append(GlobalDeclarations.LanguageObj.GetLangString(msgFragment.langGroup, .FragmentString))
                Else
                    responseStr.Append(GlobalDeclarations.LanguageObj.GetLangString(msgFragment.langGroup, msgFragment.FragmentString, msgFragment.params("xxxx"), msgFragment.params("yyyy"), msgFragment.params("zzzz"), msgFragment.params("aaaa")))
                End If
            End With
        Next

        Return responseStr.ToString

    End Function

    Public Sub GetMessageString()

    End Sub

    ''' <summary>
    ''' Two messages of the same runtime type are equal when their rendered text matches. Warning
    ''' level, object IDs and output type are not compared, and the result depends on the current
    ''' language strings.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean

        If obj Is Nothing OrElse Not Me.GetType() Is obj.GetType() Then
            Return False
        End If

        Return (ToString = DirectCast(obj, MsgMgrMessage).ToString)

    End Function

    ''' <summary>
    ''' One piece of message text, plus the flags that control how it is joined to the previous
    ''' piece and whether it refers to an object.
    ''' </summary>
    Friend Class messageFragment
        Friend FragmentString As String
        ''' <summary>
        ''' Maps placeholder keys to replacement values; an empty value means the placeholder is
        ''' unused.
        ''' </summary>
        Friend params As Dictionary(Of String, String)
        Friend langGroup As LangGroupEnum
        Friend addNewline As Boolean
        Friend addTab As Boolean
        Friend addSpace As Boolean
        Friend newObj As Boolean

        Sub New()
            ' All four keys are present from the start, so the renderers can index them without
            ' checking whether they exist.
            params = New Dictionary(Of String, String) From {{"xxxx", ""}, {"yyyy", ""}, {"zzzz", ""}, {"aaaa", ""}}
        End Sub

    End Class

    Public Enum messageOutputTypeEnum
        Normal = 0
        SingleUse = 1
        MultiObj = 2
    End Enum

End Class
