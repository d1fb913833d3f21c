/*
 * Converts between the attribute-annotated message classes and the flat BTOpenMessage by
 * reflection. ConvertToLowMsg reads the class's MsgType attribute and creates a BTOpenMessage for
 * it. It then walks every instance field of the class hierarchy, passes each non-null value
 * through the mapper named by its Mapper attribute or uses it directly, and stores it in the
 * property chosen by its role attribute. ConvertToHighMsg works the other way: it reads each
 * role's property, maps it and writes it into the field. Each call builds one context object and
 * hands it to every mapper call.
 */
using System;
using System.Reflection;
using System.Collections.Generic;
using CalraVia.BtCommLib.Exceptions;
using CalraVia.BtCommLib.Domain;
using CalraVia.BtCommLib.Attributes;
using CalraVia.BtCommLib.Mappers;
using CalraVia.BtCommLib.Domain.LowLevel;
using CalraVia.BtCommLib.Trace;

namespace CalraVia.BtCommLib.Domain.Util
{
	/// <summary>
	/// Summary description for BTOpenConverter.
	/// </summary>
	public class BTOpenConverter
	{
        
        /// <summary>
        /// Instance fields of any visibility; DeclaredOnly is not set, so inherited protected
        /// fields also appear and are deduplicated by name below.
        /// </summary>
        private const BindingFlags FilteringBindings =
            BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic;

        /// <summary>
        /// Lists the instance fields of a type and its base classes up to object. GetFields returns
        /// a base class's private fields only when asked on that base class itself, hence the walk
        /// up the chain. The first field seen with a name wins, so a derived field hides a
        /// same-named base field. For example, a subclass of DefaultMsgRequest adding _extra yields
        /// _extra plus the four protected fields, each once.
        /// </summary>
        public static List<FieldInfo> ListFieldsOfHierarchy(Type derivedType)
        {
            Dictionary<string, FieldInfo> allFields =new Dictionary<string, FieldInfo>();
            for(; derivedType != typeof(object); derivedType = derivedType.BaseType)
            {
                foreach (var info in derivedType.GetFields(FilteringBindings))
                {
                    if (!allFields.ContainsKey(info.Name))
                    {
                        allFields.Add(info.Name, info);
                    }
                }
                
            }
            return new List<FieldInfo>(allFields.Values);
        }
 

		private static BTLibLogger logger=BTLibLogger.createLogger("BTOpenConverter");

		/// <summary>
		/// Only the four request codes of BTOpenMsgType are accepted; any other code, the event
		/// codes included, raises LibException, so only request classes can be converted to a
		/// BTOpenMessage.
		/// </summary>
		private object GetLowMsg(string classType)
		{
            BTOpenMessage lowLevelMsg = new BTOpenMessage();

			switch (classType)
			{
				case (BTOpenMsgType.Request): lowLevelMsg.MsgType = BTOpenMsgType.Request;
					break;
				case (BTOpenMsgType.RequestStatus): lowLevelMsg.MsgType = BTOpenMsgType.RequestStatus;
					break;
				case (BTOpenMsgType.RequestDimension): lowLevelMsg.MsgType = BTOpenMsgType.RequestDimension;
					break;
                case (BTOpenMsgType.RequestWriteDimension): lowLevelMsg.MsgType = BTOpenMsgType.RequestWriteDimension;
                    break;
                default: throw new LibException("Message Type not found!");
			}
            return lowLevelMsg;
		}




        /// <summary>
        /// theHighMsg must not be null, and its own class must carry MsgType, since inherit is
        /// false and an attribute on a base class is not found. The HighLevelCtxAttr is built from
        /// the object's current values before any field is read.
        /// </summary>
        public object ConvertToLowMsg(object theHighMsg)
        {
            Type objectClass = theHighMsg.GetType();
            HighLevelCtxAttr ctxAttr = new HighLevelCtxAttr(theHighMsg);

            //Get MsgType
            Attributes.MsgType[] attrMsgType = (Attributes.MsgType[])objectClass.GetCustomAttributes(typeof(Attributes.MsgType),false);
            if (attrMsgType.Length == 0)
            {
                throw new LibException("Class \""+objectClass.Name+"\" does not contain MsgType[...] attribute");
            }
			string classType=attrMsgType[0].TypeCode;
			// TypeCode is the string given to the attribute; a null one stops conversion here.
			if (classType==null)
			{
				throw new LibException("MsgType Attribute has not a correct value");
			}
			
			logger.Debug("[MsgType] TypeName="+classType);
			
			
			// Unsupported codes fail here, before any field is mapped.
			BTOpenMessage lowLevelMsg = (BTOpenMessage)GetLowMsg(classType);
			
