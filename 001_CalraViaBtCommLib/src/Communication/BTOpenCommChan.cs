using System;
using System.Collections.Generic;
using System.Threading;
using System.Timers;
using CalraVia.BtCommLib.Domain.LowLevel;
using CalraVia.BtCommLib.Exceptions;
using CalraVia.BtCommLib.Handlers;
using CalraVia.BtCommLib.Trace;
namespace CalraVia.BtCommLib.Communication
{
    /// <summary>
    /// Channel over two links to the gateway: a command link for requests and a monitor link whose
    /// frames become typed event messages. A 20 second timer sends keep-alive frames and reconnects
    /// with the last parameters.
    /// </summary>
    public class BTOpenCommChan : IBTCommChan
    {
        //LOGGER
        private static BTLibLogger logger = BTLibLogger.createLogger("BTOpenCommChan");

        // Map that links type of Open Messages with Event Handler
        // Client registers event handlers using HandleEvents methods

        private Dictionary<string, Type> eventsToHandle = new Dictionary<string, Type>();

        // Request Handle used to handle Open Request
        private BTOpenRequestHandler openReqHnd = new BTOpenRequestHandler();

        // Event Handle used to handle Open Events
        private BTOpenEventHandler openEvHnd = new BTOpenEventHandler();

        private string m_connMode;
        private string m_IP;
        private int m_PORT;

        // Parameters of the last connection, used to reconnect
        private BTCommChanPar theChanParTmp;

        // Command Link
        private BTOpenLink m_comLink = new BTOpenLink();

        // Monitor Link
        private BTOpenLink m_monLink = new BTOpenLink();

        /// <summary>
        /// Interval is in milliseconds, so a keep-alive fires every 20 seconds once connect
        /// succeeds, until disconnect stops it.
        /// </summary>
        System.Timers.Timer keepalive = new System.Timers.Timer(20000);

        /// <summary>
        /// Default Constructor
        /// </summary>
        public BTOpenCommChan()
        {

        }

