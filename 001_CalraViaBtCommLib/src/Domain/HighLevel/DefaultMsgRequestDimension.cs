/*
 * Holds a RequestDimension message for reading one dimension. It has no DimValues field, so only
 * the single-value mapper methods are used for it.
 */
using CalraVia.BtCommLib.Attributes;
using CalraVia.BtCommLib.Mappers;

namespace CalraVia.BtCommLib.Domain.HighLevel
{
	/// <summary>
	/// Summary description for DefaultMsgRequestDimension.
	/// </summary>
    [MsgType("RequestDimension")]
    public class DefaultMsgRequestDimension
    {
        #region Fields
        
        [Who()]
        [Mapper(typeof(DefaultWhoMapper))]
        protected string _who;

        [Where()]
        [Mapper(typeof(DefaultWhereMapper))]
        protected string _where;

        /// <summary>
        /// In converting to a frame, a null _dimension is skipped and BTOpenMessage.Dimension stays
        /// null.
        /// </summary>
        [Dimension()]
        [Mapper(typeof(DefaultDimensionMapper))]
        protected string _dimension;

        [Raw()]
        protected string _openRawMsg;

		#endregion
        #region Properties
		
        public string Who
        {
            get { return _who; }
            set { _who = value; }
        }
        public string Where
        {
            get { return _where; }
            set { _where = value; }
        }
        public string Dimension
        {
            get { return _dimension; }
            set { _dimension = value; }
        }
        public string OpenRawMsg
        {
            get { return _openRawMsg; }
            set { _openRawMsg = value; }
        }
		#endregion
	}
}
