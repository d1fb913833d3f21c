/*
 * Manages one TCP link to the gateway in one of three channel modes. connect opens the socket and
 * runs the doConnect handshake (wait for an ACK, send the channel frame, wait for a second ACK).
 * In MON mode it then starts a background reader that pushes frames and link-down notices out
 * through notifyFrame and the events. In CMD and CMD_ASY modes sendAFrame writes frames itself;
 * CMD also waits up to 5 seconds on a worker thread for an ACK or NACK and, when no reply comes,
 * resets the link and retries once. m_conSts, m_firstCon and the stored IP and port are shared by
 * these paths and decide when a reconnect is tried.
 */
using System;
using System.Linq;
using System.Text;
using System.Threading;
using System.Net.Sockets;
using System.Text.RegularExpressions;

using CalraVia.BtCommLib.Exceptions;
using CalraVia.BtCommLib.Trace;

namespace CalraVia.BtCommLib.Communication
{
    /**
     * Class management of an IBT connection, returning a reading thread
     * on about the open frame operations.
     * Implement the two channel connection modalities (CMD/MON).
     * */
    class BTOpenLink
    {
        #region Enumerations and Delegates
        /// <summary>
        /// CMD waits for an ACK or NACK after each send, CMD_ASY sends without waiting, and MON
        /// only receives; CMD and CMD_ASY both open with CMDCHAN_FRM.
        /// </summary>
        public enum ConnMode
        {
            CMD = 0,
            MON = 1,
            CMD_ASY = 2
        }
        /// <summary>
        /// T_OUT means the worker was still running when the join timed out; KO covers a failed or
        /// unmatched read and also the case where no wait could be started.
        /// </summary>
        private enum WaitResult
        {
            KO = 0, 
            OK = 1,
            T_OUT = 3
        }
        #endregion
        #region Private properties

        private static BTLibLogger logger = BTLibLogger.createLogger("BTOpenLink");
        
        private TcpClient m_openCli = null;
        /// <summary>
        /// Channel request frame, chosen by doConnect from the mode.
        /// </summary>
        private string m_chanFrame = null;
        private string m_theIP = null;
        private int m_thePORT = 0;
        private ConnMode m_chanMode = ConnMode.CMD;
        /// <summary>
        /// Worker of the wait in progress; while it is not null, waitAFrame starts no new wait and
        /// returns KO.
        /// </summary>
        private Thread m_wrkThread = null;
        private Thread m_readerThread = null;
        
        /// <summary>
        /// Set only after a complete handshake; cleared by disconnect, by a failed write and by
        /// notifyFrame when the reader sees the stream end.
        /// </summary>
        private bool m_conSts = false;
        /// <summary>
        /// Set after the first successful connect and never cleared in this class. sendAFrame
        /// therefore tries reConnect only once a connect has succeeded, when m_theIP and m_thePORT
        /// hold its endpoint.
        /// </summary>
        private bool m_firstCon = false;

        #endregion
        #region Events
        /*
         * Events raised by the Open Raw Stream
         * */
        public delegate void monChanDownEveDlg();
        public delegate void monFrameEveDlg(object openRawFrame);

        /// <summary>
        /// monFrameEve is invoked without a null check, so it needs a handler before a MON
        /// connect; monChanDownEve may have none.
        /// </summary>
        public event monChanDownEveDlg monChanDownEve;
        public event monFrameEveDlg monFrameEve;
        #endregion;
        #region Event handler
        /// <summary>
        /// Runs on the reader thread, so the handlers of both events run there too; a null frame is
        /// the reader's end-of-stream signal.
        /// </summary>
        public void notifyFrame(string theFrame)
        {
            if (theFrame == null)
            {
                logger.Debug(String.Format("Channel: {0} is DOWN !", this.m_chanMode));
                m_conSts = false;
                monChanDownEve?.Invoke();
            }
            else
            {
                logger.Debug(String.Format("Received Frame: {0} on Channel: {1}", theFrame, this.m_chanMode));
                if (m_chanMode == ConnMode.MON)
                {   // sent raw event only on MON channel
                    monFrameEve(theFrame);
                }
            }

        }
        #endregion
        #region Public methods
        #region Constructor
        public BTOpenLink()
        {
            this.m_wrkThread = null;
            this.m_firstCon = false;
        }
        #endregion

