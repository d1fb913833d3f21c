/*
 * Message class tagged with the type code "RequestWriteDimension". Each field carries a role
 * attribute and, except for the raw text, a Mapper attribute naming a mapper type, so code that
 * reads these attributes by reflection can pair every field with its mapper. The properties are
 * plain get/set wrappers over the protected fields.
 */
using CalraVia.BtCommLib.Attributes;
using CalraVia.BtCommLib.Mappers;

namespace CalraVia.BtCommLib.Domain.HighLevel
{
    [MsgType("RequestWriteDimension")]
    public class DefaultMsgRequestWriteDimension
    {
        #region Message fields
        [Who, Mapper(typeof(DefaultWhoMapper))]
        protected string _who;

        [Where, Mapper(typeof(DefaultWhereMapper))]
        protected string _where;
        
        [Dimension, Mapper(typeof(DefaultDimensionMapper))]
        protected string _dimension;

        [DimValues, Mapper(typeof(DefaultDimValuesMapper))]
        protected string[] _dimValues;

        /// <summary>
        /// The only field with no Mapper attribute, so nothing pairs it with a mapper type.
        /// </summary>
        [Raw]
        protected string _openRawMsg;
        #endregion

        #region Accessors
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

        public string[] DimValues
        {
            get { return _dimValues; }
            set { _dimValues = value; }
        }

        public string OpenRawMsg
        {
            get { return _openRawMsg; }
            set { _openRawMsg = value; }
        }
        #endregion
    }
}
