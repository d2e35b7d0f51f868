/*
 * Keeps a TCP link to a remote server, turns the byte frames it sends into a local copy of an
 * 8-row, 40-column character display, five LED bytes and mode flags, and sends button-state frames
 * back. Connection must succeed first, because DataReception, ButtonDataSending and DataSending
 * all use Stream. The receive and send loops run until Common.DisConnectFlg or
 * Common.SoftFinishFlg becomes true, and DisConnection sets those flags before closing anything.
 * Received bytes pile up in pbyBuf. CmdDistribution realigns them on a 0xff start byte through
 * dataCheck, then a handler chosen by the second byte reads one frame, updates the static
 * TPOutputTbl and removes that frame from the front of the buffer.
 */
using RobotRemoteControl.Properties;
using System;
using System.Linq;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using System.Threading;
using static RobotRemoteControl.Common;
using static RobotRemoteControl.FormMain;

namespace RobotRemoteControl
{
    internal class SocketCommunication
    {
        /// <summary>
        /// Static, so every instance and any other class share one copy of the tables; each
        /// constructor call reallocates their arrays and discards earlier contents.
        /// </summary>
        public static TPOutputTable TPOutputTbl;
        public static Common.TPInputTable TPInputTbl;

        public TcpClient Client;            /* MELFAのクライアント */
        public NetworkStream Stream;        /* ストリーム */
        /// <summary>
        /// Count of valid bytes at the front of pbyBuf; every handler subtracts exactly the length
        /// of the frame it consumed.
        /// </summary>
        private uint pwLen;                    /* 受信データ保存先ポインタ位置(バイト) */
        /// <summary>
        /// Replaced by a fresh 4096-byte array after every consumed frame, with the unread tail
        /// zero-filled.
        /// </summary>
        private byte[] pbyBuf;               /*  受信データ保存先ポインタ  */

        /// <summary>
        /// Logger named after the declaring type's full name.
        /// </summary>
        private readonly NLog.Logger log = NLog.LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType.FullName);

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public SocketCommunication()
        {
            /*  TPOutputTbl の初期化  */
            TPOutputTbl.LEDOnOff = new byte[5];
            // Nine rows of 40 cells are allocated, but every handler here limits its writes to
            // rows 0–7, so the ninth row is never written by this class.
            TPOutputTbl.LcdItem = new LCDItem[9][];
            for (int colcnt = 0; colcnt < TPOutputTbl.LcdItem.Length; colcnt++)
            {
                TPOutputTbl.LcdItem[colcnt] = new LCDItem[40];
            }

            // Holds the unpacked LCD command. The count byte tops out at 255, giving at most 32
            // groups of 7 bytes (224 bytes), which fits in 256.
            TPOutputTbl.LCDCommand = new byte[256];
            // One flag per display row 0–7; a handler sets a row's flag whenever it touches a cell
            // in that row.
            TPOutputTbl.cLCDLineDirty = new bool[8];
            // Starting state until the first mode frame arrives; CmdMoveMode overwrites it.
            TPOutputTbl.moveMode.remoteControlFlg = true;
            TPOutputTbl.moveMode.mode = MOVE_MODE.TEACH;
            TPOutputTbl.moveMode.mode = MOVE_MODE.TEACH;

            /*  TPInputTbl の初期化  */
            TPInputTbl.ButtonInfo = new byte[9];
        }

        /// <summary>
        /// クライアント側のTCP通信の確立
        /// </summary>
        public void Connection()
        {
            // Common.TimeOut is in seconds, so 5 gives 5000 ms. It is used both as the connect
            // limit and as the pause after a failed attempt.
            int tm = Common.TimeOut * 1000;
            string errmsg;

            /* クライアント インスタンスを初期化 */
            try
            {
                // A new client is created on every attempt, so a retry after Close starts from a
                // fresh socket.
                Client = new TcpClient();

                /* 通信相手のサーバーに接続 */
                log.Debug($"Addr[{Common.IPAddress}] Port[{Common.PortNumber}]");

                /*  Connection確立をTimeOut時間待つ。No応答時はスレッド終了   */
                if (!Client.ConnectAsync(Common.IPAddress, Common.PortNumber).Wait(tm))
                {
                    // Wait returned false because the connect did not finish within tm. The client
                    // is closed and the method returns at once, without the pause the catch blocks
                    // add, and ConnectFlag is left unchanged.
                    Client.Close();
                    errmsg = Resources.msgCanNotConfirmConnection;
                    log.Error(errmsg);
                    MessageBoxUpdate(errmsg);
                    return;
                }

                /* 
                    * 接続された通信相手との通信のための、ネットワーク ストリームを
                    * 取得する
                    */
                Stream = Client.GetStream();

                // The flags change only once the stream exists. DisConnectFlg must be false here,
                // or both worker loops exit on their first check.
                Common.ConnectFlag = true;
                Common.DisConnectFlg = false;

                errmsg = Resources.msgConnectionEstablished;
                log.Info(errmsg);
                MessageBoxUpdate(errmsg);
            }
            catch (AggregateException)
            {
                /*  Stream取得エラーのため          */
                errmsg = Resources.msgCanNotConfirmConnection;
                // Wait rethrows a failed ConnectAsync, such as a refused or unreachable host,
                // wrapped in an AggregateException, so this is the usual path for a rejected
                // connection.
                log.Error(errmsg);
                MessageBoxUpdate(errmsg);
                Client.Close();
                // Each catch path sleeps for the full timeout, so the caller is blocked for about
                // one timeout before it can try again.
                Thread.Sleep(tm);
            }
            catch (SocketException)
            {
                /* ネットワークに接続できない、  */
                errmsg = Resources.msgCanNotConfirmConnection;
                log.Error(errmsg);
                MessageBoxUpdate(errmsg);
                Client.Close();
                Thread.Sleep(tm);
            }
            catch (Exception)
            {
                /*  Streamの取得できていないため    */
                errmsg = Resources.msgCanNotConfirmConnection;
                log.Error(errmsg);
                MessageBoxUpdate(errmsg);
                Client.Close();
                Thread.Sleep(tm);
            }
        }

