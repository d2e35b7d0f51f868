' Decodes one instruction record of a job file, reading through the open file number m_JobFileNo
' at the class cursor m_InstPt. readInst reads the record header and picks a branch by instruction
' number, then by type number. Each branch moves the cursor past that variant's fixed operand
' prefix and hands the operand reading to readInstPos, readPoint, readAReg, readRelat,
' readToolShft, readPstPos or readDevPos. Along the way it updates shared class state: arc state
' in m_ArcOn, shift flags and angles in m_Shift, the mnemonic in m_InstName and, when m_bGtFlg is
' set, the header codes in m_JobElm2. The typ result tells the caller which kind of data was
' loaded, -1 marks a failed read or a record that carries none, and 0 means the record only
' changed state or was not decoded. On exit m_PosPt keeps the operand cursor and m_InstPt points
' at the next record by way of the header's CurSize, so successive calls walk the records one
' after another.
Option Strict Off
Option Explicit On
Partial Friend Class CJobs

    '---------------------------------------------------------------------------------------------------
    '   インストラクション読み込み
    '   [Out]   typ     : Short
    '   [In/Out]ex      : Boolean   False:通常のインストラクション読み込み   True:P(n)をG=でフレーム付きに、P(i)をsys#()へ
    '   [ NOTE ]
    '   m_InstPt m_PosSize m_PosPt m_ArcOn m_InstName を設定する
    '---------------------------------------------------------------------------------------------------
    Private Sub readInst(ByRef typ As Short, ByRef ex As Boolean)
        ' Header of the current record; InstNo selects the instruction, TypeNo the operand
        ' variant, and CurSize is the record's full length used at the end to step to the next
        ' record.
        Dim inf As InstHead
        ' Start of this record, kept so that the next-record position does not depend on how far
        ' any branch moved m_InstPt.
        Dim bakInstPt As Integer
        ' Signed 16-bit field read at the operand start by several motion branches and, in the
        ' tool shift branches, at offset 12; only its sign is tested below.
        Dim d As Short
        ' One-byte operand, used as a register number for readAReg and setAReg and as a cancel
        ' flag by instruction 38.
        Dim uc As Byte
        ' Single copy of d, so the tool shift angle is stored in floating form.
        Dim sc As Single
        bakInstPt = m_InstPt
        ' Reads the header at the record start; the InstHead fields are filled in layout order
        ' from position m_InstPt.
        FileGet(m_JobFileNo, inf, m_InstPt)                     ' インストラクション情報取得
        ' Operands start five bytes after the record start, and every branch measures its own
        ' prefix skip from here; e.g. a record at 100 puts MOVJ type 1 position data at 105 + 3 =
        ' 108.
        m_InstPt = m_InstPt + 5

        ' The raw instruction and type codes are copied to m_JobElm2 only when m_bGtFlg is set;
        ' the relative-position and tool-shift variants below are also decoded only under this
        ' flag.
        If m_bGtFlg Then
            m_JobElm2.FuncNo = inf.InstNo
            m_JobElm2.TypeNo = inf.TypeNo
        End If

        ' typ starts at 0 and m_InstName starts empty, so an instruction number that no branch
        ' handles, or a branch that skips its read, returns 0 with no name.
        typ = 0
        m_InstName = ""
        ' The codes from 82 to 93 that appear here reuse the branch of the code 80 lower; e.g. 82
        ' is read exactly like 2 as MOVL. 81, 86 and 89 do not follow this pairing: 81 is not
        ' listed, and 86 and 89 fall into the no-op list.
        Select Case inf.InstNo
            '---------------------------------------------------------------------------------------------------/*
            '   MOVJ
            '---------------------------------------------------------------------------------------------------/*
            Case 1
                m_InstName = "MOVJ"
                ' Reads the signed field at the operand start without moving the cursor; a
                ' negative value turns m_ArcOn off, and nothing here ever turns it on.
                FileGet(m_JobFileNo, d, m_InstPt)
                If d < 0 Then
                    m_ArcOn = False
                End If
                ' Plain motion, so ex is reset to False before any reader receives it.
                ex = False
                Select Case inf.TypeNo
                    ' Type 1 carries the position inline after a 3-byte prefix; readInstPos reads
                    ' it at m_InstPt, and its Boolean result decides between typ 1 and -1.
                    Case 1
                        m_InstPt = m_InstPt + 3
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                    ' Type 2 holds a point number instead of a position; the number is stored in
                    ' m_PointNo for readPoint to resolve, giving typ 2 on success.
                    Case 2
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, m_PointNo, m_InstPt)
                        If readPoint(m_PointNo, ex, True, 0) Then
                            typ = 2
                        Else
                            typ = -1
                        End If
                    ' Type 3 holds a one-byte register number that is passed to readAReg, giving
                    ' typ 3 on success.
                    Case 3
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                    ' Type 6 is decoded only when m_bGtFlg is set. It skips 6 bytes instead of 3
                    ' and reads a relative position with readRelat(True); typ becomes the type
                    ' number itself, 6, on success and -1 on failure, and it is -1 directly when
                    ' the flag is clear.
                    Case 6
                        If m_bGtFlg Then
                            m_InstPt = m_InstPt + 6
                            typ = -1
                            If readRelat(True) Then
                                typ = inf.TypeNo
                            End If
                        Else
                            typ = -1
                        End If
                    ' Any other type number is reported as a failed read.
                    Case Else
                        typ = -1
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   MOVL
                '---------------------------------------------------------------------------------------------------/*
            Case 2, 82
                ' Same layout as MOVJ for types 1 to 3 and 6, including the arc check on the
                ' leading signed field, plus type 7 below.
                m_InstName = "MOVL"
                FileGet(m_JobFileNo, d, m_InstPt)
                If d < 0 Then
                    m_ArcOn = False
                End If
                ex = False
                Select Case inf.TypeNo
                    Case 1
                        m_InstPt = m_InstPt + 3
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                    Case 2
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, m_PointNo, m_InstPt)
                        If readPoint(m_PointNo, ex, True, 0) Then
                            typ = 2
                        Else
                            typ = -1
                        End If
                    ' Register variant after the same 3-byte prefix; typ follows the result of
                    ' readAReg.
                    Case 3
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        readAReg(uc, ex, True, 0)
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                    Case 6
                        If m_bGtFlg Then
                            m_InstPt = m_InstPt + 6
                            typ = -1
                            If readRelat(True) Then
                                typ = inf.TypeNo
                            End If
                        Else
                            typ = -1
                        End If
                    ' Type 7 puts a register byte right after the 3-byte prefix, and the inline
                    ' position starts one byte later. setAReg(uc, 0) runs after the read whether
                    ' the read succeeded or not, and typ is reported as 1, the inline-position
                    ' code, not 7.
                    Case 7
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        m_InstPt = m_InstPt + 1
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                        setAReg(uc, 0)
                    Case Else
                        typ = -1
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   MOVS
                '---------------------------------------------------------------------------------------------------/*
            Case 3, 83
                ' MOVS has no leading signed field, so arc state is left unchanged; otherwise its
                ' offsets and result codes match MOVL.
                m_InstName = "MOVS"
                ex = False
                Select Case inf.TypeNo
                    Case 1
                        m_InstPt = m_InstPt + 3
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                    Case 2
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, m_PointNo, m_InstPt)
                        If readPoint(m_PointNo, ex, True, 0) Then
                            typ = 2
                        Else
                            typ = -1
                        End If
                    Case 3
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                    Case 6
                        If m_bGtFlg Then
                            m_InstPt = m_InstPt + 6
                            typ = -1
                            If readRelat(True) Then
                                typ = inf.TypeNo
                            End If
                        Else
                            typ = -1
                        End If
                    Case 7
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        m_InstPt = m_InstPt + 1
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                        setAReg(uc, 0)
                    Case Else
                        typ = -1
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   MOVC2
                '---------------------------------------------------------------------------------------------------/*
            Case 4, 84
                ' Circular moves use shorter prefixes, 2 bytes here and 1 byte for MOVC3 instead
                ' of 3; there is no type 6 relative variant and no arc check.
                m_InstName = "MOVC2"
                ex = False
                Select Case inf.TypeNo
                    Case 1
                        m_InstPt = m_InstPt + 2
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                    Case 2
                        m_InstPt = m_InstPt + 2
                        FileGet(m_JobFileNo, m_PointNo, m_InstPt)
                        If readPoint(m_PointNo, ex, True, 0) Then
                            typ = 2
                        Else
                            typ = -1
                        End If
                    Case 3
                        m_InstPt = m_InstPt + 2
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                    Case 7
                        m_InstPt = m_InstPt + 2
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        m_InstPt = m_InstPt + 1
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                        setAReg(uc, 0)
                    Case Else
                        typ = -1
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   MOVC3
                '---------------------------------------------------------------------------------------------------/*
            Case 5, 85
                ' The prefix skip is 1 byte for every type; e.g. a record at 100 puts inline
                ' position data at 100 + 5 + 1 = 106.
                m_InstName = "MOVC3"
                ex = False
                Select Case inf.TypeNo
                    Case 1
                        m_InstPt = m_InstPt + 1
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                    Case 2
                        m_InstPt = m_InstPt + 1
                        FileGet(m_JobFileNo, m_PointNo, m_InstPt)
                        If readPoint(m_PointNo, ex, True, 0) Then
                            typ = 2
                        Else
                            typ = -1
                        End If
                    Case 3
                        m_InstPt = m_InstPt + 1
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                    Case 7
                        m_InstPt = m_InstPt + 1
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        m_InstPt = m_InstPt + 1
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                        setAReg(uc, 0)
                    Case Else
                        typ = -1
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   END
                '---------------------------------------------------------------------------------------------------/*
            Case 6
                ' END clears arc state and reports -1, so the caller receives no position for this
                ' record.
                m_ArcOn = False
                typ = -1
            Case 7, 87
                ' Codes 7 and 87 read nothing and report -1, without touching arc state or the
                ' name.
                typ = -1
                '---------------------------------------------------------------------------------------------------/*
                '   IFMOV
                '---------------------------------------------------------------------------------------------------/*
            Case 8, 88
                ' IFMOV skips 7 bytes for every type and has no arc check. Its relative variant is
                ' type 5, read with readRelat(False) and reported as typ 5.
                m_InstName = "IFMOV"
                ex = False
                Select Case inf.TypeNo
                    Case 1
                        m_InstPt = m_InstPt + 7
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                    Case 2
                        m_InstPt = m_InstPt + 7
                        FileGet(m_JobFileNo, m_PointNo, m_InstPt)
                        If readPoint(m_PointNo, ex, True, 0) Then
                            typ = 2
                        Else
                            typ = -1
                        End If
                    Case 3
                        m_InstPt = m_InstPt + 7
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                    ' Without m_bGtFlg this relative variant is not read at all and reports -1.
                    Case 5
                        If m_bGtFlg Then
                            m_InstPt = m_InstPt + 7
                            typ = -1
                            If readRelat(False) Then
                                typ = inf.TypeNo
                            End If
                        Else
                            typ = -1
                        End If
                    Case Else
                        typ = -1
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   EXMOVJ
                '---------------------------------------------------------------------------------------------------/*
            Case 9
                ' Every EX variant sets ex to True, the mode described in the header note, and
                ' passes it to each reader. EXMOVJ decodes only types 1 to 3, with the same 3-byte
                ' prefix and arc check as MOVJ.
                m_InstName = "EXMOVJ"
                FileGet(m_JobFileNo, d, m_InstPt)
                If d < 0 Then
                    m_ArcOn = False
                End If
                ex = True
                Select Case inf.TypeNo
                    Case 1
                        m_InstPt = m_InstPt + 3
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                    Case 2
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, m_PointNo, m_InstPt)
                        If readPoint(m_PointNo, ex, True, 0) Then
                            typ = 2
                        Else
                            typ = -1
                        End If
                    Case 3
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                    Case Else
                        typ = -1
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   EXMOVL
                '---------------------------------------------------------------------------------------------------/*
            Case 10, 90
                ' EXMOVL mirrors the offsets and result codes of MOVL, including type 7 and its
                ' setAReg call, but with ex set to True; it has no type 6.
                m_InstName = "EXMOVL"
                FileGet(m_JobFileNo, d, m_InstPt)
                If d < 0 Then
                    m_ArcOn = False
                End If
                ex = True
                Select Case inf.TypeNo
                    Case 1
                        m_InstPt = m_InstPt + 3
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                    Case 2
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, m_PointNo, m_InstPt)
                        If readPoint(m_PointNo, ex, True, 0) Then
                            typ = 2
                        Else
                            typ = -1
                        End If
                    Case 3
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                    Case 7
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        m_InstPt = m_InstPt + 1
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                        setAReg(uc, 0)
                    Case Else
                        typ = -1
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   EXMOVS
                '---------------------------------------------------------------------------------------------------/*
            Case 11, 91
                ' EXMOVS, like MOVS, has no leading signed field and leaves arc state unchanged.
                m_InstName = "EXMOVS"
                ex = True
                Select Case inf.TypeNo
                    Case 1
                        m_InstPt = m_InstPt + 3
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                    Case 2
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, m_PointNo, m_InstPt)
                        If readPoint(m_PointNo, ex, True, 0) Then
                            typ = 2
                        Else
                            typ = -1
                        End If
                    Case 3
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                    ' Register byte, then inline position one byte later; setAReg runs after the
                    ' read regardless of its result.
                    Case 7
                        m_InstPt = m_InstPt + 3
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        m_InstPt = m_InstPt + 1
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                        setAReg(uc, 0)
                    Case Else
                        typ = -1
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   EXMOVC2
                '---------------------------------------------------------------------------------------------------/*
            Case 12, 92
                ' EXMOVC2 and EXMOVC3 use the same 2-byte and 1-byte prefixes as their non-EX
                ' forms.
                m_InstName = "EXMOVC2"
                ex = True
                Select Case inf.TypeNo
                    Case 1
                        m_InstPt = m_InstPt + 2
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                    Case 2
                        m_InstPt = m_InstPt + 2
                        FileGet(m_JobFileNo, m_PointNo, m_InstPt)
                        If readPoint(m_PointNo, ex, True, 0) Then
                            typ = 2
                        Else
                            typ = -1
                        End If
                    Case 3
                        m_InstPt = m_InstPt + 2
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                    Case 7
                        m_InstPt = m_InstPt + 2
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        m_InstPt = m_InstPt + 1
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                        setAReg(uc, 0)
                    Case Else
                        typ = -1
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   EXMOVC3
                '---------------------------------------------------------------------------------------------------/*
            Case 13, 93
                m_InstName = "EXMOVC3"
                ex = True
                Select Case inf.TypeNo
                    Case 1
                        m_InstPt = m_InstPt + 1
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                    Case 2
                        m_InstPt = m_InstPt + 1
                        FileGet(m_JobFileNo, m_PointNo, m_InstPt)
                        If readPoint(m_PointNo, ex, True, 0) Then
                            typ = 2
                        Else
                            typ = -1
                        End If
                    Case 3
                        m_InstPt = m_InstPt + 1
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        If readAReg(uc, ex, True, 0) Then
                            typ = 3
                        Else
                            typ = -1
                        End If
                    Case 7
                        m_InstPt = m_InstPt + 1
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        m_InstPt = m_InstPt + 1
                        If readInstPos(ex, False, True, 0) Then
                            typ = 1
                        Else
                            typ = -1
                        End If
                        setAReg(uc, 0)
                    Case Else
                        typ = -1
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   POSI命令
                '---------------------------------------------------------------------------------------------------/*
            Case 14
                ' Only type 1 is decoded. Source slot 0 is set from m_SccPositi before readPstPos
                ' reads 6 bytes past the operand start, and typ becomes 22 without any check on
                ' that read; other types leave typ 0 with the name POSI.
                m_InstName = "POSI"
                Select Case inf.TypeNo
                    Case 1
                        m_InstPt = m_InstPt + 6
                        m_SrcPosit(0).pos = m_SccPositi
                        readPstPos(True, 0)
                        typ = 22
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   DEV命令
                '---------------------------------------------------------------------------------------------------/*
            Case 15
                ' readDevPos reads from the operand start with no prefix skip, and typ 40 is
                ' returned for every type number.
                readDevPos()
                typ = 40
                '---------------------------------------------------------------------------------------------------/*
                '   マニプレータイニシャル
                '---------------------------------------------------------------------------------------------------/*
            Case 17
                ' Initialisation clears m_ExtRead and arc state; typ stays 0 and no name is set.
                m_ExtRead = False
                m_ArcOn = False
                '---------------------------------------------------------------------------------------------------/*
                '   外部制御電文
                '---------------------------------------------------------------------------------------------------/*
            Case 23, 24
                ' Codes 23 and 24 reset the same two flags as code 17, again with typ 0.
                m_ExtRead = False
                m_ArcOn = False
                '---------------------------------------------------------------------------------------------------/*
                '   SET命令
                '---------------------------------------------------------------------------------------------------/*
            Case 25
                m_InstName = "SET"
                ' SET decodes types 1, 2 and 5; any other type leaves typ 0.
                Select Case inf.TypeNo
                    Case 1
                        ' Type 1 takes the register byte at the operand start and reads the
                        ' position one byte later with ex True. Unlike the MOV type 7 branches,
                        ' setAReg runs only when the read succeeds, and a failed read leaves typ 0
                        ' rather than -1.
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        m_InstPt = m_InstPt + 1
                        ex = True
                        If readInstPos(ex, False, False, 0) Then
                            typ = 20
                            setAReg(uc, 0)
                        End If
                    Case 2
                        If m_bGtFlg Then
                            ' Type 2 skips 1 byte and reports typ 5 when readRelat(False)
                            ' succeeds. Type 5 below skips 4 bytes and reports typ 6 when
                            ' readRelat(True) succeeds. Both report -1 when m_bGtFlg is clear or
                            ' the read fails.
                            m_InstPt = m_InstPt + 1

                            typ = -1
                            If readRelat(False) Then
                                typ = 5
                            End If
                        Else
                            typ = -1
                        End If
                    Case 5
                        If m_bGtFlg Then
                            m_InstPt = m_InstPt + 4
                            typ = -1
                            If readRelat(True) Then
                                typ = 6
                            End If
                        Else
                            typ = -1
                        End If
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   Aレジ初期化命令
                '---------------------------------------------------------------------------------------------------/*
            Case 27
                ' The register byte sits at the operand start. Source slot 0 is reset from
                ' m_SccPositi before setAReg(uc, 0) runs, and typ stays 0.
                FileGet(m_JobFileNo, uc, m_InstPt)
                m_SrcPosit(0).pos = m_SccPositi                ' 整定SRCに
                setAReg(uc, 0)
                '---------------------------------------------------------------------------------------------------/*
                '   ﾂｰﾙｼﾌﾄ定義
                '---------------------------------------------------------------------------------------------------/*
            Case 31
                ' This only raises the XYZ shift flag; nothing is read and typ stays 0.
                m_Shift.bxyz = True
                '---------------------------------------------------------------------------------------------------/*
                '   3DSFT命令
                '---------------------------------------------------------------------------------------------------/*
            Case 32                                         '2009/09/05
                m_InstName = "3DSFT"
                Select Case inf.TypeNo
                    Case 1

                        ' Type 1 reads three consecutive positions into slots 0, 1 and 2 after a
                        ' 3-byte prefix, moving the cursor by m_PosSize between reads; e.g. with
                        ' data at 108 and m_PosSize 40, the slots are read at 108, 148 and 188.
                        m_InstPt = m_InstPt + 3
                        ex = True
                        ' A failed read at any slot stops the chain and leaves typ 0; typ 21 needs
                        ' all three reads to succeed.
                        If readInstPos(ex, False, False, 0) Then
                            m_InstPt = m_InstPt + m_PosSize
                            If readInstPos(ex, False, False, 1) Then
                                m_InstPt = m_InstPt + m_PosSize
                                If readInstPos(ex, False, False, 2) Then
                                    typ = 21
                                End If
                            End If
                        End If
                End Select
                ' The XYZ shift flag is raised even when the type is not 1 or a read failed.
                m_Shift.bxyz = True
                '---------------------------------------------------------------------------------------------------/*
                '   PSFT命令
                '---------------------------------------------------------------------------------------------------/*
            Case 33                                         '2009/08/12
                m_InstName = "PSFT"
                ' Type 1 reads its position at the operand start and type 4 one byte later, both
                ' with ex True; success gives typ 20 and failure leaves typ 0.
                Select Case inf.TypeNo
                    Case 1
                        ex = True
                        If readInstPos(ex, False, False, 0) Then
                            typ = 20
                        End If
                    Case 4
                        m_InstPt = m_InstPt + 1
                        ex = True
                        If readInstPos(ex, False, False, 0) Then
                            typ = 20
                        End If
                End Select
                ' As with 3DSFT, bxyz is set whatever the outcome or type.
                m_Shift.bxyz = True
                '---------------------------------------------------------------------------------------------------/*
                '   RSFT命令
                '---------------------------------------------------------------------------------------------------/*
            Case 34                                         '2009/08/12
                m_InstName = "RSFT"
                ' RSFT decodes exactly like PSFT, with the same offsets, result code and flag.
                Select Case inf.TypeNo
                    Case 1
                        ex = True
                        If readInstPos(ex, False, False, 0) Then
                            typ = 20
                        End If
                    Case 4
                        m_InstPt = m_InstPt + 1
                        ex = True
                        If readInstPos(ex, False, False, 0) Then
                            typ = 20
                        End If
                End Select
                m_Shift.bxyz = True
                '---------------------------------------------------------------------------------------------------/*
                '   ﾂｰﾙ変換ｼﾌﾄ(1)
                '---------------------------------------------------------------------------------------------------/*
            Case 36
                ' Type 1 turns the tool shift on and takes an angle from the signed field 12 bytes
                ' past the operand start, read without moving the cursor.
                Select Case inf.TypeNo
                    Case 1
                        m_Shift.btoool = True
                        FileGet(m_JobFileNo, d, m_InstPt + 12)
                        sc = d
                        ' Both angle slots are cleared first so that only one of them carries the
                        ' new value. A negative value goes to slot 0, and zero or a positive value
                        ' to slot 1; e.g. d = -15 gives tangb(0) = -15 and tangb(1) = 0, while d =
                        ' 20 gives tangb(0) = 0 and tangb(1) = 20.
                        m_Shift.tangb(0) = 0    '2012/07/26 
                        m_Shift.tangb(1) = 0

                        If sc < 0 Then
                            m_Shift.tangb(0) = sc
                        Else
                            m_Shift.tangb(1) = sc
                        End If
                        ' With m_bGtFlg set, readToolShft(False) is also called, and its success
                        ' gives typ 30; otherwise typ stays 0.
                        If m_bGtFlg Then
                            If readToolShft(False) = True Then
                                typ = 30
                            End If
                        End If
                    ' Type 2 turns the tool shift on with zero angles and type 3 turns it off;
                    ' neither reads anything, and typ stays 0.
                    Case 2
                        m_Shift.btoool = True
                        m_Shift.tangb(0) = 0    '2012/07/26 
                        m_Shift.tangb(1) = 0
                    Case 3
                        m_Shift.btoool = False
                        m_Shift.tangb(0) = 0    '2012/07/26 
                        m_Shift.tangb(1) = 0
                    ' Type 5 changes no shift flags; it only calls readToolShft(True) under
                    ' m_bGtFlg, giving typ 31 on success.
                    Case 5
                        If m_bGtFlg Then
                            If readToolShft(True) = True Then
                                typ = 31
                            End If
                        End If
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   ﾂｰﾙ変換ｼﾌﾄ(2)
                '---------------------------------------------------------------------------------------------------/*
            Case 37
                ' Type 1 sets the angle slots the same way as code 36 type 1 but never calls
                ' readToolShft, so typ stays 0; the off variant here is type 4 rather than 3.
                Select Case inf.TypeNo
                    Case 1
                        m_Shift.btoool = True
                        FileGet(m_JobFileNo, d, m_InstPt + 12)
                        sc = d
                        m_Shift.tangb(0) = 0    '2012/07/26 
                        m_Shift.tangb(1) = 0

                        If sc < 0 Then
                            m_Shift.tangb(0) = sc
                        Else
                            m_Shift.tangb(1) = sc
                        End If
                    Case 2
                        m_Shift.btoool = True
                        m_Shift.tangb(0) = 0    '2012/07/26 
                        m_Shift.tangb(1) = 0
                    Case 4
                        m_Shift.btoool = False
                        m_Shift.tangb(0) = 0    '2012/07/26 
                        m_Shift.tangb(1) = 0
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   ﾂｰﾙキャンセル
                '---------------------------------------------------------------------------------------------------/*
            Case 38
                ' Type 1 cancels both shifts and zeroes the angles.
                Select Case inf.TypeNo
                    Case 1
                        m_Shift.bxyz = False
                        m_Shift.btoool = False
                        m_Shift.tangb(0) = 0    '2012/07/26 
                        m_Shift.tangb(1) = 0
                    Case 2
                        ' Type 2 reads two flag bytes at operand offsets 0 and 2; only a value of
                        ' exactly 1 cancels the matching shift, and any other value leaves it as
                        ' it is.
                        FileGet(m_JobFileNo, uc, m_InstPt)
                        If uc = 1 Then
                            m_Shift.bxyz = False
                        End If
                        FileGet(m_JobFileNo, uc, m_InstPt + 2)
                        If uc = 1 Then
                            m_Shift.btoool = False
                            m_Shift.tangb(0) = 0    '2012/07/26 
                            m_Shift.tangb(1) = 0
                        End If
                End Select
                '---------------------------------------------------------------------------------------------------/*
                '   SENSOR内蔵機種
                '---------------------------------------------------------------------------------------------------/*
            Case 46
                ' Every sensor instruction clears arc state first and reads its position with the
                ' second readInstPos argument True, reporting typ 10 on success. Types 6 and 7 and
                ' the default skip 31 bytes, and type 8 skips 32.
                m_ArcOn = False
                Select Case inf.TypeNo
                    Case 6, 7
                        m_InstName = "SSTCK"
                        m_InstPt = m_InstPt + 31        'MOTOMAN-H--NIX
                        ex = False
                        If readInstPos(ex, True, True, 0) Then
                            typ = 10
                        Else
                            typ = -1
                        End If
                    Case 8
                        m_InstName = "SGAP"
                        m_InstPt = m_InstPt + 32
                        ex = False
                        If readInstPos(ex, True, True, 0) Then
                            typ = 10
                        Else
                            typ = -1
                        End If
                    Case Else   ' "SRCH"
                        m_InstName = "SRCH"
                        m_InstPt = m_InstPt + 31
                        ex = False
                        If readInstPos(ex, True, True, 0) Then
                            typ = 10
                        Else
                            typ = -1
                        End If
                End Select
                ' The XYZ shift flag is raised after every sensor instruction, whether or not the
                ' read worked.
                m_Shift.bxyz = True
                '---------------------------------------------------------------------------------------------------/*
                '   アークスタート
                '---------------------------------------------------------------------------------------------------/*
            Case 50
                ' Arc start turns m_ArcOn on and reports 50. Code 51 turns it off with typ 0, and
                ' 57 reports 99 with nothing read.
                m_ArcOn = True
                typ = 50
            Case 51
                m_ArcOn = False
            Case 57                         '2009/08/12
                typ = 99
            ' These codes are recognised but decode to nothing: typ 0 and an empty name, and the
            ' cursor still steps to the next record below.
            Case 16, 18, 19, 20, 21, 22, 26, 28, 29, 30, 35, 39, 40, 41, 42, 43, 44, 45, 47, 48, 49, 52, 53, 54, 55, 56, 86, 89
        End Select

        ' m_PosPt keeps the operand cursor as the branch left it, before m_InstPt is replaced.
        m_PosPt = m_InstPt
        ' The next record starts CurSize bytes after this one's start, whatever the branch
        ' skipped; e.g. a record at 100 with CurSize 48 puts the next read at 148, and a CurSize
        ' of 0 leaves the cursor on the same record.
        m_InstPt = bakInstPt + inf.CurSize
    End Sub
End Class
