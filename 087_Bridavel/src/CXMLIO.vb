' Keeps robot jobs in an MSXML document and gives index-based access to their jobs, steps, type
' elements and weld passes, with an undo store for deletions and a clipboard for copy, cut and
' paste. Three documents per instance share the work: m_domJob holds Root, the Job elements and
' their steps; m_domDel keeps removed nodes in DelJob, DelStep or DelPath wrappers; m_domCopy
' keeps copied or cut nodes in CopyJob, CopyStep or CopyPath wrappers, and copied steps are also
' shared across instances through s_domCopy. FileNew, FileOpen or LoadXML must run before editing,
' because the constructor leaves m_domJob without Root. After structural inserts m_domJob is
' reparsed from its own text, which keeps child indexes counting elements but rebuilds every node
' object. Most accessors absorb missing-node errors and return fixed defaults such as "", "0", 0,
' 1 or 999, and SaveXML renumbers weld passes and stamps the update time and version before
' writing.
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO


''' <summary>
''' Jobs are addressed by their child position under Root and steps by their child position inside a
''' job, so every index passed to these methods counts DOM child nodes, not the JobNumber attribute;
''' methods that take a job number first convert it through GetJobIndexByNumber.
''' </summary>
Friend Class CXMLIO

#Region " CXMLIO Class Template "

    ' Private Sub Class_Initialize_Renamed () :
    '   Initialize the class.
    '
    ' Public Sub New () :
    '   The constructor of the class.
    '
    ' Private Sub Class_Terminate_Renamed () :
    '   Terminate the class. Releases the document objects
    '   held by the class members.

#End Region

    'XML document object
    Private m_domJob As MSXML2.DOMDocument60 'XML document object
    ''' <summary>
    ''' Undo store for deletions. DeleteJob and DeleteStep empty its Root and refill it with DelJob
    ''' or DelStep wrappers, while DeletePath adds a DelPath wrapper in front of whatever is already
    ''' there. Each wrapper holds the removed nodes themselves, moved out of m_domJob, so the
    ''' matching Cancel method can move them back.
    ''' </summary>
    Private m_domDel As MSXML2.DOMDocument60 'XML document for delete
    ''' <summary>
    ''' Clipboard of this instance. CopyJob and CutJob keep a single CopyJob wrapper, while
    ''' CopyStep, CutStep, CopyPath and CutPath add a new wrapper in front of Root on every call, so
    ''' the most recent copy is the first one found in document order.
    ''' </summary>
    Private m_domCopy As MSXML2.DOMDocument60 'XML document for copy

    ''' <summary>
    ''' Element and attribute names of the job document. Lookups go by child position, so these
    ''' names mainly select attributes, validate a loaded file in checkReadedXML and find WeldGroup
    ''' steps in ReallocWeldPassNumber.
    ''' </summary>
    Private Const mc_ElRoot As String = "Root"               'Root element
    Private Const mc_ElJob As String = "Job"                 'Job element
    Private Const mc_ElSearch As String = "Search"          'Search element
    Private Const mc_ElMove As String = "Move"                 'Move element
    Private Const mc_ElWeldGroup As String = "WeldGroup"      'Weld group element
    Private Const mc_ElWeldPass As String = "StdPass"      'Weld pass element
    Private Const mc_AtJobName As String = "JobName"           'Job Name attribute
    Private Const mc_AtJobNumber As String = "JobNumber"         'Job Number attribute
    Private Const mc_AtWorld As String = "World"             'World Number attribute
    Private Const mc_AtTool As String = "Tool"                  'Tool Number attribute
    Private Const mc_AtAreaCheck As String = "AreaCheck"          'Area No. Check attribute
    Private Const mc_AtCycleTime As String = "CycleTime"          'Cycle Time attribute
    Private Const mc_AtArcTime As String = "ArcTime"             'Arc Time attribute
    Private Const mc_AtUpdate As String = "Update"             'UpDate Day
    Private Const mc_AtAxis As String = "Axis"                     'Axis Attribute
    Private Const mc_AtRbtType As String = "RbtType"               'Robot Type attribute
    Private Const mc_AtName As String = "Name"                 'name of step, dtct, disray etc.
    Private Const mc_AtStepType As String = "Type"                 'Step Type attribute
    Private Const mc_AtStepContent As String = "Comment"          'name of type
    Private Const mc_AtStepDType As String = "DataType"         'Step Data Type
    Private Const mc_AtData As String = "value"                'step data name
    Private Const mc_AtDataName As String = "DataName"          'Data number of the step
    Private Const mc_AtPX As String = "px"                       'position name

    ''' <summary>
    ''' Names of the wrapper elements placed directly under Root of m_domDel and m_domCopy; each
    ''' wrapper holds the nodes of one delete, copy or cut operation.
    ''' </summary>
    Private Const mc_ElDelJob As String = "DelJob"            'DETELE JOB element
    Private Const mc_ElDelStep As String = "DelStep"          'DETELE STEP element
    Private Const mc_ElDelPath As String = "DelPath"          'DETELE PATH element
    Private Const mc_ElCopyJob As String = "CopyJob"           'Copy Job element
    Private Const mc_ElCopyStep As String = "CopyStep"          'Copy Step element
    Private Const mc_ElCopyPath As String = "CopyPath"          'Copy Path element

    ''' <summary>
    ''' Attributes of the delete wrappers. DelJob keeps a job index in JobNum; DelStep keeps a job
    ''' number and a step index; DelPath keeps a job number, a step index and one attribute per
    ''' removed pass, named PathNum0, PathNum1 and so on by appending the pass position.
    ''' </summary>
    Private Const mc_AtDelJob As String = "JobNum"            'Job number of deleted element
    Private Const mc_AtDelStep As String = "StepNum"          'Step number of deleted element
    Private Const mc_AtDelPath As String = "PathNum"          'Step path number of deleted element
    Private Const mc_MoveDataTotal As Short = 18   'Total number of data in ADD.
    Private Const mc_WeldDataTotal As Short = 23   ' Weld Data Total ver.4.2.0
    Private Const mc_SearchDataTotal As Short = 3

    Private Const mc_WeldDataTotalU As Short = 24 ' Weld Data included USER 9

    ''' <summary>
    ''' Shared by every instance. CopyStep and CutStep point it at their own clipboard, and
    ''' GetCopyStepEnable and AddCopiedStep read from it, so steps copied in one instance can be
    ''' pasted in another. It starts as a document with no Root, so GetCopyStepEnable finds nothing
    ''' in it until a step copy has run.
    ''' </summary>
    Public Shared s_domCopy As MSXML2.DOMDocument60 = New MSXML2.DOMDocument60Class  'XML document for copy

    'Initialization
    Private Sub Class_Initialize_Renamed()

        ' All three documents exist from construction on, but m_domJob gets a Root only from
        ' FileNew or a file load. Job accessors called before that either fall back to their
        ' defaults or throw.
        domDocInit()

    End Sub

    Public Sub New()

        Class_Initialize_Renamed()

    End Sub

    ''' <summary>
    ''' Drops this instance's references to its three documents. The shared s_domCopy, which
    ''' CopyStep may have pointed at the same document as m_domCopy, keeps its own reference.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()

        m_domJob = Nothing
        m_domDel = Nothing
        m_domCopy = Nothing

    End Sub

    ''' <summary>
    ''' Replaces all three documents with new ones, discarding whatever this instance held for undo
    ''' or paste. Only the delete and copy documents get an empty Root here, which lets their
    ''' methods use documentElement without a null check; m_domJob is left empty for FileNew or
    ''' LoadXML to fill.
    ''' </summary>
    Private Sub domDocInit()

        'Document object creation
        m_domJob = New MSXML2.DOMDocument60Class
        m_domDel = New MSXML2.DOMDocument60Class
        m_domCopy = New MSXML2.DOMDocument60Class

        'synchronous load
        m_domJob.async = False
        ' With async off, load and loadXML return only after parsing has finished, so parseError
        ' can be checked immediately after the call.
        m_domDel.async = False
        m_domCopy.async = False

        'new document
        m_domDel.appendChild(m_domDel.createElement(mc_ElRoot))
        m_domCopy.appendChild(m_domCopy.createElement(mc_ElRoot))

    End Sub

    ''' <summary>
    ''' Returns 0 only when the file parsed without error and checkReadedXML accepted its layout. A
    ''' parse failure returns -1 without running the layout check.
    ''' </summary>
    Public Function LoadXML(ByVal strFileName As String) As Short
        Dim iRet As Short

        'Read the file.
        m_domJob.load(strFileName)
        If (m_domJob.parseError.errorCode = 0) Then
            iRet = 0
        Else
            iRet = -1
        End If

        'XML format check.
        If iRet = 0 Then
            iRet = checkReadedXML(m_domJob)
        End If

        LoadXML = iRet

    End Function

    ' このメソッドは、溶接グループステップのステップ番号を返します。
    Public Function getWeldGroupStep(ByVal JobIndex As Integer, ByRef wstep() As Integer) As Boolean
        Dim i As Integer
        Dim j As Integer

        getWeldGroupStep = False

        j = 0
        ' The bound is the step count itself, one past the last index; that index has no node, and
        ' GetInstID returns 0 for it.
        For i = 0 To GetTotalNumStepByIndex(JobIndex)
            If GetInstID(JobIndex, i) = g_ITbl.mc_InstWeldGroup Then

                ReDim Preserve wstep(j)
                wstep(j) = i
                j = j + 1

                getWeldGroupStep = True
            End If
        Next

    End Function

    ''' <summary>
    ''' Prepares and writes the job document: weld passes are renumbered, the first job's Update
    ''' stamp, Root's Version and the XML declaration are refreshed, and the text is then written
    ''' through an ADODB stream. Any exception in either stage is shown in a message box and gives
    ''' -1.
    ''' </summary>
    Public Function SaveXML(ByVal strFileName As String) As Short
        Dim iRet As Short
        Try
            ' Renumbering runs before anything is written, so every WeldGroup step is saved with
            ' PassNumber equal to its 1-based pass position.
            Call ReallocWeldPassNumber()

            'Update day changes
            Dim node As MSXML2.IXMLDOMNode
            Dim pi As MSXML2.IXMLDOMProcessingInstruction

            ' Only the first child of Root, item 0, receives the Update stamp. With no job under
            ' Root this item is Nothing, the access throws, and the save returns -1 before any
            ' file is written.
            node = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(0).attributes.getNamedItem(mc_AtUpdate)
            If (node Is Nothing) Then
                'no attribute "UPDATE"
                node = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(0).attributes.setNamedItem(m_domJob.createAttribute(mc_AtUpdate))
            End If
            ' The Update text is local time to the minute, on a 24-hour clock.
            node.text = Now.ToString("yyyy-MM-dd HH:mm")

            ' The encoding name comes from the same resource string that sets the stream charset
            ' below, so the declared encoding matches the bytes written.
            pi = m_domJob.createProcessingInstruction("xml", "version=""1.0"" encoding=""" & Utility.GetResStr("APstr09000") & """")
            If (m_domJob.selectSingleNode(mc_ElRoot).attributes.getNamedItem("Version") Is Nothing) Then
                'no attribute "Version"
                m_domJob.selectSingleNode(mc_ElRoot).attributes.setNamedItem(m_domJob.createAttribute("Version"))
            End If
            ' Root's Version is always overwritten with the running application's assembly
            ' version; the attribute is created first when it is missing.
            m_domJob.selectSingleNode(mc_ElRoot).attributes.getNamedItem("Version").text = My.Application.Info.Version.ToString
            ' The new declaration replaces the document's own (FileNew creates one); a file read
            ' without one (LoadXML gives -1, and its callers go on) gets it in front of Root.
            If m_domJob.firstChild.baseName = "xml" Then m_domJob.replaceChild(pi, m_domJob.firstChild) Else m_domJob.insertBefore(pi, m_domJob.firstChild)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveXML")
            Return -1
        End Try

        'File save
        Try
            ' The stream is late bound through Object, which Option Strict Off allows. Its Charset
            ' makes the stream encode the text that m_domJob.save writes into it.
            Dim strg As Object = New ADODB.Stream
            With strg
                .Charset = Utility.GetResStr("APstr09000")
                .Open()
                m_domJob.save(strg)
                ' A failure while writing the file lands in the Catch below and returns -1.
                .SaveToFile(strFileName, 2)
                .close()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SaveXML")
            Return -1
        End Try

        ' parseError reports the most recent load or loadXML of m_domJob, not the write, so this
        ' result repeats the outcome of that parse; write failures are handled by the Catch above.
        If (m_domJob.parseError.errorCode = 0) Then
            iRet = 0      'No error.
        Else
            iRet = -1
        End If

        SaveXML = iRet

    End Function

    Public Function GetFileName() As String
        GetFileName = Mid(m_domJob.url, 9)

    End Function

    ''' <summary>
    ''' Strips everything up to and including each "/" in turn until only the last segment remains.
    ''' For "C:/jobs/a.xml", "C:/" and then "jobs/" are removed; on the third pass InStr gives 0,
    ''' Mid from position 1 leaves "a.xml", and the loop ends. Backslashes are not treated as
    ''' separators.
    ''' </summary>
    Public Function GetFileTitle() As String
        Dim lPosition As Short
        Dim lCount As Integer

        lCount = 0
        GetFileTitle = ""
        Dim strFilePath As String = GetFileName()

        Do
            lPosition = InStr(strFilePath, "/")
            strFilePath = Mid(strFilePath, lPosition + 1)
            lCount = lCount + 1
            ' The pass counter bounds the loop. A path with 50 or more "/" characters reaches 51
            ' passes and returns the initial empty string.
            If lCount > 50 Then
                Exit Function
            End If
        Loop While (lPosition <> 0)

        GetFileTitle = strFilePath

    End Function

    ''' <summary>
    ''' Counts every child node of Root. It gives 0 when the document has no Root yet, because
    ''' selectSingleNode then returns Nothing and the exception is swallowed.
    ''' </summary>
    Public Function GetTotalNumJob() As Integer
        GetTotalNumJob = 0

        Try
            GetTotalNumJob = m_domJob.selectSingleNode(mc_ElRoot).childNodes.length
        Catch ex As Exception
            Err.Clear()
        End Try

    End Function

    ''' <summary>
    ''' Gives 0 both for a job with no steps and for an index with no job, so the result alone
    ''' cannot tell these two cases apart.
    ''' </summary>
    Public Function GetTotalNumStepByIndex(ByVal lJobIndex As Integer) As Integer

        GetTotalNumStepByIndex = 0

        Try
            GetTotalNumStepByIndex = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.length
        Catch
            Err.Clear()
        End Try

    End Function

    ''' <summary>
    ''' Gives the same child-node count as GetTotalNumStepByIndex, with 0 on any failure.
    ''' </summary>
    Public Function GetTotalOutputStep(ByVal lJobIndex As Integer) As Integer
        Dim NumStep As Integer
        GetTotalOutputStep = 0
        Try
            NumStep = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.length
            Return NumStep
        Catch
            Err.Clear()
        End Try
    End Function

    ''' <summary>
    ''' getElementsByTagName searches the whole delete document, so this counts DelJob wrappers
    ''' wherever they sit. Only DeleteJob creates them, and it empties Root first.
    ''' </summary>
    Public Function GetTotalNumDelJob() As Integer
        Dim nodes As MSXML2.IXMLDOMNodeList

        nodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelJob)
        GetTotalNumDelJob = nodes.length

    End Function

    ' 削除データ内のステップ数を返す
    Public Function GetTotalNumDelStep(Optional ByVal lDelNo As Integer = 0) As Integer
        Dim nodes As MSXML2.IXMLDOMNodeList

        nodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelStep)
        If lDelNo = 0 Then    '総数を返す
            GetTotalNumDelStep = nodes.length
        Else    'ポインタ番号を指定
            GetTotalNumDelStep = nodes.item(lDelNo - 1).childNodes.length
        End If

    End Function

    '対象ジョブの削除ステップ数（単位:ステップ）を取得
    Public Function GetTotalNumDelStepThisJob(ByVal JobNumber As Integer) As Integer

        Dim i As Integer
        Dim j As Integer
        Dim DelStepNum As Integer
        Dim DelJobNum As Integer
        Dim delNodes As MSXML2.IXMLDOMNodeList

        DelStepNum = GetTotalNumDelStep()  'stepの総数
        j = 0
        delNodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelStep)
        For i = 0 To DelStepNum - 1
            DelJobNum = delNodes.item(i).attributes.getNamedItem(mc_AtDelJob).text
            If JobNumber = DelJobNum Then
                j = j + 1
            End If
        Next i
        GetTotalNumDelStepThisJob = j
    End Function

    ''' <summary>
    ''' Returns the 1-based position of the first DelStep wrapper whose JobNum equals JobNumber, or
    ''' 0 when there is none. The result fits the lDelNo argument of GetTotalNumDelStep.
    ''' </summary>
    Public Function GetNumDelStepThisJob(ByVal JobNumber As Integer) As Integer

        Dim i As Integer
        Dim j As Integer
        Dim DelStepNum As Integer
        Dim DelJobNum As Integer
        Dim delNodes As MSXML2.IXMLDOMNodeList

        DelStepNum = GetTotalNumDelStep()
        j = 0
        delNodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelStep)
        For i = 0 To DelStepNum - 1
            DelJobNum = delNodes.item(i).attributes.getNamedItem(mc_AtDelJob).text
            If DelJobNum = JobNumber Then
                j = i + 1
                Exit For
            End If
        Next i
        GetNumDelStepThisJob = j
    End Function

    ' 削除データ内のパス数を返す
    Public Function GetTotalNumDelPath(Optional ByVal lDelNo As Integer = 0) As Integer
        Dim nodes As MSXML2.IXMLDOMNodeList

        nodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelPath)
        If lDelNo = 0 Then
            GetTotalNumDelPath = nodes.length
        Else
            GetTotalNumDelPath = nodes.item(lDelNo - 1).childNodes.length
        End If
    End Function

    '対象ジョブ，対象パスの削除パス総数
    Public Function GetTotalNumDelPathThisJob(ByVal strJobNum As String, ByVal strPathNum As String) As Integer
        Dim i As Integer
        Dim DelPathNum As Integer
        Dim stJobNum As String
        Dim stPathNum As String
        Dim nDelNum As Integer
        Dim nodes As MSXML2.IXMLDOMNodeList

        DelPathNum = GetTotalNumDelPath()
        nDelNum = 0
        nodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelPath)
        For i = 0 To DelPathNum - 1
            stJobNum = nodes.item(i).attributes.item(0).text
            stPathNum = nodes.item(i).attributes.item(1).text
            If stJobNum = strJobNum And stPathNum = strPathNum Then
                nDelNum = nDelNum + 1
            End If
        Next i
        GetTotalNumDelPathThisJob = nDelNum
    End Function

    '対象ジョブ，対象パスの削除パス番号
    Public Function GetNumDelPathThisJob(ByVal strJobNum As String, ByVal strPathNum As String) As Integer
        Dim i As Integer
        Dim DelPathNum As Integer
        Dim stJobNum As String
        Dim stPathNum As String
        Dim nDelNum As Integer
        Dim nodes As MSXML2.IXMLDOMNodeList

        DelPathNum = GetTotalNumDelPath()
        nDelNum = 0
        nodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelPath)
        For i = 0 To DelPathNum - 1
            stJobNum = nodes.item(i).attributes.item(0).text
            stPathNum = nodes.item(i).attributes.item(1).text
            If stJobNum = strJobNum And stPathNum = strPathNum Then
                nDelNum = i + 1
                Exit For
            End If
        Next i
        GetNumDelPathThisJob = nDelNum
    End Function

    ''' <summary>
    ''' True whenever a CopyJob wrapper exists, even one holding no jobs.
    ''' </summary>
    Public Function GetCopyJobEnable() As Boolean
        Dim nodes As MSXML2.IXMLDOMNodeList

        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob)
        If nodes.length > 0 Then
            GetCopyJobEnable = True
        Else
            GetCopyJobEnable = False
        End If

    End Function

    ''' <summary>
    ''' Before checking, this adopts the shared s_domCopy as this instance's clipboard when the
    ''' first child of its Root is a CopyStep wrapper, so steps copied in another instance become
    ''' pasteable here. From then on both names refer to one document.
    ''' </summary>
    Public Function GetCopyStepEnable() As Boolean
        Dim nodes As MSXML2.IXMLDOMNodeList

        Try
            ' While s_domCopy is still the initial document with no Root, documentElement is
            ' Nothing and this check throws. The Catch ignores that, and the local clipboard is
            ' used.
            If s_domCopy.documentElement.firstChild.nodeName = mc_ElCopyStep Then
                m_domCopy = s_domCopy
            End If
        Catch ex As Exception
            'do nothing
        End Try
        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyStep)
        If nodes.length > 0 Then
            GetCopyStepEnable = True
        Else
            GetCopyStepEnable = False
        End If


    End Function

    ''' <summary>
    ''' Returns the number of CopyPath wrappers, one per CopyPath or CutPath call since the last
    ''' ClearCopiedPath, so 0 means there is nothing to paste.
    ''' </summary>
    Public Function GetCopyPathEnable() As Short
        Dim nodes As MSXML2.IXMLDOMNodeList

        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyPath)
        GetCopyPathEnable = nodes.length

    End Function

    ''' <summary>
    ''' Scans the jobs and sets True when a JobNumber equals lJobNo. The attribute text is converted
    ''' to a number for the comparison under Option Strict Off.
    ''' </summary>
    Public Function IsExistJob(ByVal lJobNo As Integer) As Boolean
        Dim lCount As Integer
        Dim lTotalJob As Integer

        IsExistJob = False

        On Error GoTo IsExistJob_err

        lTotalJob = m_domJob.selectSingleNode(mc_ElRoot).childNodes.length

        ' The loop runs one past the last job. That item is Nothing, so reading its attributes
        ' raises error 91, and the jump to the label ends the scan with any match already
        ' recorded. A job without JobNumber raises the same error earlier and stops the scan
        ' there.
        For lCount = 0 To lTotalJob

            If (m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lCount).attributes.getNamedItem(mc_AtJobNumber).text = lJobNo) Then IsExistJob = True

        Next