        /// <summary>
        /// MELFAからのデータを受信し、データの分岐処理を行う
        /// </summary>
        public void DataReception()
        {
            int read;
            // recv takes one read of up to 2048 bytes, and pbyBuf keeps incomplete frames across
            // reads until the rest arrives.
            byte[] recv = new byte[2048];       /* 受信バッファ受け取り用       */
            pbyBuf = new byte[4096];            /*  受信データ保存用             */

            // Both flags are read at the top of every pass, so a change made by another thread
            // takes effect after the current Read returns.
            while ((Common.DisConnectFlg == false) && (Common.SoftFinishFlg == false))
            {
                try
                {
                    /*  受信バッファにコピー    */
                    read = Stream.Read(recv, 0, recv.Length);

                    // Read blocks until data arrives; a return of 0 means the peer closed the
                    // connection.
                    if (read > 0)
                    {
                        /*  受信バッファに収まらない場合は保存済みデータを破棄  */
                        if (pwLen + (ulong)read > (ulong)pbyBuf.Length)
                        {
                            // If the new bytes would overflow the store, the pending bytes are
                            // dropped and only the new read is kept. For example, pwLen 3000 plus
                            // read 2000 is 5000, which exceeds 4096, so copying restarts at offset
                            // 0. A single read never exceeds 2048, so it always fits.
                            pwLen = 0;
                        }

                        /*  サーバからのコマンドを受信バッファの終端に繋ぐ    */
                        Array.Copy(recv, 0, pbyBuf, pwLen, read);
                        pwLen += (uint)read;

                        // CmdDistribution consumes every complete frame now in the buffer and
                        // reports whether any handler changed the display.
                        if (CmdDistribution())         /*  受け取ったコマンドに応じ更新   */
                        {
                            /*  OSのディスプレイの表示を書き換え    */
                            TPOutputTbl.cDirty = true;
                        }
                        // Runs after every non-empty read, even when no frame was complete.
                        DataManagement.MonitorLEDInfoSetting();
                    }
                    else
                    {
                        // Setting the flag ends this loop, and the send loop stops at its next
                        // check, but the stream and client are not closed here.
                        Common.DisConnectFlg = true;
                    }
                }
                catch (Exception ex)
                {
                    // DisConnection sets DisConnectFlg before closing. A Read that fails because
                    // the stream was closed by DisConnection on either thread is therefore
                    // ignored, and the loop just ends.
                    if (!Common.DisConnectFlg)
                    {
                        string errmsg = "受信処理エラー";
                        Console.WriteLine(errmsg);
                        log.Debug(errmsg + ex);
                        errmsg = Resources.msgConnectionDisconnected;
                        log.Error(errmsg);
                        MessageBoxUpdate(errmsg);
                        DisConnection();
                    }
                }
            }
            Console.WriteLine("受信スレッド終了");
        }



        /// <summary>
        /// 本体への送信処理
        /// </summary>
        public void ButtonDataSending()
        {
            while ((Common.DisConnectFlg == false) && (Common.SoftFinishFlg == false))
            {
                try
                {
                    // The named semaphore is looked up once and then reused. Until it exists,
                    // TryOpenExisting fails and the loop tries again immediately, without waiting.
                    if ((SemaphoreSendData != null) || Semaphore.TryOpenExisting(string.Format("semaphore{0}", Common.ExecuteNum), out SemaphoreSendData))
                    {
                        // Blocks until another party releases the semaphore; each release produces
                        // exactly one outgoing frame.
                        SemaphoreSendData.WaitOne();

                        // The flags may have changed while this thread was blocked, so they are
                        // checked again. A release made after setting either flag lets the thread
                        // leave without sending.
                        if ((Common.DisConnectFlg == true) || (Common.SoftFinishFlg == true))
                        {
                            break; ;
                        }

                        // Runs before ButtonInfo is copied, so the frame carries whatever this
                        // call leaves in TPInputTbl.ButtonInfo.
                        DataManagement.ButtonInfoGetting();

                        // The frame is 10 bytes: 0xfe, then the 9 ButtonInfo bytes copied over
                        // bytes 1–9, so all of the zero placeholders are overwritten.
                        byte[] sndData = new byte[] { 0xfe, 0x00, /* コマンドコード    */
                                                      0x00, 0x00,
                                                      0x00, 0x00,
                                                      0x00, 0x00,
                                                      0x00, 0x00 };               /*  送信データサイズ    */
                        Array.Copy(TPInputTbl.ButtonInfo, 0, sndData, 1, TPInputTbl.ButtonInfo.Length);
                        // Write errors are handled inside DataSending, so this catch only sees
                        // failures from the semaphore or the frame building.
                        DataSending(sndData);
                    }
                }
                catch (Exception ex)
                {
                    if (!Common.DisConnectFlg)
                    {
                        string errmsg = "送信処理エラー";
                        Console.WriteLine(errmsg);
                        log.Debug(errmsg + ex);
                        errmsg = Resources.msgConnectionDisconnected;
                        log.Error(errmsg);
                        MessageBoxUpdate(errmsg);
                        DisConnection();
                    }
                }
            }
            Console.WriteLine("送信スレッド終了");
        }

        /// <summary>
        /// Writes the whole array in one call. On failure it reports and disconnects unless
        /// DisConnectFlg is already set, in which case the error is expected from a closed stream.
        /// </summary>
        public void DataSending(byte[] Cmd)
        {
            try
            {
                Stream.Write(Cmd, 0, Cmd.Length);
            }
            catch (Exception ex)
            {
                if (!Common.DisConnectFlg)
                {
                    string errmsg = "送信処理エラー：Stream.Write";
                    Console.WriteLine(errmsg);
                    log.Debug(errmsg + ex);
                    errmsg = Resources.msgConnectionDisconnected;
                    log.Error(errmsg);
                    MessageBoxUpdate(errmsg);
                    DisConnection();
                }
            }
        }

        /// <summary>
        /// クライアントとの通信を切断
        /// </summary>
        public void DisConnection()
        {
            // The flags are set before the close, so exceptions this causes in the receive or send
            // thread reach catch blocks that see DisConnectFlg true and stay silent.
            Common.ConnectFlag = false;
            Common.DisConnectFlg = true;
            /* ネットワークストリームを閉じる */
            Stream.Close();
            /* TCPクライアントインスタンスを閉じる */
            Client.Close();
        }



