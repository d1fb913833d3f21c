/*
 * Reads frames from the gateway socket on worker threads. getAFrame pulls one byte at a time until
 * the text built so far ends in "##", and the three public entry points wrap it. readAFrame stores
 * one frame in a TaskContext, waitAFrame keeps reading until a frame matches the expected text,
 * and frameReadLoop forwards every frame to its BTOpenLink through notifyFrame. TaskContext is the
 * only channel between the starting thread and the worker: the caller fills the in_ fields, starts
 * the thread with it and reads the out_ fields after the thread ends. A null frame means the
 * stream failed or closed.
 */
using System;
using System.Net.Sockets;
using System.Threading;
using System.Text;

using CalraVia.BtCommLib.Trace;

namespace CalraVia.BtCommLib.Communication
{
    /// <summary>
    /// Input and output record shared by the starting thread and one worker; the out_ fields are
    /// only meaningful once the worker has finished.
    /// </summary>
    class TaskContext
    {   //**ARCHIVE
        /// <summary>
        /// Message text of the LibException that BTOpenLink throws when the gateway reply matches
        /// NOT_IN_RANGE_FRM.
        /// </summary>
        public const string BT_IP_NOT_IN_RANGE_ERROR = "BT_CONN_ERR";
        //**ARCHIVE
        public string ctx_name { get; set; }

        /// <summary>
        /// The awaited frame must appear somewhere in this text; with ACK_NACK_FRM, either reply
        /// matches.
        /// </summary>
        public string in_value { get; set; }
        /// <summary>
        /// When true, waitAFrame gives up at the first frame that does not match instead of
        /// skipping it.
        /// </summary>
        public bool in_exactMD { get; set; }

        /// <summary>
        /// Every frame read, each one prefixed by "|", as in "|" + frameA + "|" + frameB.
        /// </summary>
        public string out_value { get; set; }
        public bool out_result { get; set; }
        public string out_errInd { get; set; }
        public TaskContext()
        {
            ctx_name = null;

            in_value = null;
            in_exactMD = false;

            out_value = null;
            out_result = false;
            out_errInd = null;
        }
    }
    class BTOpenFrmReaderTask
    {
        private TaskContext m_ctx;
        private NetworkStream m_ntwStr;
        private BTOpenLink m_openLink;
        
#region Constructor
        public BTOpenFrmReaderTask(NetworkStream theStream, BTOpenLink theLink)
        {
            m_ntwStr = theStream;
            m_openLink = theLink;
        }
#endregion
#region private methods
        const int FrmBufSize = 100;
        // Single shared read buffer and output builder
        byte[] m_frmBuf = new byte[FrmBufSize];
        /// <summary>
        /// Lives across calls so that an unfinished frame is kept. It is replaced with an empty
        /// builder only once a frame ending in "##" is complete, so after a read error or a closed
        /// stream the partial text stays here.
        /// </summary>
        StringBuilder m_frmBld = new StringBuilder();

        private static BTLibLogger logger = BTLibLogger.createLogger("BTOpenFrmReaderTask");
        
        private string getAFrame()
        {
            string ret = null;
            bool frameAvailable = false;
            int recBuffSize = 0;
            logger.Debug("getAFrame service invoked on Thread ..." + Thread.CurrentThread.Name);
            try
            {
                // Collect input buffer until available
                do
                {
                    // Reading a single byte leaves any bytes after the "##" in the socket for the
                    // next reader task. Each BTOpenLink wait creates a fresh task with its own
                    // builder, so those bytes would otherwise be lost.
                    recBuffSize = m_ntwStr.Read(m_frmBuf, 0, 1);
                    if (recBuffSize > 0)
                    {
                        m_frmBld.AppendFormat("{0}"
                                        , Encoding.ASCII.GetString(m_frmBuf, 0, recBuffSize)
                                        );
                        ret = m_frmBld.ToString();
                        // The end check runs after every byte, so a frame ends at the first "##"
                        // seen.
                        if (ret.EndsWith("##"))
                        {
                            // A complete frame available, reset the buffer and exit the loop
                            m_frmBld = new StringBuilder();
                            frameAvailable = true;
                            logger.Debug("getAFrame frame available: " + ret);
                        }
                    }
                    else
                    {
                        // Zero bytes: the gateway closed the socket, so no frame will come.
                        ret = null;
                        break;
                    }
                } while (!frameAvailable);
            }
            catch (System.IO.IOException e1)
            {
                logger.Debug("getAFrame ERROR_IOExc: " + e1);
                ret = null;
            }
            catch (System.ObjectDisposedException e2)
            {
                logger.Debug("getAFrame ERROR_ObjDispE: " + e2);
                ret = null;
            }
            return ret;
        }
#endregion
#region public interfaces

