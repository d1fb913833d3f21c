/*
 * Error value object for the communication API. A constructor picks an m_errorType, which fixes
 * the numeric ErrCode and looks up ErrMsg in a static table, while ErrorArgs carries optional
 * extra text. Callers test the result with isErr, which looks only at the numeric code, so any
 * member other than e_NoError counts as an error.
 */
using System;
using System.Collections.Generic;

namespace CalraVia.BtCommLib.Communication
{
    public class BTCommErr
    {
        #region Enumerations
        // Communication API errors 
        public enum m_errorType
        {   // NO Err
            /// <summary>
            /// Code 0 is the only value isErr reports as no error.
            /// </summary>
            e_NoError = 0,
            // Connection Gen. Err 
            e_NotConnected = 1001,
            e_AlreadyConnected = 1002,
            e_NotInRange = 1003,
            // Frame Gen. Err
            e_ConnNotAvailable = 2010,
            e_UnableBuilOpenFrame = 2001,
            e_UnableSendFrame = 2002,
            e_MissedOpenFrame = 2003
        }
        #endregion
        #region Public properties
        public long ErrCode
        {
            get
            {
                return m_errCode;
            }
        }
        public string ErrMsg
        {
            get
            {
                return m_errMsg;
            }
        }
        #endregion

        #region Private properties
        private long m_errCode;
        private string m_errMsg;

        private string m_errArgs;
        private m_errorType m_errEnum;

        /// <summary>
        /// Holds one message for each of the eight enum members. The constructors index it
        /// directly, so a value cast from an integer outside the enum throws KeyNotFoundException.
        /// </summary>
        private static Dictionary<m_errorType, string> m_errorList = new Dictionary<m_errorType,string>(){
                {m_errorType.e_NoError, "No Error"}
                , {m_errorType.e_NotConnected, "Unable to connect the gateway"}
                , {m_errorType.e_NotInRange, "Unable to connect the gateway, IP Not in range"}
                , {m_errorType.e_AlreadyConnected, "Is Already connected"}
                , {m_errorType.e_ConnNotAvailable,"Connection not available"}
                , {m_errorType.e_UnableBuilOpenFrame, "Unable to build an Open Frame"}
                , {m_errorType.e_UnableSendFrame, "Frame not send"}
                , {m_errorType.e_MissedOpenFrame, "Missed Open Frame"}
        };
        #endregion
        #region Public methods
        /// <summary>
        /// Both this and new BTCommErr(e_NoError) give ErrCode 0, but this one leaves ErrMsg empty
        /// instead of "No Error".
        /// </summary>
        public BTCommErr()
        {
            m_errCode = 0;
            m_errMsg = String.Empty;
            this.ErrorEnum = m_errorType.e_NoError;
            this.ErrorArgs = String.Empty;
        }

        public BTCommErr(m_errorType theErrCode)
        {
            // Example: e_NotInRange gives ErrCode 1003 and ErrMsg "Unable to connect the gateway,
            // IP Not in range", and isErr then returns true.
            m_errCode = (int)theErrCode;
            m_errMsg = BTCommErr.m_errorList[theErrCode];
            this.ErrorEnum = theErrCode;
            this.ErrorArgs = String.Empty;
        }
        public BTCommErr(m_errorType theErrCode, string errorArgs)
        {
            m_errCode = (int)theErrCode;
            m_errMsg = BTCommErr.m_errorList[theErrCode];
            this.ErrorEnum = theErrCode;
            this.ErrorArgs = errorArgs;
        }
        public bool isErr()
        {
            if (m_errCode == 0) return false; else return true;
        }
        #endregion

        #region Accessor functions
        public m_errorType ErrorEnum
        {
            get
            {
                return m_errEnum;
            }
            set
            {
                m_errEnum = value;
            }
        }
        public string ErrorArgs
        {
            get
            {
                return m_errArgs;
            }
            set
            {
                m_errArgs = value;
            }
        }
        #endregion
    }
}
