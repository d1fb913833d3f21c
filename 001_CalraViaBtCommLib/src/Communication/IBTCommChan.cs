/*
 * Abstract base for a communication channel. Subclasses implement connect, the Send variants and
 * event-handler registration, which return BTCommErr values, and report to subscribers through
 * riseEvent and riseError. BTCommChanPar carries the named string parameters for connect, split
 * into a connection group and a media group.
 */
using System;
using System.Collections.Generic;

namespace CalraVia.BtCommLib.Communication
{
    public abstract class IBTCommChan
    {
        #region delegate and Events
        public delegate void NotifyEvent(object highLevelEventMsg);
        public event NotifyEvent notifyEventPippo = null;

        public delegate void NotifyError(BTCommErr highLevelErrorMsg);
        public event NotifyError notifyErrorPippo = null;
        #endregion
        #region public methods
        public abstract BTCommErr connect(BTCommChanPar theChanPar);
        public abstract void disconnect();
        public abstract bool isConnected();
        public abstract BTCommErr Send(object theMsg);
        public abstract BTCommErr Send(string theMsg, out List<string> theResult);
        public abstract BTCommErr Send(object theMsg, out List<object> theResult);
        public abstract void HandleEvent(string type, Type targetEventMsg);
        public abstract void RemoveHandleEvent(string type);
        public abstract void RemoveAllHandleEvents();
        

        #endregion
        #region Protected methods/parts
        /// <summary>
        /// Invokes the event directly, so a NotifyError handler must be subscribed before a
        /// subclass calls this; the same holds for riseEvent and NotifyEvent.
        /// </summary>
        protected void riseError(BTCommErr highLevelErrorMsg)
        {
            notifyErrorPippo(highLevelErrorMsg);
        }

        protected void riseEvent(object highLevelEventMsg)
        {
            notifyEventPippo(highLevelEventMsg);
        }
        protected abstract void invokeEventHandler(string lowLevelFrame);
        #endregion

    }

    /** Specific class for supporting specific pars of Channels:
     * PORT for BTOpenWebCli ,etc
     * */
    public class BTCommChanPar
    {
        Dictionary<string, string> m_connPar;
        Dictionary<string, string> m_mediaPar;

        public BTCommChanPar()
        {
            m_connPar = new Dictionary<string, string>(0);
            m_mediaPar = new Dictionary<string, string>(0);
        }

        /// <summary>
        /// Dictionary.Add throws ArgumentException when the name is already present, so each name
        /// can be set only once; setMediaPar works the same way.
        /// </summary>
        public void setConnPar(string theName, string theVal)
        {
            m_connPar.Add(theName, theVal);
        }
        public void setMediaPar(string theName, string theVal)
        {
            m_mediaPar.Add(theName, theVal);
        }
        /// <summary>
        /// A name that was never set yields an empty string rather than an exception; getMediaPar
        /// behaves the same.
        /// </summary>
        public string getConnPar(string theName)
        {
            try
            {
                return m_connPar[theName];
            }
            catch (KeyNotFoundException)
            {
                return "";
            }
        }
        public string getMediaPar(string theName)
        {
            try
            {
                return m_mediaPar[theName];
            }
            catch (KeyNotFoundException)
            {
                return "";
            }
        }
    }
}