        /// <summary>
        /// Worker entry point for reading one frame: out_result is true exactly when getAFrame
        /// returned text.
        /// </summary>
        public void readAFrame(object data)
        {
            /*
             * Called in a thread
             * */
            m_ctx = (TaskContext)data;
            logger.Debug("readAFrame service invoked ...");
            try
            {
                m_ctx.out_value = getAFrame();
                if (m_ctx.out_value != null)
                {
                    m_ctx.out_result = true;
                }
                else
                {
                    m_ctx.out_result = false;
                }
            }
            catch (ThreadAbortException e)
            {
                logger.Debug("readAFrame thread aborted ..." + e);
                m_ctx.out_result = false;
                m_ctx.out_value = null;
                throw e;
            }
            finally
            {
                logger.Debug("readAFrame service ended");
            }
        }
        /// <summary>
        /// Also passes the final null to notifyFrame before leaving, which is how the link learns
        /// that the channel is down. After each frame it sleeps 500 ms before reading again.
        /// </summary>
        public void frameReadLoop(object data)
        {
            string frame = null;
            logger.Debug("Start frameRead Loop ...");
            /*
             * Called in a thread
             * */
            while (true) 
            {
                frame = this.getAFrame();
                m_openLink.notifyFrame(frame);
                if (frame == null) break;
                Thread.Sleep(500);
            }
            
        }

        /// <summary>
        /// Reads until a frame occurs inside in_value or a read fails; frames that do not match are
        /// skipped unless in_exactMD is set. Example: with in_value set to ACK_NACK_FRM and NACK
        /// arriving first, NACK is contained, so the loop ends with out_result true and out_value
        /// "|" + NACK, and the caller then tells ACK from NACK.
        /// </summary>
        public void waitAFrame(object data)
        {
            /*
             * Called in a thread
             * */
            m_ctx = (TaskContext)data;
            
            string frame = null;
            bool finished = false;
            
            logger.Debug("waitAFrame service invoked ..."+m_ctx.ctx_name);
            try
            {
                // Reset so that the outcome reflects only this run.
                m_ctx.out_value = null;
                m_ctx.out_result = false;
                do
                {
                    frame = this.getAFrame();
                    if (frame != null)
                    {
                        logger.Debug("Waiting the frame: " + m_ctx.in_value + "  Got the frame: " + frame);
                        m_ctx.out_value = m_ctx.out_value + "|" + frame;
                        // This is a substring test against in_value, not an equality test, so a
                        // frame equal to any part of in_value counts as a match.
                        if (m_ctx.in_value.Contains(frame))
                        {
                            finished = true;
                            m_ctx.out_result = true;
                        }
                        else if (m_ctx.in_exactMD == true) 
                        {
                            finished = true;
                            m_ctx.out_result = false;
                        }
                    }
                    else 
                    {   // frame NULL, some error has occurred
                        logger.Debug("waitAFrame reading error ");
                        // out_result stays false, but any frames already collected remain in
                        // out_value.
                        finished = true;
                    }
                } while (finished == false);
                logger.Debug("waitAFrame ended Frame received: " + m_ctx.out_value);
            }
            catch (ThreadAbortException e)
            {    
                logger.Debug("Thread Aborted: " + e);
                m_ctx.out_result = false;
                return;
            }
            finally
            {
                logger.Debug("waitAFrame service ended");
            }
            
        }
    }
#endregion
}
