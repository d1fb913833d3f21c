using System;

namespace CalraVia.BtCommLib.Mappers
{
    /// <summary>
    /// Array form of the mapper, converting many values in one call with a shared context.
    /// </summary>
    public interface IMapperArray
    {

        /// <summary>
        /// Retrieve the values contained in keys, at high level.
        /// </summary>
        /// <param name="keys">high level keys</param>
        /// <param name="ctxAttr">Context Attributes</param>
        /// <returns>the array of values containing low level representation</returns>
        String[] GetValuesToHighLevelArray(String[] keys, LowLevelCtxAttr ctxAttr);

        /// <summary>
        /// Retrieve the values contained in keys, at low level.
        /// </summary>
        /// <param name="keys">low level values</param>
        /// <param name="ctxAttr">Context Attributes</param>
        /// <returns>the array of values containing high level representation</returns>        
        String[] GetValuesToLowLevelArray(String[] keys, HighLevelCtxAttr ctxAttr);

    }
}
