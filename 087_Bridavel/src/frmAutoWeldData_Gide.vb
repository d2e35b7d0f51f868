' Loads welding parameters from a comma-separated text file into the current job step held in the
' XML data. The user picks a file, and its format version and weld kind are detected and checked.
' Every path after the first is then cut from the step before the lines are read. Each line's key
' is matched against fixed parameter tables: general and mark entries become step attributes,
' while linear, circular or upward parameters are written per path index into a weld group. The
' grid is refreshed only when the method reaches its end and returns True.
Partial Class frmAutoWeldData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when file selection or the file check fails, or when any exception is raised
    ''' while reading or writing. Returns True after a full pass over the file and a grid refresh.
    ''' Steps already done before a failure, such as cut paths or written attributes, are not rolled
    ''' back.
    ''' </summary>
    Public Function loadFromWeldFile() As Boolean

        ' LoadPath starts from the registry path JobsPath(5) and is handed to selectLoadFile in
        ' both argument positions. From then on the same variable is treated as the file to check
        ' and open.
        Dim LoadPath As String = g_RegData.JobsPath(5)

        ' Holds the fields of the current line as returned by Split. Element 0 is always the key,
        ' and the value columns follow it at an offset that depends on the file format.
        Dim Weld() As Object
        Dim cnt As Integer
        Dim i As Integer
        Dim idx As Integer

        ' Attribute name resolved for the current line. An empty string means the key matched
        ' nothing in the table being searched, and nothing is written.
        Dim OffiName As String = ""
        ' Weld group name passed to setWldAtrbyIndx. It is only set inside the L, C and U branches
        ' below.
        Dim Name As String = ""
        ' Weld kind reported by checkWeldFile. It is compared below against "L" (linear), "C"
        ' (circular) and "U" (upward). Any other value skips the per-index parameter tables
        ' entirely, so only the step attributes from the first table are written.
        Dim WeldType As String = ""

        Try
            ' If the user makes no usable selection, the method leaves with False before anything
            ' in the job is touched.
            If selectLoadFile(LoadPath, LoadPath) = False Then
                loadFromWeldFile = False
                Exit Function
            End If

            Dim VerUp As Boolean
            ' VerUp picks one of two line layouts for the whole file. When True, keys are "#" plus
            ' the attribute name and values start at column 2. When False, keys are the caption
            ' text (cpt) and values start at column 1.
            VerUp = getFileVersion(LoadPath)

            ' The check runs before any path is cut. A rejected file therefore leaves the existing
            ' step data untouched.
            If checkWeldFile(LoadPath, WeldType, VerUp) = False Then     ''ファイルエラーチェック
                loadFromWeldFile = False
                Exit Function
            End If

            ' The file is read as Shift_JIS text. The Using block closes the reader even when an
            ' exception jumps to the Catch below.
            Using objStrmReader As New System.IO.StreamReader(LoadPath, System.Text.Encoding.GetEncoding("Shift_JIS"))

                'まず既存のデータを消して初期化
                cnt = g_XmlIO.GetWeldPathCount(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, False)   ''単一系統設定用

                ' Removes paths from the highest index down to index 1, so each cut index is still
                ' valid when it is reached, and path 0 is kept. With cnt of 0 or 1 the loop does
                ' not run. For example, cnt = 4 cuts indexes 3, 2 and 1 in that order.
                For idx = cnt - 1 To 1 Step -1
                    g_XmlIO.CutPath(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, idx, False)    ''cnt - 1 で　＝＞　0 にすると1つ上のパスが消える　カットできなくなる(パスだけでアトリ無しのこる？)
                Next idx

                ''loadファイルを読み込む　⇒　書き込み処理

                Do While (objStrmReader.EndOfStream <> True)
                    ' Split returns String elements stored as Object, and the Select Case blocks
                    ' below compare Weld(0) as text. A blank line yields a single empty element.
                    Weld = Split(objStrmReader.ReadLine, ",")
                    ' Cleared for every line so that a name resolved from an earlier line can
                    ' never be reused.
                    OffiName = ""
                    If VerUp Then
                        ' New-format lookup against the general and mark entries. Every case maps
                        ' "#"+atr back to the bare atr, which is the name written to the step.
                        Select Case Weld(0)
                            Case "#" & g_DbList.USER_MOVETYPE.atr : OffiName = g_DbList.USER_MOVETYPE.atr
                            Case "#" & g_DbList.USER_GAS.atr : OffiName = g_DbList.USER_GAS.atr
                            Case "#" & g_DbList.USER_WIRE_TYP.atr : OffiName = g_DbList.USER_WIRE_TYP.atr
                            Case "#" & g_DbList.USER_WIRE_DIA.atr : OffiName = g_DbList.USER_WIRE_DIA.atr
                            Case "#" & g_DbList.USER_WIRE_EX.atr : OffiName = g_DbList.USER_WIRE_EX.atr
                            Case "#" & g_DbList.USER_TORCHANGLE.atr : OffiName = g_DbList.USER_TORCHANGLE.atr
                            Case "#" & g_DbList.USER_WELDMACHINE.atr : OffiName = g_DbList.USER_WELDMACHINE.atr
                            Case "#" & g_DbList.USER_CREATOR.atr : OffiName = g_DbList.USER_CREATOR.atr
                            Case "#" & g_DbList.USER_COMMENT.atr : OffiName = g_DbList.USER_COMMENT.atr
                            Case "#" & g_DbList.USER_UPDATE.atr : OffiName = g_DbList.USER_UPDATE.atr

                            ' Mark and groove entries share the same step-attribute path as the
                            ' user entries above.
                            Case "#" & g_DbList.WELD_MARK.atr : OffiName = g_DbList.WELD_MARK.atr
                            Case "#" & g_DbList.WELD_MARK_S.atr : OffiName = g_DbList.WELD_MARK_S.atr
                            Case "#" & g_DbList.WELD_MARK_S_2.atr : OffiName = g_DbList.WELD_MARK_S_2.atr
                            Case "#" & g_DbList.WELD_GROOVE.atr : OffiName = g_DbList.WELD_GROOVE.atr
                            Case "#" & g_DbList.WELD_MARK_A.atr : OffiName = g_DbList.WELD_MARK_A.atr
                            Case "#" & g_DbList.WELD_MARK_R.atr : OffiName = g_DbList.WELD_MARK_R.atr
                        End Select
                    ElseIf (VerUp = False) Then
                        ' Legacy lookup: the key is the caption (cpt), but the resolved name is
                        ' still atr. Both file formats therefore write to the same attribute
                        ' names.
                        Select Case Weld(0)
                            Case g_DbList.USER_MOVETYPE.cpt : OffiName = g_DbList.USER_MOVETYPE.atr
                            Case g_DbList.USER_GAS.cpt : OffiName = g_DbList.USER_GAS.atr
                            Case g_DbList.USER_WIRE_TYP.cpt : OffiName = g_DbList.USER_WIRE_TYP.atr
                            Case g_DbList.USER_WIRE_DIA.cpt : OffiName = g_DbList.USER_WIRE_DIA.atr
                            Case g_DbList.USER_WIRE_EX.cpt : OffiName = g_DbList.USER_WIRE_EX.atr
                            Case g_DbList.USER_TORCHANGLE.cpt : OffiName = g_DbList.USER_TORCHANGLE.atr
                            Case g_DbList.USER_WELDMACHINE.cpt : OffiName = g_DbList.USER_WELDMACHINE.atr
                            Case g_DbList.USER_CREATOR.cpt : OffiName = g_DbList.USER_CREATOR.atr
                            Case g_DbList.USER_COMMENT.cpt : OffiName = g_DbList.USER_COMMENT.atr
                            Case g_DbList.USER_UPDATE.cpt : OffiName = g_DbList.USER_UPDATE.atr

                            Case g_DbList.WELD_MARK.cpt : OffiName = g_DbList.WELD_MARK.atr
                            Case g_DbList.WELD_MARK_S.cpt : OffiName = g_DbList.WELD_MARK_S.atr
                            Case g_DbList.WELD_MARK_S_2.cpt : OffiName = g_DbList.WELD_MARK_S_2.atr
                            Case g_DbList.WELD_GROOVE.cpt : OffiName = g_DbList.WELD_GROOVE.atr
                            Case g_DbList.WELD_MARK_A.cpt : OffiName = g_DbList.WELD_MARK_A.atr
                            Case g_DbList.WELD_MARK_R.cpt : OffiName = g_DbList.WELD_MARK_R.atr
                        End Select
                    End If

                    ' A match here is written once as a step-level attribute, taking a single
                    ' value column. A matched line with too few fields raises an index error,
                    ' which the Catch turns into a message and a False return.
                    If OffiName <> "" Then
                        If VerUp Then
                            '書き込み処理

                            g_XmlIO.SetInstAttribute(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, OffiName, Weld(2))
                            OffiName = ""
                        ElseIf (VerUp = False) Then
                            ' In the legacy format the value sits right after the key, so
                            ' "<cpt>,5" stores "5".
                            g_XmlIO.SetInstAttribute(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, OffiName, Weld(1))
                            OffiName = ""
                        End If
                    End If

                    ' Guarantees the second lookup starts from an empty name. Otherwise a key from
                    ' the first table could be written again as a weld-group parameter when no
                    ' per-index key matches.
                    OffiName = ""

                    ''下位略記一覧から該当するものを検索　あれば下位略記を取得
                    If WeldType = "L" Then     ''直線ﾃﾞｰﾀ
                        ' Linear data is written into the standard weld group. Its table is the
                        ' only one here that includes SFT_FW and SFT_BW.
                        Name = g_ITbl.m_WeldGroup.mc_TypeNameStdWeld

                        If VerUp Then
                            ' New-format linear lookup, again turning "#"+atr into atr. The legacy
                            ' block below matches captions against the same StdPrm entries.
                            Select Case Weld(0)
                                Case "#" & g_StdPrm.SFT_FW.atr : OffiName = g_StdPrm.SFT_FW.atr
                                Case "#" & g_StdPrm.SFT_BW.atr : OffiName = g_StdPrm.SFT_BW.atr
                                Case "#" & g_StdPrm.SFT_HLZ.atr : OffiName = g_StdPrm.SFT_HLZ.atr
                                Case "#" & g_StdPrm.SFT_YY.atr : OffiName = g_StdPrm.SFT_YY.atr
                                Case "#" & g_StdPrm.SFT_VTL.atr : OffiName = g_StdPrm.SFT_VTL.atr
                                Case "#" & g_StdPrm.SFT_A.atr : OffiName = g_StdPrm.SFT_A.atr
                                Case "#" & g_StdPrm.SFT_B.atr : OffiName = g_StdPrm.SFT_B.atr
                                Case "#" & g_StdPrm.CUR.atr : OffiName = g_StdPrm.CUR.atr
                                Case "#" & g_StdPrm.VOL.atr : OffiName = g_StdPrm.VOL.atr
                                Case "#" & g_StdPrm.SPD.atr : OffiName = g_StdPrm.SPD.atr
                                Case "#" & g_StdPrm.W_AMP.atr : OffiName = g_StdPrm.W_AMP.atr
                                Case "#" & g_StdPrm.W_FRQ.atr : OffiName = g_StdPrm.W_FRQ.atr
                                Case "#" & g_StdPrm.W_INC.atr : OffiName = g_StdPrm.W_INC.atr
                                Case "#" & g_StdPrm.W_ROT.atr : OffiName = g_StdPrm.W_ROT.atr
                                Case "#" & g_StdPrm.A_LRT.atr : OffiName = g_StdPrm.A_LRT.atr
                                Case "#" & g_StdPrm.A_LRC.atr : OffiName = g_StdPrm.A_LRC.atr
                                Case "#" & g_StdPrm.A_UDT.atr : OffiName = g_StdPrm.A_UDT.atr
                                Case "#" & g_StdPrm.A_UDC.atr : OffiName = g_StdPrm.A_UDC.atr
                                Case "#" & g_StdPrm.E_CUR.atr : OffiName = g_StdPrm.E_CUR.atr
                                Case "#" & g_StdPrm.E_VOL.atr : OffiName = g_StdPrm.E_VOL.atr
                                Case "#" & g_StdPrm.E_TIMR.atr : OffiName = g_StdPrm.E_TIMR.atr
                                Case "#" & g_StdPrm.WAIT.atr : OffiName = g_StdPrm.WAIT.atr
                                Case "#" & g_StdPrm.NOZL.atr : OffiName = g_StdPrm.NOZL.atr
                                Case "#" & g_StdPrm.PWD.atr : OffiName = g_StdPrm.PWD.atr
                            End Select
                        ElseIf (VerUp = False) Then
                            Select Case Weld(0)
                                Case g_StdPrm.SFT_FW.cpt : OffiName = g_StdPrm.SFT_FW.atr
                                Case g_StdPrm.SFT_BW.cpt : OffiName = g_StdPrm.SFT_BW.atr
                                Case g_StdPrm.SFT_HLZ.cpt : OffiName = g_StdPrm.SFT_HLZ.atr
                                Case g_StdPrm.SFT_YY.cpt : OffiName = g_StdPrm.SFT_YY.atr
                                Case g_StdPrm.SFT_VTL.cpt : OffiName = g_StdPrm.SFT_VTL.atr
                                Case g_StdPrm.SFT_A.cpt : OffiName = g_StdPrm.SFT_A.atr
                                Case g_StdPrm.SFT_B.cpt : OffiName = g_StdPrm.SFT_B.atr
                                Case g_StdPrm.CUR.cpt : OffiName = g_StdPrm.CUR.atr
                                Case g_StdPrm.VOL.cpt : OffiName = g_StdPrm.VOL.atr
                                Case g_StdPrm.SPD.cpt : OffiName = g_StdPrm.SPD.atr
                                Case g_StdPrm.W_AMP.cpt : OffiName = g_StdPrm.W_AMP.atr
                                Case g_StdPrm.W_FRQ.cpt : OffiName = g_StdPrm.W_FRQ.atr
                                Case g_StdPrm.W_INC.cpt : OffiName = g_StdPrm.W_INC.atr
                                Case g_StdPrm.W_ROT.cpt : OffiName = g_StdPrm.W_ROT.atr
                                Case g_StdPrm.A_LRT.cpt : OffiName = g_StdPrm.A_LRT.atr
                                Case g_StdPrm.A_LRC.cpt : OffiName = g_StdPrm.A_LRC.atr
                                Case g_StdPrm.A_UDT.cpt : OffiName = g_StdPrm.A_UDT.atr
                                Case g_StdPrm.A_UDC.cpt : OffiName = g_StdPrm.A_UDC.atr
                                Case g_StdPrm.E_CUR.cpt : OffiName = g_StdPrm.E_CUR.atr
                                Case g_StdPrm.E_VOL.cpt : OffiName = g_StdPrm.E_VOL.atr
                                Case g_StdPrm.E_TIMR.cpt : OffiName = g_StdPrm.E_TIMR.atr
                                Case g_StdPrm.WAIT.cpt : OffiName = g_StdPrm.WAIT.atr
                                Case g_StdPrm.NOZL.cpt : OffiName = g_StdPrm.NOZL.atr
                            End Select
                        End If

                    ElseIf WeldType = "C" Then  ''円周データ
                        ' Circular data uses the same standard group name as linear data but is
                        ' looked up in the CrclPrm table, which has no SFT_FW or SFT_BW entries.
                        Name = g_ITbl.m_WeldGroup.mc_TypeNameStdWeld
                        If VerUp Then

                            ' New-format circular lookup. Keys are "#"+atr, as in the other
                            ' new-format tables.
                            Select Case Weld(0)
                                Case "#" & g_CrclPrm.SFT_HLZ.atr : OffiName = g_CrclPrm.SFT_HLZ.atr
                                Case "#" & g_CrclPrm.SFT_YY.atr : OffiName = g_CrclPrm.SFT_YY.atr
                                Case "#" & g_CrclPrm.SFT_VTL.atr : OffiName = g_CrclPrm.SFT_VTL.atr
                                Case "#" & g_CrclPrm.SFT_A.atr : OffiName = g_CrclPrm.SFT_A.atr
                                Case "#" & g_CrclPrm.SFT_B.atr : OffiName = g_CrclPrm.SFT_B.atr
                                Case "#" & g_CrclPrm.CUR.atr : OffiName = g_CrclPrm.CUR.atr
                                Case "#" & g_CrclPrm.VOL.atr : OffiName = g_CrclPrm.VOL.atr
                                Case "#" & g_CrclPrm.SPD.atr : OffiName = g_CrclPrm.SPD.atr
                                Case "#" & g_CrclPrm.W_AMP.atr : OffiName = g_CrclPrm.W_AMP.atr
                                Case "#" & g_CrclPrm.W_FRQ.atr : OffiName = g_CrclPrm.W_FRQ.atr
                                Case "#" & g_CrclPrm.W_INC.atr : OffiName = g_CrclPrm.W_INC.atr
                                Case "#" & g_CrclPrm.W_ROT.atr : OffiName = g_CrclPrm.W_ROT.atr
                                Case "#" & g_CrclPrm.A_LRT.atr : OffiName = g_CrclPrm.A_LRT.atr
                                Case "#" & g_CrclPrm.A_LRC.atr : OffiName = g_CrclPrm.A_LRC.atr
                                Case "#" & g_CrclPrm.A_UDT.atr : OffiName = g_CrclPrm.A_UDT.atr
                                Case "#" & g_CrclPrm.A_UDC.atr : OffiName = g_CrclPrm.A_UDC.atr
                                Case "#" & g_CrclPrm.E_CUR.atr : OffiName = g_CrclPrm.E_CUR.atr
                                Case "#" & g_CrclPrm.E_VOL.atr : OffiName = g_CrclPrm.E_VOL.atr
                                Case "#" & g_CrclPrm.E_TIMR.atr : OffiName = g_CrclPrm.E_TIMR.atr
                                Case "#" & g_CrclPrm.WAIT.atr : OffiName = g_CrclPrm.WAIT.atr
                                Case "#" & g_CrclPrm.NOZL.atr : OffiName = g_CrclPrm.NOZL.atr
                                Case "#" & g_CrclPrm.PWD.atr : OffiName = g_CrclPrm.PWD.atr
                            End Select
                        ElseIf (VerUp = False) Then

                            ' Legacy circular lookup by caption, resolving to the same atr names
                            ' as the new-format block above.
                            Select Case Weld(0)
                                Case g_CrclPrm.SFT_HLZ.cpt : OffiName = g_CrclPrm.SFT_HLZ.atr
                                Case g_CrclPrm.SFT_YY.cpt : OffiName = g_CrclPrm.SFT_YY.atr
                                Case g_CrclPrm.SFT_VTL.cpt : OffiName = g_CrclPrm.SFT_VTL.atr
                                Case g_CrclPrm.SFT_A.cpt : OffiName = g_CrclPrm.SFT_A.atr
                                Case g_CrclPrm.SFT_B.cpt : OffiName = g_CrclPrm.SFT_B.atr
                                Case g_CrclPrm.CUR.cpt : OffiName = g_CrclPrm.CUR.atr
                                Case g_CrclPrm.VOL.cpt : OffiName = g_CrclPrm.VOL.atr
                                Case g_CrclPrm.SPD.cpt : OffiName = g_CrclPrm.SPD.atr
                                Case g_CrclPrm.W_AMP.cpt : OffiName = g_CrclPrm.W_AMP.atr
                                Case g_CrclPrm.W_FRQ.cpt : OffiName = g_CrclPrm.W_FRQ.atr
                                Case g_CrclPrm.W_INC.cpt : OffiName = g_CrclPrm.W_INC.atr
                                Case g_CrclPrm.W_ROT.cpt : OffiName = g_CrclPrm.W_ROT.atr
                                Case g_CrclPrm.A_LRT.cpt : OffiName = g_CrclPrm.A_LRT.atr
                                Case g_CrclPrm.A_LRC.cpt : OffiName = g_CrclPrm.A_LRC.atr
                                Case g_CrclPrm.A_UDT.cpt : OffiName = g_CrclPrm.A_UDT.atr
                                Case g_CrclPrm.A_UDC.cpt : OffiName = g_CrclPrm.A_UDC.atr
                                Case g_CrclPrm.E_CUR.cpt : OffiName = g_CrclPrm.E_CUR.atr
                                Case g_CrclPrm.E_VOL.cpt : OffiName = g_CrclPrm.E_VOL.atr
                                Case g_CrclPrm.E_TIMR.cpt : OffiName = g_CrclPrm.E_TIMR.atr
                                Case g_CrclPrm.WAIT.cpt : OffiName = g_CrclPrm.WAIT.atr
                                Case g_CrclPrm.NOZL.cpt : OffiName = g_CrclPrm.NOZL.atr
                            End Select
                        End If

                    ElseIf WeldType = "U" Then
                        ' Upward data goes to its own weld group and is looked up in the UpwardPrm
                        ' table.
                        Name = g_ITbl.m_WeldGroup.mc_TypeNameUpwardWeld
                        If VerUp Then
                            Select Case Weld(0)
                                Case "#" & g_UpwardPrm.CUR.atr : OffiName = g_UpwardPrm.CUR.atr
                                Case "#" & g_UpwardPrm.VOL.atr : OffiName = g_UpwardPrm.VOL.atr
                                Case "#" & g_UpwardPrm.SPD.atr : OffiName = g_UpwardPrm.SPD.atr

                                ' Coordinates X, Y, Z, A and T each come in five numbered entries.
                                ' Each numbered entry is a separate attribute name, not an index.
                                Case "#" & g_UpwardPrm.X1.atr : OffiName = g_UpwardPrm.X1.atr
                                Case "#" & g_UpwardPrm.X2.atr : OffiName = g_UpwardPrm.X2.atr
                                Case "#" & g_UpwardPrm.X3.atr : OffiName = g_UpwardPrm.X3.atr
                                Case "#" & g_UpwardPrm.X4.atr : OffiName = g_UpwardPrm.X4.atr
                                Case "#" & g_UpwardPrm.X5.atr : OffiName = g_UpwardPrm.X5.atr

                                Case "#" & g_UpwardPrm.Y1.atr : OffiName = g_UpwardPrm.Y1.atr
                                Case "#" & g_UpwardPrm.Y2.atr : OffiName = g_UpwardPrm.Y2.atr
                                Case "#" & g_UpwardPrm.Y3.atr : OffiName = g_UpwardPrm.Y3.atr
                                Case "#" & g_UpwardPrm.Y4.atr : OffiName = g_UpwardPrm.Y4.atr
                                Case "#" & g_UpwardPrm.Y5.atr : OffiName = g_UpwardPrm.Y5.atr

                                Case "#" & g_UpwardPrm.Z1.atr : OffiName = g_UpwardPrm.Z1.atr
                                Case "#" & g_UpwardPrm.Z2.atr : OffiName = g_UpwardPrm.Z2.atr
                                Case "#" & g_UpwardPrm.Z3.atr : OffiName = g_UpwardPrm.Z3.atr
                                Case "#" & g_UpwardPrm.Z4.atr : OffiName = g_UpwardPrm.Z4.atr
                                Case "#" & g_UpwardPrm.Z5.atr : OffiName = g_UpwardPrm.Z5.atr

                                Case "#" & g_UpwardPrm.A1.atr : OffiName = g_UpwardPrm.A1.atr
                                Case "#" & g_UpwardPrm.A2.atr : OffiName = g_UpwardPrm.A2.atr
                                Case "#" & g_UpwardPrm.A3.atr : OffiName = g_UpwardPrm.A3.atr
                                Case "#" & g_UpwardPrm.A4.atr : OffiName = g_UpwardPrm.A4.atr
                                Case "#" & g_UpwardPrm.A5.atr : OffiName = g_UpwardPrm.A5.atr

                                Case "#" & g_UpwardPrm.T1.atr : OffiName = g_UpwardPrm.T1.atr
                                Case "#" & g_UpwardPrm.T2.atr : OffiName = g_UpwardPrm.T2.atr
                                Case "#" & g_UpwardPrm.T3.atr : OffiName = g_UpwardPrm.T3.atr
                                Case "#" & g_UpwardPrm.T4.atr : OffiName = g_UpwardPrm.T4.atr
                                Case "#" & g_UpwardPrm.T5.atr : OffiName = g_UpwardPrm.T5.atr


                                ' UpwardValue and Return_Renamed are single entries, resolved the
                                ' same way as the numbered ones.
                                Case "#" & g_UpwardPrm.UpwardValue.atr : OffiName = g_UpwardPrm.UpwardValue.atr

                                Case "#" & g_UpwardPrm.Return_Renamed.atr : OffiName = g_UpwardPrm.Return_Renamed.atr
                                Case "#" & g_UpwardPrm.PWD.atr : OffiName = g_UpwardPrm.PWD.atr
                            End Select
                        ElseIf (VerUp = False) Then
                            ' Legacy upward lookup by caption. It resolves to the same atr names
                            ' as the new-format block.
                            Select Case Weld(0)
                                Case g_UpwardPrm.CUR.cpt : OffiName = g_UpwardPrm.CUR.atr
                                Case g_UpwardPrm.VOL.cpt : OffiName = g_UpwardPrm.VOL.atr
                                Case g_UpwardPrm.SPD.cpt : OffiName = g_UpwardPrm.SPD.atr

                                Case g_UpwardPrm.X1.cpt : OffiName = g_UpwardPrm.X1.atr
                                Case g_UpwardPrm.X2.cpt : OffiName = g_UpwardPrm.X2.atr
                                Case g_UpwardPrm.X3.cpt : OffiName = g_UpwardPrm.X3.atr
                                Case g_UpwardPrm.X4.cpt : OffiName = g_UpwardPrm.X4.atr
                                Case g_UpwardPrm.X5.cpt : OffiName = g_UpwardPrm.X5.atr

                                Case g_UpwardPrm.Y1.cpt : OffiName = g_UpwardPrm.Y1.atr
                                Case g_UpwardPrm.Y2.cpt : OffiName = g_UpwardPrm.Y2.atr
                                Case g_UpwardPrm.Y3.cpt : OffiName = g_UpwardPrm.Y3.atr
                                Case g_UpwardPrm.Y4.cpt : OffiName = g_UpwardPrm.Y4.atr
                                Case g_UpwardPrm.Y5.cpt : OffiName = g_UpwardPrm.Y5.atr

                                Case g_UpwardPrm.Z1.cpt : OffiName = g_UpwardPrm.Z1.atr
                                Case g_UpwardPrm.Z2.cpt : OffiName = g_UpwardPrm.Z2.atr
                                Case g_UpwardPrm.Z3.cpt : OffiName = g_UpwardPrm.Z3.atr
                                Case g_UpwardPrm.Z4.cpt : OffiName = g_UpwardPrm.Z4.atr
                                Case g_UpwardPrm.Z5.cpt : OffiName = g_UpwardPrm.Z5.atr

                                Case g_UpwardPrm.A1.cpt : OffiName = g_UpwardPrm.A1.atr
                                Case g_UpwardPrm.A2.cpt : OffiName = g_UpwardPrm.A2.atr
                                Case g_UpwardPrm.A3.cpt : OffiName = g_UpwardPrm.A3.atr
                                Case g_UpwardPrm.A4.cpt : OffiName = g_UpwardPrm.A4.atr
                                Case g_UpwardPrm.A5.cpt : OffiName = g_UpwardPrm.A5.atr

                                Case g_UpwardPrm.T1.cpt : OffiName = g_UpwardPrm.T1.atr
                                Case g_UpwardPrm.T2.cpt : OffiName = g_UpwardPrm.T2.atr
                                Case g_UpwardPrm.T3.cpt : OffiName = g_UpwardPrm.T3.atr
                                Case g_UpwardPrm.T4.cpt : OffiName = g_UpwardPrm.T4.atr
                                Case g_UpwardPrm.T5.cpt : OffiName = g_UpwardPrm.T5.atr

                                Case g_UpwardPrm.UpwardValue.cpt : OffiName = g_UpwardPrm.UpwardValue.atr

                                Case g_UpwardPrm.Return_Renamed.cpt : OffiName = g_UpwardPrm.Return_Renamed.atr
                            End Select
                        End If
                    End If

                    ' Per-index parameters spread their value columns across path indexes. Value k
                    ' goes to index k, starting at 0.
                    If OffiName <> "" Then
                        ' New format: i runs 0 to Length-3, reading Weld(2+i) up to the last
                        ' field. For example, "#<atr>,x,150,160,170" has Length 5, so indexes 0, 1
                        ' and 2 receive 150, 160 and 170. A line with only two fields runs no
                        ' iteration.
                        If VerUp Then
                            '書き込み処理  ''インデックス追加要　初期値１　途中解釈可能な数値が途切れるまで回す
                            For i = 0 To Weld.Length - 3
                                ' The job index is looked up from m_JobNo on every call rather
                                ' than cached, and the step is always m_StepNo.
                                g_XmlIO.setWldAtrbyIndx(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, i, Name, OffiName, Weld(2 + i), False)
                            Next
                            '書き込み処理
                            For i = 0 To Weld.Length - 3
                                g_XmlIO.setWldAtrbyIndx(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, i, Name, OffiName, Weld(2 + i), False)
                            Next
                        ElseIf (VerUp = False) Then
                            ' Legacy format: i runs 0 to Length-2, reading Weld(1+i). For example,
                            ' "<cpt>,150,160" has Length 3, so index 0 gets 150 and index 1 gets
                            ' 160. A line holding only the key writes nothing.
                            For i = 0 To Weld.Length - 2
                                g_XmlIO.setWldAtrbyIndx(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, i, Name, OffiName, Weld(1 + i), False)
                            Next
                            For i = 0 To Weld.Length - 2
                                g_XmlIO.setWldAtrbyIndx(g_XmlIO.GetJobIndexByNumber(m_JobNo), m_StepNo, i, Name, OffiName, Weld(1 + i), False)
                            Next
                        End If
                    End If
                Loop

            End Using
        Catch ex As Exception
            ' Any exception from reading, splitting or writing ends the load here. The message box
            ' is shown on the active desktop, and False is returned without refreshing the grid.
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return False
        End Try

        ' The grid is refreshed only on this path, after the reader has been closed. It then
        ' reflects the cut paths and the newly written values.
        RenewGrid()

        ' True means every line was processed. It does not mean that any line actually matched a
        ' table.
        Return True

    End Function


End Class