        /// <summary>
        /// Connect using an Open Channel
        /// </summary>
        /// <param name="theChanPar">Channel Parameters</param>
        /// <returns>Communication Error</returns>
        public override BTCommErr connect(BTCommChanPar theChanPar)
        {
            // Saved before anything can fail so KeepAlive can retry with the same parameters.
            theChanParTmp = theChanPar ;
            BTCommErr error = null;

            try
            {
                // MODE, IP and PORT are read before the already-connected check because
                // isConnected needs m_connMode; a missing or non-numeric PORT throws a format
                // exception, which the LibException handler does not catch.
                m_connMode = theChanPar.getConnPar("MODE");
                m_IP = theChanPar.getConnPar("IP");
                m_PORT = Convert.ToInt32(theChanPar.getConnPar("PORT"));
                bool connected = true;
                // Check if Connected 
                if (isConnected()) return new BTCommErr(BTCommErr.m_errorType.e_AlreadyConnected);
                // Else Connect
                // Check Connection Mode
                if (m_connMode.Equals("RW"))
                {
                    // With a mode other than "RW" or "RW_ASY" no command link is opened and only
                    // the monitor link is connected.
                    connected = connected && m_comLink.connect(BTOpenLink.ConnMode.CMD, m_IP, m_PORT);
                }
                else if (m_connMode.Equals(("RW_ASY")))
                {
                    connected = connected && m_comLink.connect(BTOpenLink.ConnMode.CMD_ASY, m_IP, m_PORT);
                }
                // Removing before adding keeps a single subscription across repeated connect
                // calls, so each monitor frame is delivered once.
                m_monLink.monFrameEve -= new BTOpenLink.monFrameEveDlg(onMonEventReceive);
                m_monLink.monFrameEve += new BTOpenLink.monFrameEveDlg(onMonEventReceive);
                connected = connected && m_monLink.connect(BTOpenLink.ConnMode.MON, m_IP, m_PORT);

                // On any partial failure both links are closed, so a half-open pair is never left
                // behind.
                if (connected == false)
                {
                    m_comLink.disconnect();
                    m_monLink.disconnect();
                    error = new BTCommErr(BTCommErr.m_errorType.e_NotConnected);
                    logger.Error("Error connecting Gateway: " + m_IP + "Port: " + m_PORT);
                }
                else
                {
                    error = new BTCommErr(BTCommErr.m_errorType.e_NoError);
                    logger.Error("Successful Connection to Gateway: " + m_IP + "Port: " + m_PORT);
                    // Same remove-then-add pattern: reconnecting from KeepAlive must not stack
                    // extra timer handlers.
                    keepalive.Elapsed -= KeepAlive;
                    keepalive.Elapsed += KeepAlive;
                    keepalive.Start();
                }
            }
            catch (LibException e)
            {
                // The exception message text is the only way a range error is told apart from
                // other link failures.
                if (e.Message.Equals("BT_CONN_ERR"))
                {
                    error = new BTCommErr(BTCommErr.m_errorType.e_NotInRange);
                    logger.Error("Error connecting Gateway: " + m_IP + "Port: " + m_PORT + ", IP not in range");
                }
                else
                {
                    error = new BTCommErr(BTCommErr.m_errorType.e_NotConnected);
                    logger.Error("Error connecting Gateway: " + m_IP + "Port: " + m_PORT);
                }
                m_comLink.disconnect();
                m_monLink.disconnect();
            }

            return error;
        }
        /// <summary>
        /// Disconnect
        /// </summary>
        public override void disconnect()
        {
            keepalive.Stop();
            m_comLink.disconnect();
            m_monLink.disconnect();
            
        }
        /// <summary>
        /// Send Keep Alive
        /// </summary>
        /// <param name="source"></param>
        /// <param name="e"></param>
        public void KeepAlive(object source, System.Timers.ElapsedEventArgs e)
        {

            // Runs on a thread-pool thread each timer tick, possibly at the same time as caller
            // sends on the same command link.
            String response = "";
            String sendMessage = "*#13**15##";

            // Reconnects first; if that fails the send below still runs and only the send failure
            // is logged.
            if (this.isConnected() == false)
            {
                 connect(this.theChanParTmp);
            }
            if (m_comLink.sendAFrame(sendMessage, out response, false))
            {
                BTCommErr error = new BTCommErr(BTCommErr.m_errorType.e_NoError);
             }
            else
            {
                BTCommErr error = new BTCommErr(BTCommErr.m_errorType.e_UnableSendFrame);
                logger.Error("Error Sending message:  " + sendMessage);
             }
        }
        /// <summary>
        /// It return true if Command and Monitor Channel are connected: otherwise it returns false
        /// </summary>
        /// <returns>If Command and Monitor Channel are connected it returns true, otherwise false</returns>
        public override bool isConnected()
        {
            bool result = false;
            // Throws if m_connMode is null, which it is until connect has read MODE.
            if (this.m_connMode.Contains("RW"))
                result = m_comLink.isConnected() && m_monLink.isConnected();
            else
                result = m_monLink.isConnected();

            return result;

        }
        /// <summary>
        /// Override Method used to receive message coming from level up. 
        /// This Method is used in Fire and Forget
        /// </summary>
        /// <param name="theMsg"></param>
        /// <returns></returns>
        public override BTCommErr Send(object theMsg)
        {
            BTCommErr result = null;
            String response = "";

            // The frame is built before the connection check, so a build cost is paid even when
            // the send is refused.
            string message = openReqHnd.HandleRequest(theMsg);

            // Connection is checked before the null frame, so a disconnected channel reports
            // e_ConnNotAvailable even for an unbuildable message.
            if (!isConnected()) return new BTCommErr(BTCommErr.m_errorType.e_ConnNotAvailable);

            if (message == null) return new BTCommErr(BTCommErr.m_errorType.e_UnableBuilOpenFrame);

            if (m_comLink.sendAFrame(message, out response, false))
            {
                result = new BTCommErr(BTCommErr.m_errorType.e_NoError);
            }
            else
            {
                result = new BTCommErr(BTCommErr.m_errorType.e_UnableSendFrame);
                logger.Error("Error Sending message:  " + theMsg);
            }
            return result;
        }
        /// <summary>
        /// Sent open Frame.
        /// This Method is used in Request-Response mode.
        /// TheMsg is the open frame directly sent.
        /// </summary>
        /// <param name="theMsg"> Open Frame</param>
        /// <param name="theResult">The Open Responses</param>
        /// <returns>Communication Error</returns>
        public override BTCommErr Send(string theMsg, out List<string> theResult)
        {

            BTCommErr result = null;
            string response = "";
            // theResult is always a non-null list on return, and holds NACK_FRM on a null frame or
            // failed send but stays empty when disconnected.
            theResult = null;
            string message = theMsg;
            theResult = new List<string>();

            //Test Connection Status
            if (!isConnected()) return new BTCommErr(BTCommErr.m_errorType.e_ConnNotAvailable);
            // Check
            if (message == null)
            {
                theResult.Add(BTOpenConstFrame.NACK_FRM);
                return new BTCommErr(BTCommErr.m_errorType.e_MissedOpenFrame);
            }
            if (m_comLink.sendAFrame(message, out response, false))
            {
                if (response != null)
                {
                    // The reply may carry several frames joined by '|'; empty pieces are dropped,
                    // so "A||B|" gives two entries.
                    foreach (string token in response.Split(new char[1] { '|' }, StringSplitOptions.RemoveEmptyEntries))
                    {
                        theResult.Add(token);
                    }
                }
                result = new BTCommErr(BTCommErr.m_errorType.e_NoError);
            }
            else
            {
                result = new BTCommErr(BTCommErr.m_errorType.e_UnableSendFrame);
                logger.Error("Error Sending message:  " + theMsg);
                theResult.Add(BTOpenConstFrame.NACK_FRM);
            }
            return result;

        }
        /// <summary>
        /// Send High Level Message as an object to Channel.
        /// This Method is used in Request-Response mode.
        /// TheMsg is the high level message incapsulated in the require.
        /// </summary>
        /// <param name="theMsg"></param>
        /// <param name="theResult"></param>
        /// <returns></returns>
        public override BTCommErr Send(object theMsg, out List<object> theResult)
        {

            BTCommErr result = null;
            string response = "";
            theResult = null;

            // Stays an empty list when disconnected, on a build failure or when the reply is null.
            theResult = new List<object>();

            string message = openReqHnd.HandleRequest(theMsg);

            //Test Connection Status
            if (!isConnected()) return new BTCommErr(BTCommErr.m_errorType.e_ConnNotAvailable);
            // Check
            if (message == null) return new BTCommErr(BTCommErr.m_errorType.e_UnableBuilOpenFrame);

            if (m_comLink.sendAFrame(message, out response, false))
            {
                if (response != null)
                {
                    //Execute Response
                    theResult = openEvHnd.DissectFrames(this.eventsToHandle, response, '|');
                }
                result = new BTCommErr(BTCommErr.m_errorType.e_NoError);
            }
            else
            {
                result = new BTCommErr(BTCommErr.m_errorType.e_UnableSendFrame);
                logger.Error("Error Sending message:  " + theMsg);
            }
            return result;

        }

