/*
 * Supplies a string context value for each BTAttributeName field.
 */
using System;
using CalraVia.BtCommLib.Attributes;

namespace CalraVia.BtCommLib.Mappers
{
    public interface ICtxAttr
    {
        String GetCtxAttr(BTAttributeName field);

    }
}
