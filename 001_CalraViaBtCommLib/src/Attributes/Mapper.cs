/*
 * Attribute that ties a field to a Type stored in MapperClass; the parameterless constructor
 * leaves MapperClass null.
 */
using System;

namespace CalraVia.BtCommLib.Attributes
{
    public class Mapper : Attribute
    {
        public Type MapperClass;

        public Mapper(Type _mapperClass)
        {
            MapperClass = _mapperClass;
        }
        public Mapper()
        { }
    }
}