        //Channel API methods related to Event Handlers

        /// <summary>
        /// Register a Client Event Manager
        /// </summary>
        /// <param name="type"></param>
        /// <param name="targetEventMsg"></param>
        public override void HandleEvent(string type, Type targetEventMsg)
        {
            // Dictionary.Add throws ArgumentException if the type is already registered; remove it
            // first to replace a handler.
            eventsToHandle.Add(type, targetEventMsg);
        }

        /// <summary>
        /// Deregister a Client Event Manager
        /// </summary>
        /// <param name="keyType"></param>
        public override void RemoveHandleEvent(string keyType)
        {
            // Removing a type that was never registered is a no-op.
            eventsToHandle.Remove(keyType);
        }

        /// <summary>
        /// Remove all registered Client Event Manager
        /// </summary>
        public override void RemoveAllHandleEvents()
        {
            eventsToHandle.Clear();
        }

        //Execute Event
        protected override void invokeEventHandler(string lowLevelFrame)
        {
            object eventMsg = null;
            try
            {
                //Serialize Low Level Message
                BTOpenMessage msg = openEvHnd.GetOpenMessage(lowLevelFrame);
                if (msg == null)
                {
                    throw new LibException("Unable to obtain Open Message From this Frame: " + lowLevelFrame);
                }
                //Using Event Message Type get target type to build
                string msgType = msg.MsgType;
                // An unregistered message type throws KeyNotFoundException, which the catch turns
                // into an error report.
                Type targetEventMsg = eventsToHandle[msgType];
                //Instantiate Object of type 
                System.Reflection.ConstructorInfo ctor = targetEventMsg.GetConstructor(Type.EmptyTypes);
                if (ctor != null)
                {
                    eventMsg = ctor.Invoke(null);
                }
                else
                {
                    throw new LibException("Unable to instantiate: " + targetEventMsg.Name);
                }
                openEvHnd.HandleEvent(msg, eventMsg);
            }
            catch (Exception e)
            {
                // Every failure here is reported as e_NotConnected with the exception text
                // attached.
                riseError(new BTCommErr(BTCommErr.m_errorType.e_NotConnected, e.ToString()));
            }
            //Rise Event
            riseEvent(eventMsg);
        }

        //Rise Event On Monitor Callback
        private void onMonEventReceive(Object theOpenRawFrame)
        {
            // Runs on the monitor link's callback; the wrapper only carries the raw text before it
            // is parsed again.
            BTOpenMessage msg = new BTOpenMessage();
            msg.OpenRawMsg = (String)theOpenRawFrame;
            logger.Info("Received Frame on Monitor Channel:  " + theOpenRawFrame);
            invokeEventHandler(msg.OpenRawMsg);

        }

    }
}