IsExistJob_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' Maps a job number to a name through the index lookup; an unknown number gives an empty
    ''' string.
    ''' </summary>
    Public Function GetJobNameByNumber(ByVal lJobNumber As Integer) As String
        Dim lJobIndex As Integer

        lJobIndex = GetJobIndexByNumber(lJobNumber)
        If lJobIndex = -1 Then
            GetJobNameByNumber = ""
        Else
            GetJobNameByNumber = GetJobNameByIndex(lJobIndex)
        End If

    End Function

    ''' <summary>
    ''' Returns the JobName text. When the index has no job or the job lacks JobName, error 91 is
    ''' raised, control lands at the label, and the empty string is returned.
    ''' </summary>
    Public Function GetJobNameByIndex(ByVal lJobIndex As Integer) As String
        Dim iNode As MSXML2.IXMLDOMNode

        GetJobNameByIndex = ""

        'Check the number of childNodes
        On Error GoTo GetJobNameByIndex_err

        iNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtJobName)
        GetJobNameByIndex = iNode.text

GetJobNameByIndex_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' Overwrites the attributes of an existing job with starting values: the caller's number, name
    ''' and tool, World 1, AreaCheck 0, zero cycle and arc times and the current time, then the axis
    ''' layout and robot type. Every attribute must already exist, as AddJob creates them when
    ''' bSetAttribute is True. A missing one raises error 91, and the remaining assignments, axis
    ''' layout and robot type included, are skipped.
    ''' </summary>
    Public Sub SetJobInitialData(ByVal lJobIndex As Integer, ByVal JobNumber As Integer, ByVal JobName As String, ByVal JobTool As Integer)
        Dim aNode As MSXML2.IXMLDOMNode
        Dim dummy As String
        Dim lJobCount As Integer

        On Error GoTo err_setJIP
        dummy = ""

        'Job Info. data set
        aNode = m_domJob.selectSingleNode(mc_ElRoot)
        aNode.childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtJobNumber).text = JobNumber
        aNode.childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtJobName).text = JobName
        aNode.childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtCycleTime).text = "0:00"
        aNode.childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtArcTime).text = "0:00"
        aNode.childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtWorld).text = 1
        aNode.childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtTool).text = JobTool
        aNode.childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtAreaCheck).text = 0
        aNode.childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtUpdate).text = Now.ToString("yyyy-MM-dd HH:mm")

        ' The axis layout and robot type come from the global robot tables for g_RobotGroup, not
        ' from the arguments.
        Call setRobotAxisInfo(lJobIndex)
        Call setRobotType(lJobIndex)
        Exit Sub

err_setJIP:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Sub
    ''' <summary>
    ''' Builds a ten-character axis string: "M", then R, S, T for robot axes 6 to 8, U, V, W for
    ''' positioner axes 0 to 2, and J, K, L for positioner axes 3 to 5, with "-" for each axis that
    ''' does not exist. Example: robot axes 6 and 7 present, with axis 8 and all positioner axes
    ''' absent, give "MRS-------". The Axis attribute must exist; there is no handler here, so a
    ''' missing one throws to the caller.
    ''' </summary>
    Public Sub setRobotAxisInfo(ByVal lJobIndex As Integer)
        Dim aNode As MSXML2.IXMLDOMNode
        Dim dummy As String
        Dim i As Short
        Dim lJobCount As Integer

        dummy = ""
        aNode = m_domJob.selectSingleNode(mc_ElRoot)

        dummy = "M"
        For i = 6 To 8
            If g_RobotAttribute(g_RobotGroup, i).existAxis = True Then
                ' Asc("R") + i - 6 maps i = 6, 7, 8 to R, S, T; the two loops below map their
                ' indexes in the same way onto U, V, W and J, K, L.
                dummy = dummy & Chr(Asc("R") + i - 6)
            Else
                dummy = dummy & "-"
            End If
        Next i
        For i = 0 To 2
            If g_PositionerAttribute(g_RobotGroup, i).existAxis = True Then
                dummy = dummy & Chr(Asc("U") + i)
            Else
                dummy = dummy & "-"
            End If
        Next i
        For i = 3 To 5
            If g_PositionerAttribute(g_RobotGroup, i).existAxis = True Then
                dummy = dummy & Chr(Asc("J") + i - 3)
            Else
                dummy = dummy & "-"
            End If
        Next i

        aNode.childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtAxis).text = dummy

    End Sub



    ''' <summary>
    ''' Copies the robot type of entry 0 of the current robot group into RbtType. The attribute must
    ''' exist; with no handler here, a missing one throws.
    ''' </summary>
    Public Sub setRobotType(ByVal lJobIndex As Integer)
        Dim aNode As MSXML2.IXMLDOMNode
        aNode = m_domJob.selectSingleNode(mc_ElRoot)
        aNode.childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtRbtType).text = g_RobotAttribute(g_RobotGroup, 0).m_RobotType
    End Sub

    ''' <summary>
    ''' The label is also reached after a successful assignment. Only error 91, caused by a missing
    ''' job or JobName, is cleared.
    ''' </summary>
    Public Sub SetJobName(ByVal lJobIndex As Integer, ByVal strJobName As String)
        'Job name changes
        On Error GoTo SetJobName_err
        m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtJobName).text = strJobName

SetJobName_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Reads the JobNumber attribute through its first child, its text node. An attribute with an
    ''' empty value has no child and gives 0, as does a missing job or attribute through error 91.
    ''' </summary>
    Public Function GetJobNumberByIndex(ByVal lJobNo As Integer) As Integer
        Dim iNode As MSXML2.IXMLDOMNode
        Dim lJobCount As Integer 'counter for job
        GetJobNumberByIndex = 0

        'Check the number of childNodes
        On Error GoTo GetJobNumberByIndex_err

        iNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobNo).attributes.getNamedItem(mc_AtJobNumber)

        If iNode.childNodes.length = 0 Then
            GetJobNumberByIndex = 0
            Exit Function
        End If
        GetJobNumberByIndex = iNode.childNodes.Item(0).text

GetJobNumberByIndex_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' Returns the JobNumber of the first job whose JobName equals strJobName, or -1. There is no
    ''' handler, so a job without JobName, a non-numeric JobNumber or a document with no Root all
    ''' throw.
    ''' </summary>
    Public Function GetJobNumberByName(ByVal strJobName As String) As Integer
        Dim lJobNo As Integer
        Dim JobTotal As Integer

        GetJobNumberByName = -1
        JobTotal = m_domJob.selectSingleNode(mc_ElRoot).childNodes.length - 1
        For lJobNo = 0 To JobTotal
            If m_domJob.selectSingleNode(mc_ElRoot).childNodes.item(lJobNo).attributes.getNamedItem(mc_AtJobName).text = strJobName Then
                GetJobNumberByName = CInt(m_domJob.selectSingleNode(mc_ElRoot).childNodes.item(lJobNo).attributes.getNamedItem(mc_AtJobNumber).text)
                Exit For
            End If
        Next lJobNo

    End Function
    ''' <summary>
    ''' Returns the index of the first job named strJobName, or -1; a job without JobName throws.
    ''' </summary>
    Public Function GetJobIndexByName(ByVal strJobName As String) As Integer
        Dim lJobNo As Integer
        Dim JobTotal As Integer

        GetJobIndexByName = -1
        JobTotal = m_domJob.selectSingleNode(mc_ElRoot).childNodes.length - 1
        For lJobNo = 0 To JobTotal
            If m_domJob.selectSingleNode(mc_ElRoot).childNodes.item(lJobNo).attributes.getNamedItem(mc_AtJobName).text = strJobName Then
                GetJobIndexByName = lJobNo
                Exit For
            End If
        Next lJobNo

    End Function

    ''' <summary>
    ''' Returns the index of the first job whose JobNumber equals JobNumber, or -1. The attribute
    ''' text is converted to a number for the comparison, so "07" matches 7, and a job without
    ''' JobNumber throws because there is no handler.
    ''' </summary>
    Public Function GetJobIndexByNumber(ByVal JobNumber As Integer) As Integer
        Dim lJobCount As Integer
        Dim JobTotal As Integer

        JobTotal = m_domJob.selectSingleNode(mc_ElRoot).childNodes.length - 1
        For lJobCount = 0 To JobTotal
            If m_domJob.selectSingleNode(mc_ElRoot).childNodes.item(lJobCount).attributes.getNamedItem(mc_AtJobNumber).text = JobNumber Then
                GetJobIndexByNumber = lJobCount
                Exit Function
            End If
        Next

        ' No job number matches.
        GetJobIndexByNumber = -1

    End Function

    ''' <summary>
    ''' Creates the Tool attribute when it is missing and then sets it, so unlike SetCycleTime this
    ''' also works on a job created without attributes.
    ''' </summary>
    Public Sub SetJobTool(ByVal lJobIndex As Integer, ByVal toolNo As Integer)
        Dim aNode As MSXML2.IXMLDOMNode

        On Error GoTo to_err

        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtTool)
        If (aNode Is Nothing) Then m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.setNamedItem( _
                                                                                    m_domJob.createAttribute(mc_AtTool))
        m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtTool).text = toolNo

to_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Creates JobNumber when it is missing, then sets it. A missing job raises error 91, which is
    ''' cleared.
    ''' </summary>
    Public Sub SetJobNumber(ByVal lJobIndex As Integer, ByVal JobNumber As Integer)
        Dim aNode As MSXML2.IXMLDOMNode

        On Error GoTo SetJobNumber_err

        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtJobNumber)
        If (aNode Is Nothing) Then m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.setNamedItem( _
                                                                                    m_domJob.createAttribute(mc_AtJobNumber))
        m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtJobNumber).text = JobNumber
SetJobNumber_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Returns the cycle time through the attribute's first text node, so an empty or missing
    ''' attribute, like a missing job, gives the empty string.
    ''' </summary>
    Public Function GetCycleTimeByIndex(ByVal lJobIndex As Integer) As String

        Dim iNode As MSXML2.IXMLDOMNode

        GetCycleTimeByIndex = ""

        'Check the number of childNodes
        On Error GoTo GetCycleTimeByIndex_err

        iNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtCycleTime)
        GetCycleTimeByIndex = iNode.childNodes.Item(0).text

GetCycleTimeByIndex_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' CycleTime must already exist. If it does not, error 91 is cleared and nothing changes.
    ''' </summary>
    Public Sub SetCycleTime(ByVal lJobIndex As Integer, ByVal strTotal As String)

        On Error GoTo SetCycleTime_err
        m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtCycleTime).text = strTotal

