/*
 * Holds an EventStatus message: Who, What and Where each pass through an identity mapper when
 * BTOpenConverter fills or reads these protected fields by reflection, and the properties only
 * expose them.
 */
using CalraVia.BtCommLib.Attributes;
using CalraVia.BtCommLib.Mappers;

namespace CalraVia.BtCommLib.Domain.HighLevel
{
	/// <summary>
	/// Summary description for DefaultEventStatus.
	/// </summary>
    [MsgType("EventStatus")]
    public class DefaultMsgEventStatus
    {
		#region Fields
        [Who()]
        [Mapper(typeof(DefaultWhoMapper))]
        protected string _who;

        [What()]
        [Mapper(typeof(DefaultWhatMapper))]
        protected string _what;

        [Where()]
        [Mapper(typeof(DefaultWhereMapper))]
        protected string _where;

        /// <summary>
        /// Raw has no Mapper attribute, so the unparsed frame text is copied as is in both
        /// directions.
        /// </summary>
        [Raw()]
        protected string _openRawMsg;
		#endregion
        #region Properties
		public string Who
		{
			get	{ return _who; }
            set { _who = value; }
		}
		public string What
		{
			get	{ return _what; }
			set	{_what=value;}
		}
		public string Where
		{
			get	{ return _where; }
			set	{_where=value;}
		}
		public string OpenRawMsg
		{
			get	{ return _openRawMsg; }
			set	{_openRawMsg=value;}
		}
		#endregion
	}
}
