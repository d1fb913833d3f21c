using System;

namespace CalraVia.BtCommLib.Exceptions
{
    /// <summary>
    /// Error raised by the library itself. Not a SystemException: callers catch SystemException first.
    /// </summary>
    public class LibException : Exception
    {
        public LibException(string message) : base(message) { }
        public LibException(string message, Exception inner) : base(message, inner) { }
    }
}