        /// <summary>
        /// コマンド分岐処理
        /// </summary>
        /// <returns></returns>
        private bool CmdDistribution()
        {
            // The loop stops when a pass leaves pwLen unchanged, which means a handler found its
            // frame incomplete, or when fewer than 2 bytes remain. For example, with a 7-byte LED
            // frame plus 3 bytes of a line frame: pass 1 has chkLen 10, the LED handler consumes 7
            // and pwLen becomes 3. Pass 2 has chkLen 3, CmdLineAnalyze needs 4 and consumes
            // nothing, so the loop ends and the 3 bytes wait for the next read.
            bool dirty = false;
            uint chkLen = 0;   /* 処理が終了したかどうか判断するための受信バッファ位置(バイト)    */

            while (chkLen != pwLen)
            {
                /*  以降はpwLen < 2 であることはない    */
                pwLen = dataCheck(pwLen);   /*  コマンドのデータ長変化時処理    */
                // With fewer than 2 bytes there is no command code yet, and any partial byte stays
                // for the next read.
                if (pwLen < 2)
                {
                    return dirty;
                }

                chkLen = pwLen;
                // dataCheck leaves a 0xff at index 0, so byte 1 is the command code.
                switch (pbyBuf[1])
                {
                    case 20:
                        dirty |= CmdLCDAnalyze();                   /*  注：上位にdirty => あり。 下位に書くと実行されない。 Lcd更新コマンド    */
                        break;
                    case 21:
                        dirty |= CmdLineCompwAnalyze();             /*  画面行の文字単位の長さ取り込み      */
                        break;
                    case 22:
                        dirty |= CmdLineCompsAnalyze();             /*  画面行のバイト単位の長さ取り込み    */
                        break;
                    case 23:
                        dirty |= CmdAttribSet(0x40);                /*  画面の反転表示      */
                        break;
                    case 24:
                        dirty |= CmdLineAnalyze();                  /*  画面表示行コマンド  */
                        break;
                    case 26:
                        dirty |= CmdScrollAnalyze();                /*  画面スクロールコマンド  */
                        break;
                    case 28:
                        dirty |= CmdAttribSet(0x10);                /*  下線   */
                        break;
                    case 29:
                        dirty |= CmdAttribSet(0x20);                /*  点滅   */
                        break;
                    case 31:
                        dirty |= CmdLEDAnalyze();                   /*  LED更新コマンド */
                        break;
                    case 48:
                        dirty |= CmdMoveMode();                     /*  動作モード情報更新コマンド   */
                        break;
                    case 53:
                        dirty |= CmdOneStepEnd();                   /*  1ステップ終了   */
                        break;
                    default:
                        /*  2Byte分処理    */
                        pwLen -= 2;
                        Array.Copy(pbyBuf, 2, pbyBuf, 0, pwLen);
                        // Take followed by Resize builds a new 4096-byte array that keeps the
                        // first pwLen bytes and zero-fills the rest. Every handler uses this
                        // pattern after shifting the buffer.
                        pbyBuf = pbyBuf.Take((int)pwLen).ToArray();
                        Array.Resize(ref pbyBuf, 4096);
                        break;
                }
            }
            return dirty;
        }

        /// <summary>
        /// 受信バッファのデータ妥当性チェック
        /// </summary>
        /// <param name="length"></param>
        /// <returns></returns>
        private uint dataCheck(uint length)
        {
            // Discards bytes before the first 0xff and returns the new length. For known
            // fixed-size codes with a complete frame, it also looks for a 0xff inside the frame
            // body; if it finds one, the frame is treated as broken and the buffer restarts at
            // that 0xff.
            uint i;
            uint chk = 0;

            /*  STXチェック */
            for (i = 0; i < length; i++)    /*  先頭にまでにあるデータを消し去る   */
            {
                if (pbyBuf[i] == 0xff)
                {
                    if (i == 0)
                    {
                        break;
                    }
                    else
                    {
                        // The 0xff found at index i becomes index 0. For example, bytes 01 02 ff
                        // 1f with length 10 give i=2 and a new length of 8.
                        length -= i;
                        Array.Copy(pbyBuf, i, pbyBuf, 0, length);
                        pbyBuf = pbyBuf.Take((int)length).ToArray();
                        Array.Resize(ref pbyBuf, 4096);
                        break;
                    }
                }
                else if (i == (length - 1)) /*  STX全部　ないとき   */
                {
                    // No 0xff anywhere in the valid bytes, so everything is discarded. A single
                    // non-0xff byte also lands here, because i=0 equals length-1.
                    pbyBuf = Enumerable.Repeat((byte)0, 4096).ToArray();
                    length = 0;
                    return length;
                }
            }

            /*  固定長確認  */
            if (length > 1)
            {
                // chk is the number of bytes after the code to scan for a stray 0xff. It stays 0
                // when the frame is still incomplete, so a partial frame is left for its handler
                // to wait on.
                switch (pbyBuf[1])
                {
                    case 20:    /*  LCD更新コマンド    */
                        // LCD frames are never scanned, whatever their body holds.
                        chk = 0;
                        break;
                    case 21:    /*  行文字単位のLCD更新コマンド    */
                        if (length >= 6)
                        {
                            // A full 6-byte frame: bytes 2–5 are scanned.
                            chk = 4;
                        }
                        break;
                    case 22:    /*  行バイト単位のLCD更新コマンド    */
                    case 26:    /*  画面スクロールコマンド   */
                        if (length >= 5)
                        {
                            chk = 3;
                        }
                        break;
                    case 16:
                    case 23:    /*  反転設定コマンド  */
                    case 28:    /*  下線設定コマンド  */
                    case 29:    /*  点滅設定コマンド  */
                        if (length >= 9)
                        {
                            chk = 7;
                        }
                        break;
                    case 24:    /*  LCD行更新コマンド    */
                        // Frame size is the low 6 bits of byte 2 plus 4. For example, byte 2 =
                        // 0x05 gives a 9-byte frame and chk 7, which scans bytes 2–8.
                        if (length >= (uint)((pbyBuf[2] & 0x3f) + 4))
                        {
                            chk = (uint)(pbyBuf[2] & 0x3f) + 2;
                        }
                        break;
                    case 31:    /*  LED更新コマンド    */
                        if (length >= 7)
                        {
                            chk = 5;
                        }
                        break;
                    case 48:    /*  動作モード情報更新コマンド    */
                    case 53:
                        if (length >= 3)
                        {
                            // Only byte 2 is scanned, even though CmdMoveMode reads 4 bytes.
                            chk = 1;
                        }
                        break;
                    default:    /*  コマンドコードではないので終了 戻り値の長さ確認でチェック   */
                        // The length comes back unchanged, and CmdDistribution's default case then
                        // drops the two unknown bytes.
                        return length;
                }

                if (chk != 0)
                {
                    for (i = 0; i < chk; i++)
                    {
                        if (pbyBuf[i + 2] == 0xff)
                        {
                            // The 0xff at offset i+2 becomes the new start. For example, ff 1f aa
                            // bb ff… finds i=2, so the first 4 bytes are dropped.
                            Array.Copy(pbyBuf, i + 2, pbyBuf, 0, length - i - 2);
                            pbyBuf = pbyBuf.Take((int)(length - i) - 2).ToArray();
                            Array.Resize(ref pbyBuf, 4096);
                            return length - i - 2;
                        }
                    }
                }
            }
            return length;
        }   /*  dataCheck   */

