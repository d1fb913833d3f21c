using System;

namespace CalraVia.BtCommLib.Mappers
{
    /// <summary>
    /// Two-way translation of single values between high level names and low level protocol codes,
    /// using message context to disambiguate.
    /// </summary>
    public interface IMapper
    {
        /// <summary>
        /// Given a key like a UNIT_ID access to its value expressed by low level.
        /// In this case it returns the related name.
        /// </summary>
        /// <param name="key">key to be mapped</param>
        /// <param name="ctxAttr">Context</param>
        /// <returns>Value expressed using low level</returns>
        String GetValueToLowLevel(String key, HighLevelCtxAttr ctxAttr);
        /// <summary>
        /// Given a value that expresses a concept using low level, access to value expressed at higher level.
        /// In this case a number (1) is converted to a string (on)
        /// </summary>
        /// <param name="key">value to be mapped</param>
        /// <param name="ctxAttr">Context</param>
        /// <returns>key Value</returns>
        String GetValueToHighLevel(String key, LowLevelCtxAttr ctxAttr);
    }
}