			//Get all fields
            foreach (FieldInfo fld in ListFieldsOfHierarchy(objectClass))
			{

                string curValue = null;
                string[] curValuesArray = null;
                object fieldValue = fld.GetValue(theHighMsg);

                // For example, a DefaultMsgRequest with _what null gives a message whose What is
                // null.
                if (fieldValue == null)
                {
                    logger.Debug("Field " + fld.Name + " is null, not processed...");
                    continue;
                }

				//Get Mapper
                Attributes.Mapper[] attrMapper = (Attributes.Mapper[])fld.GetCustomAttributes(typeof(Attributes.Mapper), false);
				// With a Mapper attribute the value goes through a mapper instance; without one it
				// is cast directly to string or string[].
				if (attrMapper.Length!=0)
				{
					Type mapperClass=attrMapper[0].MapperClass;
					if (mapperClass==null)
					{
						throw new LibException("Mapper Attribute has not a correct value");
					}
					// A new mapper is created for every field, so the mapper class needs a public
					// parameterless constructor and keeps no state between calls.
					try
					{	
						//Use mapper to obtain the correct vale
                        object mapperObject = Activator.CreateInstance(mapperClass);
                        // The value's runtime type picks the method: arrays go to
                        // GetValuesToLowLevelArray, everything else to GetValueToLowLevel. Methods
                        // are looked up by name, so a mapper lacking the needed one fails with a
                        // NullReferenceException that the catch below wraps in LibException.
                        if (fieldValue.GetType().IsArray)
                        {
                            curValuesArray = (string[])mapperClass.GetMethod("GetValuesToLowLevelArray").Invoke(mapperObject, new object[] { fieldValue, ctxAttr });
                            if (curValuesArray == null)
                            {
                                throw new LibException("Field " + fld.Name + " taken from " + mapperClass.Name + " is null");
                            }
                        }
                        else
                        {
                            curValue = (string)mapperClass.GetMethod("GetValueToLowLevel").Invoke(mapperObject, new object[] { fieldValue, ctxAttr });
                            // A mapper returning null is an error here, not an empty field.
                            if (curValue == null)
                            {
                                throw new LibException("Field " + fld.Name + " taken from " + mapperClass.Name + " is null");
                            }
                        }
						logger.Debug("[MAPPER] ClassName="+mapperClass.Name);
						logger.Debug("Field Value="+curValue);
					}
					catch(LibException)
					{
						// The null checks' LibException passes through unchanged. Anything else
						// becomes LibException with the original as inner exception, including
						// mapper exceptions, which reflection wraps in TargetInvocationException.
						throw;
					}
					catch(Exception e)
					{
						logger.Error("Error - couldn't obtain method GetValue from "+mapperClass.Name);
						logger.Error("EXCEPTION OUTPUT "+e.Message+" "+e.InnerException);
						throw new LibException("Conversion Method ",e);
					}
				}
				else
				{
                    // Without a mapper the field must already be a string or string[]; other types
                    // make these casts throw.
                    if (fieldValue.GetType().IsArray)
                    {
                        curValuesArray = (string[])fieldValue;
                    }
                    else
                    {
                        curValue = (string)fieldValue;
                    }
				}
				
				//Set Who 
                if (((Attributes.Who[])fld.GetCustomAttributes(typeof(Attributes.Who), false)).Length != 0)
				{
					// Roles are tested in the order Who, What, Where, Dimension, DimValues, Raw,
					// and the first match wins, so a field with two role attributes sets only the
					// first property. A field with no role attribute is mapped but stored nowhere.
					logger.Debug("[WHO]");
                    lowLevelMsg.Who = curValue;
					continue;
				}
				
				//Set What 
                if (((Attributes.What[])fld.GetCustomAttributes(typeof(Attributes.What), false)).Length != 0)
				{
					logger.Debug("[What]");
                    lowLevelMsg.What = curValue;
					continue;
				}

				//Set Where
                if (((Attributes.Where[])fld.GetCustomAttributes(typeof(Attributes.Where), false)).Length != 0)
				{
					logger.Debug("[Where]");
                    lowLevelMsg.Where = curValue;
					continue;
				}

                //Set Dimension
                if (((Attributes.Dimension[])fld.GetCustomAttributes(typeof(Attributes.Dimension), false)).Length != 0)
                {
                    logger.Debug("[Dimension]");
                    lowLevelMsg.Dimension = curValue;
					continue;
                }

                //Set Dim Values
                if (((Attributes.DimValues[])fld.GetCustomAttributes(typeof(Attributes.DimValues), false)).Length != 0)
                {
                    logger.Debug("[DimValues]");
                    // Only this role takes the array result; the others take curValue, which stays
                    // null for an array-valued field.
                    lowLevelMsg.DimValues = curValuesArray;
                    continue;
                }

				//Set Raw
                if (((Attributes.Raw[])fld.GetCustomAttributes(typeof(Attributes.Raw), false)).Length != 0)
				{
					logger.Debug("[Raw]");
					logger.Debug("Raw Value="+curValue);
                    lowLevelMsg.OpenRawMsg = curValue;
					continue;
				}
			
			}
			return lowLevelMsg;
		}