SetCycleTime_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Reads ArcTime the same way GetCycleTimeByIndex reads CycleTime.
    ''' </summary>
    Public Function GetArcTimeByIndex(ByVal lJobIndex As Integer) As String
        Dim iNode As MSXML2.IXMLDOMNode

        GetArcTimeByIndex = ""

        'Check the number of childNodes
        On Error GoTo GetArcTimeByIndex_err

        iNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtArcTime)
        GetArcTimeByIndex = iNode.childNodes.Item(0).text

GetArcTimeByIndex_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' Like SetCycleTime, this changes ArcTime only when the attribute already exists.
    ''' </summary>
    Public Sub SetArcTime(ByVal lJobIndex As Integer, ByVal strArc As String)
        On Error GoTo SetArcTime_err
        m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtArcTime).text = strArc

SetArcTime_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Defaults to 1 when the job, the World attribute or its text is missing; the text is
    ''' converted to Integer on return.
    ''' </summary>
    Public Function GetWorldNumByIndex(ByVal lJobIndex As Integer) As Integer
        Dim iNode As MSXML2.IXMLDOMNode

        GetWorldNumByIndex = 1

        'Check the number of childNodes
        On Error GoTo GetWorldNumByIndex_err

        iNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtWorld)
        GetWorldNumByIndex = iNode.childNodes.Item(0).text

GetWorldNumByIndex_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Function

    ''' <summary>World, tool and area-check numbers of the job with number JobNumber (1, 1 and 0 when missing).</summary>
    Public Function GetJobWorldNum(ByVal JobNumber As Integer) As Integer
        Return GetWorldNumByIndex(GetJobIndexByNumber(JobNumber))
    End Function

    Public Function GetJobToolNum(ByVal JobNumber As Integer) As Integer
        Return GetToolNumByIndex(GetJobIndexByNumber(JobNumber))
    End Function

    ''' <summary>
    ''' Returns 0 for an unknown job number and for a missing or non-numeric AreaCheck. IsNumeric is
    ''' checked before CInt, so text such as "x" does not throw.
    ''' </summary>
    Public Function GetJobAreaNum(ByVal JobNumber As Integer) As Integer
        Dim iNode As MSXML2.IXMLDOMNode
        Dim lJobIndex As Integer = GetJobIndexByNumber(JobNumber)
        If lJobIndex < 0 Then Return 0
        iNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtAreaCheck)
        If iNode Is Nothing OrElse Not IsNumeric(iNode.text) Then Return 0
        Return CInt(iNode.text)
    End Function

    ''' <summary>
    ''' Defaults to 1 when the job, the Tool attribute or its text is missing.
    ''' </summary>
    Public Function GetToolNumByIndex(ByVal lJobIndex As Integer) As Integer
        Dim iNode As MSXML2.IXMLDOMNode

        GetToolNumByIndex = 1

        'Check the number of childNodes
        On Error GoTo GetToolNumByIndex_err

        iNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(mc_AtTool)
        GetToolNumByIndex = iNode.childNodes.Item(0).text

GetToolNumByIndex_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' Looks up the instruction ID in g_ITbl by the step element's name. A job without that step
    ''' gives 0, and a missing job raises error 91 and returns the function's default 0.
    ''' </summary>
    Public Function GetInstID(ByVal lJobIndex As Integer, ByVal lStepNo As Integer) As Integer
        Dim iNode As MSXML2.IXMLDOMNode

        'Check the number of childNodes
        On Error GoTo GetInstID_err

        'Get the current Instruction.
        iNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.Item(lStepNo)
        If iNode Is Nothing Then
            GetInstID = 0
            Exit Function
        End If
        GetInstID = g_ITbl.GetInstID(iNode.baseName)

        Exit Function

GetInstID_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' Returns the name of the step's first child, its type element. An existing step with no
    ''' children gives "". A missing job or step raises error 91, and because the result was never
    ''' assigned, the function then returns Nothing.
    ''' </summary>
    Public Function GetInstTypeName(ByVal lJobIndex As Integer, ByVal lStepNo As Integer) As String
        Dim iNode As MSXML2.IXMLDOMNode

        'Check the number of childNodes
        On Error GoTo GetInststrName_err

        'Get the current Instruction.
        iNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.Item(lStepNo).firstChild
        If iNode Is Nothing Then
            GetInstTypeName = ""
            Exit Function
        End If
        GetInstTypeName = iNode.baseName

GetInststrName_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' Inserts a new TypeName element as the step's first element, with line-break text nodes
    ''' around it, then reparses the document. The reparse rebuilds every node, so the returned
    ''' element belongs to the tree as it was before; callers such as SetTypeAttribute look the
    ''' element up again rather than use it. On error, Nothing is returned.
    ''' </summary>
    Public Function AddTypeNode(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal TypeName As String) As MSXML2.IXMLDOMNode
        Dim dummy As Boolean
        Dim nodeStep As MSXML2.IXMLDOMNode

        On Error GoTo AddTypeNode_err

        nodeStep = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo)
        ' The three inserts go to positions 0, 1 and 2, giving a line break, the new element and a
        ' line break ahead of the step's former first child.
        nodeStep.insertBefore(m_domJob.createTextNode(vbCrLf), nodeStep.childNodes.Item(0))
        AddTypeNode = nodeStep.insertBefore(m_domJob.createElement(TypeName), nodeStep.childNodes.Item(1))
        nodeStep.insertBefore(m_domJob.createTextNode(vbCrLf), nodeStep.childNodes.Item(2))

        ' Reparsing from the document's own text, with whitespace not preserved (the MSXML
        ' default), drops the line-break text nodes again, so child indexes count only the
        ' elements, as the index-based methods expect.
        m_domJob.loadXML(m_domJob.xml)

        dummy = (Err.Number > 0)
        If dummy = True Then
            Err.Clear()
        End If

        Exit Function

AddTypeNode_err:

        dummy = (Err.Number > 0)
        If dummy = True Then
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' Adds a Pos type element to the step and gives it all sixteen position attributes named by
    ''' g_ITbl.mc_PosName, each empty.
    ''' </summary>
    Public Sub AddPositionNode(ByVal JobIndex As Integer, ByVal lStepNo As Integer)

        Dim dummy As Boolean
        Dim aNode As MSXML2.IXMLDOMNode
        Dim i As Integer

        On Error GoTo AddPositionNode_err

        Call AddTypeNode(JobIndex, lStepNo, "Pos")
        ' Looked up again because AddTypeNode has reparsed the document.
        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(lStepNo).selectSingleNode("Pos")

        If (aNode.childNodes Is Nothing) Then
            Call AddPositionNode(JobIndex, lStepNo)
        End If

        For i = 0 To 15
            ' setNamedItem replaces an attribute of the same name, so on an existing Pos element
            ' this resets all sixteen values to empty.
            aNode.attributes.setNamedItem(m_domJob.createAttribute(g_ITbl.mc_PosName(i)))
        Next

        dummy = (Err.Number > 0)
        If dummy = True Then
            Err.Clear()
        End If

        Exit Sub

AddPositionNode_err:

        dummy = (Err.Number > 0)
        If dummy = True Then
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' With ml2 False the passes are all child nodes of the step itself; with ml2 True they are the
    ''' children of the step's g_ITbl.mc_WELD_CND element, counted by GetWeldPathCount2. A missing
    ''' step gives 0.
    ''' </summary>
    Public Function GetWeldPathCount(ByVal JobIndex As Integer, ByVal StepNo As Integer, Optional ByVal ml2 As Boolean = False) As Integer
        Dim dummy As Boolean
        Dim aNode As MSXML2.IXMLDOMNode

        On Error GoTo getWP_Err

        If (ml2 = True) Then
            GetWeldPathCount = GetWeldPathCount2(JobIndex, StepNo, g_ITbl.mc_WELD_CND)
        Else
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo)
            If aNode Is Nothing Then
                GetWeldPathCount = 0
                Exit Function
            End If
            GetWeldPathCount = aNode.childNodes.length
        End If

        Exit Function

getWP_Err:

        If Err.Number > 0 Then
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' Reads an attribute of the step element. A missing attribute, or any error such as a missing
    ''' job or step, gives "0"; absence never produces an empty result.
    ''' </summary>
    Public Function GetInstAttribute(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal AttrName As String) As String
        Dim dummy As Boolean
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        On Error GoTo GetInstAttr_Err

        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo)
        bNode = aNode.attributes.getNamedItem(AttrName)
        If bNode Is Nothing Then
            GetInstAttribute = "0"
            Exit Function
        End If
        GetInstAttribute = bNode.text

        Exit Function

GetInstAttr_Err:

        If Err.Number > 0 Then
            GetInstAttribute = "0"
            Err.Clear()
        End If

    End Function

    ''' <summary>
    ''' Creates the step attribute if needed and sets it. Any error is cleared silently, so a
    ''' missing job or step leaves the document unchanged and reports nothing.
    ''' </summary>
    Public Sub SetInstAttribute(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal AttrName As String, ByVal Data As String)
        Dim dummy As Boolean
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        On Error GoTo setInstAttr_Err

        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo)
        bNode = aNode.attributes.getNamedItem(AttrName)
        If bNode Is Nothing Then
            bNode = aNode.attributes.setNamedItem(m_domJob.createAttribute(AttrName))
        End If
        bNode.text = Data

        Exit Sub

setInstAttr_Err:

        If Err.Number > 0 Then
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' TypeName is used as an XPath relative to the step, so it names a child element of the step.
    ''' A missing element, a missing attribute or any error gives "0".
    ''' </summary>
    Public Function GetTypeAttribute(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal TypeName As String, ByVal AttrName As String) As String
        Dim dummy As Boolean
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        On Error GoTo GetTypeAttr_Err

        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo).selectSingleNode(TypeName)
        If aNode Is Nothing Then
            GetTypeAttribute = "0"
            Exit Function
        End If
        bNode = aNode.attributes.getNamedItem(AttrName)
        If bNode Is Nothing Then
            GetTypeAttribute = "0"
            Exit Function
        End If
        GetTypeAttribute = bNode.text

        Exit Function

GetTypeAttr_Err:

        If Err.Number > 0 Then
            GetTypeAttribute = "0"
            Err.Clear()
        End If

    End Function
    ''' <summary>
    ''' Returns sixteen values, in the order SP, X, Y, Z, A, B, C, R, S, T, U, V, W, J, K, L, from
    ''' the TypeName child of the step; a missing attribute gives 0. SP is converted directly and
    ''' the others through clsCommFunc.ChgBraketed. A missing type element or a failed conversion
    ''' makes the result Nothing rather than a partial array.
    ''' </summary>
    Public Function getPosData(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal TypeName As String) As Single()
        Dim dummy As Boolean
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        ' An upper bound of 15 gives sixteen elements, indexes 0 to 15, one for each attribute
        ' read below.
        Dim ReturnData(15) As Single

        On Error GoTo getPosData_Err

        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo).selectSingleNode(TypeName)
        bNode = aNode.attributes.getNamedItem("SP")
        If bNode Is Nothing Then
            ReturnData(0) = 0.0
        Else
            ReturnData(0) = bNode.text
        End If

        bNode = aNode.attributes.getNamedItem("X")
        If bNode Is Nothing Then
            ReturnData(1) = 0.0
        Else
            ReturnData(1) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("Y")
        If bNode Is Nothing Then
            ReturnData(2) = 0.0
        Else
            ReturnData(2) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("Z")
        If bNode Is Nothing Then
            ReturnData(3) = 0.0
        Else
            ReturnData(3) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("A")
        If bNode Is Nothing Then
            ReturnData(4) = 0.0
        Else
            ReturnData(4) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("B")
        If bNode Is Nothing Then
            ReturnData(5) = 0.0
        Else
            ReturnData(5) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("C")
        If bNode Is Nothing Then
            ReturnData(6) = 0.0
        Else
            ReturnData(6) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("R")
        If bNode Is Nothing Then
            ReturnData(7) = 0.0
        Else
            ReturnData(7) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("S")
        If bNode Is Nothing Then
            ReturnData(8) = 0.0
        Else
            ReturnData(8) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("T")
        If bNode Is Nothing Then
            ReturnData(9) = 0.0
        Else
            ReturnData(9) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("U")
        If bNode Is Nothing Then
            ReturnData(10) = 0.0
        Else
            ReturnData(10) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("V")
        If bNode Is Nothing Then
            ReturnData(11) = 0.0
        Else
            ReturnData(11) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("W")
        If bNode Is Nothing Then
            ReturnData(12) = 0.0
        Else
            ReturnData(12) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("J")
        If bNode Is Nothing Then
            ReturnData(13) = 0.0
        Else
            ReturnData(13) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("K")
        If bNode Is Nothing Then
            ReturnData(14) = 0.0
        Else
            ReturnData(14) = clsCommFunc.ChgBraketed(bNode.text)
        End If

        bNode = aNode.attributes.getNamedItem("L")
        If bNode Is Nothing Then
            ReturnData(15) = 0.0
        Else
            ReturnData(15) = clsCommFunc.ChgBraketed(bNode.text)
        End If


        getPosData = ReturnData
        Exit Function

getPosData_Err:

        If Err.Number > 0 Then
            Err.Clear()
            getPosData = Nothing
        End If

    End Function

    ''' <summary>
    ''' Creates the TypeName child of the step when it is missing, then creates or updates its
    ''' attribute. Errors are cleared silently.
    ''' </summary>
    Public Sub SetTypeAttribute(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal TypeName As String, ByVal AttrName As String, ByVal Data As String)
        Dim dummy As Boolean
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        On Error GoTo SetTypeAttr_Err

        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo).selectSingleNode(TypeName)
        If aNode Is Nothing Then
            Call AddTypeNode(JobIndex, StepNo, TypeName)
            ' AddTypeNode reparses the document, so the new element is looked up again from Root.
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo).selectSingleNode(TypeName)
        End If

        ' An empty attribute name only ensures that the type element exists.
        If AttrName = "" Then Exit Sub
        bNode = aNode.attributes.getNamedItem(AttrName)
        If bNode Is Nothing Then
            bNode = aNode.attributes.setNamedItem(m_domJob.createAttribute(AttrName))
        End If
        bNode.text = Data

        Exit Sub

SetTypeAttr_Err:

        If Err.Number > 0 Then
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Reads an attribute of pass iPass, which is a child of the step itself when ml2 is False or
    ''' of its g_ITbl.mc_WELD_CND element when ml2 is True. A missing attribute is created in the
    ''' document, set to "1" for PWD and "0" otherwise, and that value is returned, so reading can
    ''' change m_domJob. A missing step or pass gives "".
    ''' </summary>
    Public Function getWeldAtrbyIndx(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal iPass As Integer, ByVal AttrName As String, Optional ByVal ml2 As Boolean = False) As String
        Dim dummy As Boolean
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        On Error GoTo getWelAttr_Err

        getWeldAtrbyIndx = ""
        If (ml2 = False) Then
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo)
        Else
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo).selectSingleNode(g_ITbl.mc_WELD_CND)
        End If
        If aNode Is Nothing Then Exit Function
        aNode = aNode.childNodes.Item(iPass)
        If aNode Is Nothing Then Exit Function
        bNode = aNode.attributes.getNamedItem(AttrName)
        If bNode Is Nothing Then
            bNode = aNode.attributes.setNamedItem(m_domJob.createAttribute(AttrName))
            If (AttrName = "PWD") Then
                bNode.text = "1"
            Else
                bNode.text = "0"
            End If
        End If
        getWeldAtrbyIndx = bNode.text

        Exit Function