        /// <summary>
        /// LCDコマンド解析
        /// </summary>
        /// <returns></returns>
        private bool CmdLCDAnalyze()
        {
            // The frame is 0xff, code, count n and n more bytes, so n+3 bytes in total. Until all
            // of them are present nothing is consumed and false is returned.
            if ((pwLen) >= (pbyBuf[2] + 3))
            {
                // Must run before MonitorModeSwitching, which reads the LCDCommand written here.
                // Both must run before the shift below, because they index pbyBuf with the frame
                // still at the front.
                LcdCmdWriting();                        /* 画面コマンド作成    */
                TPOutputTbl.cLCDComUse = true;     /* LCD画面使用    */

                MonitorModeSwitching();             /* 表示監視       */
                // pbyBuf[2] is still the count of the frame being removed, because the shift has
                // not happened yet.
                pwLen -= (uint)pbyBuf[2] + 3;
                if (pwLen != 0)
                {
                    Array.Copy(pbyBuf, pbyBuf[2] + 3, pbyBuf, 0, pwLen);
                    pbyBuf = pbyBuf.Take((int)pwLen).ToArray();
                    Array.Resize(ref pbyBuf, 4096);
                }
                return true;
            }
            return false;
        }

        /// <summary>
        /// LCD Command 作成
        /// </summary>
        private void LcdCmdWriting()
        {
            // Decodes the n-byte payload, where each 8-byte group carries 7 data bytes followed by
            // one byte holding their top bits, into plain 7-byte groups in LCDCommand.
            byte[] Data = new byte[256];
            Data = Enumerable.Repeat((byte)0, 256).ToArray();    /* ゼロクリア */

            // Copies the first n-1 payload bytes. The last payload byte is always the high-bit
            // byte of the final, possibly short, group, so it is placed separately.
            Array.Copy(pbyBuf, 3, Data, 0, (pbyBuf[2] - 1));   /* コマンドの一部をデータに入れる */

            // The number of groups, for example n=10: 9 bytes are copied, cnt = 9/8+1 = 2, and the
            // last byte goes to Data[15], slot 7 of group 2.
            long cnt = ((pbyBuf[2] - 1) / 8) + 1;          /* 転送開始(転送開始用に8で除算) */
            Data[(cnt * 8) - 1] = pbyBuf[pbyBuf[2] + 2];              /* Dataの最後:受信データ中のData部末尾 */
            // For each group, bit k of byte 7 becomes bit 7 of byte k, k = 0–6, and the 7 restored
            // bytes are appended to LCDCommand at offset idx*7.
            for (int idx = 0; idx < cnt; idx++)
            {
                /*  ビット詰め替え */
                Data[(idx * 8)] |= (byte)((Data[(idx * 8) + 7] & 0x01) << 7);
                Data[(idx * 8) + 1] |= (byte)((Data[(idx * 8) + 7] & 0x02) << 6);
                Data[(idx * 8) + 2] |= (byte)((Data[(idx * 8) + 7] & 0x04) << 5);
                Data[(idx * 8) + 3] |= (byte)((Data[(idx * 8) + 7] & 0x08) << 4);
                Data[(idx * 8) + 4] |= (byte)((Data[(idx * 8) + 7] & 0x10) << 3);
                Data[(idx * 8) + 5] |= (byte)((Data[(idx * 8) + 7] & 0x20) << 2);
                Data[(idx * 8) + 6] |= (byte)((Data[(idx * 8) + 7] & 0x40) << 1);

                Array.Copy(Data, (idx * 8), TPOutputTbl.LCDCommand, (idx * 7), 7);
            }
        }

