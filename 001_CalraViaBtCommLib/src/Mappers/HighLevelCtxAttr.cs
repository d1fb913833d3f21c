/*
 * Gives mappers read access to the Who, What, Where and Dimension values of the high-level object
 * being converted. The constructor walks the object's field hierarchy once and stores each field
 * value under the type of its role attribute; GetCtxAttr answers lookups from that table. Values
 * are captured at construction, so later changes to the object are not seen.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using CalraVia.BtCommLib.Domain;
using CalraVia.BtCommLib.Attributes;
using CalraVia.BtCommLib.Domain.Util;
using CalraVia.BtCommLib.Exceptions;
using CalraVia.BtCommLib.Trace;

namespace CalraVia.BtCommLib.Mappers
{
	/// <summary>
	/// Summary description for HighLevelCtxAttr.
	/// </summary>
	public class HighLevelCtxAttr:ICtxAttr
	{
		
		private static BTLibLogger logger=BTLibLogger.createLogger("HighLevelCtxAttr");

		private object _highLevelOpenMsg;

		/// <summary>
		/// Property highLevelOpenMsg
		/// </summary>
		public object HighLevelOpenMsg
		{
			get	{ return _highLevelOpenMsg; }
			set	{_highLevelOpenMsg=value;}
		}

		/// <summary>
		/// Keyed by attribute type such as typeof(Who); Raw and DimValues fields are not recorded.
		/// </summary>
		private Dictionary<Type,string> ListFields;

		public HighLevelCtxAttr(object highLevelOpenMsg)
		{
			HighLevelOpenMsg=highLevelOpenMsg;
			ListFields=new Dictionary<Type,string>();
			
			foreach (FieldInfo fld in BTOpenConverter.ListFieldsOfHierarchy(highLevelOpenMsg.GetType()))
			{
				// A field is filed under its first role in the order Who, What, Where, Dimension.
				// The value is cast to string, so these fields must be strings, and Add throws
				// ArgumentException if two fields carry the same role.
				Attributes.Who[] attrWho=(Attributes.Who[])fld.GetCustomAttributes(typeof(Attributes.Who),false);
				if (attrWho.Length!=0)
				{
					logger.Debug("[MsgType] TypeName="+attrWho[0].GetType().ToString());
					ListFields.Add(attrWho[0].GetType(),(string)fld.GetValue(HighLevelOpenMsg));
				}
				else
				{
					//Get What
					Attributes.What[] attrWhat=(Attributes.What[])fld.GetCustomAttributes(typeof(Attributes.What),false);
					if (attrWhat.Length!=0)
					{
						logger.Debug("[MsgType] TypeName="+attrWhat[0].GetType().ToString());
						ListFields.Add(attrWhat[0].GetType(),(string)fld.GetValue(HighLevelOpenMsg));					
					}
					else
					{
						Attributes.Where[] attrWhere=(Attributes.Where[])fld.GetCustomAttributes(typeof(Attributes.Where),false);
						if (attrWhere.Length!=0)
						{
							logger.Debug("[MsgType] TypeName="+attrWhere[0].GetType().ToString());
							ListFields.Add(attrWhere[0].GetType(),(string)fld.GetValue(HighLevelOpenMsg));
						}
						else
						{
                            //Get Dimension
							Attributes.Dimension[] attrDimension=(Attributes.Dimension[])fld.GetCustomAttributes(typeof(Attributes.Dimension),false);
							if (attrDimension.Length!=0)
							{
								logger.Debug("[MsgType] TypeName="+attrDimension[0].GetType().ToString());
								ListFields.Add(attrDimension[0].GetType(),(string)fld.GetValue(HighLevelOpenMsg));					
							}
						}
					}
				}
			}
		}
		

		#region ICtxAttr Members
        /// <summary>
        /// Retreive a specific HightLevelAttribute. If the attribute is not present, return null.
        /// </summary>
        /// <param name="field"></param>
        /// <returns></returns>
		public string GetCtxAttr(BTAttributeName field)
		{
            switch (field)
            {
                case BTAttributeName.Who:
                    if (ListFields.ContainsKey(typeof(Who)))
                    {
                        return ListFields[typeof(Who)];
                    }
                    break;
                case BTAttributeName.Where:
                    if (ListFields.ContainsKey(typeof(Where)))
                    {
                        return ListFields[typeof(Where)];
                    }
                    break;
                case BTAttributeName.What:
                    if (ListFields.ContainsKey(typeof(What)))
                    {
                        return ListFields[typeof(What)];
                    }
                    break;
				case BTAttributeName.Dimension:
					if (ListFields.ContainsKey(typeof(Dimension)))
					{
						return ListFields[typeof(Dimension)];
					}
					break;
                default:
                    throw new LibException("Field not Found");
            }
            return string.Empty;
		}
		#endregion
	}
}