        /// <summary>
        /// Fills the fields of an existing object from a parsed BTOpenMessage. Every field of the
        /// hierarchy must carry a role attribute and find a non-null value, otherwise LibException
        /// is thrown, after any earlier fields were already written.
        /// </summary>
        public void ConvertToHighMsg(BTOpenMessage openMsg, object highMsg)
        {
            Type highMsgType = highMsg.GetType();
            LowLevelCtxAttr ctxAttr = new LowLevelCtxAttr(openMsg);

            //Get all fields
            foreach (FieldInfo fld in ListFieldsOfHierarchy(highMsgType))
            {
                string curValue = null; //valore corrente all'interno del frame open
                string[] curValuesArray = null; //array di valori corrente all'interno del frame open

                //Get Who
                if (((Attributes.Who[])fld.GetCustomAttributes(typeof(Attributes.Who), false)).Length != 0)
                {
                    // No continue follows these role checks, so with several scalar role
                    // attributes the last match in this order decides curValue.
                    curValue = openMsg.Who;
                    logger.Debug("[WHO]");
                }

                //Get What
                if (((Attributes.What[])fld.GetCustomAttributes(typeof(Attributes.What), false)).Length != 0)
                {
                    curValue = openMsg.What;
                    logger.Debug("[What]");
                }

                //Get Where
                if (((Attributes.Where[])fld.GetCustomAttributes(typeof(Attributes.Where), false)).Length != 0)
                {
                    curValue = openMsg.Where;
                    logger.Debug("[Where]");
                }

                //Get Dimension
                if (((Attributes.Dimension[])fld.GetCustomAttributes(typeof(Attributes.Dimension), false)).Length != 0)
                {
                    curValue = openMsg.Dimension;
                    logger.Debug("[Dimension]");
                }

                //Get DimValues
                if (((Attributes.DimValues[])fld.GetCustomAttributes(typeof(Attributes.DimValues), false)).Length != 0)
                {
                    curValuesArray = openMsg.DimValues;
                    // When a DimValues field is present, the message's DimValues must be non-null,
                    // since GetType is called on it here.
                    logger.Debug("[DimValues], curValue: " + curValuesArray.GetType().IsArray);
                }

                //Get Raw
                if (((Attributes.Raw[])fld.GetCustomAttributes(typeof(Attributes.Raw), false)).Length != 0)
                {
                    curValue = openMsg.OpenRawMsg;
                    logger.Debug("[Raw]");
                    logger.Debug("Raw Value=" + curValue);
                }

                // Example: for a DefaultMsgRequestStatus whose message has Who "1" but Where null,
                // conversion stops at _where with "Field _where is null".
                if (curValue == null && (curValuesArray == null))
                {
                    throw new LibException("Field " + fld.Name + " is null");
                }


                object curFieldValue = null;

                //Get Mapper
                Attributes.Mapper[] attrMapper = (Attributes.Mapper[])fld.GetCustomAttributes(typeof(Attributes.Mapper), false);
                if (attrMapper.Length!=0)
                {
                    Type mapperClass=attrMapper[0].MapperClass;
                    if (mapperClass==null)
                    {
                        throw new LibException("Mapper Attribute has not a correct value");
                    }
                    try
                    {	
                        //Use mapper to obtain the correct value
                        object mapperObject = Activator.CreateInstance(mapperClass);
                        
                        // An array read from DimValues selects the array method; otherwise the
                        // single-value method gets curValue.
                        if (curValuesArray != null)
                        {
                            curFieldValue = mapperClass.GetMethod("GetValuesToHighLevelArray").Invoke(mapperObject, new object[] { curValuesArray, ctxAttr });
                        }
                        else
                        {
                            curFieldValue = mapperClass.GetMethod("GetValueToHighLevel").Invoke(mapperObject, new object[] { curValue, ctxAttr });
                        }
                        
                        if (curFieldValue == null)
                        {
                            throw new LibException("Field " + fld.Name + " taken from " + mapperClass.Name + " is null");
                        }

                        //Save in highMsg
                        fld.SetValue(highMsg, curFieldValue);
                        logger.Debug("[MAPPER] ClassName=" + mapperClass.Name);
                        // The array is joined without separators for logging only; for example
                        // {"1","2"} logs "12".
                        if (curFieldValue.GetType().IsArray)
                        {
                            string logCurValue = string.Empty;
                            foreach (string val in (string[])curFieldValue)
                            {
                                logCurValue += val;
                            }
                            logger.Debug("Field Value=" + logCurValue);
                        }
                        else
                        {
                            logger.Debug("Field Value=" + curFieldValue);
                        }
                        // This skips the direct assignment at the end of the loop, which serves
                        // only fields without a Mapper attribute.
                        continue;
                    }
                    catch(LibException)
                    {
                        throw;
                    }
                    catch(Exception e)
                    {
                        logger.Error("Error - couldn't obtain method GetValue from "+mapperClass.Name);
                        logger.Error("EXCEPTION OUTPUT "+e.Message+" "+e.InnerException);
                        throw new LibException("Conversion Method ",e);
                    }
                }
                
                //Save in highMsg
                fld.SetValue(highMsg, curValuesArray != null ? (object)curValuesArray : curValue);
            }
        }
	}
}
