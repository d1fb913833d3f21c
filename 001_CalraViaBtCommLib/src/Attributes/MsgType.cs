/*
 * Attribute holding a message type code string; the parameterless constructor leaves TypeCode
 * null.
 */
using System;

namespace CalraVia.BtCommLib.Attributes
{
    public class MsgType : Attribute
    {
        public string TypeCode;

        public MsgType(string type)
        {
            TypeCode = type;
        }
        public MsgType()
        { }
    }
}
