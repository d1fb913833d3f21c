/*
 * Single shared factory that builds communication channels. Instance returns the one object
 * created by the static initializer, and getCommChan returns a new BTOpenCommChan on every call
 * for BTChanTypes.Open and throws LibException for any other type.
 */
using System;

using CalraVia.BtCommLib.Exceptions;

namespace CalraVia.BtCommLib.Communication
{
    public sealed class BTCommMgr
    {
        // Private ctor
        BTCommMgr()
        { }

        // Get of the instance
        public static BTCommMgr Instance
        {
            get
            {
                return instance;
            }
        }

        // Static instance for ctor
        private static readonly BTCommMgr instance = new BTCommMgr(); 
        #region Public methods
        public IBTCommChan getCommChan(BTChanTypes theChanType)
        {
            switch (theChanType)
            {
                case BTChanTypes.Open:
                    return new BTOpenCommChan();
                default:
                    break;
            }
            throw new LibException("Chan Type not found!");
        }
        #endregion
    }
}
