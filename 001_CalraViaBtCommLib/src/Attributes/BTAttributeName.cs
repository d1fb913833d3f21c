using System.Collections.Generic;

namespace CalraVia.BtCommLib.Attributes
{
    /// <summary>
    /// Names of the protocol fields a message carries, used as keys for context lookups.
    /// </summary>
    public enum BTAttributeName
    {
        /// <summary>
        /// Protocol Who Param
        /// </summary>
        Who,
        /// <summary>
        /// Protocol What Param
        /// </summary>
        What,
        /// <summary>
        /// Protocol Where Param
        /// </summary>
        Where,
        /// <summary>
        /// Protocol Dimension Param
        /// </summary>
        Dimension,
        /// <summary>
        /// Protocol Dimension List Param
        /// </summary>
        DimValues,
        /// <summary>
        /// Protocol Raw Data
        /// </summary>
        Raw
    }
}