        /// <summary>
        /// Returns false for a host name (only an IP literal passes TryParse), for a failed TCP
        /// connect and for a failed handshake. A LibException from doConnect, raised when the
        /// gateway reports the IP out of range, is logged and passed on to the caller.
        /// </summary>
        public bool connect(ConnMode theMode, string theIp, int thePort)
        {
            logger.Info(String.Format("Start connection procedure for chan: {0}, on Gateway: {1}, Port: {2} "
                , theMode, theIp, thePort));
            bool retVal = false;
            BTOpenLink.ConnMode theModeInt;

            theModeInt = theMode;
            m_chanMode = theModeInt;
            // A new connection gets its own reader: the old reader and socket go first.
            stopReadLoop();
            if (m_openCli != null) m_openCli.Close();
            m_openCli = new TcpClient();
            
            try
            {
                System.Net.IPAddress ip;
                if (System.Net.IPAddress.TryParse(theIp, out ip))
                {
                    m_openCli.Connect(theIp, thePort);
                    if (doConnect())
                    {
                        retVal = true;
                        m_conSts = true;
                        // The endpoint is stored only on success, so reConnect always reuses the
                        // last endpoint that completed a handshake.
                        m_theIP = theIp;
                        m_thePORT = thePort;
                        m_firstCon = true;
                        // Only MON reads continuously; CMD channels read their replies on demand
                        // inside waitAFrame.
                        if (m_chanMode == ConnMode.MON)
                        {   // Activate the read loop
                            this.startReadLoop();
                        }
                    }
                    else
                    {
                        retVal = false;
                    }

                }
                else
                {
                    retVal = false;
                }
                if (retVal == true)
                    logger.Info(String.Format("Connection procedure for chan: {0}, on Gateway: {1}, Port: {2} Ended with: {3}", theMode, theIp, thePort, "Success !"));
                else
                    logger.Error(String.Format("Connection procedure for chan: {0}, on Gateway: {1}, Port: {2} Ended with: {3}", theMode, theIp, thePort, "ERROR !!"));
            }
            catch (SystemException e)
            {
                logger.Error(String.Format("Connection procedure for chan: {0}, on Gateway: {1}, Port: {2} Ended with: {3}"
                                                        , theMode, theIp, thePort, "ERROR !!"));
                logger.Debug("Connect error exception details: " + e);
                retVal = false;
            }
            catch (CalraVia.BtCommLib.Exceptions.LibException e2) 
            {
                logger.Error(String.Format("Connection procedure for chan: {0}, on Gateway: {1}, Port: {2} Ended with: {3}"
                                                        , theMode, theIp, thePort, "ERROR, IP not in range !!"));
                retVal = false;
                throw e2;
            }
            return retVal;
        }
        /// <summary>
        /// Keeps the mode, the endpoint and m_firstCon, which reConnect and the retry in sendAFrame
        /// depend on.
        /// </summary>
        public void disconnect()
        {
            logger.Info("Disconnecting from Gateway: " + m_theIP + "  Port: " + m_thePORT);
            if (m_wrkThread != null) m_wrkThread.Abort();
            if (m_readerThread != null) m_readerThread.Abort();
            if (m_openCli != null) m_openCli.Close();
            m_openCli = null;
            m_wrkThread = null;
            m_readerThread = null;
            m_conSts = false;
        }
        /// <summary>
        /// Returns true when the frame was written and, in CMD mode, the collected reply contains
        /// ACK_FRM; replayFrames receives the "|"-joined frames read. retryMode true marks the
        /// single retry, so recursion stops after one extra attempt.
        /// </summary>
        public bool sendAFrame(string theFrame, out string replayFrames, bool retryMode)
        {
            bool retVal = false;
            const int timeOut = 5;
            string localStr;
            replayFrames = null;

            logger.Debug("sendAFrame service invoked with frame: " + theFrame + " on chan: " + m_chanMode);
            // Test if available
            if ((m_chanMode == ConnMode.MON) && (m_conSts == true))
            {   
                return false;
            }
            retVal = this.writeFrame(theFrame);
            if (retVal == false)
            {
                logger.Debug("Channel connection is down try to connect: " + m_chanMode);
                // Reconnects only if the link is marked down and has connected once before;
                // otherwise the failed write stands.
                if (m_conSts == false && m_firstCon == true)
                {
                    if (reConnect())
                    {
                        retVal = this.writeFrame(theFrame);
                    }
                    else
                    {
                        retVal = false;
                    }
                }
            }
            if (m_chanMode == ConnMode.CMD_ASY && retVal)
            {   // Asyncronus modality: NO ACK expected
                retVal = true;
            }
            else if (m_chanMode == ConnMode.CMD)
            {   // Only for CMD channel
                // Waits 5 seconds, and exactMatch false lets unrelated frames that arrive first be
                // skipped.
                if (this.waitAFrame(BTOpenConstFrame.ACK_NACK_FRM, timeOut, false, out localStr) == WaitResult.OK)
                {
                    replayFrames = localStr;
                    // ACK_NACK_FRM accepts either reply, so this check tells them apart: a NACK
                    // gives false, with the reply still in replayFrames.
                    if (replayFrames.Contains(BTOpenConstFrame.ACK_FRM))
                    {
                        retVal = true;
                    }
                    else
                    { 
                        retVal = false; 
                    }
                }
                else if (retryMode)
                {
                    retVal = false;
                }
                else
                {   // Reset the link and try once more
                    // After disconnect m_openCli is null, so in the retry the first writeFrame
                    // fails. With m_firstCon set, that triggers reConnect and a second write
                    // before the wait runs again.
                    this.disconnect();
                    retVal = this.sendAFrame(theFrame, out localStr, true);
                    replayFrames = localStr;
                }
            }
            return retVal;      
        }
        public bool isConnected()
        {
            return m_conSts;
        }
        #endregion
        #region Private methods
        /// <summary>
        /// GetStream throws for a null, closed or unconnected client; each of these is a
        /// SystemException here and gives null.
        /// </summary>
        private NetworkStream getNetwStream() 
        {
            NetworkStream retVal = null;
            try 
            { 
                retVal = m_openCli.GetStream(); 
            }
            catch(System.SystemException)
            {
                logger.Debug("Network Stream for Channel: " + m_chanMode+"  no longer available");
                return retVal;
            }
            return retVal;
        }
#region Private methods for data processing
        /// <summary>
        /// timeOut is in seconds, so 5 becomes 5000 ms. Runs BTOpenFrmReaderTask.waitAFrame on a
        /// background thread, joins it for that long and turns its TaskContext into the result. On
        /// KO the frames read so far are still returned, which doConnect needs to spot the
        /// not-in-range reply.
        /// </summary>
        private BTOpenLink.WaitResult waitAFrame(string theFrame, int timeOut, bool exactMatch, out string collectedFrames)
        {
            BTOpenLink.WaitResult replyRes=BTOpenLink.WaitResult.KO;
            int msTout = timeOut * 1000;
            collectedFrames = null;

            logger.Debug("waitAFrame service invoked for frame: " + theFrame 
                        + " with TimeOut: " + timeOut + " Sec. and ExactMatchMode: "+exactMatch);
            // Check for net stream
            NetworkStream str=this.getNetwStream();
            
            // Only one wait runs at a time, and none runs without a stream.
            if (m_wrkThread == null && str != null)
            {
                // Activate a frame parser
                m_wrkThread = new Thread(new ParameterizedThreadStart(new BTOpenFrmReaderTask(m_openCli.GetStream(), this).waitAFrame));
                m_wrkThread.Name = "waitFrameTask";
                m_wrkThread.IsBackground = true; // default value is false
                TaskContext taskContext = new TaskContext();
                taskContext.ctx_name = "waitFrameTask:" + m_chanMode;
                taskContext.in_value = theFrame;
                taskContext.in_exactMD = exactMatch;
                m_wrkThread.Start(taskContext);

                m_wrkThread.Join(msTout);
                logger.Debug("waitAFrame service End, Return to original Thread, result: "+taskContext.out_value);
                // If the worker finished in time, the outcome comes from its context; if it is
                // still alive, it is aborted and T_OUT is returned. m_wrkThread is cleared in both
                // cases so the next wait can start.
                if (!m_wrkThread.IsAlive)
                {
                    m_wrkThread = null;
                    if (taskContext.out_result == true)
                    {
                        logger.Debug("waitAFrame service success");
                        collectedFrames = taskContext.out_value;
                        replyRes = WaitResult.OK;
                    }
                    else
                    {
                        logger.Debug("waitAFrame service failed !!");
                        replyRes = WaitResult.KO; 
                        if (taskContext.out_value != null) 
                        {
                            collectedFrames = taskContext.out_value;
                        }
                    }
                }
                else
                {
                    logger.Debug("waitAFrame service Timeout !!");
                    m_wrkThread.Abort();
                    m_wrkThread = null;
                    replyRes = WaitResult.T_OUT;
                }
            }
            else
            {
                replyRes = WaitResult.KO;
            }

            return replyRes;
        }
        /// <summary>
        /// Any SystemException, including the one from a null m_openCli after disconnect, returns
        /// false and marks the link down, which is what lets sendAFrame try reConnect.
        /// </summary>
        private bool writeFrame(string theFrame)
        {
            bool retVal = false;

            logger.Debug("writeFrame service Invoked with Frame: " + theFrame);
            try
            {
                byte[] buffer = Encoding.ASCII.GetBytes(theFrame);
                m_openCli.GetStream().Write(buffer, 0, buffer.Length);
                retVal = true;
            }
            catch (SystemException e)
            {
                logger.Error("writeFrame service error" + e);
                retVal = false;
                m_conSts = false;
            }
            return retVal;
        }
        /// <summary>
        /// Uses the mode and endpoint kept from the last successful connect; connect can still
        /// throw LibException.
        /// </summary>
        private bool reConnect()
        {
            logger.Info("Reconnect procedure invoked ...");
            this.disconnect();
            return this.connect(this.m_chanMode, m_theIP, m_thePORT);
        }
        /// <summary>
        /// Both waits use exactMatch and 30 seconds, so any frame other than ACK_FRM ends a wait at
        /// once with KO.
        /// </summary>
        private bool doConnect()
        {
            string waitRes = null;
            bool retVal = false;

            logger.Debug("doConnect procedure invoked ...");
            // Determin the channel string Frame
            if (m_chanMode == ConnMode.CMD
             || m_chanMode == ConnMode.CMD_ASY)
            {
                m_chanFrame = BTOpenConstFrame.CMDCHAN_FRM;
            }
            else
            {
                m_chanFrame = BTOpenConstFrame.MONCHAN_FRM;
            }
            
            // Wait the first ACK
            if (this.waitAFrame(BTOpenConstFrame.ACK_FRM, 30, true, out waitRes)==WaitResult.OK)
            {
                // Send the Channel connection request
                if (this.writeFrame(m_chanFrame))
                {
                    // Wait the Second ACK
                    if (this.waitAFrame(BTOpenConstFrame.ACK_FRM, 30, true, out waitRes) == WaitResult.OK)
                    {
                        retVal = true;
                    }
                    else
                    {
                        // A reply made of "*#", two or more digits and "##", found anywhere in the
                        // collected frames, means the gateway refused this IP. NACK_FRM does not
                        // match, since a "*" follows its "*#".
                        if (Regex.IsMatch(waitRes.ToString(), BTOpenConstFrame.NOT_IN_RANGE_FRM))
                        {
                            logger.Debug("Waiting for channel mode:" + m_chanMode + " confirmation failed, IP not in range !!");
                            throw new LibException(TaskContext.BT_IP_NOT_IN_RANGE_ERROR);
                        }
                        else
                        {
                            logger.Debug("Waiting for channel mode:" + m_chanMode + " confirmation failed !!");
                        }
                    }
                }
                else
                {
                    logger.Debug("Write channel mode failed !!!");
                }
            }
            else
            {
                logger.Debug("Waiting for initial ACK Failed !!!");
            }
            if (retVal == true)
            {
                logger.Debug("doConnect procedure invoked ended with success !");
            }
            return retVal;
        }

        /// <summary>
        /// Does nothing if a reader already exists; the thread is a background thread, so it does
        /// not keep the process alive.
        /// </summary>
        private void startReadLoop()
        {
            if (m_readerThread == null)
            {
                logger.Debug("Start read Thread for chan: "+this.m_chanMode);
                // Activate a reading frame parser
                m_readerThread = new Thread(new ParameterizedThreadStart(new BTOpenFrmReaderTask(m_openCli.GetStream(), this).frameReadLoop));
                m_readerThread.Name = "frameReadLoop";
                m_readerThread.IsBackground = true; // default value is false
                m_readerThread.Start();
            }
        }

        /// <summary>
        /// Clears the field even if the thread had already ended, so startReadLoop can create a new
        /// one.
        /// </summary>
        private void stopReadLoop()
        {
            logger.Debug("Stop read Thread for chan: " + this.m_chanMode);
            if (m_readerThread != null)
            {
                if (m_readerThread.IsAlive)
                {
                    m_readerThread.Abort();
                }
            }
            m_readerThread = null;
        }
        
#endregion
#endregion
    }
}