        /// <summary>
        /// 表示モード監視
        /// </summary>
        private void MonitorModeSwitching()
        {
            // Looks at the decoded LCD write to choose cMonitorMode. It walks the target addresses
            // and returns at the first address and value that match a known case, leaving the mode
            // unchanged if none match.
            ulong addr;
            long idx;
            ulong mode;
            char cData;

            /*  データ抽出  */
            addr = TPOutputTbl.LCDCommand[2];
            // The address is little-endian in bytes 2 and 3.
            addr |= (ulong)TPOutputTbl.LCDCommand[3] << 8;
            // 'L' steps the address by 1 per item, and anything else steps it by 40, one display
            // row.
            if (TPOutputTbl.LCDCommand[5] == 'L')    /*  Lコマンド   */
            {
                mode = 1;
            }
            else    /*  Fコマンド   */
            {
                mode = 40;
            }

            cData = (char)TPOutputTbl.LCDCommand[8];
            // Iterates LCDCommand[6]-1 times; a count of 0 gives -1 and no iterations. Both addr
            // and cData advance each step, so cData is the start value plus the step number, not a
            // fresh byte from the command.
            for (idx = 0; idx < (TPOutputTbl.LCDCommand[6] - 1);
                idx++, addr += mode, cData++)
            {
                // Stops once past 0x4B17. With step 40 from 0x4AF0, the second address, 0x4B18,
                // already ends the walk.
                if (addr > 0x4B17)          //  表示領域 0x4C00 -> 0x4B00 ～ 0x4B17
                    return;

                Console.WriteLine(string.Format("{0}  {1}", addr, (byte)cData));


                switch (addr)
                {
                    case 0x4000:
                        if (cData == 0)
                        {
                            // Mode 0 is chosen only when the value at 0x4000 is zero.
                            TPOutputTbl.cMonitorMode = 0;//MELFA
                            return;
                        }
                        break;
                    case 0x4AF0:
                        if (cData == (char)0xff)    //  EMG OFF 領域
                        {
                            // Bit 6 of the first LED byte, last set by CmdLEDAnalyze, separates
                            // mode 1 from mode 4.
                            if (((TPOutputTbl.LEDOnOff[0] >> 6) & 1) == 1)
                            {
                                TPOutputTbl.cMonitorMode = 1;   //EMERGENCY
                            }
                            else
                            {
                                TPOutputTbl.cMonitorMode = 4;   //"SERVO OFF"
                            }
                            return;
                        }
                        break;
                    case 0x4B17:
                        if (cData == 1)
                        {
                            // With step 1 starting at 0x4B00, this address is reached on iteration
                            // 23, where cData is the start value plus 23.
                            TPOutputTbl.cMonitorMode = 2;       //"ROBOT"
                            return;
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// LCD行解析
        /// </summary>
        /// <returns></returns>
        private bool CmdLineAnalyze()
        {
            // The frame is 0xff, 24, b2, b3 and then the low 6 bits of b2 in text bytes, so 4 to
            // 67 bytes.
            if (pwLen >= 4)
            {
                if (pwLen >= ((pbyBuf[2] & 0x3f) + 4))
                {
                    byte row = 0;
                    byte idx;
                    byte colLen;
                    byte[] work = new byte[80];

                    // The row is the high nibble of b3. The column is b3's low nibble shifted left
                    // 2, joined with b2's top 2 bits. For example, b2=0x45 and b3=0x23 give row 2,
                    // column 13 and 5 text bytes.
                    row = (byte)(pbyBuf[3] >> 4);
                    idx = (byte)(((pbyBuf[3] << 2) | (pbyBuf[2] >> 6)) & 0x3f);
                    colLen = idx;

                    Array.Copy(pbyBuf, 4, work, 0, (pbyBuf[2] & 0x3f));
                    // work is zero-padded, and Shift_JIS folds double-byte characters into one
                    // char. The padding decodes to NUL characters, which the next line removes.
                    var tmp = Encoding.GetEncoding("Shift_JIS").GetString(work, 0, work.Length); ;
                    // Replacing the single NUL character with an empty string leaves only the
                    // decoded text.
                    tmp = new[] {
                                         Convert.ToChar(0)
                                        }.Aggregate(tmp, (s, c) => s.Replace(c.ToString(), ""));

                    /*  転送検査文字列待ち処理  */
                    foreach (char data in tmp)
                    {
                        // The row can decode as high as 15; rows 8 and above write nothing, but
                        // the frame is still consumed.
                        if (row >= 8)/*  画面からの逸脱チェック  */
                        {
                            break;
                        }

                        if (false == IsHankaku(data))    /*  全角文字処理   */
                        {
                            // A full-width character needs two cells, so it must start at column
                            // 38 or lower to leave room for the space placeholder in the next
                            // cell.
                            if (idx >= 39) /*  画面からの逸脱チェック    */
                            {
                                break;
                            }
                            TPOutputTbl.LcdItem[row][idx].cChar = data;
                            TPOutputTbl.LcdItem[row][idx].cAttrib |= 0x80;

                            idx++;
                            // The second cell of a full-width character holds a space, so later
                            // writers can tell it is a right half.
                            TPOutputTbl.LcdItem[row][idx].cChar = ' ';
                            TPOutputTbl.LcdItem[row][idx].cAttrib |= 0x80;
                        }
                        else
                        {
                            if (idx >= 40) /*  画面からの逸脱チェック    */
                            {
                                break;
                            }

                            /*  全角文字が半角後に記述された時の対応  */
                            if ((colLen == idx) && (colLen != 0) && (false == IsHankaku(TPOutputTbl.LcdItem[row][idx - 1].cChar)))
                            {
                                // When the first half-width character lands right after a
                                // full-width character, the left cell is blanked, because its
                                // right half is being overwritten.
                                TPOutputTbl.LcdItem[row][idx - 1].cChar = ' ';
                                TPOutputTbl.LcdItem[row][idx - 1].cAttrib |= 0x80;
                            }

                            TPOutputTbl.LcdItem[row][idx].cChar = data;
                            TPOutputTbl.LcdItem[row][idx].cAttrib |= 0x80;
                        }
                        idx++;
                    }
                    // The frame is reported as a change even when nothing was written because the
                    // row or column was out of range.
                    bool ret = true;
                    if (row < TPOutputTbl.cLCDLineDirty.Length)
                    {
                        TPOutputTbl.cLCDLineDirty[row] = true;   /*  行内容更新   */
                    }

                    // Removes exactly this frame, 4 plus its text length.
                    pwLen -= (uint)((pbyBuf[2] & 0x3f) + 4);
                    if (pwLen != 0)
                    {
                        Array.Copy(pbyBuf, (pbyBuf[2] & 0x3f) + 4, pbyBuf, 0, pwLen);
                        pbyBuf = pbyBuf.Take((int)pwLen).ToArray();
                        Array.Resize(ref pbyBuf, 4096);
                    }
                    return ret;
                }
            }
            return false;
        }

        /// <summary>
        /// 属性設定
        /// </summary>
        /// <param name="sType"></param>
        /// <returns></returns>
        private bool CmdAttribSet(long sType)
        {
            // The frame is 9 bytes: 0xff, code, row and six mask bytes. Bits are read LSB first: 7
            // from each of the first five mask bytes set columns 0–34, and 5 from the sixth set
            // columns 35–39.
            char[] Data = new char[pbyBuf.Length];
            uint idx = 0;
            uint cx, sidx;
            bool result = false;

            if (pwLen >= 9)
            {
                // A row above 7 touches no cells, but the frame is still consumed and true is
                // returned.
                if (pbyBuf[2] <= 7)
                {
                    TPOutputTbl.cLCDLineDirty[pbyBuf[2]] = true;            /*  指示行更新フラグ更新    */
                }

                // Widens the bytes from index 3 onward into chars, so Data[0..5] are the six mask
                // bytes.
                Array.Copy(pbyBuf, 3, Data, 0, (pbyBuf.Length - 3));

                for (cx = 0; cx < 5; cx++)                              /*  本来ここまでのデータのやり取りはない    */
                {
                    if (pbyBuf[2] > 7)
                    {
                        break;
                    }

                    for (sidx = 0; sidx < 7; sidx++)    /* 本来7文字  */
                    {
                        byte tmp = TPOutputTbl.LcdItem[pbyBuf[2]][idx].cAttrib;
                        // A set bit adds the attribute bit sType, 0x40, 0x10 or 0x20 depending on
                        // the code, and a clear bit removes it. For example, with sType 0x40 and a
                        // first mask byte of 0x05, columns 0 and 2 gain 0x40 and columns 1 and 3–6
                        // lose it.
                        if ((Data[cx] & 1) != 0)
                        {
                            TPOutputTbl.LcdItem[pbyBuf[2]][idx].cAttrib |= (byte)sType;
                        }
                        else
                        {
                            TPOutputTbl.LcdItem[pbyBuf[2]][idx].cAttrib &= (byte)~sType;
                        }

                        /*  LCDの属性に変更があったとき　＊６状態でも行に変更コマンドが無いと表示が切り替わらないことを回避    */
                        if (tmp != TPOutputTbl.LcdItem[pbyBuf[2]][idx].cAttrib)
                        {
                            // Bit 0x80 marks a cell for redraw. Here it is set only when the
                            // attribute actually changed, and it is cleared otherwise, even if an
                            // earlier frame had set it.
                            TPOutputTbl.LcdItem[pbyBuf[2]][idx].cAttrib |= 0x80;        /*  dirty    */
                        }
                        else
                        {
                            long filter = ~0x80;
                            TPOutputTbl.LcdItem[pbyBuf[2]][idx].cAttrib &= (byte)filter;  /*  そうでないときはdirtyフラグを消し去る    */
                        }
                        Data[cx] >>= 1;
                        idx++;
                    }
                }

                // After the first loop, cx is 5, so the sixth mask byte supplies columns 35–39.
                for (sidx = 0; (sidx < 5) && (pbyBuf[2] <= 7); sidx++) /* 投射1文字分の処理    */
                {
                    byte tmp = TPOutputTbl.LcdItem[pbyBuf[2]][idx].cAttrib;
                    if ((Data[cx] & 1) != 0)
                    {
                        TPOutputTbl.LcdItem[pbyBuf[2]][idx].cAttrib |= (byte)sType;
                    }
                    else
                    {
                        TPOutputTbl.LcdItem[pbyBuf[2]][idx].cAttrib &= (byte)~sType;
                    }

                    /*  LCDの属性に変更があったとき　＊６状態でも行に変更コマンドが無いと表示が切り替わらないことを回避    */
                    if (tmp != TPOutputTbl.LcdItem[pbyBuf[2]][idx].cAttrib)
                    {
                        TPOutputTbl.LcdItem[pbyBuf[2]][idx].cAttrib |= 0x80;        /*  dirty    */
                    }
                    else
                    {
                        long filter = ~0x80;
                        TPOutputTbl.LcdItem[pbyBuf[2]][idx].cAttrib &= (byte)filter; /*  そうでないときはdirtyフラグを消し去る    */
                    }
                    Data[cx] >>= 1;
                    idx++;
                }
                result = true;
                // The frame length is fixed, so 9 bytes are always removed once it is complete.
                pwLen -= 9;                                                 /*  読んだだけ取り除く  */
                if (pwLen != 0)
                {
                    Array.Copy(pbyBuf, 9, pbyBuf, 0, pwLen);
                    pbyBuf = pbyBuf.Take((int)pwLen).ToArray();
                    Array.Resize(ref pbyBuf, 4096);
                }
            }
            return result;
        }

        private bool CmdScrollAnalyze()
        {
            uint sidx;
            uint idx;
            byte dir;
            byte row;
            byte len;
            byte move;
            bool ret = false;

            if (pwLen >= 5)
            {
                // Byte 2 packs the direction in bit 7 and the first row in bits 0–6; byte 3 is the
                // shift distance and byte 4 the number of rows in the region.
                dir = (byte)(pbyBuf[2] >> 7);
                row = (byte)(pbyBuf[2] & 0x7f);
                move = pbyBuf[3];
                len = pbyBuf[4];


                // A distance of 0 blanks len rows starting at row. Only rows 0–7 are touched, and
                // each blanked cell is marked for redraw.
                if (move == 0)
                {
                    for (sidx = 0; sidx < len; sidx++)
                    {
                        if ((row + sidx >= 0) && (row + sidx <= 7))
                        {
                            for (idx = 0; idx < 40; idx++)
                            {
                                TPOutputTbl.LcdItem[row + sidx][idx].cChar = ' ';
                                TPOutputTbl.LcdItem[row + sidx][idx].cAttrib = 0x80;
                            }
                            TPOutputTbl.cLCDLineDirty[row + sidx] = true;
                        }
                    }
                    ret = true;
                }
                else if (dir == 1)
                {
                    // Downward: rows are copied bottom-first, so no source row is overwritten
                    // before it is read. For example, row=2, len=3, move=1 copies 4→5, 3→4 and
                    // 2→3, then the next loop blanks row 2.
                    for (sidx = 0; sidx < len; sidx++)
                    {
                        if ((row + len - (sidx + 1) + move >= 0) && (row + len - (sidx + 1) + move <= 7) &&
                            (row + len - (sidx + 1) >= 0) && (row + len - (sidx + 1) <= 7))
                        {
                            for (idx = 0; idx < 40; idx++)
                            {
                                TPOutputTbl.LcdItem[row + len - (sidx + 1) + move][idx].cChar =
                                    TPOutputTbl.LcdItem[row + len - (sidx + 1)][idx].cChar;
                                TPOutputTbl.LcdItem[row + len - (sidx + 1) + move][idx].cAttrib =
                                    TPOutputTbl.LcdItem[row + len - (sidx + 1)][idx].cAttrib;
                                TPOutputTbl.LcdItem[row + len - (sidx + 1) + move][idx].cAttrib |= 0x80;
                            }
                            TPOutputTbl.cLCDLineDirty[row + len - (sidx + 1) + move] = true;
                        }
                    }

                    // Blanks the vacated top rows of the region; rows at or past row+len are left
                    // alone.
                    for (sidx = 0; sidx < move; sidx++)
                    {
                        if ((row + sidx) >= 0 && (row + sidx) <= 7 && (row + sidx) < (row + len))
                        {
                            for (idx = 0; idx < 40; idx++)
                            {
                                TPOutputTbl.LcdItem[row + sidx][idx].cChar = ' ';
                                TPOutputTbl.LcdItem[row + sidx][idx].cAttrib = 0x80;
                            }
                            TPOutputTbl.cLCDLineDirty[row + sidx] = true;
                        }
                    }
                }
                else if (dir == 0)
                {
                    // Upward: rows are copied top-first. For example, row=3, len=3, move=1 copies
                    // 3→2, 4→3 and 5→4, then the next loop blanks row 5.
                    for (sidx = 0; sidx < len; sidx++)
                    {
                        if ((row - move + sidx >= 0) && (row - move + sidx <= 7) &&
                            ((row + sidx) >= 0) && ((row + sidx) <= 7))
                        {
                            for (idx = 0; idx < 40; idx++)
                            {
                                TPOutputTbl.LcdItem[row - move + sidx][idx].cChar = TPOutputTbl.LcdItem[row + sidx][idx].cChar;
                                TPOutputTbl.LcdItem[row - move + sidx][idx].cAttrib = TPOutputTbl.LcdItem[row + sidx][idx].cAttrib;
                                TPOutputTbl.LcdItem[row - move + sidx][idx].cAttrib |= 0x80;
                            }
                            TPOutputTbl.cLCDLineDirty[row - move + sidx] = true;
                        }
                    }

                    // Blanks the vacated bottom rows of the region, never going above its first
                    // row.
                    for (sidx = 0; sidx < move; sidx++)
                    {
                        if (((row + len - sidx - 1) >= 0) &&
                            ((row + len - sidx - 1) <= 7) &&
                            ((row + len - sidx - 1) >= (row)))
                        {
                            for (idx = 0; idx < 40; idx++)
                            {
                                TPOutputTbl.LcdItem[row + len - sidx - 1][idx].cChar = ' ';
                                TPOutputTbl.LcdItem[row + len - sidx - 1][idx].cAttrib = 0x80;
                            }
                            TPOutputTbl.cLCDLineDirty[row + len - (sidx + 1)] = true;
                        }
                    }
                }

                // Any complete frame counts as a change and is removed, whatever its direction bit
                // holds.
                ret = true;
            }

            if (ret)
            {
                pwLen -= 5;
                if (pwLen != 0)
                {
                    Array.Copy(pbyBuf, 5, pbyBuf, 0, pwLen);
                    pbyBuf = pbyBuf.Take((int)pwLen).ToArray();
                    Array.Resize(ref pbyBuf, 4096);

                }
            }

            return ret;


        }

        /// <summary>
        /// ＬＥＤ情報解析
        /// </summary>
        private bool CmdLEDAnalyze()
        {
            if (pwLen >= 7)
            {
                // Bytes 2–6 of the 7-byte frame become the five LED bytes; MonitorModeSwitching
                // reads bit 6 of the first one.
                Array.Copy(pbyBuf, 2, TPOutputTbl.LEDOnOff, 0, 5);
                TPOutputTbl.cLEDDirty = true;

                pwLen -= 7;
                if (pwLen != 0)
                {
                    Array.Copy(pbyBuf, 7, pbyBuf, 0, pwLen);
                    pbyBuf = pbyBuf.Take((int)pwLen).ToArray();
                    Array.Resize(ref pbyBuf, 4096);
                }
                return true;
            }

            return false;
        }

        /// <summary>
        /// 行文字単位の長さ取り込み
        /// </summary>
        /// <returns></returns>
        private bool CmdLineCompwAnalyze()
        {
            // The 6-byte frame is 0xff, 21, b2, b3 and two character bytes. It writes that one
            // pair of characters (b2 & 0x3f)/2 times from the position given by b3 and b2. For
            // example, b2=0x06 gives 3 repetitions and 6 cells.
            uint idx;
            byte row;
            byte col;
            byte[] work = new byte[80];
            bool ret = false;

            if (pwLen >= 6)
            {
                // Row and column are packed the same way as in CmdLineAnalyze.
                row = (byte)(pbyBuf[3] >> 4);
                col = (byte)(((pbyBuf[3] << 2) | (pbyBuf[2] >> 6)) & 0x3f);

                /*  1文字に変化したからbyteで表現しているので、この処理   */
                Array.Copy(pbyBuf, 4, work, 0, 2);

                /*  文字列変換  */
                string tmp = Encoding.GetEncoding("Shift_JIS").GetString(work, 0, work.Length);

                // work is zero-padded, so the decoded string always has at least two chars and
                // Substring(1, 1) has a character to read. Two half-width bytes give buf1 and
                // buf2; one double-byte character gives buf1 alone.
                char buf1 = tmp.FirstOrDefault();
                char buf2 = char.Parse(tmp.Substring(1, 1));
                for (idx = 0; idx < ((pbyBuf[2] & 0x3f) / 2); idx++)
                {
                    // Stopping at column 39 leaves room for the second cell written in each pass.
                    if ((row >= 8) || (col >= 39))
                    {
                        break;
                    }

                    TPOutputTbl.LcdItem[row][col].cChar = buf1;
                    TPOutputTbl.LcdItem[row][col].cAttrib |= 0x80;  /*  dirty  */

                    // A full-width buf1 fills its second cell with a space; otherwise buf2 goes
                    // there.
                    if (false == IsHankaku(buf1))       /*  全角文字の時   */
                    {
                        col++;

                        TPOutputTbl.LcdItem[row][col].cChar = ' ';
                        TPOutputTbl.LcdItem[row][col].cAttrib |= 0x80;  /*  dirty  */
                    }
                    else
                    {
                        col++;

                        TPOutputTbl.LcdItem[row][col].cChar = buf2;
                        TPOutputTbl.LcdItem[row][col].cAttrib |= 0x80;  /*  dirty  */
                    }
                    col++;

                    ret = true;
                    TPOutputTbl.cLCDLineDirty[row] = true;  /*  行内容更新   */
                }

                // The frame is removed even if nothing was written. CmdDistribution then sees
                // pwLen change and continues, although false is returned.
                pwLen -= 6;
                if (pwLen != 0)
                {
                    /*  6byteデータ取り出し    */
                    Array.Copy(pbyBuf, 6, pbyBuf, 0, pwLen);
                    pbyBuf = pbyBuf.Take((int)pwLen).ToArray();
                    Array.Resize(ref pbyBuf, 4096);
                }
                return ret;
            }
            return false;
        }

        /// <summary>
        /// 行バイト単位の長さ取り込み
        /// </summary>
        /// <returns></returns>
        private bool CmdLineCompsAnalyze()
        {
            // The 5-byte frame is 0xff, 22, b2, b3 and one character byte. It fills (b2 & 0x3f)
            // byte-widths of the row with that character, starting at the position packed in b3
            // and b2.
            uint idx;
            int loop;
            byte row;
            byte col;
            byte[] work = new byte[80];
            bool ret = false;

            if (pwLen >= 5)
            {
                row = (byte)(pbyBuf[3] >> 4);
                col = (byte)(((pbyBuf[3] << 2) | (pbyBuf[2] >> 6)) & 0x3f);

                // The byte is repeated the full count and then terminated with a zero; the count
                // is at most 63, so the terminator always fits in work.
                for (loop = 0; loop < (pbyBuf[2] & 0x3f); loop++)
                {
                    work[loop] = pbyBuf[4];                     /*      文字コード  */
                }
                work[loop] = 0;

                /*  文字列変換  */
                char buf1 = System.Text.Encoding.GetEncoding("Shift_JIS").GetString(work, 0, work.Length).FirstOrDefault();

                // idx counts byte widths, and a full-width character advances it by 2, so count 6
                // gives 6 half-width cells or 3 full-width pairs.
                for (idx = 0; idx < (pbyBuf[2] & 0x3f); idx++)
                {
                    if ((row >= 8) || (col >= 40))
                    {
                        break;
                    }                                       /*  範囲チェック   */

                    TPOutputTbl.LcdItem[row][col].cChar = buf1;
                    TPOutputTbl.LcdItem[row][col].cAttrib |= 0x80;  /*  更新   */

                    // The left neighbour is blanked if it is full-width. After the first pass that
                    // neighbour is a cell this loop just wrote or a space placeholder, so in
                    // practice this only affects the starting cell.
                    if ((col != 0) && (false == IsHankaku(TPOutputTbl.LcdItem[row][col - 1].cChar)))    /*  半角文字の判定  */
                    {
                        TPOutputTbl.LcdItem[row][col - 1].cChar = ' ';                  /* spaceを入れる  */
                        TPOutputTbl.LcdItem[row][col - 1].cAttrib |= 0x80;              /*  更新   */
                    }

                    if (false == IsHankaku(buf1))
                    {
                        col++;
                        // The extra advance keeps the byte count and the cell count in step for a
                        // two-cell character.
                        idx++;

                        if (col < 40)
                        {
                            TPOutputTbl.LcdItem[row][col].cChar = ' ';
                            TPOutputTbl.LcdItem[row][col].cAttrib |= 0x80;  /*  更新   */
                        }
                    }
                    col++;
                    ret = true;                        /*  更新    */
                    TPOutputTbl.cLCDLineDirty[row] = true; /*  行内容更新   */
                }

                // The fixed 5 bytes are removed even when nothing was written.
                pwLen -= 5;
                if (pwLen != 0)
                {
                    /*  5byteデータ取り出し    */
                    Array.Copy(pbyBuf, 5, pbyBuf, 0, pwLen);
                    pbyBuf = pbyBuf.Take((int)pwLen).ToArray();
                    Array.Resize(ref pbyBuf, 4096);
                }
                return ret;
            }
            return false;
        }

        /// <summary>
        /// 動作モード情報を更新
        /// </summary>
        /// <returns></returns>
        private bool CmdMoveMode()
        {
            // Needs all 4 bytes (0xff, 48, b2, b3). Each group of bits is tested in priority
            // order, and a group with no bit set leaves its field unchanged.
            if (pwLen >= 4)
            {
                // Bits 0–3 of b2 choose the mode, the lowest set bit winning. For example, b2=0x26
                // sets bits 1 and 2, giving TEACH.
                if ((pbyBuf[2] & 1) == 1)
                {
                    TPOutputTbl.moveMode.mode = MOVE_MODE.EMERGENCY_STOP;
                }
                else if (((pbyBuf[2] >> 1) & 1) == 1)
                {
                    TPOutputTbl.moveMode.mode = MOVE_MODE.TEACH;
                }
                else if (((pbyBuf[2] >> 2) & 1) == 1)
                {
                    TPOutputTbl.moveMode.mode = MOVE_MODE.TEST;
                }
                else if (((pbyBuf[2] >> 3) & 1) == 1)
                {
                    TPOutputTbl.moveMode.mode = MOVE_MODE.WORK;
                }

                if (((pbyBuf[2] >> 4) & 1) == 1)
                {
                    TPOutputTbl.moveMode.remoteControlFlg = true;
                }
                else
                {
                    TPOutputTbl.moveMode.remoteControlFlg = true;
                }

                // Bits 5–7 choose the control mode, again lowest first. In 0x26, bit 5 gives SELF.
                if (((pbyBuf[2] >> 5) & 1) == 1)
                {
                    TPOutputTbl.controlMode = CONTROL_MODE.SELF;
                }
                else if (((pbyBuf[2] >> 6) & 1) == 1)
                {
                    TPOutputTbl.controlMode = CONTROL_MODE.TOP;
                }
                else if (((pbyBuf[2] >> 7) & 1) == 1)
                {
                    TPOutputTbl.controlMode = CONTROL_MODE.OUTSIDE;
                }
                // Bit 7 of b3 sets or clears the shared SafeFenceFlg on every complete frame.
                if (((pbyBuf[3] >> 7) & 1) == 1)
                {
                    Common.SafeFenceFlg = true;
                }
                else
                {
                    Common.SafeFenceFlg = false;
                }

                pwLen -= 4;
                if (pwLen != 0)
                {
                    Array.Copy(pbyBuf, 4, pbyBuf, 0, pwLen);
                    pbyBuf = pbyBuf.Take((int)pwLen).ToArray();
                    Array.Resize(ref pbyBuf, 4096);
                }

                return true;
            }

            return false;
        }

        /// <summary>
        /// 1ステップ終了 (0xFF 0x35 and one data byte): the robot reached the route step's target
        /// </summary>
        public static bool OneStepEnd;

        /// <summary>
        /// Consumes the 3-byte frame and raises the static OneStepEnd. Nothing in this class clears
        /// that flag, so it stays true until other code resets it.
        /// </summary>
        private bool CmdOneStepEnd()
        {
            if (pwLen >= 3)
            {
                OneStepEnd = true;
                pwLen -= 3;
                if (pwLen != 0)
                {
                    Array.Copy(pbyBuf, 3, pbyBuf, 0, pwLen);
                    pbyBuf = pbyBuf.Take((int)pwLen).ToArray();
                    Array.Resize(ref pbyBuf, 4096);
                }
                return true;
            }
            return false;
        }

        /// <summary>
        /// 半角文字の判定
        /// </summary>
        /// <param name="str">判定したい文字</param>
        /// <returns></returns>
        private bool IsHankaku(char str)
        {
            bool ans = false;

            // ASCII, below 128, counts as half-width.
            if (str < 128)
            {
                ans = true;
            }
            // U+FF61–U+FF9F, the half-width katakana and punctuation forms, also count as
            // half-width. Every other character, including U+0080–U+00FF, is treated as two cells
            // wide.
            if ((str > 0xFF60) && (str < 0xFFA0))
            {
                ans = true;
            }

            return ans;
        }

        /// <summary>
        /// Receives every user-facing status message from this class. Handlers run on the thread
        /// that raised the message, which is often the receive or send loop rather than the caller
        /// of Connection.
        /// </summary>
        public event MsgBoxUpdateEventHandler MessageBoxUpdateEvent;

        public delegate void MsgBoxUpdateEventHandler(string msg);

        /// <summary>
        /// Raises the event synchronously with the given text.
        /// </summary>
        private void MessageBoxUpdate(string msg)
        {
            MessageBoxUpdateEvent(msg);
        }
    }
}
