' Keeps the application's user settings in the per-user VB and VBA Program Settings area of the
' registry. Each value is read through GetSetting with a fallback and written through SaveSetting.
' Callers first assign the four section names and then use the properties; each property maps to
' one key, and indexed properties append the index or a window name to build that key. Import and
' export routines copy whole sections to and from text files, either as tab-separated lines tagged
' with a section name for the common, robot and work sections together, or as key=value lines for
' the robot or work section alone. Routines that clear a section first write a dummy key so the
' delete finds the section, and string comparisons here, including the import's tag match, ignore
' case under Option Compare Text.
Option Compare Text
Option Explicit On

''' <summary>
''' Wraps the VB registry helpers GetSetting, SaveSetting and DeleteSetting. Values live per
''' user under the application title, in one of four sections. Every value is stored as text,
''' and a getter returns its default while the key is absent.
''' </summary>
Friend Class RegData


    ''' <summary>
    ''' The section names come only from the write-only setters below. They must be assigned
    ''' before any property or import/export routine is used, because every registry path is
    ''' built from them.
    ''' </summary>
    Private m_RobotSection           As String
    ''' <summary>
    ''' Holds the section name used by most display, connection and job properties. WriteAllReg
    ''' exports this section under the tag COMMON, ReadAllReg imports into it, and DeleteReg clears
    ''' it.
    ''' </summary>
    Private m_CommonSection          As String
    ''' <summary>
    ''' Holds the section name used only by DevicePosition and by ReadWorkReg, WriteWorkReg and
    ''' DeleteWorkReg. It also appears under the tag WORK in the full import and export.
    ''' </summary>
    Private m_WorkSection            As String
    ''' <summary>
    ''' Holds the section name used only by the four WindowPos properties. No import, export or
    ''' delete routine here reads or clears this section, so window positions survive DeleteReg and
    ''' every import.
    ''' </summary>
    Private m_WindowPosSection       As String


    ''' <summary>
    ''' There is no getter, so the current name cannot be read back. Assigning a different name
    ''' later sends all later reads and writes to the new section, and values stored under the old
    ''' name are not moved.
    ''' </summary>
    Public WriteOnly Property CommonSection() As String
        Set(value As String)
            ' Only the name is kept here. Nothing reaches the registry until a property setter, an
            ' import or a delete routine runs with this section.
            m_CommonSection = value
        End Set
    End Property

    ''' <summary>
    ''' The robot section is the one that ReadAllReg empties before importing and that ReadRobotReg
    ''' merges into without clearing. Set it before calling either routine.
    ''' </summary>
    Public WriteOnly Property RobotSection() As String
        Set(value As String)
            ' VB identifiers ignore case, so m_robotSection here is the same field as
            ' m_RobotSection. The same holds for m_commonSection and m_workSection further
            ' down.
            m_robotSection = value
        End Set
    End Property

    ''' <summary>
    ''' The work section is fully replaced by ReadWorkReg, but ReadAllReg only overwrites or adds
    ''' keys in it.
    ''' </summary>
    Public WriteOnly Property WorkSection() As String
        Set(value As String)
            m_WorkSection = value
        End Set
    End Property

    ''' <summary>
    ''' This section name is needed only before the first WindowPos property is used.
    ''' </summary>
    Public WriteOnly Property WindowPosSection() As String
        Set(value As String)
            m_WindowPosSection = value
        End Set
    End Property

    'ÉåÉWÉXÉgÉäÅ@CommonSection
    Public Property VrmlPath() As String
        Get
            ' The fallback is evaluated on each read, so an unsaved path follows the folder the
            ' application runs from, while a saved path stays fixed.
            Return GetSetting(My.Application.Info.Title, m_CommonSection, "VrmlPath", My.Application.Info.DirectoryPath)
        End Get
        Set(ByVal Value As String)
            ' SaveSetting creates the section and key when they are missing and replaces any
            ' earlier value. The text is stored exactly as given, with no check that the folder
            ' exists.
            SaveSetting(My.Application.Info.Title, m_CommonSection, "VrmlPath", Value)
        End Set
    End Property

    Public Property ImagePath() As String
        Get
            ' This uses the same directory fallback as VrmlPath but a separate key, so the two
            ' paths can be saved independently.
            Return GetSetting(My.Application.Info.Title, m_CommonSection, "ImagePath", My.Application.Info.DirectoryPath)
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_CommonSection, "ImagePath", Value)
        End Set
    End Property

    ''' <summary>
    ''' Default property: an instance indexed directly, as in obj(3), reads or writes this
    ''' value. The key is the name plus the index, so Index 3 gives "DisplayModel3".
    ''' </summary>
    Default Public Property DisplayModel(ByVal Index As Short) As String
        Get
            ' The index is concatenated as its decimal text, so Index 0 reads "DisplayModel0" and
            ' Index -1 reads "DisplayModel-1". Each index falls back to the text "False" on its
            ' own.
            Return GetSetting(My.Application.Info.Title, m_CommonSection, "DisplayModel" & Index, "False")
        End Get
        Set(ByVal Value As String)
            ' Because this is the default property, an assignment such as obj(2) = "True" writes
            ' the key DisplayModel2.
            SaveSetting(My.Application.Info.Title, m_CommonSection, "DisplayModel" & Index, Value)
        End Set
    End Property

    Public Property ModelPath(ByVal Index As Short) As String
        Get
            ' Unlike VrmlPath and ImagePath, an unset model path has no directory fallback.
            Return GetSetting(My.Application.Info.Title, m_CommonSection, "ModelPath" & Index, "")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_CommonSection, "ModelPath" & Index, Value)
        End Set
    End Property

    Public Property PreDispWindow(ByVal Index As Short) As String
        Get
            ' The flag is kept as text, and each index keeps its own key with the same "False"
            ' fallback.
            Return GetSetting(My.Application.Info.Title, m_CommonSection, "PreDispWindow" & Index, "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_CommonSection, "PreDispWindow" & Index, Value)
        End Set
    End Property

    Public Property PreViewCrossPos(ByVal Index As Short) As String
        Get
            ' Like most numeric settings here, the value is returned as text, and any conversion
            ' to a number is left to the caller.
            Return GetSetting(My.Application.Info.Title, m_CommonSection, "PreViewCrossPos" & Index, "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_CommonSection, "PreViewCrossPos" & Index, Value)
        End Set
    End Property

    Public Property FieldOfView() As String
        Get
            ' The fallback "0.2" is plain text with a period as the decimal mark. It is not
            ' converted here, so the caller decides how it is parsed.
            Return GetSetting(My.Application.Info.Title, m_CommonSection, "FieldOfView", "0.2")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_CommonSection, "FieldOfView", Value)
        End Set
    End Property

    Public Property CameraDistance() As String
        Get
            ' The camera distance is a single shared key, not indexed like the light and speed
            ' settings around it.
            Return GetSetting(My.Application.Info.Title, m_CommonSection, "CameraDistance", "10")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_CommonSection, "CameraDistance", Value)
        End Set
    End Property

    Public Property LightDirection(ByVal Index As Short) As String
        Get
            ' Each index has its own key, and every index falls back to "20" while it is unset.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "LightDirection" & Index, "20")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "LightDirection" & Index, Value)
        End Set
    End Property

    Public Property Perspective() As String
        Get
            ' This is one of the few common-section flags whose fallback is "True" instead of
            ' "False".
            Return GetSetting(My.Application.Info.Title, m_commonSection, "Perspective", "True")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "Perspective", Value)
        End Set
    End Property

    Public Property KeySpeed(ByVal Index As Short) As String
        Get
            ' Key and mouse speeds are separate per-index keys that share the fallback "50", so
            ' index 0 and index 1 read the same until one of them is saved.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "KeySpeed" & Index, "50")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "KeySpeed" & Index, Value)
        End Set
    End Property

    Public Property MouseSpeed(ByVal Index As Short) As String
        Get
            ' Saving a mouse speed for one index leaves the other indexes at their stored values
            ' or at "50".
            Return GetSetting(My.Application.Info.Title, m_commonSection, "MouseSpeed" & Index, "50")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "MouseSpeed" & Index, Value)
        End Set
    End Property

    Public Property DisplayInformation() As String
        Get
            ' The flag is a single key. Callers get the text "True" or "False", or whatever text
            ' was last saved.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "DisplayInformation", "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "DisplayInformation", Value)
        End Set
    End Property

    Public Property CollisionSave As String
        Get
            ' This key is independent of the robot-section collision settings, so clearing the
            ' robot section does not reset it.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "CollisionSave", "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "CollisionSave", Value)
        End Set
    End Property


    Public Property RobotConnect(ByVal Index As Short) As String
        Get
            ' Each index is its own connection flag, so index 1 and index 2 are read and written
            ' separately.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "RobotConnect" & Index, "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "RobotConnect" & Index, Value)
        End Set
    End Property

    Public Property KOMMICSConnect(ByVal Index As Short) As String
        Get
            ' The registry key is "KOM_MICSConnect", not the property name. Keep the key text
            ' as is, or values already stored and exported files will no longer match.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "KOM_MICSConnect" & Index, "False")
        End Get
        Set(ByVal Value As String)
            ' The setter writes the same key text as the getter, so a value saved here is read
            ' back under the underscored key.
            SaveSetting(My.Application.Info.Title, m_commonSection, "KOM_MICSConnect" & Index, Value)
        End Set
    End Property

    Public Property RobotComPort(ByVal Index As Short) As String
        Get
            ' Every index falls back to the same port text "COM1" until a value is saved for that
            ' index.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "RobotComPort" & Index, "COM1")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "RobotComPort" & Index, Value)
        End Set
    End Property

    Public Property RobotComSpeed(ByVal Index As Short) As String
        Get
            ' The speed is stored as text such as "38400". It is not checked against any list of
            ' valid rates here.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "RobotComSpeed" & Index, "38400")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "RobotComSpeed" & Index, Value)
        End Set
    End Property

    Public Property RobotIPAddr(ByVal vIdx As Short) As String
        Get
            ' The index sits inside the key. For example, vIdx 2 gives "Robot2IPAddr", and
            ' RobotPort uses the same shape with "Port".
            Return GetSetting(My.Application.Info.Title, m_commonSection, "Robot" & vIdx & "IPAddr", "192.168.1.1")
        End Get
        Set(ByVal Value As String)
            ' Because the index sits between fixed parts of the key, vIdx 10 writes
            ' "Robot10IPAddr", which is distinct from "Robot1IPAddr".
            SaveSetting(My.Application.Info.Title, m_commonSection, "Robot" & vIdx & "IPAddr", Value)
        End Set
    End Property

    Public Property RobotPort(ByVal vIdx As Short) As String
        Get
            ' The port is kept as text. The fallback "1025" is returned for every index that has
            ' no saved value.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "Robot" & vIdx & "Port", "1025")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "Robot" & vIdx & "Port", Value)
        End Set
    End Property

    Public Property RobotIOConnect() As String
        Get
            ' This single flag is separate from the per-index RobotIOConnectPort keys below.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "RobotIOConnect", "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "RobotIOConnect", Value)
        End Set
    End Property

    Public Property RobotIOConnectPort(ByVal Index As Short) As String
        Get
            ' The fallback is the text "-", not a number, so a caller that converts this value
            ' must handle that text.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "RobotIOConnectPort" & Index, "-")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "RobotIOConnectPort" & Index, Value)
        End Set
    End Property

    Public Property DummySearch() As String
        Get
            ' This is a single on/off flag stored as text, read together with DummySearchDistance
            ' below.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "DummySearch", "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "DummySearch", Value)
        End Set
    End Property

    Public Property DummySearchDistance() As String
        Get
            ' The distance falls back to "20" and is kept as text like the other numeric values.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "DummySearchDistance", "20")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "DummySearchDistance", Value)
        End Set
    End Property

    Public Property UDPLocalPort() As String
        Get
            ' The fallback "0" is returned as text. Whether it is treated as a port number is
            ' decided outside this class.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "UDPLocalPort", "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "UDPLocalPort", Value)
        End Set
    End Property


    Public Property MultiViewMode() As String
        Get
            ' The mode is stored as text and falls back to "1".
            Return GetSetting(My.Application.Info.Title, m_commonSection, "MultiViewMode", "1")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "MultiViewMode", Value)
        End Set
    End Property

    Public Property SaveImageWidth() As String
        Get
            ' The width is stored as text, with "300" returned until a value is saved.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "SaveImageWidth", "300")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "SaveImageWidth", Value)
        End Set
    End Property

    Public Property IsEnableJTrachPos() As String
        Get
            ' The key text matches the property name exactly, so renaming the property must not
            ' change this string.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "IsEnableJTrachPos", "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "IsEnableJTrachPos", Value)
        End Set
    End Property

    Public Property IsEnableJMove() As String
        Get
            ' This is a separate flag with the same "False" fallback and the same text storage.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "IsEnableJMove", "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "IsEnableJMove", Value)
        End Set
    End Property
    Public Property JobsPath(ByVal Index As Short) As String
        Get
            ' Each index falls back to the application directory, evaluated at read time like
            ' VrmlPath.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "JobsPath" & Index, My.Application.Info.DirectoryPath)
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "JobsPath" & Index, Value)
        End Set
    End Property

    Public Property JobPosPriority(ByVal Index As Short) As String
        Get
            ' Each index falls back to "True" on its own.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "JobPosPriority" & Index, "True")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "JobPosPriority" & Index, Value)
        End Set
    End Property

    Public Property JobPositionerOffset(ByVal Index As Short) As String
        Get
            ' The offset is indexed and falls back to "0" per index.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "JobPositionerOffset" & Index, "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "JobPositionerOffset" & Index, Value)
        End Set
    End Property

    Public Property JobPosMargin() As String
        Get
            ' This is a single key with a "True" fallback, unlike the indexed JobPosPriority.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "JobPosMargin", "True")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "JobPosMargin", Value)
        End Set
    End Property

    Public Property JobFixC() As String
        Get
            ' This is a single text flag that falls back to "False".
            Return GetSetting(My.Application.Info.Title, m_commonSection, "JobFixC", "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "JobFixC", Value)
        End Set
    End Property



    Public Property LegLength(ByVal Index As Short) As String
        Get
            ' Each index falls back to "1" independently.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "LegLength" & Index, "1")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "LegLength" & Index, Value)
        End Set
    End Property

    Public Property RemoteVMove() As String
        Get
            ' The value is stored as text, and the fallback is "25".
            Return GetSetting(My.Application.Info.Title, m_commonSection, "RemoteVMove", "25")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "RemoteVMove", Value)
        End Set
    End Property

    Public Property DispLabelLocation() As String
        Get
            ' The fallback is "0", returned as text.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "DispLabelLocation", "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "DispLabelLocation", Value)
        End Set
    End Property
    Public Property HaspLicenseManager() As String
        Get
            ' The fallback is a fixed absolute file path. It is returned as text whether or not a
            ' file exists at that location.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "HaspLicenseManager", _
            "c:\Program Files\Aladdin\HASP LM\nhsrvw32.exe")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "HaspLicenseManager", Value)
        End Set
    End Property
    Public Property AutoProgrammer() As String
        Get
            ' This is a single flag in the common section, so DeleteReg resets it along with the
            ' other common values.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "AutoProgrammer", "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "AutoProgrammer", Value)
        End Set
    End Property

    'ÉåÉWÉXÉgÉäÅ@RobotSection
    Public Property BackColor() As String
        Get
            ' Colours are kept as VB hex text with eight digits, starting with FF in every
            ' default here. Callers must parse the "&H" prefix themselves.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "BackColor", "&HFF004040")
        End Get
        Set(ByVal Value As String)
            ' The setter writes "Backcolor" while the getter reads "BackColor". Registry value
            ' names ignore case, so both refer to the same stored value.
            SaveSetting(My.Application.Info.Title, m_robotSection, "Backcolor", Value)
        End Set
    End Property

    Public Property WireWhileSearch() As String
        Get
            ' Colours in the robot section follow the same eight-digit hex text form as BackColor,
            ' and each property falls back to its own constant.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "WireWhileSearch", "&HFFFFFF00")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "WireWhileSearch", Value)
        End Set
    End Property

    Public Property WireWhileWelding() As String
        Get
            ' This colour is separate from WireWhileSearch, so the two states can be given
            ' different colours.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "WireWhileWelding", "&HFFFFFFFF")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "WireWhileWelding", Value)
        End Set
    End Property

    Public Property DisplayArcLight() As String
        Get
            ' This flag is in the robot section, so ReadAllReg and DeleteReg clear it as well as
            ' the colours.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "DisplayArcLight", "True")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "DisplayArcLight", Value)
        End Set
    End Property

    Public Property GridColor() As String   'ÉOÉäÉbÉhÇÃïsìßñæêF
        Get
            ' The colour text is returned as stored. Nothing here checks that it is valid hex.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "GridColor", "&HFF00FFFF")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "GridColor", Value)
        End Set
    End Property

    Public Property AxisColor() As String   'ãììôêF
        Get
            ' The fallback is the same text as WireWhileSearch, but the two keys are stored apart.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "AxisColor", "&HFFFFFF00")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "AxisColor", Value)
        End Set
    End Property

    Public Property WireColor() As String
        Get
            ' The value is a single colour key with its own hex fallback.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "WireColor", "&HFFA96A14")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "WireColor", Value)
        End Set
    End Property

    Public Property TorchProjectionColor() As String
        Get
            ' The colour is stored as text and falls back to its own hex constant.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "TorchProjectionColor", "&HFF0000A0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "TorchProjectionColor", Value)
        End Set
    End Property

    Public Property CollisionColor() As String  'è’ìÀç¿ïWêF
        Get
            ' Collision settings live in the robot section, unlike CollisionSave, which lives in
            ' the common section.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "CollisionColor", "&HFFFF0000")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "CollisionColor", Value)
        End Set
    End Property

    Public Property CollisionResponse() As String
        Get
            ' The value is stored as text and falls back to "5".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "CollisionResponse", "5")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "CollisionResponse", Value)
        End Set
    End Property

    Public Property DisplayCollisionLine() As String
        Get
            ' This is a robot-section flag that falls back to "False".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "DisplayCollisionLine", "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "DisplayCollisionLine", Value)
        End Set
    End Property


    Public Property TransformVertex() As String
        Get
            ' The flag is kept as text and falls back to "False".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "TransformVertex", "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "TransformVertex", Value)
        End Set
    End Property

    Public Property BoxCylinderColor() As String    'É{ÉbÉNÉXÅAÉVÉäÉìÉ_Å[íËò`êF
        Get
            ' This is a single colour key with a grey hex fallback.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "BoxCylinderColor", "&HFF808080")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "BoxCylinderColor", Value)
        End Set
    End Property

    Public Property TouchMarkColor(ByVal Index As Short) As String  'É^ÉbÉ`É}Å[ÉNê¸êF
        Get
            ' Each index has its own colour key, and all of them share the same fallback.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "TouchMarkColor" & Index, "&HFFFFFF00")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "TouchMarkColor" & Index, Value)
        End Set
    End Property

    Public Property CableCoilColor(ByVal Index As Short) As String  'ÉPÅ[ÉuÉãÉRÉCÉãêF
        Get
            ' Each index has its own key, and every index falls back to the same green hex text.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "CableCoilColor" & Index, "&HFF008040")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "CableCoilColor" & Index, Value)
        End Set
    End Property

    Public Property Marking() As String
        Get
            ' The marking flags Marking, MarkCheck and MarkSeparate each fall back to "True".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "Marking", "True")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "Marking", Value)
        End Set
    End Property

    Public Property MarkCheck() As String
        Get
            ' This is stored as a separate key from Marking, so each flag can be switched on its
            ' own.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "MarkCheck", "True")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "MarkCheck", Value)
        End Set
    End Property

    Public Property MarkSeparate() As String
        Get
            ' The value is a separate text flag with a "True" fallback.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "MarkSeparate", "True")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "MarkSeparate", Value)
        End Set
    End Property

    Public Property markName() As String
        Get
            ' The property name starts in lower case, but VB names ignore case, so callers may
            ' write MarkName. The registry key is "MarkName".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "MarkName", "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "MarkName", Value)
        End Set
    End Property

    Public Property MarkColor(ByVal Index As Short) As String
        Get
            ' The colour is indexed, and every index shares the same fallback until one is saved.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "MarkColor" & Index, "&HFF0080C0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "MarkColor" & Index, Value)
        End Set
    End Property

    Public Property MarkDiameter() As String
        Get
            ' The diameter is stored as text and falls back to "5".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "MarkDiameter", "5")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "MarkDiameter", Value)
        End Set
    End Property

    Public Property JointMarkColor(ByVal Index As Short) As String
        Get
            ' The colour is per index, with a shared green fallback.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "JointMarkColor" & Index, "&HFF00FF00")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "JointMarkColor" & Index, Value)
        End Set
    End Property

    Public Property JointMarkDiameter() As String
        Get
            ' This is a single diameter key that falls back to "7".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "JointMarkDiameter", "7")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "JointMarkDiameter", Value)
        End Set
    End Property

    Public Property JointDetect() As String
        Get
            ' This is a text flag that falls back to "True".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "JointDetect", "True")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "JointDetect", Value)
        End Set
    End Property

    Public Property JointDetectOffset() As String
        Get
            ' The offset is stored as text and falls back to "3".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "JointDetectOffset", "3")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "JointDetectOffset", Value)
        End Set
    End Property

    Public Property JobMarkColor() As String
        Get
            ' This is a single colour key, not indexed like JointMarkColor.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "JobMarkColor", "&HFF00FF00")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "JobMarkColor", Value)
        End Set
    End Property

    Public Property JobMarkDiameter() As String
        Get
            ' The diameter falls back to "7", like the joint mark diameter, but it is kept under
            ' its own key.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "JobMarkDiameter", "7")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "JobMarkDiameter", Value)
        End Set
    End Property

    Public Property JobMarkWeldLine() As String
        Get
            ' This is a text flag with a "True" fallback.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "JobMarkWeldLine", "True")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "JobMarkWeldLine", Value)
        End Set
    End Property

    Public Property TeachMarkLineColor(ByVal Index As Short) As String
        Get
            'TeachMarkColor1ÅÏTeachMarkColor2
            Return GetSetting(My.Application.Info.Title, m_robotSection, "TeachMarkLineColor" & Index, _
            "&HFF808080")

        End Get
        Set(ByVal Value As String)
            'TeachMarkColor1ÅÏTeachMarkColor2
            SaveSetting(My.Application.Info.Title, m_robotSection, "TeachMarkLineColor" & Index, Value)

        End Set
    End Property

    ''' <summary>
    ''' Returned as Double, unlike most properties here. The stored text is converted on read,
    ''' so a non-numeric value makes the getter throw.
    ''' </summary>
    Public Property TeachMarkArrow(ByVal Index As Short) As Double
        Get

            ' Receives the registry text after its implicit conversion to Double.
            Dim dbResult As Double
            ' Holds the per-index fallback, which is used both as the GetSetting default and as
            ' the replacement for values over 1.
            Dim vbDefult As Double

            ' Per-index defaults: index 0 is 0, index 1 is 0.0075, index 2 is 0.025, and any
            ' other index is 0.1.
            Select Case Index
                ' For example, Index 3 or Index -1 both reach Case Else and use 0.1.
                Case 0
                    vbDefult = 0
                Case 1
                    vbDefult = 0.0075
                Case 2
                    vbDefult = 0.025
                Case Else
                    vbDefult = 0.1
            End Select

            ' GetSetting takes its default as a String, so vbDefult is turned into text before the
            ' call and converted back to Double on assignment. For index 2 with nothing saved,
            ' 0.025 becomes "0.025" and then 0.025 again.
            dbResult = GetSetting(My.Application.Info.Title, m_robotSection, "TeachMarkArrow" & Index, _
            vbDefult)
            ' Stored values above 1 are ignored and the index default is used instead. For
            ' example, a stored 1.5 for index 1 reads back as 0.0075. Values of 1 or less,
            ' including negatives, pass through.
            If (dbResult > 1) Then
                ' The text produced by CStr converts back to the same Double on assignment, so
                ' dbResult ends up equal to vbDefult.
                dbResult = CStr(vbDefult)
            End If

            ' Only values of 1 or less reach the caller unchanged. The setter accepts any Double,
            ' so a saved 2 is stored as is but read back as the default.
            Return dbResult
        End Get
        Set(ByVal Value As Double)
            'TeachMarkColor1ÅÏTeachMarkColor2
            SaveSetting(My.Application.Info.Title, m_robotSection, "TeachMarkArrow" & Index, Value)
        End Set
    End Property

    ''' <summary>
    ''' Each index has its own default colour, used only while no value is stored for that
    ''' index.
    ''' </summary>
    Public Property TeachMarkColor(ByVal Index As Short) As String  'Ç^Ç∞ÇøÇÂÇ§É}Å[ÉNÉJÉâÅ[
        Get
            'TeachMarkColor1ÅÏTeachMarkColor2
            Dim RetColor As String
            ' For example, Index 1 with nothing saved returns "&HFFFF99FF", while Index 5 or any
            ' negative index falls to Case Else and returns "&HFFFFFFFF".
            Select Case Index
                Case 0
                    RetColor = "&HFFA6A6A6"
                Case 1
                    RetColor = "&HFFFF99FF"
                Case 2
                    RetColor = "&HFFFF0000"
                Case Else
                    RetColor = "&HFFFFFFFF"
            End Select
            ' The chosen colour is only the fallback. A value saved for that index is returned
            ' instead.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "TeachMarkColor" & Index, _
            RetColor)

        End Get
        Set(ByVal Value As String)
            'TeachMarkColor1ÅÏTeachMarkColor2
            SaveSetting(My.Application.Info.Title, m_robotSection, "TeachMarkColor" & Index, Value)

        End Set
    End Property

    Public Property TouchMarkDiameter() As String   'É^ÉbÉ`É}Å[ÉNÉ|ÉCÉìÉgíºåa
        Get
            ' This is a single diameter key that falls back to "7", unlike the indexed touch mark
            ' colours.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "TouchMarkDiameter", "7")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "TouchMarkDiameter", Value)
        End Set
    End Property

    Public Property TouchMarkDepth() As String
        Get
            ' The depth is stored as text and falls back to "2".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "TouchMarkDepth", "2")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "TouchMarkDepth", Value)
        End Set
    End Property

    Public Property CableCoilAngle(ByVal Index As Short) As String
        Get
            ' Each index has its own angle key, and all of them fall back to "0".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "CableCoilAngle" & Index, "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "CableCoilAngle" & Index, Value)
        End Set
    End Property

    Public Property CableDiameter() As String   'ÉPÅ[ÉuÉãÉRÉCÉãíºåa
        Get
            ' The diameter is stored as text and falls back to "12".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "CableDiameter", "12")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "CableDiameter", Value)
        End Set
    End Property

    Public Property GridPlane(ByVal Index As Short) As String   '2006/05/18
        Get
            ' Each grid plane flag is a separate key that falls back to "False".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "GridPlane" & Index, "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "GridPlane" & Index, Value)
        End Set
    End Property

    Public Property Singularity(ByVal Index As Short) As String
        Get
            ' Each index falls back to "0" and is returned as text.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "Singularity" & Index, "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "Singularity" & Index, Value)
        End Set
    End Property

    Public Property GridInterval() As String
        Get
            ' The interval is stored as text and falls back to "500".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "GridInterval", "500")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "GridInterval", Value)
        End Set
    End Property

    '2006.12.25
    Public Property XYZRotation(ByVal Index As Short) As String
        Get
            ' Each rotation index has its own key with a "0" fallback.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "XYZRotation" & Index, "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "XYZRotation" & Index, Value)
        End Set
    End Property
    Public Property TorchProjLength(ByVal Index As Short) As String
        Get
            ' Each index falls back to "30".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "TorchProjLength" & Index, "30")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "TorchProjLength" & Index, Value)
        End Set
    End Property
    '2006.12.27
    Public Property RemoteExt(ByVal Index As Short) As String
        Get
            ' Each index falls back to "True".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "RemoteExt" & Index, "True")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "RemoteExt" & Index, Value)
        End Set
    End Property


    Public Property SoftlimitCheck(ByVal Index As Short) As String
        Get
            ' The check flag falls back to "False" per index and is stored apart from the Min and
            ' Max values below.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "SoftlimitCheck" & Index, "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "SoftlimitCheck" & Index, Value)
        End Set
    End Property

    Public Property SoftlimitMin(ByVal Index As Short) As String
        Get
            ' SoftlimitMin and SoftlimitMax both fall back to "0", so an index with neither saved
            ' reads a zero-width range.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "SoftlimitMin" & Index, "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "SoftlimitMin" & Index, Value)
        End Set
    End Property

    Public Property SoftlimitMax(ByVal Index As Short) As String
        Get
            ' Nothing here compares Max with Min; each is stored exactly as given.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "SoftlimitMax" & Index, "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "SoftlimitMax" & Index, Value)
        End Set
    End Property

    Public Property DetectCollision(ByVal Index As Short) As String
        Get
            ' Each index falls back to "2000", returned as text.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "DetectCollision" & Index, "2000")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "DetectCollision" & Index, Value)
        End Set
    End Property

    Public Property TandemAlter(ByVal Index As Short) As String
        Get
            ' Each index is a text flag with a "False" fallback.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "TandemAlter" & Index, "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "TandemAlter" & Index, Value)
        End Set
    End Property
    Public Property TandemInput(ByVal Index As Short) As String
        Get
            ' Each index falls back to "0".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "TandemInput" & Index, "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "TandemInput" & Index, Value)
        End Set
    End Property
    Public Property SlideTandem(ByVal Index As Short) As String
        Get
            ' Each index is stored as a text flag that falls back to "False".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "SlideTandem" & Index, "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "SlideTandem" & Index, Value)
        End Set
    End Property
    Public Property SlideTandemDevice(ByVal Index As Short) As String
        Get
            ' Each index falls back to "1".
            Return GetSetting(My.Application.Info.Title, m_robotSection, "SlideTandemDevice" & Index, "1")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "SlideTandemDevice" & Index, Value)
        End Set
    End Property
    Public Property SlideTandemLength(ByVal Index As Short) As String
        Get
            ' Each index falls back to "0", returned as text.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "SlideTandemLength" & Index, "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_robotSection, "SlideTandemLength" & Index, Value)
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other indexed properties, the index here is Integer, and both the getter and
    ''' setter work with Double values.
    ''' </summary>
    Public Property MaxSpeed(ByVal Index As Integer) As Double
        Get
            Dim abc As Double
            ' The value is read twice. An empty stored string becomes 0 instead of failing the
            ' Double conversion. Non-numeric text still fails the conversion on the next line.
            If GetSetting(My.Application.Info.Title, m_robotSection, "MaxSpeed" & Index, "0") <> "" Then
                ' The second read gets the same text as the check above. Assigning it to a Double
                ' converts it using the current culture.
                abc = GetSetting(My.Application.Info.Title, m_robotSection, "MaxSpeed" & Index, "0")
            Else
                abc = 0
            End If
            ' For indexes 1 to 15 this table always replaces whatever was read from the
            ' registry, so the setter has no effect on what the getter returns for them. Only
            ' other indexes return the stored value, and they read 0 when unset.
            Select Case Index
                ' For example, Index 4 returns 3400 whatever is stored, and Index 16 returns the
                ' saved value, or 0 when nothing was saved.
                Case 1
                    abc = 1200
                Case 2
                    abc = 1200
                Case 3
                    abc = 1400
                Case 4
                    abc = 3400
                Case 5
                    abc = 3400
                Case 6
                    abc = 5200
                Case 7
                    abc = 1000
                Case 8
                    abc = 1000
                Case 9
                    abc = 1000
                Case 10
                    abc = 1000
                Case 11
                    abc = 1000
                Case 12
                    abc = 500
                Case 13
                    abc = 500
                Case 14
                    abc = 500
                Case 15
                    abc = 500
            End Select
            ' The returned value is either a fixed table entry or the converted registry value,
            ' with no range check.
            Return abc
        End Get
        Set(ByVal Value As Double)
            ' The Double is saved as text in the current culture's number format.
            SaveSetting(My.Application.Info.Title, m_robotSection, "MaxSpeed" & Index, Value)
        End Set
    End Property

    'ÉåÉWÉXÉgÉäÅ@WorkSection
    Public Property DevicePosition(ByVal Index As Short) As String
        Get
            ' This is the only property in the work section, but the work import and export
            ' routines copy every key in that section, not just these.
            Return GetSetting(My.Application.Info.Title, m_workSection, "DevicePosition" & Index, "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_workSection, "DevicePosition" & Index, Value)
        End Set
    End Property

    ''' <summary>
    ''' The key is the window name plus a suffix, for example "frmMain_Top". A window never
    ''' saved reads 0 for top, left, width and height alike.
    ''' </summary>
    Public Property WindowPosTop(ByVal WindowName As String) As String
        Get
            ' WindowName is used as given. Because registry names ignore case, "frmMain" and
            ' "FRMMAIN" share the same keys.
            Return GetSetting(My.Application.Info.Title, m_WindowPosSection, (WindowName & "_Top"), "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_WindowPosSection, (WindowName & "_Top"), Value)
        End Set
    End Property

    Public Property WindowPosLeft(ByVal WindowName As String) As String
        Get
            ' The fallback "0" means that a window never saved reads as placed at the origin.
            Return GetSetting(My.Application.Info.Title, m_WindowPosSection, (WindowName & "_Left"), "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_WindowPosSection, (WindowName & "_Left"), Value)
        End Set
    End Property

    Public Property WindowPosWidth(ByVal WindowName As String) As String
        Get
            ' A width of "0" comes back while nothing has been saved for that window.
            Return GetSetting(My.Application.Info.Title, m_WindowPosSection, (WindowName & "_Width"), "0")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_WindowPosSection, (WindowName & "_Width"), Value)
        End Set
    End Property

    Public Property WindowPosHeigth(ByVal WindowName As String) As String
        Get
            ' The key suffix "_Heigth" must stay spelled this way, or heights saved earlier
            ' are no longer found.
            Return GetSetting(My.Application.Info.Title, m_WindowPosSection, (WindowName & "_Heigth"), "0")
        End Get
        Set(ByVal Value As String)
            ' The setter uses the same "_Heigth" suffix as the getter, so saved heights are read
            ' back.
            SaveSetting(My.Application.Info.Title, m_WindowPosSection, (WindowName & "_Heigth"), Value)
        End Set
    End Property

    ' ã~îÕ 2016.12.20
    Public Property TurnGreenStartDate() As String
        Get
            ' The default is today's date, so an unsaved value changes from day to day. In
            ' this format string, "/" is replaced by the current culture's date separator.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "TurnGreenStartDate", Date.Now.ToString("yyyy/MM/dd"))
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "TurnGreenStartDate", Value)
        End Set
    End Property
    Public Property TurnGreenEndDate() As String
        Get
            ' Both dates fall back to today's text, so with neither one saved, the start and end
            ' read as the same value.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "TurnGreenEndDate", Date.Now.ToString("yyyy/MM/dd"))
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "TurnGreenEndDate", Value)
        End Set
    End Property
    Public Property TurnGreenFolder() As String
        Get
            ' This has no directory fallback, unlike the path properties near the top.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "TurnGreenFolder", "")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "TurnGreenFolder", Value)
        End Set
    End Property

    Public Property TurnGreenHeaderR() As String
        Get
            ' The text is stored and returned as given, with an empty fallback.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "TurnGreenHeaderR", "")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "TurnGreenHeaderR", Value)
        End Set
    End Property

    Public Property TurnGreenReadPitch() As String
        Get
            ' This is kept as text with an empty fallback, and any conversion is left to the
            ' caller.
            Return GetSetting(My.Application.Info.Title, m_commonSection, "TurnGreenReadPitch", "")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "TurnGreenReadPitch", Value)
        End Set
    End Property

    Public Property TurnGreenRecord() As String
        Get
            ' This is a text flag in the common section that falls back to "False".
            Return GetSetting(My.Application.Info.Title, m_commonSection, "TurnGreenRecord", "False")
        End Get
        Set(ByVal Value As String)
            SaveSetting(My.Application.Info.Title, m_commonSection, "TurnGreenRecord", Value)
        End Set
    End Property
    ''' <summary>
    ''' Imports the tab-separated file produced by WriteAllReg. Window positions are not part of
    ''' this format.
    ''' </summary>
    Public Sub ReadAllReg(ByRef FilePath As String)
        ' Starts as Nothing and is set only after the file check and the robot-section delete have
        ' run.
        Dim ReadFile As System.IO.StreamReader = Nothing
        Dim sLine As String
        ' This is Object because it holds the String array from Split. Indexing it below relies on
        ' late binding.
        Dim svalue As Object
        ' A missing file leaves every section as it is.
        If System.IO.File.Exists(FilePath) = False Then Exit Sub
        ' The dummy value makes sure the robot section exists before it is deleted.
        ' DeleteSetting raises an error when the section is absent, so without this write a
        ' first run, or a second import, would fail before reading anything.
        SaveSetting(My.Application.Info.Title, m_RobotSection, "Dammy", "0")    'óºï˚ó^Ç¶Ç»Ç¢Ç∆âΩÇ‡çÌèúÇ≥ÇÍÇ»Ç¢ÇÃÇ≈Dammyï∂éöóÒÇìoò^
        ' Import replaces the robot section completely. The common and work sections are not
        ' cleared; file lines only overwrite or add keys in them.
        DeleteSetting(My.Application.Info.Title, m_robotSection)                        'Ç±ÇÃéñëOÇÃâΩÇÃîªíËÇ≈çÌèúÇµÇƒÇ¢Ç»Ç¢ÇÃÇ≈ç°ÇÕDammyÇóLëRÇ≈çÌèúÇµÇƒÇ©ÇÁìolW
        ' The StreamReader constructor detects the encoding from a byte order mark and otherwise
        ' reads UTF-8. That matches what the StreamWriter in WriteAllReg produces.
        ReadFile = New System.IO.StreamReader(FilePath)
        ' Peek returns -1 at end of file. An empty file therefore adds nothing, but the robot
        ' section has still been cleared.
        Do Until ReadFile.Peek() = -1
            ' ReadLine drops the line ending, so the value field carries no trailing carriage
            ' return.
            sLine = ReadFile.ReadLine

            ' For example, "COMMON<tab>CameraDistance<tab>10" splits into three elements, giving
            ' UBound 2 and the key CameraDistance with the value "10".
            svalue = Split(sLine, vbTab)

            ' Only lines with exactly three tab-separated fields are used. A value containing
            ' a tab splits into more fields, and that line is skipped silently.
            If UBound(svalue) = 2 Then
                ' With Option Compare Text this match ignores case, so "robot" works as well
                ' as "ROBOT". Lines with any other first field are dropped.
                Select Case svalue(0)
                    ' Lines go into whichever section names are set now, not the ones in force at
                    ' export. Importing under different names moves the settings.
                    Case "COMMON"
                        SaveSetting(My.Application.Info.Title, m_commonSection, svalue(1), svalue(2))
                    Case "ROBOT"
                        ' ROBOT lines refill the robot section that was emptied above, so after
                        ' the import it holds only the keys from the file.
                        SaveSetting(My.Application.Info.Title, m_RobotSection, svalue(1), svalue(2))
                    Case "WORK"
                        ' WORK lines are merged into the existing work section, so work keys
                        ' absent from the file keep their values.
                        SaveSetting(My.Application.Info.Title, m_WorkSection, svalue(1), svalue(2))
                End Select
            End If

        Loop
        ' The reader is closed only after the last line, once every key has been saved.
        ReadFile.Close()
        ReadFile = Nothing
    End Sub

    ''' <summary>
    ''' Exports the common, robot and work sections as lines of section tag, key and value,
    ''' separated by tabs. An existing file at FilePath is overwritten.
    ''' </summary>
    Public Sub WriteAllReg(ByRef FilePath As String)
        ' This is Object because GetAllSettings returns either Nothing or a two-dimensional String
        ' array.
        Dim RetValue As Object
        Dim i As Integer
        Dim WriteFile As System.IO.StreamWriter = Nothing
        ' Any error while opening or writing closes the file and is passed on to the caller.
        On Error GoTo ErrorLine
        ' The StreamWriter constructor creates the file or truncates an existing one and writes
        ' UTF-8 text.
        WriteFile = New System.IO.StreamWriter(FilePath)
        '
        RetValue = GetAllSettings(My.Application.Info.Title, m_commonSection)
        ' GetAllSettings returns Nothing for a section with no values. The check lets an empty
        ' section contribute no lines instead of failing the loop.
        If IsNothing(RetValue) = False Then
            ' With no dimension argument, LBound and UBound refer to the first dimension, which
            ' has one row per key. A section with three keys gives rows 0 to 2.
            For i = LBound(RetValue) To UBound(RetValue)
                ' Column 0 of the returned two-dimensional array is the key and column 1 is
                ' the value.
                WriteFile.WriteLine("COMMON" & vbTab & RetValue(i, 0) & vbTab & RetValue(i, 1))
            Next
        End If
        '
        RetValue = GetAllSettings(My.Application.Info.Title, m_robotSection)
        If IsNothing(RetValue) = False Then
            For i = LBound(RetValue) To UBound(RetValue)
                ' Sections are written in the order COMMON, ROBOT, WORK, but ReadAllReg does not
                ' depend on that order because each line carries its own tag.
                WriteFile.WriteLine("ROBOT" & vbTab & RetValue(i, 0) & vbTab & RetValue(i, 1))
            Next
        End If
        '
        RetValue = GetAllSettings(My.Application.Info.Title, m_WorkSection)
        If IsNothing(RetValue) = False Then
            For i = LBound(RetValue) To UBound(RetValue)
                ' A key or value containing a tab is written unchanged, which gives a line that
                ' ReadAllReg skips on import.
                WriteFile.WriteLine("WORK" & vbTab & RetValue(i, 0) & vbTab & RetValue(i, 1))
            Next
        End If
        '
        WriteFile.Close()
        ' Close flushes the buffered lines to disk before the reference is dropped.
        WriteFile = Nothing
        ' Exit Sub keeps the normal path from falling into the error handler below.
        Exit Sub
