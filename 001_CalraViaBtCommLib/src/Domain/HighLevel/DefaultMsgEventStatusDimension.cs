/*
 * Holds an EventStatus message with a dimension. Who, Where and Dimension are single strings.
 * DimValues is a string array, so the converter picks the array mapper methods for it.
 */
using CalraVia.BtCommLib.Attributes;
using CalraVia.BtCommLib.Mappers;

namespace CalraVia.BtCommLib.Domain.HighLevel
{
    [MsgType("EventStatusDimension")]
    public class DefaultMsgEventStatusDimension
    {
		#region Fields
        [Who()]
        [Mapper(typeof(DefaultWhoMapper))]
        protected string _who;

        [Where()]
        [Mapper(typeof(DefaultWhereMapper))]
        protected string _where;

        [Dimension()]
        [Mapper(typeof(DefaultDimensionMapper))]
        protected string _dimension;

        /// <summary>
        /// The converter sends this field to GetValuesToHighLevelArray or GetValuesToLowLevelArray,
        /// not the single-value methods, because its value is an array.
        /// </summary>
        [DimValues()]
        [Mapper(typeof(DefaultDimValuesMapper))]
        protected string[] _dimValues;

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
        /// <summary>
        /// The setter stores the caller's array reference, so later changes to that array show
        /// through this property.
        /// </summary>
        public string[] DimValues
        {
            get { return _dimValues; }
            set
            {
                _dimValues = value;
            }
        }
        public string OpenRawMsg
        {
            get { return _openRawMsg; }
            set { _openRawMsg = value; }
        }
		#endregion
	}
}
