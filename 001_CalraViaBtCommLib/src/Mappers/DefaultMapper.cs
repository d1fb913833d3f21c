/*
 * Identity mappers used by the default message classes: each returns its input unchanged in both
 * directions and ignores the context object. BTOpenConverter finds these methods by name through
 * reflection and creates a new instance for each call, so the method names must match exactly.
 */
using CalraVia.BtCommLib.Domain;
using CalraVia.BtCommLib.Trace;

namespace CalraVia.BtCommLib.Mappers
{
	/// <summary>
	/// Summary description for DefaultMapper.
	/// </summary>
	public class DefaultDimensionMapper:IMapper
	{
		#region IMapper Members

		public string GetValueToLowLevel(string key, HighLevelCtxAttr ctxAttr)
		{
			return key;
		}

		public string GetValueToHighLevel(string key, LowLevelCtxAttr ctxAttr)
		{
			return key;	
		}

		#endregion
	}

	/// <summary>
	/// Used for string[] fields; the same array instance is returned, not a copy, so the high-level
	/// field and the BTOpenMessage end up sharing it.
	/// </summary>
	public class DefaultDimValuesMapper: IMapperArray
	{
		public DefaultDimValuesMapper()
		{
		}

		public string[] GetValuesToHighLevelArray(string[] keys, LowLevelCtxAttr ctxAttr)
		{
			return keys;
		}

		public string[] GetValuesToLowLevelArray(string[] keys, HighLevelCtxAttr ctxAttr)
		{
			return keys;
		}
    }


	public class DefaultWhatMapper:IMapper
	{
		#region IMapper Members

		public string GetValueToLowLevel(string key, HighLevelCtxAttr ctxAttr)
		{
			return key;
		}

		public string GetValueToHighLevel(string key, LowLevelCtxAttr ctxAttr)
		{
			return key;	
		}
		
	
		#endregion
	}

	public class DefaultWhereMapper:IMapper
	{
		#region IMapper Members

		public string GetValueToLowLevel(string key, HighLevelCtxAttr ctxAttr)
		{
			return key;
		}

		public string GetValueToHighLevel(string key, LowLevelCtxAttr ctxAttr)
		{
			return key;	
		}

		#endregion
	}
	
	public class DefaultWhoMapper:IMapper
	{
		#region IMapper Members

		public string GetValueToLowLevel(string key, HighLevelCtxAttr ctxAttr)
		{
			return key;
		}

		public string GetValueToHighLevel(string key, LowLevelCtxAttr ctxAttr)
		{
			return key;	
		}

		#endregion
	}


}