ErrorLine:
        ' The exception is taken from Err first, so it can be rethrown after the writer is
        ' disposed.
        Dim ex As Exception = Err.GetException()
        ' WriteFile is still Nothing when the constructor itself failed, so Dispose runs only for
        ' a file that was opened.
        If WriteFile IsNot Nothing Then WriteFile.Dispose()
        WriteFile = Nothing
        Throw ex
    End Sub
    ''' <summary>
    ''' Reads key=value lines into the robot section without clearing it first. Keys in the file
    ''' overwrite existing ones, and all other keys are kept.
    ''' </summary>
    Public Sub ReadRobotReg(ByRef FilePath As String)
        Dim ReadFile As System.IO.StreamReader = Nothing
        Dim sLine As String
        Dim svalue As Object
        ' A missing file returns at once, and the robot section stays as it is.
        If System.IO.File.Exists(FilePath) = False Then Exit Sub
        ReadFile = New System.IO.StreamReader(FilePath)
        Do Until ReadFile.Peek() = -1
            sLine = ReadFile.ReadLine
            ' For example, "GridInterval=500" gives "GridInterval" and "500". Split does not trim,
            ' so "GridInterval = 500" stores the key "GridInterval " with a trailing space.
            svalue = Split(sLine, "=")
            ' Lines without "=" are skipped, and so are lines with more than one "=". A value
            ' containing "=" is therefore never imported.
            If UBound(svalue) = 1 Then
                ' Existing keys with the same name are overwritten, and the key's case follows the
                ' file text.
                SaveSetting(My.Application.Info.Title, m_robotSection, svalue(0), svalue(1))
            End If
        Loop
        ' The reader is closed after every line has been processed.
        ReadFile.Close()
        ReadFile = Nothing
    End Sub

    ''' <summary>
    ''' Writes the robot section as key=value lines, the format ReadRobotReg expects.
    ''' </summary>
    Public Sub WriteRobotReg(ByRef FilePath As String)
        Dim RetValue As Object
        Dim i As Integer
        Dim WriteFile As System.IO.StreamWriter = Nothing
        On Error GoTo ErrorLine
        ' An existing file at FilePath is truncated before the robot keys are written.
        WriteFile = New System.IO.StreamWriter(FilePath)
        ' An empty or never-written robot section returns Nothing, which leaves the file empty.
        RetValue = GetAllSettings(My.Application.Info.Title, m_robotSection)
        If IsNothing(RetValue) = False Then
            ' There is one line per key in the order GetAllSettings returns them.
            For i = LBound(RetValue) To UBound(RetValue)
                ' A value containing "=" is written as is, but ReadRobotReg will skip that line on
                ' import.
                WriteFile.WriteLine(RetValue(i, 0) & "=" & RetValue(i, 1))
            Next
        End If
        WriteFile.Close()
        WriteFile = Nothing
        ' Exit Sub keeps the normal path from running the ErrorLine code.
        Exit Sub
ErrorLine:
        WriteFile = Nothing
    End Sub

    ''' <summary>
    ''' Removes the robot and common sections only. The work section and window positions stay
    ''' in the registry.
    ''' </summary>
    Public Sub DeleteReg()
        ' Both sections get a dummy value so that both DeleteSetting calls below find an
        ' existing section and do not raise an error.
        SaveSetting(My.Application.Info.Title, m_robotSection, "Dammy", "0")    'óºï˚ó^Ç¶Ç»Ç¢Ç∆âΩÇ‡çÌèúÇ≥ÇÍÇ»Ç¢ÇÃÇ≈Dammyï∂éöóÒÇìoò^
        ' Both dummy writes come before both deletes, so neither delete can run against a missing
        ' section.
        SaveSetting(My.Application.Info.Title, m_commonSection, "Dammy", "0")    'óºï˚ó^Ç¶Ç»Ç¢Ç∆âΩÇ‡çÌèúÇ≥ÇÍÇ»Ç¢ÇÃÇ≈Dammyï∂éöóÒÇìoò^
        ' Deleting the section also removes the dummy key, so no "Dammy" value is left behind.
        DeleteSetting(My.Application.Info.Title, m_robotSection)                'Ç±ÇÃéñëOÇÃâΩÇÃîªíËÇ≈çÌèúÇµÇƒÇ¢Ç»Ç¢ÇÃÇ≈ç°ÇÕDammyÇóLëRÇ≈çÌèúÇµÇƒÇ©ÇÁìolW
        ' After this, every common-section getter returns its fallback until a value is saved
        ' again.
        DeleteSetting(My.Application.Info.Title, m_commonSection)                'Ç±ÇÃéñëOÇÃâΩÇÃîªíËÇ≈çÌèúÇµÇƒÇ¢Ç»Ç¢ÇÃÇ≈ç°ÇÕDammyÇóLëRÇ≈çÌèúÇµÇƒÇ©ÇÁìolW
    End Sub

    ''' <summary>
    ''' Unlike ReadRobotReg, this clears the work section before importing, so the file fully
    ''' replaces it.
    ''' </summary>
    Public Sub ReadWorkReg(ByRef FilePath As String)
        Dim ReadFile As System.IO.StreamReader = Nothing
        Dim sLine As String
        Dim svalue As Object
        ' The dummy write makes sure the section exists, so DeleteSetting below cannot fail on
        ' an empty or never-written section.
        SaveSetting(My.Application.Info.Title, m_WorkSection, "Dammy", "0")    'óºï˚ó^Ç¶Ç»Ç¢Ç∆âΩÇ‡çÌèúÇ≥ÇÍÇ»Ç¢ÇÃÇ≈Dammyï∂éöóÒÇìoò^
        ' Because the delete comes before the file check, calling this with a path that does not
        ' exist simply empties the work section.
        DeleteSetting(My.Application.Info.Title, m_WorkSection)                 'Ç±ÇÃéñëOÇÃâΩÇÃîªíËÇ≈çÌèúÇµÇƒÇ¢Ç»Ç¢ÇÃÇ≈ç°ÇÕDammyÇóLëRÇ≈çÌèúÇµÇƒÇ©ÇÁìolW
        ' A missing file leaves the work section empty, because it was deleted above.
        If System.IO.File.Exists(FilePath) = False Then Exit Sub
        ' As in ReadRobotReg, the reader uses encoding detection and falls back to UTF-8.
        ReadFile = New System.IO.StreamReader(FilePath)
        Do Until ReadFile.Peek() = -1
            sLine = ReadFile.ReadLine
            svalue = Split(sLine, "=")
            If UBound(svalue) = 1 Then
                ' Lines use the same key=value split as ReadRobotReg. Keys are not trimmed, and
                ' lines with no "=" or more than one "=" are skipped.
                SaveSetting(My.Application.Info.Title, m_WorkSection, svalue(0), svalue(1))
            End If
        Loop
        ReadFile.Close()
        ReadFile = Nothing
    End Sub

    ''' <summary>
    ''' Writes the work section as key=value lines for ReadWorkReg.
    ''' </summary>
    Public Sub WriteWorkReg(ByRef FilePath As String)
        Dim RetValue As Object
        Dim i As Integer
        Dim WriteFile As System.IO.StreamWriter = Nothing
        On Error GoTo ErrorLine
        ' The file is created or truncated before the work section is read.
        WriteFile = New System.IO.StreamWriter(FilePath)
        RetValue = GetAllSettings(My.Application.Info.Title, m_WorkSection)
        If IsNothing(RetValue) = False Then
            For i = LBound(RetValue) To UBound(RetValue)
                ' This uses the same key=value form as WriteRobotReg, so ReadWorkReg can read the
                ' file back.
                WriteFile.WriteLine(RetValue(i, 0) & "=" & RetValue(i, 1))
            Next
        End If
        WriteFile.Close()
        WriteFile = Nothing
        Exit Sub