getWelAttr_Err:

        If Err.Number > 0 Then
            Err.Clear()
        End If

    End Function
    ''' <summary>
    ''' Sets PassNumber on each child of the step to its 1-based position, creating the attribute
    ''' where needed, so three passes become 1, 2 and 3. With ml2 True only the count is taken and
    ''' nothing is numbered.
    ''' </summary>
    Public Sub CollectWeldPassNumber(ByVal JobIndex As Integer, ByVal StepNo As Integer, Optional ByVal ml2 As Boolean = False)
        Dim dummy As Boolean
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode
        Dim path As Integer
        Dim Limit As Integer

        On Error GoTo CollectNumPass_Err

        Limit = GetWeldPathCount(JobIndex, StepNo, ml2)
        If (ml2 = False) Then
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo)
        Else
            Exit Sub
        End If

        If aNode Is Nothing Then Exit Sub
        ' Limit comes from GetWeldPathCount, which counts every child node, so each child is
        ' numbered in order; the loop stops at the first missing child.
        For path = 0 To Limit - 1
            bNode = aNode.childNodes.Item(path)
            If bNode Is Nothing Then Exit Sub
            bNode = aNode.childNodes.Item(path).attributes.getNamedItem("PassNumber")
            If bNode Is Nothing Then
                aNode.childNodes.Item(path).attributes.setNamedItem(m_domJob.createAttribute("PassNumber"))
                bNode = aNode.childNodes.Item(path).attributes.getNamedItem("PassNumber")
            End If
            bNode.text = path + 1
        Next

        Exit Sub

CollectNumPass_Err:

        If Err.Number > 0 Then
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Sets an attribute of pass iPass, creating the pass first when it is missing. With ml2 False
    ''' the pass is created through AddTypeNode, which puts a TypeName element at the front of the
    ''' step, and item iPass is then looked up again. With ml2 True, AddPath2 inserts a TypeName
    ''' element exactly at iPass in the g_ITbl.mc_WELD_CND element. Errors are cleared silently.
    ''' </summary>
    Public Sub setWldAtrbyIndx(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal iPass As Integer, ByVal TypeName As String, ByVal AttrName As String, ByVal Data As String, Optional ByVal ml2 As Boolean = False)
        Dim dummy As Boolean
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        On Error GoTo setWelAttr_Err

        If (ml2 = False) Then
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo).childNodes.Item(iPass)
            If aNode Is Nothing Then
                Call AddTypeNode(JobIndex, StepNo, TypeName)
                aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo).childNodes.Item(iPass)
            End If
        Else
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex). _
                                                               childNodes.Item(StepNo). _
                                                                selectSingleNode(g_ITbl.mc_WELD_CND).childNodes.Item(iPass)
            If aNode Is Nothing Then
                Call AddPath2(JobIndex, StepNo, g_ITbl.mc_WELD_CND, TypeName, iPass)
                aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex). _
                                                               childNodes.Item(StepNo). _
                                                                selectSingleNode(g_ITbl.mc_WELD_CND).childNodes.Item(iPass)
            End If
        End If
        bNode = aNode.attributes.getNamedItem(AttrName)
        If bNode Is Nothing Then
            bNode = aNode.attributes.setNamedItem(m_domJob.createAttribute(AttrName))
        End If
        bNode.text = Data

        Exit Sub

setWelAttr_Err:

        If Err.Number > 0 Then
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' For Pos and PosGet steps the position attributes live on that child element; for any other
    ''' step type they live on the step element itself. The type name is taken from the step's first
    ''' child, and missing values read as "0".
    ''' </summary>
    Public Function getPositionData(ByVal JobIndex As Integer, ByVal lStepNo As Integer, ByVal PosName As String) As String
        Dim TypeName As String

        TypeName = Me.GetInstTypeName(JobIndex, lStepNo)
        Select Case TypeName
            Case "Pos"
                Return Me.GetTypeAttribute(JobIndex, lStepNo, "Pos", PosName)
            Case "PosGet"
                Return Me.GetTypeAttribute(JobIndex, lStepNo, "PosGet", PosName)
            Case Else
                Return Me.GetInstAttribute(JobIndex, lStepNo, PosName)
        End Select

    End Function

    ''' <summary>
    ''' Writes an empty Name first, which also creates the InstTypeName element if needed, then
    ''' writes PosData(0) to PosData(6) under the names g_ITbl.mc_PosName(0..6). Indexes 7 to 15 are
    ''' written only when ExistExtAxis is True, so PosData needs 7 or 16 entries accordingly.
    ''' </summary>
    Public Sub SetPositionData(ByVal JobIndex As Integer, ByVal lStepNo As Integer, ByVal InstTypeName As String, ByVal PosData() As String, Optional ByVal ExistExtAxis As Boolean = True)
        Dim i As Integer

        Me.SetTypeAttribute(JobIndex, lStepNo, InstTypeName, mc_AtName, "")
        For i = 0 To 6
            Me.SetTypeAttribute(JobIndex, lStepNo, InstTypeName, g_ITbl.mc_PosName(i), PosData(i))
        Next
        If (ExistExtAxis = True) Then
            For i = 7 To 15
                Me.SetTypeAttribute(JobIndex, lStepNo, InstTypeName, g_ITbl.mc_PosName(i), PosData(i))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Inserts objPath before pass iPathNo, so the new pass takes that index and later passes move
    ''' up one. An index past the end makes the reference item Nothing, and insertBefore then
    ''' appends. The document is reparsed and the passes renumbered afterwards. There is no handler,
    ''' so a missing step throws.
    ''' </summary>
    Public Sub AddPath(ByVal lJobIndex As Integer, ByVal lStepNo As Integer, _
                       ByVal iPathNo As Short, ByVal objPath As MSXML2.IXMLDOMNode, Optional ByVal ml2 As Boolean = False)
        Dim aNode As MSXML2.IXMLDOMNode

        If (ml2 = False) Then
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.Item(lStepNo)
        Else
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.Item(lStepNo). _
                                                                   selectSingleNode(g_ITbl.mc_WELD_CND)
        End If
        aNode.insertBefore(objPath, aNode.childNodes.Item(iPathNo))
        m_domJob.loadXML(m_domJob.xml)
        Call Me.CollectWeldPassNumber(lJobIndex, lStepNo, ml2)

    End Sub

    ''' <summary>
    ''' Moves the selected passes of a step out of m_domJob into a new DelPath wrapper placed first
    ''' under the delete Root; older wrappers are not cleared. The wrapper records the job number,
    ''' the step index and each pass's original index for DeletePathCancel. iPathNo must be in
    ''' ascending order, and because it is ByRef, the caller's array is changed.
    ''' </summary>
    Public Sub DeletePath(ByVal lJobIndexNo As Integer, ByVal lStepNo As Integer, ByRef iPathNo() As Integer, ByVal iSelect As Short, Optional ByVal ml2 As Boolean = False)
        Dim aNode As MSXML2.IXMLDOMNode
        Dim CopyNode As MSXML2.IXMLDOMNode
        Dim lCount As Integer
        Dim lCount2 As Integer

        m_domDel.documentElement.insertBefore(m_domDel.createElement(mc_ElDelPath), m_domDel.documentElement.childNodes.Item(0))

        aNode = m_domDel.documentElement.childNodes.Item(0)
        aNode.attributes.setNamedItem(m_domDel.createAttribute(mc_AtDelJob))
        aNode.attributes.setNamedItem(m_domDel.createAttribute(mc_AtDelStep))
        ' The job number, not the index, is stored here; DeletePathCancel maps it back to an index
        ' with GetJobIndexByNumber.
        aNode.attributes.getNamedItem(mc_AtDelJob).text = Me.GetJobNumberByIndex(lJobIndexNo)
        aNode.attributes.getNamedItem(mc_AtDelStep).text = lStepNo

        For lCount = 0 To iSelect - 1
            If (ml2 = False) Then
                CopyNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndexNo). _
                                                            childNodes.Item(lStepNo).childNodes.Item(iPathNo(lCount))
            Else
                CopyNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndexNo). _
                                                               childNodes.Item(lStepNo). _
                                                               selectSingleNode(g_ITbl.mc_WELD_CND). _
                                                               childNodes.Item(iPathNo(lCount))
            End If

            ' PathNum<k> follows JobNum and StepNum, so it is attribute 2 + k. Its value adds back
            ' the k passes already removed before this one, which restores the pass's original
            ' index.
            aNode.attributes.setNamedItem(m_domDel.createAttribute(mc_AtDelPath & CStr(lCount)))
            aNode.attributes.Item(2 + lCount).text = iPathNo(lCount) + lCount

            ' Item(length) is Nothing, so the pass is appended to the wrapper; inserting it here
            ' also removes it from the step.
            aNode.insertBefore(CopyNode, aNode.childNodes.Item(aNode.childNodes.length))

            ' Removing a pass shifts every later pass down one, so the remaining selections are
            ' decremented. Example: selecting 1 and 3 removes pass 1, turns 3 into 2, then removes
            ' the pass now at 2 and records 2 + 1 = 3.
            For lCount2 = lCount + 1 To iSelect - 1
                iPathNo(lCount2) -= 1
            Next lCount2
        Next

        Call Me.CollectWeldPassNumber(lJobIndexNo, lStepNo, ml2)

    End Sub

    ''' <summary>
    ''' Undoes one DeletePath. lDelNo is a 1-based wrapper position counting from the newest, and 0
    ''' means the newest. Each stored pass goes back to its recorded original index, in the order
    ''' the passes were removed, so passes 1 and 3 return to positions 1 and 3. The wrapper is then
    ''' removed and the restored indexes are returned.
    ''' </summary>
    Public Function DeletePathCancel(Optional ByVal lJobIndexNo As Integer = -1, Optional ByVal lStepNo As Integer = -1, Optional ByVal lDelNo As Integer = 0, Optional ByVal ml2 As Boolean = False) As Integer()
        Dim PathNumber() As Integer
        Dim lCount As Integer
        Dim DelPathNode As MSXML2.IXMLDOMNode
        Dim nodes As MSXML2.IXMLDOMNodeList

        If lDelNo <> 0 Then
            lDelNo = lDelNo - 1
        End If

        nodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelPath)
        ReDim PathNumber(nodes.item(lDelNo).childNodes.length - 1)

        ' The loop bound is fixed when the loop starts. Item 0 is taken each time because AddPath
        ' moves that pass out of the wrapper, which brings the next one to the front.
        For lCount = 0 To (nodes.item(lDelNo).childNodes.length - 1)
            DelPathNode = nodes.item(lDelNo).childNodes.Item(0)
            ' A -1 argument is replaced from the wrapper's JobNum and StepNum, with the job number
            ' mapped back to an index.
            If lJobIndexNo = -1 Then lJobIndexNo = Me.GetJobIndexByNumber(CInt(nodes.item(lDelNo).attributes.getNamedItem(mc_AtDelJob).text))
            If lStepNo = -1 Then lStepNo = CInt(nodes.item(lDelNo).attributes.getNamedItem(mc_AtDelStep).text)

            ' Attribute lCount + 2 is PathNum<lCount>, after JobNum and StepNum. Because these
            ' indexes are ascending, each insert lands at its original position.
            PathNumber(lCount) = CShort(nodes.item(lDelNo).attributes.item(lCount + 2).text)

            Call Me.AddPath(lJobIndexNo, lStepNo, PathNumber(lCount), DelPathNode, ml2)
        Next

        m_domDel.documentElement.removeChild(nodes.item(lDelNo))
        DeletePathCancel = VB6.CopyArray(PathNumber)

        Call Me.CollectWeldPassNumber(lJobIndexNo, lStepNo, ml2)

    End Function

    ''' <summary>
    ''' Starts an empty job file: fresh documents, which also drops this instance's undo and
    ''' clipboard data, an XML declaration, and a Root carrying the application version, followed by
    ''' a reparse.
    ''' </summary>
    Public Sub FileNew()
        Dim aNode As MSXML2.IXMLDOMNode
        Dim pi As MSXML2.IXMLDOMProcessingInstruction

        Call domDocInit()

        pi = m_domJob.createProcessingInstruction("xml", "version=""1.0"" encoding=""" & Utility.GetResStr("APstr09000") & """")
        m_domJob.insertBefore(pi, m_domJob.childNodes.Item(0))
        m_domJob.appendChild(m_domJob.createElement(mc_ElRoot))

        aNode = m_domJob.selectSingleNode(mc_ElRoot)
        aNode.attributes.setNamedItem(m_domJob.createAttribute("Version"))
        aNode.attributes.getNamedItem("Version").text = My.Application.Info.Version.ToString

        m_domJob.loadXML(m_domJob.xml)

    End Sub

    ''' <summary>
    ''' Resets all documents, dropping undo and clipboard data, before loading; returns LoadXML's 0
    ''' or -1.
    ''' </summary>
    Public Function FileOpen(ByVal strFileName As String) As Short

        Call domDocInit()
        FileOpen = LoadXML(strFileName)

    End Function

    ''' <summary>
    ''' Inserts objNode into Root as a job: at lJobIndexNo for lDirection 0 or -1, and after it for
    ''' 1. Any other direction does nothing, and an empty Root always uses index 0. With
    ''' bSetAttribute True the new job receives ten empty job attributes. The document is reparsed
    ''' at the end in every case.
    ''' </summary>
    Public Sub AddJob(ByVal lJobIndexNo As Integer, ByVal lDirection As Short, _
                      ByVal objNode As MSXML2.IXMLDOMNode, _
                      Optional ByRef bSetAttribute As Boolean = False)
        Dim aNode As MSXML2.IXMLDOMNode
        Dim lCount As Integer
        Dim Name As MSXML2.IXMLDOMNode
        Dim Number As MSXML2.IXMLDOMNode
        Dim World As MSXML2.IXMLDOMNode
        Dim Tool As MSXML2.IXMLDOMNode
        Dim AreaChk As MSXML2.IXMLDOMNode

        aNode = m_domJob.selectSingleNode(mc_ElRoot)

        If lDirection > 1 Or lDirection < -1 Then
            Exit Sub
        End If

        If lDirection = 1 Then
            lJobIndexNo += 1
        End If
        If aNode.childNodes.length = 0 Then
            lJobIndexNo = 0
        End If

        On Error GoTo AddJob_err

        ' A line break, the job and a line break are inserted at lJobIndexNo, + 1 and + 2; after
        ' the reparse only the job remains, at lJobIndexNo. Example: jobs A, B with AddJob(0, 1,
        ' X) give index 1, then A, text, X, text, B, and after the reparse A, X, B.
        aNode.insertBefore(m_domJob.createTextNode(vbCrLf), aNode.childNodes.Item(lJobIndexNo))
        aNode.insertBefore(objNode, aNode.childNodes.Item(lJobIndexNo + 1))
        aNode.insertBefore(m_domJob.createTextNode(vbCrLf), aNode.childNodes.Item(lJobIndexNo + 2))

        If bSetAttribute = True Then
            ' Only empty attributes are created here; SetJobInitialData fills them and requires
            ' that they already exist.
            aNode.childNodes.Item(lJobIndexNo + 1).attributes.setNamedItem(m_domJob.createAttribute(mc_AtJobName))
            aNode.childNodes.Item(lJobIndexNo + 1).attributes.setNamedItem(m_domJob.createAttribute(mc_AtJobNumber))
            aNode.childNodes.Item(lJobIndexNo + 1).attributes.setNamedItem(m_domJob.createAttribute(mc_AtWorld))
            aNode.childNodes.Item(lJobIndexNo + 1).attributes.setNamedItem(m_domJob.createAttribute(mc_AtTool))
            aNode.childNodes.Item(lJobIndexNo + 1).attributes.setNamedItem(m_domJob.createAttribute(mc_AtAreaCheck))
            aNode.childNodes.Item(lJobIndexNo + 1).attributes.setNamedItem(m_domJob.createAttribute(mc_AtCycleTime))
            aNode.childNodes.Item(lJobIndexNo + 1).attributes.setNamedItem(m_domJob.createAttribute(mc_AtArcTime))
            aNode.childNodes.Item(lJobIndexNo + 1).attributes.setNamedItem(m_domJob.createAttribute(mc_AtUpdate))
            aNode.childNodes.Item(lJobIndexNo + 1).attributes.setNamedItem(m_domJob.createAttribute(mc_AtAxis))
            aNode.childNodes.Item(lJobIndexNo + 1).attributes.setNamedItem(m_domJob.createAttribute(mc_AtRbtType))
            m_domJob.loadXML(m_domJob.xml)
        End If

' This label is reached after success as well, so the error is cleared and the document reparsed
' on both paths; with bSetAttribute True the reparse runs twice.
AddJob_err:

        Err.Clear()

        m_domJob.loadXML(m_domJob.xml)

    End Sub

    ''' <summary>
    ''' Returns the live job element, not a copy, so changes to it go straight into m_domJob; an
    ''' index without a job gives Nothing.
    ''' </summary>
    Public Function GetJobDOMNode(ByVal lJobIndexNo As Integer) As MSXML2.IXMLDOMNode

        GetJobDOMNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndexNo)

    End Function

    ''' <summary>
    ''' The element is created by m_domJob but not inserted; it becomes a job only through AddJob.
    ''' </summary>
    Public Function GetJobNewNode() As MSXML2.IXMLDOMElement

        GetJobNewNode = m_domJob.createElement(mc_ElJob)

    End Function

    ''' <summary>
    ''' Creates an unattached step element named after the instruction ID through
    ''' g_ITbl.GetInstName.
    ''' </summary>
    Public Function GetNewInstNode(ByVal InstID As Integer) As MSXML2.IXMLDOMElement

        GetNewInstNode = m_domJob.createElement(g_ITbl.GetInstName(InstID))

    End Function

    ''' <summary>
    ''' Swaps a job with its neighbour by moving it. For 1 the job is inserted before the job two
    ''' places on, that is after its next sibling; for -1 it is inserted before its previous
    ''' sibling. Example: in A, B, C, moving A down inserts it before C, giving B, A, C. Moving the
    ''' last job down finds no reference node, so the job is appended and stays last.
    ''' </summary>
    Public Sub MoveJobElement(ByVal lJobIndex As Integer, ByVal lDirection As Short)
        Dim aNode As MSXML2.IXMLDOMNode
        Dim nodSrc As MSXML2.IXMLDOMNode

        If (lDirection <> 1) And (lDirection <> -1) Then Exit Sub

        aNode = m_domJob.selectSingleNode(mc_ElRoot)
        nodSrc = aNode.childNodes.Item(lJobIndex)
        If lDirection = 1 Then
            lJobIndex += 2
        Else
            lJobIndex -= 1
        End If

        aNode.insertBefore(nodSrc, aNode.childNodes.Item(lJobIndex))

    End Sub

    ''' <summary>
    ''' Empties the delete Root, dropping earlier undo data of any kind, then moves each listed job
    ''' into its own DelJob wrapper with its original index in JobNum. The indexes must be
    ''' ascending: subtracting hoge accounts for the jobs already moved, so {1, 3} takes index 1 and
    ''' then index 2, which was originally 3.
    ''' </summary>
    Public Sub DeleteJob(ByVal lJobIndex() As Integer)
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode
        Dim dNode As MSXML2.IXMLDOMNode
        Dim lLimit As Integer
        Dim hoge As Integer

        lLimit = lJobIndex.Length
        dNode = m_domDel.selectSingleNode(mc_ElRoot)
        Do While dNode.childNodes.length > 0
            dNode.removeChild(dNode.childNodes.item(0))
        Loop

        For hoge = 0 To lLimit - 1
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex(hoge) - hoge)
            m_domDel.documentElement.insertBefore(m_domDel.createElement(mc_ElDelJob), m_domDel.documentElement.childNodes.Item(hoge))
            bNode = m_domDel.selectSingleNode(mc_ElRoot).childNodes.Item(hoge)
            bNode.attributes.setNamedItem(m_domDel.createAttribute(mc_AtDelJob))
            bNode.attributes.Item(0).text = lJobIndex(hoge)
            ' The new wrapper has no children, so the reference item is Nothing and the job is
            ' appended to it.
            bNode.insertBefore(aNode, bNode.childNodes.Item(hoge))
        Next

    End Sub

    ''' <summary>
    ''' Undoes DeleteJob: each stored job goes back to its original index through AddJob, in
    ''' ascending order so that earlier restores make room for later ones; {1, 3} returns to 1 and
    ''' then to 3. The wrappers are removed as they are used, and the indexes are returned. With no
    ''' DelJob wrappers the result is an empty array.
    ''' </summary>
    Public Function DeleteJobCancel() As Integer()
        Dim DelJobArray() As Integer
        Dim DelJobNum As Integer
        Dim aNode As MSXML2.IXMLDOMNode
        Dim DelJobtmp As MSXML2.IXMLDOMNodeList
        Dim lCount As Integer

        DelJobNum = m_domDel.documentElement.getElementsByTagName(mc_ElDelJob).length
        ReDim DelJobArray(DelJobNum - 1)

        DelJobtmp = m_domDel.documentElement.getElementsByTagName(mc_ElDelJob)

        For lCount = 0 To DelJobNum - 1
            aNode = DelJobtmp.item(lCount).childNodes.Item(0)
            DelJobArray(lCount) = CInt(DelJobtmp.item(lCount).attributes.getNamedItem(mc_AtDelJob).text)
        Next

        For lCount = 0 To DelJobNum - 1
            ' The list is live: each removal below brings the next entry to item 0.
            aNode = DelJobtmp.item(0).childNodes.Item(0)
            DelJobArray(lCount) = CInt(DelJobtmp.item(0).attributes.getNamedItem(mc_AtDelJob).text)
            'Restore at the original position
            Call AddJob(DelJobArray(lCount), 0, aNode)
            m_domDel.documentElement.removeChild(DelJobtmp.item(0))
        Next

        Return DelJobArray

    End Function

    ''' <summary>
    ''' Replaces the clipboard's CopyJob wrapper with a new one holding deep clones of Count
    ''' consecutive jobs starting at lJobIndex; the original jobs stay in m_domJob.
    ''' </summary>
    Public Sub CopyJob(ByVal lJobIndex As Integer, ByVal Count As Integer)
        Dim lCount As Integer
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        'Find previous data.
        Dim nodes As MSXML2.IXMLDOMNodeList
        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob)

        bNode = m_domCopy.documentElement.selectSingleNode(mc_ElCopyJob)

        'Remove the previous data.
        Do While m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob).length > 0
            m_domCopy.documentElement.removeChild(m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob).item(0))
        Loop

        'Element for Copy Job create
        m_domCopy.documentElement.insertBefore(m_domCopy.createElement(mc_ElCopyJob), m_domCopy.documentElement.childNodes.Item(0))

        'Insert the selected JobDOM to CopyDOM
        For lCount = 0 To Count - 1
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex + lCount)
            bNode = aNode.cloneNode(True)
            ' At this point the wrapper holds lCount children, so the reference item is Nothing
            ' and each clone is appended in order.
            m_domCopy.documentElement.childNodes.Item(0).insertBefore(bNode, m_domCopy.documentElement.childNodes.Item(0).childNodes.Item(lCount))
        Next

    End Sub

    ''' <summary>
    ''' Like CopyJob, but moves the listed jobs out of m_domJob into the wrapper. The indexes must
    ''' be ascending; subtracting lCount accounts for the jobs already moved.
    ''' </summary>
    Public Sub CutJob(ByVal lJobIndex() As Integer)
        Dim aNode As MSXML2.IXMLDOMNode
        Dim lCount As Integer
        Dim nodes As MSXML2.IXMLDOMNodeList

        'Find previous data.
        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob)

        'Remove the previous data.
        Do While m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob).length > 0
            m_domCopy.documentElement.removeChild(m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob).item(0))
        Loop

        'New memory (Element for Copy Job)
        m_domCopy.documentElement.insertBefore(m_domCopy.createElement(mc_ElCopyJob), m_domCopy.documentElement.childNodes.Item(0))

        'Insert the selected JobDOM to CopyDOM
        For lCount = 0 To (lJobIndex.Length - 1)
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex(lCount) - lCount)
            m_domCopy.documentElement.childNodes.Item(0).insertBefore(aNode, m_domCopy.documentElement.childNodes.Item(0).childNodes.Item(lCount))
        Next

    End Sub

    ''' <summary>
    ''' Pastes a deep clone of clipboard job CopyIndex after job lJobIndex; because a clone is
    ''' pasted, the clipboard entry remains and can be pasted again.
    ''' </summary>
    Public Sub AddCopiedJob(ByVal lJobIndex As Integer, ByVal CopyIndex As Integer)
        Dim aNode As MSXML2.IXMLDOMNode
        Dim nodes As MSXML2.IXMLDOMNodeList

        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob)

        aNode = nodes.item(0).childNodes.item(CopyIndex).cloneNode(True)
        Call Me.AddJob(lJobIndex, 1, aNode)

    End Sub

    ''' <summary>
    ''' Gives the number of jobs in the CopyJob wrapper. Without a prior CopyJob or CutJob, item 0
    ''' is Nothing and this throws.
    ''' </summary>
    Public Function GetAddJobCount() As Integer
        Dim nodes As MSXML2.IXMLDOMNodeList

        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob)
        GetAddJobCount = nodes.item(0).childNodes.length
    End Function

    ''' <summary>
    ''' Clipboard job names, and below their numbers, can be read and changed here before
    ''' AddCopiedJob clones them into the job document.
    ''' </summary>
    Public Function GetAddJobName(ByVal index As Integer) As String
        Dim nodes As MSXML2.IXMLDOMNodeList
        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob)
        GetAddJobName = nodes.item(0).childNodes.item(index).attributes.getNamedItem(mc_AtJobName).text
    End Function

    Public Sub SetAddJobName(ByVal strJobName As String, ByVal index As Integer)
        Dim nodes As MSXML2.IXMLDOMNodeList
        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob)
        nodes.item(0).childNodes.item(index).attributes.getNamedItem(mc_AtJobName).text = strJobName
    End Sub

    ''' <summary>
    ''' An attribute's nodeValue is its text, converted to Integer on assignment.
    ''' </summary>
    Public Function GetAddJobNumber(ByVal index As Integer) As Integer
        Dim nodes As MSXML2.IXMLDOMNodeList
        Dim datNode As MSXML2.IXMLDOMNode
        Dim JobNumber As Integer = 0

        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob)
        datNode = nodes.item(0).childNodes.item(index).attributes.getNamedItem(mc_AtJobNumber)
        JobNumber = datNode.nodeValue

        Return JobNumber
    End Function

    Public Sub SetAddJobNumber(ByVal JobNumber As Integer, ByVal index As Integer)
        Dim nodes As MSXML2.IXMLDOMNodeList
        Dim datNode As MSXML2.IXMLDOMNode

        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyJob)
        datNode = nodes.item(0).childNodes.item(index).attributes.getNamedItem(mc_AtJobNumber)
        datNode.nodeValue = JobNumber
    End Sub

    ''' <summary>
    ''' Gives the same count as GetTotalNumDelJob.
    ''' </summary>
    Public Function GetDelJobCount() As Integer
        Dim nodes As MSXML2.IXMLDOMNodeList

        nodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelJob)
        GetDelJobCount = nodes.length
    End Function

    ''' <summary>
    ''' Each DelJob wrapper holds exactly one job, as its first child, so Index selects the deleted
    ''' job directly.
    ''' </summary>
    Public Function GetDelJobName(ByVal Index As Integer) As String
        Dim nodes As MSXML2.IXMLDOMNodeList
        nodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelJob)
        GetDelJobName = nodes.item(Index).childNodes.item(0).attributes.getNamedItem(mc_AtJobName).text
    End Function

    Public Sub SetDelJobName(ByVal Index As Integer, ByVal JobName As String)
        Dim nodes As MSXML2.IXMLDOMNodeList
        nodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelJob)
        nodes.item(Index).childNodes.item(0).attributes.getNamedItem(mc_AtJobName).text = JobName
    End Sub

    Public Function GetDelJobNumber(ByVal Index As Integer) As String
        Dim nodes As MSXML2.IXMLDOMNodeList
        nodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelJob)
        GetDelJobNumber = nodes.item(Index).childNodes.item(0).attributes.getNamedItem(mc_AtJobNumber).text
    End Function

    Public Sub SetDelJobNumber(ByVal Index As Integer, ByVal JobNumber As Integer)
        Dim nodes As MSXML2.IXMLDOMNodeList
        nodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelJob)
        nodes.item(Index).childNodes.item(0).attributes.getNamedItem(mc_AtJobNumber).text = CStr(JobNumber)
    End Sub

    ''' <summary>
    ''' Performs the same swap as MoveJobElement, for steps within one job.
    ''' </summary>
    Public Sub MoveStepElement(ByVal lJobIndex As Integer, ByVal lStepNo As Integer, ByVal lDirection As Short)
        Dim aNode As MSXML2.IXMLDOMNode
        Dim nodSrc As MSXML2.IXMLDOMNode

        If (lDirection <> 1) And (lDirection <> -1) Then Exit Sub

        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex)
        nodSrc = aNode.childNodes.Item(lStepNo)

        If lDirection = 1 Then
            lStepNo += 2
        Else
            lStepNo -= 1
        End If
        aNode.insertBefore(nodSrc, aNode.childNodes.Item(lStepNo))

    End Sub

    ''' <summary>
    ''' Removes the step's first child, its type element, and leaves the step itself. A step without
    ''' children is left as it is, and errors are cleared. StepNo is ByRef but is not changed.
    ''' </summary>
    Public Sub DeleteInstType(ByVal JobIndex As Integer, ByRef StepNo As Integer)
        Dim dummy As Boolean
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        On Error GoTo deleteIns_Err

        bNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo)
        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo).firstChild
        If aNode Is Nothing Then Exit Sub

        bNode.removeChild(aNode)

        Exit Sub

deleteIns_Err:

        If Err.Number > 0 Then
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Empties the delete Root, then moves each listed step of the job into its own DelStep wrapper
    ''' holding the job number and the step's original index. The indexes must be ascending;
    ''' subtracting Step_no accounts for the steps already moved.
    ''' </summary>
    Public Sub DeleteStep(ByVal lJobIndex As Integer, ByRef lStepNo() As Integer)
        Dim Step_no, No_of_SJ, JobNo As Integer
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode
        Dim cNode As MSXML2.IXMLDOMNode

        No_of_SJ = lStepNo.Length
        JobNo = Me.GetJobNumberByIndex(lJobIndex)
        cNode = m_domDel.selectSingleNode(mc_ElRoot)
        Do While (cNode.childNodes.length > 0)
            cNode.removeChild(cNode.childNodes.Item(0))
        Loop

        For Step_no = 0 To No_of_SJ - 1
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.Item(lStepNo(Step_no) - Step_no)
            m_domDel.documentElement.insertBefore(m_domDel.createElement(mc_ElDelStep), m_domDel.documentElement.childNodes.Item(Step_no))
            bNode = m_domDel.selectSingleNode(mc_ElRoot).childNodes.Item(Step_no)
            bNode.attributes.setNamedItem(m_domDel.createAttribute(mc_AtDelJob))
            bNode.attributes.getNamedItem(mc_AtDelJob).text = JobNo
            bNode.attributes.setNamedItem(m_domDel.createAttribute(mc_AtDelStep))
            bNode.attributes.getNamedItem(mc_AtDelStep).text = lStepNo(Step_no)
            ' The wrapper is new and empty, so the step is appended to it.
            bNode.insertBefore(aNode, bNode.childNodes.Item(Step_no))
        Next

    End Sub

    ''' <summary>
    ''' Undoes DeleteStep for job JobNumber and returns the restored step indexes. Only the first
    ''' DelStep wrapper's job is checked: if it differs, the one-element array {0} is returned and
    ''' the delete data is kept. No wrappers at all raises error 91, which also gives {0}. Otherwise
    ''' each step goes back to its recorded index in ascending order, the document is reparsed, and
    ''' the delete Root is emptied.
    ''' </summary>
    Public Function DeleteStepCancel(ByVal JobNumber As Integer) As Integer()
        Dim delStepNo() As Integer
        Dim lJobIndex As Integer
        Dim lCount As Integer
        lJobIndex = Me.GetJobIndexByNumber(JobNumber)
        Dim nodes As MSXML2.IXMLDOMNodeList
        Dim NodeCount As Integer
        nodes = m_domDel.documentElement.getElementsByTagName(mc_ElDelStep)
        NodeCount = nodes.length
        ReDim delStepNo(NodeCount - 1)
        Dim datNode As MSXML2.IXMLDOMNode
        Dim childCount As Integer
        On Error GoTo DeleteStepcancel_err

        'Check whether the missing steps are of this particular Job or not.

        If nodes.item(lCount).attributes.getNamedItem(mc_AtDelJob).text <> JobNumber Then   'not of the concerned job number
            ReDim delStepNo(0)
            DeleteStepCancel = delStepNo
            Exit Function    'Exit the function but don't discard the remaining Job Data.
        End If

        For lCount = 0 To NodeCount - 1 Step 1
            datNode = nodes.item(lCount).childNodes.Item(0)
            delStepNo(lCount) = nodes.item(lCount).attributes.getNamedItem(mc_AtDelStep).text

            childCount = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.length

            ' A recorded index beyond the job's step count becomes count + 1, for which no
            ' reference node exists, so the step is appended. With three steps, a stored 7 becomes
            ' 4, the step goes to the end, and the returned array holds 4.
            If delStepNo(lCount) > childCount Then
                delStepNo(lCount) = childCount + 1
            End If

            'Restore at the original position
            Call AddInstNode(lJobIndex, delStepNo(lCount), CShort(0), datNode)
        Next lCount
        m_domJob.loadXML(m_domJob.xml)

        datNode = m_domDel.selectSingleNode(mc_ElRoot)
        Do While (datNode.childNodes.length > 0)
            datNode.removeChild(datNode.childNodes.Item(0))
        Loop

        DeleteStepCancel = VB6.CopyArray(delStepNo)
        Exit Function
DeleteStepcancel_err:
        If Err.Number > 0 Then Err.Clear()
        ReDim delStepNo(0)
        DeleteStepCancel = delStepNo
    End Function

    ''' <summary>
    ''' Inserts objNode into the job at lStep, or after it when lDirection is 1; values outside -1
    ''' to 1 do nothing, and an empty job uses index 0. The inserted step always receives a fresh
    ''' empty Name attribute, which replaces any Name it already had. There is no reparse and no
    ''' handler here; DeleteStepCancel and AddCopiedStep reparse after their inserts.
    ''' </summary>
    Public Sub AddInstNode(ByVal lJobIndex As Integer, ByVal lStep As Integer, ByVal lDirection As Short, ByVal objNode As MSXML2.IXMLDOMNode)
        Dim aNode As MSXML2.IXMLDOMNode
        Dim iNode As MSXML2.IXMLDOMNode
        Dim Attrib As MSXML2.IXMLDOMNamedNodeMap

        'Error check and address initialize
        If lDirection > 1 Or lDirection < -1 Then Exit Sub
        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex)

        'Insert Node
        If lDirection = 1 Then lStep += 1
        If aNode.childNodes.length = 0 Then lStep = 0
        iNode = aNode.insertBefore(objNode, aNode.childNodes.Item(lStep))
        Attrib = iNode.attributes
        Attrib.setNamedItem(m_domJob.createAttribute(mc_AtName))

    End Sub

    ''' <summary>
    ''' Reparses m_domJob from its own text. This drops whitespace-only text nodes and rebuilds
    ''' every node object, so node references obtained earlier, for example from GetJobDOMNode,
    ''' refer to the old tree.
    ''' </summary>
    Public Sub reLoadXML()

        m_domJob.loadXML(m_domJob.xml)

    End Sub

    ''' <summary>
    ''' Removes every CopyStep wrapper from this instance's clipboard, which after CopyStep, CutStep
    ''' or GetCopyStepEnable may be the shared s_domCopy.
    ''' </summary>
    Public Sub ClearCopiedStep()
        Dim nodes As MSXML2.IXMLDOMNodeList
        Dim lCount As Integer

        '前回の記録を消す
        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyStep)
        ' Counting down keeps the indexes still to be visited valid while removals shrink the live
        ' list.
        For lCount = nodes.length - 1 To 0 Step -1
            m_domCopy.documentElement.removeChild(nodes.item(lCount))
        Next

    End Sub

    ''' <summary>
    ''' Adds a new CopyStep wrapper at the front of the clipboard holding deep clones of Count
    ''' consecutive steps starting at lStepNo, and publishes the clipboard through s_domCopy. Older
    ''' CopyStep wrappers remain; AddCopiedStep takes the first in document order, which is this
    ''' newest one.
    ''' </summary>
    Public Sub CopyStep(ByVal lJobIndex As Integer, ByVal lStepNo As Integer, ByVal Count As Integer)
        Dim lCount As Integer
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        'Insert the selected step
        m_domCopy.documentElement.insertBefore(m_domCopy.createElement(mc_ElCopyStep), m_domCopy.documentElement.childNodes.Item(0))
        For lCount = 0 To Count - 1
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.Item(lStepNo + lCount)
            bNode = aNode.cloneNode(True)
            m_domCopy.documentElement.childNodes.Item(0).insertBefore(bNode, m_domCopy.documentElement.childNodes.Item(0).childNodes.Item(lCount))
        Next
        ' This is an object assignment, so s_domCopy and m_domCopy now refer to the same document.
        CXMLIO.s_domCopy = m_domCopy

    End Sub

    ''' <summary>
    ''' Moves Count consecutive steps starting at lStepNo into a new CopyStep wrapper at the front
    ''' of the clipboard and publishes the clipboard through s_domCopy.
    ''' </summary>
    Public Sub CutStep(ByVal lJobIndex As Integer, ByVal lStepNo As Integer, ByVal Count As Integer)
        Dim lCount As Integer
        Dim aNode As MSXML2.IXMLDOMNode

        'create path node
        m_domCopy.documentElement.insertBefore(m_domCopy.createElement(mc_ElCopyStep), m_domCopy.documentElement.childNodes.Item(0))

        'Insert the selected step
        For lCount = 0 To Count - 1
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.Item(lStepNo)
        Next
        For lCount = 0 To Count - 1
            ' Item lStepNo is taken each time because moving a step out brings the next one to
            ' that index, so with lStepNo 2 and Count 3, steps 2, 3 and 4 leave in order.
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.Item(lStepNo)
            m_domCopy.documentElement.childNodes.Item(0).insertBefore(aNode, m_domCopy.documentElement.childNodes.Item(0).childNodes.Item(lCount))
        Next

        CXMLIO.s_domCopy = m_domCopy
    End Sub

    ''' <summary>
    ''' Duplicates pass iPathNo of a step. With lDirection 1 the copy goes after the original and
    ''' iPathNo, which is ByRef, becomes the copy's index; otherwise the copy takes index iPathNo
    ''' and the original moves up one. AddPath renumbers the passes.
    ''' </summary>
    Public Sub AddNewPath(ByVal lJobIndex As Integer, ByVal lStepNo As Integer, ByRef iPathNo As Short, ByVal lDirection As Short, Optional ByVal ml2 As Boolean = False)
        Dim aNode As MSXML2.IXMLDOMNode

        If (ml2 = False) Then
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex). _
                                                        childNodes.Item(lStepNo). _
                                                        childNodes.Item(iPathNo).cloneNode(True)
        Else
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex). _
                                               childNodes.Item(lStepNo). _
                                               selectSingleNode(g_ITbl.mc_WELD_CND). _
                                               childNodes.Item(iPathNo).cloneNode(True)
        End If
        If lDirection = 1 Then iPathNo += 1
        Call Me.AddPath(lJobIndex, lStepNo, iPathNo, aNode, ml2)

    End Sub

    ''' <summary>
    ''' Pastes the steps of the newest CopyStep wrapper in the shared s_domCopy after step lStepNo
    ''' and returns how many were pasted. The clones go after lStepNo, lStepNo + 1 and so on,
    ''' keeping their copied order: with lStepNo 4 and two steps they land at 5 and 6. If s_domCopy
    ''' has no CopyStep wrapper, this throws.
    ''' </summary>
    Public Function AddCopiedStep(ByVal lJobIndex As Integer, ByVal lStepNo As Integer) As Integer
        Dim aNode As MSXML2.IXMLDOMNode
        Dim lStepCount As Integer
        Dim lCount As Integer
        Dim nodes As MSXML2.IXMLDOMNodeList

        'Get Attribute
        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyStep)

        ' Steps are taken from the shared document, so steps copied in any instance can be pasted
        ' here.
        nodes = CXMLIO.s_domCopy.documentElement.getElementsByTagName(mc_ElCopyStep)
        lStepCount = nodes.item(0).childNodes.length

        For lCount = 0 To lStepCount - 1
            aNode = nodes.item(0).childNodes.item(lCount).cloneNode(True)
            Call Me.AddInstNode(lJobIndex, lStepNo + lCount, CShort(1), aNode)
        Next

        m_domJob.loadXML(m_domJob.xml)

        AddCopiedStep = lStepCount

    End Function

    ''' <summary>
    ''' The list is fetched again after each removal, so the loop runs until no CopyPath wrapper is
    ''' left.
    ''' </summary>
    Public Sub ClearCopiedPath()
        Dim nodes As MSXML2.IXMLDOMNodeList

        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyPath)
        Do While nodes.length > 0
            m_domCopy.documentElement.removeChild(nodes.item(0))
            nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyPath)
        Loop

    End Sub

    ''' <summary>
    ''' Adds a new CopyPath wrapper at the front of the clipboard holding a clone of one pass.
    ''' Repeated calls accumulate, newest first, until ClearCopiedPath. iPathNo is ByRef but is not
    ''' changed.
    ''' </summary>
    Public Sub CopyPath(ByVal lJobIndex As Integer, ByVal lStepNo As Integer, ByRef iPathNo As Short, Optional ByVal ml2 As Boolean = False)
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        'create path node
        m_domCopy.documentElement.insertBefore(m_domCopy.createElement(mc_ElCopyPath), m_domCopy.documentElement.childNodes.Item(0))

        'Insert the selected path
        bNode = m_domCopy.documentElement.childNodes.Item(0)
        If (ml2 = False) Then
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex). _
                                                        childNodes.Item(lStepNo). _
                                                            childNodes.Item(iPathNo).cloneNode(True)
        Else
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex). _
                                                       childNodes.Item(lStepNo). _
                                                       selectSingleNode(g_ITbl.mc_WELD_CND). _
                                                         childNodes.Item(iPathNo).cloneNode(True)
        End If
        bNode.insertBefore(aNode, bNode.childNodes.Item(0))

    End Sub

    ''' <summary>
    ''' Like CopyPath, but moves the pass itself out of the step and then renumbers the remaining
    ''' passes.
    ''' </summary>
    Public Sub CutPath(ByVal lJobIndex As Integer, ByVal lStepNo As Integer, ByRef iPathNo As Short, Optional ByVal ml2 As Boolean = False)
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        'create path node
        m_domCopy.documentElement.insertBefore(m_domCopy.createElement(mc_ElCopyPath), m_domCopy.documentElement.childNodes.Item(0))

        'Insert the selected path
        bNode = m_domCopy.documentElement.childNodes.Item(0)
        If (ml2 = False) Then
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex). _
                                                        childNodes.Item(lStepNo). _
                                                            childNodes.Item(iPathNo)
        Else
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex). _
                                                       childNodes.Item(lStepNo). _
                                                       selectSingleNode(g_ITbl.mc_WELD_CND). _
                                                         childNodes.Item(iPathNo)
        End If
        bNode.insertBefore(aNode, bNode.childNodes.Item(0))
        Call Me.CollectWeldPassNumber(lJobIndex, lStepNo, ml2)

    End Sub

    ''' <summary>
    ''' Inserts the pass from every CopyPath wrapper at iPathNo, then renumbers and returns the
    ''' count; the clipboard is kept. Because wrappers run newest first and each insert at the same
    ''' index pushes the earlier ones up, the pasted passes end up in copy order: copying P then Q
    ''' gives wrappers Q, P, and inserting Q and then P at index i leaves P, Q.
    ''' </summary>
    Public Function AddCopiedPath(ByVal lJobIndex As Integer, ByVal lStepNo As Integer, ByVal iPathNo As Short, Optional ByVal ml2 As Boolean = False) As Integer
        Dim aNode As MSXML2.IXMLDOMNode
        Dim lCount As Integer     'step counter
        Dim path As Integer
        Dim nodes As MSXML2.IXMLDOMNodeList

        'Get pathDOM
        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyPath)

        lCount = nodes.length    'save the number of path counter

        For path = 0 To nodes.length - 1
            aNode = nodes.item(path).childNodes.item(0).cloneNode(True)
            Call Me.AddPath(lJobIndex, lStepNo, iPathNo, aNode, ml2)
        Next path

        Call Me.CollectWeldPassNumber(lJobIndex, lStepNo, ml2)

        AddCopiedPath = lCount

    End Function

    ''' <summary>
    ''' Overwrites passes from iPathNo onward with the copied passes in copy order, adding passes
    ''' where the step runs out, then renumbers and returns the count. Example: with three passes,
    ''' iPathNo 2 and copies P then Q, P replaces pass 2 and Q is added as pass 3.
    ''' </summary>
    Public Function PasteCopiedPath(ByVal lJobIndex As Integer, ByVal lStepNo As Integer, ByVal iPathNo As Short, Optional ByVal ml2 As Boolean = False) As Integer
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode
        Dim lCount As Integer     'step counter
        Dim path As Integer
        Dim nodes As MSXML2.IXMLDOMNodeList

        'Get pathDOM
        nodes = m_domCopy.documentElement.getElementsByTagName(mc_ElCopyPath)
        lCount = nodes.length    'save the number of path counter

        For path = 0 To nodes.length - 1
            ' Entries run newest first, so they are taken from the oldest to keep the copied order.
            aNode = nodes.item(lCount - 1 - path).childNodes.item(0).cloneNode(True)
            ' Once iPathNo + path reaches the pass count there is nothing left to overwrite, so
            ' the clone is added after the passes already pasted.
            If iPathNo + path >= Me.GetWeldPathCount(lJobIndex, lStepNo, ml2) Then
                Call Me.AddPath(lJobIndex, lStepNo, CShort(iPathNo + path), aNode, ml2)
            Else
                If (ml2 = False) Then
                    bNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.Item(lStepNo)
                Else
                    bNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex). _
                                                       childNodes.Item(lStepNo). _
                                                       selectSingleNode(g_ITbl.mc_WELD_CND)

                End If

                ' Entry k, counting from the oldest copy, replaces pass iPathNo + k.
                bNode.replaceChild(aNode, bNode.childNodes.Item(iPathNo + path))
            End If
        Next path

        Call Me.CollectWeldPassNumber(lJobIndex, lStepNo, ml2)

        PasteCopiedPath = lCount

    End Function

    ''' <summary>
    ''' Returns the step's Px1 to PxN attribute texts, where N is the template point count
    ''' attribute; a count of 3 reads Px1, Px2 and Px3 into indexes 0 to 2. The count is converted
    ''' before the error handler is set, so a non-numeric count throws to the caller.
    ''' </summary>
    Public Function GetWeldDataPXByIndex(ByVal JobIndex As Integer, ByVal lStepNo As Integer) As String()
        Dim MOV_TYP As String
        Dim sdt() As String = Nothing
        Dim i As Short
        Dim MPtotal As Integer
        GetWeldDataPXByIndex = VB6.CopyArray(sdt)

        'Get Movement type
        MOV_TYP = Me.GetInstAttribute(JobIndex, lStepNo, g_DbList.USER_MOVETYPE.atr)

        MPtotal = CInt(Me.GetInstAttribute(JobIndex, lStepNo, g_DbList.USER_TEMPLATE_POINT.atr))

        On Error GoTo GetStr_Err

        For i = 0 To MPtotal - 1
            ReDim Preserve sdt(CInt(i))
            sdt(i) = Me.GetInstAttribute(JobIndex, lStepNo, "Px" & (i + 1))
        Next

        GetWeldDataPXByIndex = VB6.CopyArray(sdt)

        Exit Function

GetStr_Err:


        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Function
    ' Reallocate the number of pass for each defined pass
    Public Sub ReallocWeldPassNumber()
        Dim JobIndex As Integer
        Dim StepNo As Integer

        Dim maxJobIndex As Integer
        Dim maxStepNo As Integer

        Dim root As MSXML2.IXMLDOMNode
        Dim job As MSXML2.IXMLDOMNode
        Dim step_node As MSXML2.IXMLDOMNode

        root = m_domJob.documentElement
        If root Is Nothing Then Return
        maxJobIndex = root.childNodes.length

        For JobIndex = 0 To maxJobIndex - 1
            job = root.childNodes.Item(JobIndex)
            ' A Nothing child ends the whole walk, not just the current job.
            If job Is Nothing Then Return
            maxStepNo = job.childNodes.length
            For StepNo = 0 To maxStepNo - 1
                step_node = job.childNodes.Item(StepNo)
                If step_node Is Nothing Then Return
                If (step_node.baseName = mc_ElWeldGroup) Then
                    Call CollectWeldPassNumber(JobIndex, StepNo)
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Checks the layout of a parsed file and returns 0 or -1. The top level must hold exactly the
    ''' XML declaration and Root, and Root must have a child; otherwise -1 is returned at once. Jobs
    ''' are then examined in order: a child not named Job sets -1, and the attribute scan resets the
    ''' value to 0 when JobName is present or to -1 when other attributes exist without it. The
    ''' first job ending with 0 that has a child returns 0 immediately; otherwise the last job
    ''' examined decides.
    ''' </summary>
    Private Function checkReadedXML(ByVal srcDoc As MSXML2.DOMDocument60) As Short
        Dim jobIndex As Integer     'ジョブカウンタ
        Dim stepIndex As Integer    'ステップカウンタ
        Dim jobNum As Integer       'ジョブ数
        Dim stepNum As Integer      'ステップ数
        Dim job As MSXML2.IXMLDOMNode
        Dim aJob As MSXML2.IXMLDOMNode
        Dim Node As MSXML2.IXMLDOMNode
        Dim rtnValue As Short    'return Value
        Dim rootElm As MSXML2.IXMLDOMNode = Nothing
        Dim attrNode As MSXML2.IXMLDOMNode

        rtnValue = 0

        '必須ノード xml,Root が存在するか確認する
        If srcDoc.childNodes.length <> 2 Then
            ' Any other top-level node, such as a comment or a second processing instruction,
            ' makes the count differ from two.
            rtnValue = -1
        End If
        If srcDoc.childNodes.item(0).baseName <> "xml" Then
            rtnValue = -1
        End If
        If srcDoc.childNodes.item(1) Is Nothing OrElse srcDoc.childNodes.item(1).baseName <> mc_ElRoot Then
            rtnValue = -1
        End If

        ' job is the Root element, and its children are the jobs.
        job = srcDoc.documentElement
        jobNum = job.childNodes.length
        If (jobNum = 0) Then rtnValue = -1

        If (job Is Nothing) Then rtnValue = -1

        If rtnValue = -1 Then
            '２箇所目やルートが存在しないxmlファイル
            checkReadedXML = -1
            Exit Function
        End If

        For jobIndex = 0 To jobNum - 1
            aJob = job.childNodes.item(jobIndex)
            If aJob.baseName <> mc_ElJob Then
                rtnValue = -1
            End If

            'Checking the job name attribute.
            For Each attrNode In aJob.attributes
                If attrNode.baseName = mc_AtJobName Then
                    rtnValue = 0
                    Exit For
                End If
                rtnValue = -1
            Next

            stepNum = job.childNodes.item(jobIndex).childNodes.length
            For stepIndex = 0 To stepNum - 1
                Node = job.childNodes.item(jobIndex).childNodes.item(stepIndex)
                ' The step loop only ever looks at the first step: it returns 0 if the job is
                ' still valid, or moves on to the next job.
                If rtnValue <> 0 Then
                    Exit For
                Else
                    checkReadedXML = rtnValue
                    Exit Function
                End If
            Next    'stepIndex
        Next    'jobIndex

        checkReadedXML = rtnValue
    End Function
    ''' <summary>
    ''' Writes the six joint values to Axis1 to Axis6 on the step element with two decimals, so
    ''' 12.3456 becomes "12.35", then ensures that an Abs type child exists with an empty Name. lDat
    ''' needs six entries.
    ''' </summary>
    Public Sub SetJValByIndex(ByVal lJobIndex As Integer, ByVal lStepNo As Integer, ByRef lDat() As Single)
        Dim i As Short
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode

        On Error GoTo GetStr_Err
        For i = 0 To 5
            SetInstAttribute(lJobIndex, lStepNo, mc_AtAxis & CStr(i + 1), lDat(i).ToString("0.00"))
        Next

        SetTypeAttribute(lJobIndex, lStepNo, "Abs", mc_AtName, "")

        Exit Sub

GetStr_Err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Sub
    ''' <summary>
    ''' An unknown job number gives six 999 values without reading anything; otherwise the step is
    ''' read by index.
    ''' </summary>
    Public Function GetJValByNumber(ByVal JobNumber As Integer, ByVal lStepNo As Integer) As Single()
        Dim lJobIndex As Integer
        Dim d(5) As Single
        Dim i As Integer

        lJobIndex = Me.GetJobIndexByNumber(JobNumber)
        If lJobIndex = -1 Then 'No Job
            For i = 0 To 5
                d(i) = 999
            Next
            Return VB6.CopyArray(d)
        End If

        Return Me.GetJValByIndex(lJobIndex, lStepNo)

    End Function
    ''' <summary>
    ''' Reads Axis1 to Axis6 from the step element. Any failure, such as a missing attribute, sends
    ''' control to the handler, which overwrites all six values with 999, so a partly read set is
    ''' never returned.
    ''' </summary>
    Public Function GetJValByIndex(ByVal lJobIndex As Integer, ByVal lStepNo As Integer) As Single()
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode
        Dim JV(5) As Single
        Dim i As Short

        On Error GoTo GetStr_Err

        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).childNodes.Item(lStepNo)
        For i = 0 To 5
            bNode = aNode.attributes.getNamedItem(mc_AtAxis & CStr(i + 1))
            JV(i) = CSng(bNode.text)
        Next
        Return VB6.CopyArray(JV)

GetStr_Err:

        If Err.Number = 91 Then
            Err.Clear()
        End If
        For i = 0 To 5
            JV(i) = 999
        Next
        Return VB6.CopyArray(JV)

    End Function

    ''' <summary>
    ''' Reads DirBaseX, DirBaseY and DirBaseZ from the step element; missing ones become 0 through
    ''' GetInstAttribute's "0". On a conversion failure a message box is shown and Nothing is
    ''' returned, which for this structure is a zero vector.
    ''' </summary>
    Public Function getSearchVector(ByVal JobIndex As Integer, ByVal stpNo As Integer) As Vector3
        Dim v3 As Vector3
        Try
            v3.X = CSng(Me.GetInstAttribute(JobIndex, stpNo, "DirBaseX"))
            v3.Y = CSng(Me.GetInstAttribute(JobIndex, stpNo, "DirBaseY"))
            v3.Z = CSng(Me.GetInstAttribute(JobIndex, stpNo, "DirBaseZ"))
            Return v3
        Catch e As Exception
            MessageBox.Show(e.Message, "getSearchVector")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' The text is converted to Single and back to String, so "12.50" is returned as "12.5"; a
    ''' missing SP gives "0".
    ''' </summary>
    Public Function getSearchSP(ByVal JobIndex As Integer, ByVal stpNo As Integer) As String
        Dim sp As String
        Try
            sp = CSng(Me.GetInstAttribute(JobIndex, stpNo, "SP"))
            Return sp
        Catch e As Exception
            MessageBox.Show(e.Message, "getSearchSP")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Packs X, Y and Z of the step element into a vector, with missing values as 0. A failure
    ''' shows a message and returns a zero vector.
    ''' </summary>
    Public Function getSearchRefXYZ(ByVal JobIndex As Integer, ByVal stpNo As Integer) As Vector3
        Dim vec As Vector3
        Try
            vec.X = CSng(Me.GetInstAttribute(JobIndex, stpNo, "X"))
            vec.Y = CSng(Me.GetInstAttribute(JobIndex, stpNo, "Y"))
            vec.Z = CSng(Me.GetInstAttribute(JobIndex, stpNo, "Z"))
            Return vec
        Catch e As Exception
            MessageBox.Show(e.Message, "getSearchXYZ")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A, B and C of the step element go into X, Y and Z of the vector, with the same defaults and
    ''' failure handling as getSearchRefXYZ.
    ''' </summary>
    Public Function getSearchABC(ByVal JobIndex As Integer, ByVal stpNo As Integer) As Vector3
        Dim vec As Vector3
        Try
            vec.X = CSng(Me.GetInstAttribute(JobIndex, stpNo, "A"))
            vec.Y = CSng(Me.GetInstAttribute(JobIndex, stpNo, "B"))
            vec.Z = CSng(Me.GetInstAttribute(JobIndex, stpNo, "C"))
            Return vec
        Catch e As Exception
            MessageBox.Show(e.Message, "getSearchABC")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads DisSrchX, DisSrchY and DisSrchZ of the step element, with the same defaults and
    ''' failure handling as the other search readers.
    ''' </summary>
    Public Function getSearchDis(ByVal JobIndex As Integer, ByVal stpNo As Integer) As Vector3
        Dim v As Vector3
        Try
            v.X = CSng(Me.GetInstAttribute(JobIndex, stpNo, "DisSrchX"))
            v.Y = CSng(Me.GetInstAttribute(JobIndex, stpNo, "DisSrchY"))
            v.Z = CSng(Me.GetInstAttribute(JobIndex, stpNo, "DisSrchZ"))
            Return v
        Catch e As Exception
            MessageBox.Show(e.Message, "getSearchDis")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Holds the Speed, Back and Max values of one-direction search types as numbers.
    ''' </summary>
    Structure SearchOneDirParam
        Dim speed As Single
        Dim back As Single
        Dim max As Single
    End Structure
    ''' <summary>
    ''' Holds Speed as a number and the other stick search values as text, each normalized through
    ''' Single by getSearchStickParam.
    ''' </summary>
    Structure SearchStickParam
        Dim speed As Single
        Dim maxDownDir As String
        Dim back As String
        Dim dtct As String
        Dim feed As String
        Dim maxCrossDir As String
        Dim check As String
    End Structure

    ''' <summary>
    ''' Reads Speed, Back and Max from the step's type child, whose name comes from the step's first
    ''' child; missing values read as 0. A failed conversion shows a message and returns a zeroed
    ''' structure.
    ''' </summary>
    Public Function getSearchOneDirParam(ByVal JobIndex As Integer, ByVal stpNo As Integer) As SearchOneDirParam
        Dim oneDirParam As SearchOneDirParam
        Dim strTypeName As String

        Try
            strTypeName = Me.GetInstTypeName(JobIndex, stpNo)
            oneDirParam.speed = CSng(Me.GetTypeAttribute(JobIndex, stpNo, strTypeName, "Speed"))
            oneDirParam.back = CSng(Me.GetTypeAttribute(JobIndex, stpNo, strTypeName, "Back"))
            oneDirParam.max = CSng(Me.GetTypeAttribute(JobIndex, stpNo, strTypeName, "Max"))
            Return oneDirParam
        Catch e As Exception
            MessageBox.Show(e.Message, "getSearchOneDirParam")
            Return Nothing
        End Try
    End Function

    Public Function getSearchStickParam(ByVal JobIndex As Integer, ByVal stpNo As Integer) As SearchStickParam
        Dim oneDirParam As SearchStickParam
        Dim strTypeName As String
        Try
            strTypeName = Me.GetInstTypeName(JobIndex, stpNo)
            oneDirParam.speed = CSng(Me.GetTypeAttribute(JobIndex, stpNo, strTypeName, "Speed"))
            ' CStr(CSng(...)) rewrites the number in .NET form, so "05.0" becomes "5".
            oneDirParam.maxDownDir = CStr(CSng(Me.GetTypeAttribute(JobIndex, stpNo, strTypeName, "MaxDownDir")))
            oneDirParam.back = CStr(CSng(Me.GetTypeAttribute(JobIndex, stpNo, strTypeName, "Back")))
            oneDirParam.dtct = CStr(CSng(Me.GetTypeAttribute(JobIndex, stpNo, strTypeName, "Dtct")))
            oneDirParam.feed = CStr(CSng(Me.GetTypeAttribute(JobIndex, stpNo, strTypeName, "Feed")))
            oneDirParam.maxCrossDir = CStr(CSng(Me.GetTypeAttribute(JobIndex, stpNo, strTypeName, "MaxCrossDir")))
            oneDirParam.check = CStr(CSng(Me.GetTypeAttribute(JobIndex, stpNo, strTypeName, "Check")))
            Return oneDirParam
        Catch e As Exception
            MessageBox.Show(e.Message, "getSearchStickParam")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills caller-sized arrays from one step: pos(0..12) with SP, X, Y, Z, A, B, C, DirBaseX/Y/Z
    ''' and DisSrchX/Y/Z from the step element, and para from the type child according to the search
    ''' type. Unlike the Get accessors, a missing attribute throws here; the message is shown and
    ''' False is returned, with the arrays partly filled. pos needs 13 entries and para 3 or 7.
    ''' </summary>
    Public Function getSearchAllParam(ByVal JobIndex As Integer, ByVal stpNo As Integer, ByRef pos() As Single, ByRef para() As Single) As Boolean
        Dim strTypeName As String
        Dim aNode As MSXML2.IXMLDOMNode
        Dim bNode As MSXML2.IXMLDOMNode
        Try
            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(stpNo)
            bNode = aNode.attributes.getNamedItem("SP")
            pos(0) = CSng(bNode.text)
            bNode = aNode.attributes.getNamedItem("X")
            pos(1) = CSng(bNode.text)
            bNode = aNode.attributes.getNamedItem("Y")
            pos(2) = CSng(bNode.text)
            bNode = aNode.attributes.getNamedItem("Z")
            pos(3) = CSng(bNode.text)
            bNode = aNode.attributes.getNamedItem("A")
            pos(4) = CSng(bNode.text)
            bNode = aNode.attributes.getNamedItem("B")
            pos(5) = CSng(bNode.text)
            bNode = aNode.attributes.getNamedItem("C")
            pos(6) = CSng(bNode.text)

            bNode = aNode.attributes.getNamedItem("DirBaseX")
            pos(7) = CSng(bNode.text)
            bNode = aNode.attributes.getNamedItem("DirBaseY")
            pos(8) = CSng(bNode.text)
            bNode = aNode.attributes.getNamedItem("DirBaseZ")
            pos(9) = CSng(bNode.text)

            bNode = aNode.attributes.getNamedItem("DisSrchX")
            pos(10) = CSng(bNode.text)
            bNode = aNode.attributes.getNamedItem("DisSrchY")
            pos(11) = CSng(bNode.text)
            bNode = aNode.attributes.getNamedItem("DisSrchZ")
            pos(12) = CSng(bNode.text)

            strTypeName = Me.GetInstTypeName(JobIndex, stpNo)

            With g_ITbl.m_SrchSft
                Select Case strTypeName
                    ' One-direction, horizontal, down and width types all fill para(0..2) from
                    ' Speed, Back and Max.
                    Case .mc_TypeNameOneDir, .mc_TypeNameHorizontal1, .mc_TypeNameHorizontal2, .mc_TypeNameDown1, .mc_TypeNameDown2, .mc_TypeNameWidth
                        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(stpNo).selectSingleNode(strTypeName)
                        bNode = aNode.attributes.getNamedItem("Speed")
                        para(0) = CSng(bNode.text)
                        bNode = aNode.attributes.getNamedItem("Back")
                        para(1) = CSng(bNode.text)
                        bNode = aNode.attributes.getNamedItem("Max")
                        para(2) = CSng(bNode.text)
                    Case .mc_TypeNameStick1, .mc_TypeNameStick2
                        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(stpNo).selectSingleNode(strTypeName)
                        bNode = aNode.attributes.getNamedItem("Speed")
                        para(0) = CSng(bNode.text)
                        bNode = aNode.attributes.getNamedItem("MaxDownDir")
                        para(1) = CSng(bNode.text)
                        bNode = aNode.attributes.getNamedItem("Back")
                        para(2) = CSng(bNode.text)
                        bNode = aNode.attributes.getNamedItem("Dtct")
                        para(3) = CSng(bNode.text)
                        bNode = aNode.attributes.getNamedItem("Feed")
                        para(4) = CSng(bNode.text)
                        bNode = aNode.attributes.getNamedItem("MaxCrossDir")
                        para(5) = CSng(bNode.text)
                        bNode = aNode.attributes.getNamedItem("Check")
                        para(6) = CSng(bNode.text)
                    ' Stick types 3 and 4 fill only para 0, 1, 5 and 3, leaving 2, 4 and 6 as the
                    ' caller passed them. An unlisted type leaves para untouched and still returns
                    ' True.
                    Case .mc_TypeNameStick3, .mc_TypeNameStick4
                        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(stpNo).selectSingleNode(strTypeName)
                        bNode = aNode.attributes.getNamedItem("Speed")
                        para(0) = CSng(bNode.text)
                        bNode = aNode.attributes.getNamedItem("MaxDownDir")
                        para(1) = CSng(bNode.text)
                        bNode = aNode.attributes.getNamedItem("MaxCrossDir")
                        para(5) = CSng(bNode.text)
                        bNode = aNode.attributes.getNamedItem("Dtct")
                        para(3) = CSng(bNode.text)
                End Select
            End With

            Return True
        Catch e As Exception
            MessageBox.Show(e.Message, "getSearchParam")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' SetTypeAttribute clears its own errors, so the Catch only sees failures such as para having
    ''' fewer than three entries.
    ''' </summary>
    Public Function setSearchOneDirParam(ByVal JobIndex As Integer, ByVal stpNo As Integer, ByVal srchType As String, ByRef para() As Single) As Boolean
        Try
            SetTypeAttribute(JobIndex, stpNo, srchType, "Speed", CStr(para(0)))
            SetTypeAttribute(JobIndex, stpNo, srchType, "Back", CStr(para(1)))
            SetTypeAttribute(JobIndex, stpNo, srchType, "Max", CStr(para(2)))
            Return True
        Catch e As Exception
            MessageBox.Show(e.Message, "setSearchOneDirParam")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Needs seven para entries, written in the same order in which getSearchAllParam reads stick
    ''' types 1 and 2.
    ''' </summary>
    Public Function setSearchStickParam(ByVal JobIndex As Integer, ByVal stpNo As Integer, ByVal srchType As String, ByRef para() As Single) As Boolean
        Try
            SetTypeAttribute(JobIndex, stpNo, srchType, "Speed", CStr(para(0)))
            SetTypeAttribute(JobIndex, stpNo, srchType, "MaxDownDir", CStr(para(1)))
            SetTypeAttribute(JobIndex, stpNo, srchType, "Back", CStr(para(2)))
            SetTypeAttribute(JobIndex, stpNo, srchType, "Dtct", CStr(para(3)))
            SetTypeAttribute(JobIndex, stpNo, srchType, "Feed", CStr(para(4)))
            SetTypeAttribute(JobIndex, stpNo, srchType, "MaxCrossDir", CStr(para(5)))
            SetTypeAttribute(JobIndex, stpNo, srchType, "Check", CStr(para(6)))
            Return True
        Catch e As Exception
            MessageBox.Show(e.Message, "setSearchStickParam")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the vector with two decimals, creating the attributes as needed; the result is always
    ''' True.
    ''' </summary>
    Public Function setSearchVector(ByVal JobIndex As Integer, ByVal stpNo As Integer, ByVal searchVec As Vector3) As Boolean
        Dim data(2) As String

        data(0) = searchVec.X.ToString("0.00")
        data(1) = searchVec.Y.ToString("0.00")
        data(2) = searchVec.Z.ToString("0.00")

        SetInstAttribute(JobIndex, stpNo, "DirBaseX", data(0))
        SetInstAttribute(JobIndex, stpNo, "DirBaseY", data(1))
        SetInstAttribute(JobIndex, stpNo, "DirBaseZ", data(2))
        Return True
    End Function
    ''' <summary>
    ''' Writes pos to the step element, with SP as a whole number and the rest with two decimals,
    ''' then writes para to the srchType child, each value as a whole number, so 12.6 is written
    ''' "13". Which para attributes are written depends on the search type, as in getSearchAllParam;
    ''' Width also adds BaseGap and Gap from para(3) and para(4).
    ''' </summary>
    Public Function setSearchParam(ByVal JobIndex As Integer, ByVal stpNo As Integer, ByVal srchType As String, ByRef pos() As Single, ByRef para() As Single) As Boolean
        Dim data(12) As String
        Dim data1(6) As String
        Dim i As Integer

        data(0) = pos(0).ToString("0")
        For i = 1 To 12
            data(i) = pos(i).ToString("0.00")
        Next i
        'Search Position Data Writing into eximation Node
        SetInstAttribute(JobIndex, stpNo, "SP", data(0))
        SetInstAttribute(JobIndex, stpNo, "X", data(1))
        SetInstAttribute(JobIndex, stpNo, "Y", data(2))
        SetInstAttribute(JobIndex, stpNo, "Z", data(3))
        SetInstAttribute(JobIndex, stpNo, "A", data(4))
        SetInstAttribute(JobIndex, stpNo, "B", data(5))
        SetInstAttribute(JobIndex, stpNo, "C", data(6))

        SetInstAttribute(JobIndex, stpNo, "DirBaseX", data(7))
        SetInstAttribute(JobIndex, stpNo, "DirBaseY", data(8))
        SetInstAttribute(JobIndex, stpNo, "DirBaseZ", data(9))

        SetInstAttribute(JobIndex, stpNo, "DisSrchX", data(10))
        SetInstAttribute(JobIndex, stpNo, "DisSrchY", data(11))
        SetInstAttribute(JobIndex, stpNo, "DisSrchZ", data(12))

        'search DataWriting into TypeName Node
        With g_ITbl.m_SrchSft
            Select Case srchType
                Case .mc_TypeNameOneDir, .mc_TypeNameDown1, .mc_TypeNameDown2, .mc_TypeNameHorizontal1, _
                     .mc_TypeNameHorizontal2
                    ' Four entries are formatted even though three are written, so para needs at
                    ' least four here; stick types need seven and Width needs five.
                    For i = 0 To 3
                        data1(i) = para(i).ToString("0")
                    Next i
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Speed", data1(0))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Back", data1(1))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Max", data1(2))
                Case .mc_TypeNameStick1, .mc_TypeNameStick2
                    For i = 0 To 6
                        data1(i) = para(i).ToString("0")
                    Next i
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Speed", data1(0))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "MaxDownDir", data1(1))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Back", data1(2))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Dtct", data1(3))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Feed", data1(4))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "MaxCrossDir", data1(5))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Check", data1(6))
                Case .mc_TypeNameStick3, .mc_TypeNameStick4
                    For i = 0 To 6
                        data1(i) = para(i).ToString("0")
                    Next i
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Speed", data1(0))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "MaxDownDir", data1(1))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "MaxCrossDir", data1(5))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Dtct", data1(3))
                Case .mc_TypeNameWidth
                    For i = 0 To 4
                        data1(i) = para(i).ToString("0")
                    Next i
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Speed", data1(0))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Back", data1(1))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Max", data1(2))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "BaseGap", data1(3))
                    SetTypeAttribute(JobIndex, stpNo, srchType, "Gap", data1(4))
            End Select
        End With
    End Function
    'clsSaveXMLの中から流用
    Public Function getJobAttr(ByVal lJobIndex As Integer, ByVal attrName As String) As String
        Dim iNode As MSXML2.IXMLDOMNode

        getJobAttr = ""
        'Check the number of childNodes
        On Error GoTo getJobAttr_err

        iNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(lJobIndex).attributes.getNamedItem(attrName)
        getJobAttr = iNode.childNodes.Item(0).text

getJobAttr_err:

        If Err.Number = 91 Then
            Err.Clear()
        End If

    End Function
    ''' <summary>
    ''' Returns the single character just before the first underscore: "AB_12" gives "B", and a name
    ''' without an underscore gives "". A name that starts with an underscore makes the start
    ''' position 0, which Mid rejects with an exception.
    ''' </summary>
    Public Function getMoveTypbyTemp(ByVal tmpName As String) As String
        If InStr(tmpName, "_") = 0 Then Return ""

        Dim pos As Integer
        pos = InStr(tmpName, "_")
        Return Mid(tmpName, pos - 1, 1)
    End Function
    ''' <summary>
    ''' Returns the length of the part between the first and second underscores: "AB_123_x" and
    ''' "AB_123" both give 3, and a name with no underscore gives -1.
    ''' </summary>
    Public Function getCountPxbyTemp(ByVal tmpName As String) As Integer
        If InStr(tmpName, "_") = 0 Then Return -1

        Dim strSplit() As String
        strSplit = Split(tmpName, "_")

        Dim data As String
        data = strSplit(1)

        Return Len(data)
    End Function
    ''' <summary>
    ''' Replaces the type element of step lstepNo in the first job, item 0 under Root regardless of
    ''' the current job, with a new element named newTypeName that carries the same attribute names
    ''' and values. Child nodes of the old type element are not copied. A failure shows a resource
    ''' message and returns False.
    ''' </summary>
    Public Function changeInstType(ByVal lstepNo As Integer, ByVal newTypeName As String) As Boolean
        Dim i As Integer
        Dim name As String
        Dim value As String

        Try
            Dim oldNode As MSXML2.IXMLDOMNode
            Dim newNode As MSXML2.IXMLDOMNode
            oldNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(0).childNodes.Item(lstepNo)
            newNode = m_domJob.createElement(newTypeName)

            For i = 0 To oldNode.childNodes.Item(0).attributes.length - 1
                name = oldNode.childNodes.Item(0).attributes.Item(i).nodeName
                value = oldNode.childNodes.Item(0).attributes.Item(i).nodeValue
                newNode.attributes.setNamedItem(m_domJob.createAttribute(name))
                ' Each name is new to the element, so the attribute just set is at index i.
                newNode.attributes.Item(i).nodeValue = value
            Next
            oldNode.replaceChild(newNode, oldNode.childNodes.Item(0))

        Catch ex As Exception
            Dim msg As String
            msg = My.Resources.ResourceManager.GetString("CA_XMLIO_01")
            MessageBox.Show(msg, "CXMLIO.changeType", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Searches backwards from currentStep to step 0 for the nearest EXMOVJ or EXMOVL step and puts
    ''' the R, S and T values of its type child into base, each through clsCommFunc.ChgBraketed,
    ''' with missing values as "0". Returns False and leaves base unchanged when no such step is
    ''' found.
    ''' </summary>
    Public Function searchEXInst(ByVal jobIndex As Integer, ByVal currentStep As Integer, ByRef base As Vector3) As Boolean

        Dim i As Integer
        Dim instId As Integer
        Dim typeName As String

        For i = currentStep To 0 Step -1
            instId = GetInstID(jobIndex, i)

            If instId = g_ITbl.mc_InstEXMOVJ Or instId = g_ITbl.mc_InstEXMOVL Then
                typeName = Me.GetInstTypeName(jobIndex, i)
                base.X = clsCommFunc.ChgBraketed(Me.GetTypeAttribute(jobIndex, i, typeName, "R"))
                base.Y = clsCommFunc.ChgBraketed(Me.GetTypeAttribute(jobIndex, i, typeName, "S"))
                base.Z = clsCommFunc.ChgBraketed(Me.GetTypeAttribute(jobIndex, i, typeName, "T"))
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Returns the template's Px values as integers, with the count taken from the template point
    ''' attribute. A reverse value of 0 returns them as stored; 1 returns them as stored for an odd
    ''' pathNo and reversed for an even one, so {3, 5, 7} with pathNo 2 gives {7, 5, 3}. Any other
    ''' reverse value gives Nothing.
    ''' </summary>
    Public Function getRegisterNumber(ByVal jobIndex As Integer, ByVal stepNo As Integer, ByVal pathNo As Integer) As Integer()
        Dim regNum As Integer
        Dim movTyp As Integer
        Try
            regNum = CInt(Me.GetInstAttribute(jobIndex, stepNo, g_DbList.USER_TEMPLATE_POINT.atr))
            Dim point(regNum - 1) As Integer
            Dim ip As Integer
            For ip = 0 To point.Length - 1
                ' These values are read through g_XmlIO, so they come from that instance's
                ' document rather than from this one.
                point(ip) = CInt(g_XmlIO.GetInstAttribute(jobIndex, stepNo, "Px" & (ip + 1).ToString))
            Next
            movTyp = CInt(Me.GetInstAttribute(jobIndex, stepNo, g_DbList.USER_TEMPLATE_REVERSE.atr))
            If movTyp = 0 Then
                Return point
            End If
            If movTyp = 1 Then
                If pathNo Mod 2 = 1 Then
                    Return point
                ElseIf pathNo Mod 2 = 0 Then
                    Dim pointRev(regNum - 1) As Integer
                    For ip = 0 To regNum - 1
                        pointRev(ip) = point(regNum - 1 - ip)
                    Next
                    Return pointRev
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "getResisterNumber")
            Return Nothing
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Removes a step attribute if it is present. A missing attribute, job or step leaves the
    ''' document unchanged and reports nothing.
    ''' </summary>
    Public Sub DellAttribute(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal AttrName As String)
        Try
            Dim stepNode As MSXML2.IXMLDOMNode
            Dim attrNode As MSXML2.IXMLDOMNode
            stepNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo)
            attrNode = stepNode.attributes.getNamedItem(AttrName)
            If attrNode Is Nothing Then
                Exit Sub
            End If
            stepNode.attributes.removeNamedItem(AttrName)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Counts the child nodes of the step's nodeName child, giving 0 when that child, the step or
    ''' the job is missing.
    ''' </summary>
    Public Function GetWeldPathCount2(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal nodeName As String) As Integer
        Dim c As Integer
        c = 0
        Try
            Dim stepNode As MSXML2.IXMLDOMNode
            stepNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo).selectSingleNode(nodeName)
            If stepNode Is Nothing Then
                Return 0
            End If
            c = stepNode.childNodes.length
        Catch ex As Exception
        End Try
        Return c
    End Function

    ''' <summary>
    ''' Puts a new nodeName2 element first in the step's nodeName child, between line breaks, and
    ''' reparses. Errors are ignored, so a missing nodeName child changes nothing.
    ''' </summary>
    Public Sub AddTypeNode2(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal nodeName As String, ByVal nodeName2 As String)
        Try
            Dim nodeTyp As MSXML2.IXMLDOMNode
            nodeTyp = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo).selectSingleNode(nodeName)
            nodeTyp.insertBefore(m_domJob.createTextNode(vbCrLf), nodeTyp.childNodes.Item(0))
            nodeTyp.insertBefore(m_domJob.createElement(nodeName2), nodeTyp.childNodes.Item(1))
            nodeTyp.insertBefore(m_domJob.createTextNode(vbCrLf), nodeTyp.childNodes.Item(2))
            m_domJob.loadXML(m_domJob.xml)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads an attribute of entry index of the step's g_ITbl.mc_WELD_POS child. A missing
    ''' attribute is created empty and its empty text returned, so the document can change on a
    ''' read; a missing child or entry gives "".
    ''' </summary>
    Public Function getWeldPosIndx(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal index As Integer, ByVal AttrName As String) As String
        Dim ret As String
        ret = ""
        Try
            Dim stepNode, stopNode, atpNode As MSXML2.IXMLDOMNode
            stepNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo).selectSingleNode(g_ITbl.mc_WELD_POS)
            If stepNode Is Nothing Then
                Return ret
            End If
            stopNode = stepNode.childNodes.Item(index)
            If stopNode Is Nothing Then
                Return ret
            End If
            atpNode = stopNode.attributes.getNamedItem(AttrName)
            If atpNode Is Nothing Then
                atpNode = stopNode.attributes.setNamedItem(m_domJob.createAttribute(AttrName))
            End If
            Return atpNode.text
        Catch ex As Exception
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Sets an attribute on entry index of the g_ITbl.mc_WELD_POS child. When that entry is
    ''' missing, AddPath2 creates it as a g_ITbl.mc_TypNameWeldPos element and it is looked up again
    ''' after the reparse. Errors are ignored.
    ''' </summary>
    Public Sub setWldPosIndx(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal index As Integer, ByVal AttrName As String, ByVal Data As String)
        Try
            Dim aNode As MSXML2.IXMLDOMNode
            Dim bNode As MSXML2.IXMLDOMNode

            aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo). _
                                                        selectSingleNode(g_ITbl.mc_WELD_POS). _
                                                        childNodes.Item(index)
            If aNode Is Nothing Then
                Call AddPath2(JobIndex, StepNo, g_ITbl.mc_WELD_POS, g_ITbl.mc_TypNameWeldPos, index)
                aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo). _
                                                           selectSingleNode(g_ITbl.mc_WELD_POS). _
                                                              childNodes.Item(index)
            End If

            bNode = aNode.attributes.getNamedItem(AttrName)
            If bNode Is Nothing Then
                bNode = aNode.attributes.setNamedItem(m_domJob.createAttribute(AttrName))
            End If
            bNode.text = Data
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Inserts a pathName element at index in the step's nodeName child, followed by a line break,
    ''' then reparses; an index past the end appends. There is no handler, so a missing child throws
    ''' to the caller.
    ''' </summary>
    Public Sub AddPath2(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal nodeName As String, ByVal pathName As String, ByVal index As Integer)
        Dim aNode As MSXML2.IXMLDOMNode
        aNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo).selectSingleNode(nodeName)
        aNode.insertBefore(m_domJob.createElement(pathName), aNode.childNodes.Item(index))
        aNode.insertBefore(m_domJob.createTextNode(vbCrLf), aNode.childNodes.Item(index + 1))
        m_domJob.loadXML(m_domJob.xml)
    End Sub

    ''' <summary>
    ''' With an empty nodeName this removes step StepNo from the job; otherwise it removes the
    ''' step's first child named nodeName. If the target is missing, removeChild fails and the
    ''' failure is ignored.
    ''' </summary>
    Public Sub DellNode(ByVal JobIndex As Integer, ByVal StepNo As Integer, ByVal nodeName As String)
        Try
            Dim stepNode As MSXML2.IXMLDOMNode

            If String.IsNullOrEmpty(nodeName) Then
                stepNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex)
            Else
                stepNode = m_domJob.selectSingleNode(mc_ElRoot).childNodes.Item(JobIndex).childNodes.Item(StepNo)
            End If

            If stepNode Is Nothing Then
                Exit Sub
            End If

            If String.IsNullOrEmpty(nodeName) Then
                stepNode.removeChild(stepNode.childNodes.Item(StepNo))
            Else
                stepNode.removeChild(stepNode.selectSingleNode(nodeName))
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