ErrorLine:
        WriteFile = Nothing
    End Sub

    ''' <summary>
    ''' Only the work section is cleared. The common, robot and window-position sections are left as
    ''' they are.
    ''' </summary>
    Public Sub DeleteWorkReg()
        ' The dummy value makes sure the section exists, so DeleteSetting does not raise an
        ' error for a missing section.
        SaveSetting(My.Application.Info.Title, m_WorkSection, "Dammy", "0")    'óºï˚ó^Ç¶Ç»Ç¢Ç∆âΩÇ‡çÌèúÇ≥ÇÍÇ»Ç¢ÇÃÇ≈Dammyï∂éöóÒÇìoò^
        ' Removing the section also removes the dummy key written just above.
        DeleteSetting(My.Application.Info.Title, m_WorkSection)                 'Ç±ÇÃéñëOÇÃâΩÇÃîªíËÇ≈çÌèúÇµÇƒÇ¢Ç»Ç¢ÇÃÇ≈ç°ÇÕDammyÇóLëRÇ≈çÌèúÇµÇƒÇ©ÇÁìolW
    End Sub

    '2009.04.22
    Public Property LayerIndex(ByVal Index As Short) As Boolean
        Get
            ' A missing key yields "0", which converts to False. The setter stores the Boolean
            ' as "True" or "False", which converts back the same way.
            Return GetSetting(My.Application.Info.Title, m_robotSection, "LayerIndex" & Index, "0")
        End Get
        Set(ByVal Value As Boolean)
            ' The Boolean is converted to "True" or "False" text on save.
            SaveSetting(My.Application.Info.Title, m_robotSection, "LayerIndex" & Index, Value)
        End Set
    End Property

End Class
