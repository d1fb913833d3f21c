/*
 * Marker attributes that carry no data and label message fields by role; code that reads them can
 * only test whether each one is present on a member.
 */
using System;

namespace CalraVia.BtCommLib.Attributes
{
    public class Who : Attribute
    {
        public Who()
        { }
    }
    public class What : Attribute
    {
        public What()
        { }
    }
    public class Where : Attribute
    {
        public Where()
        { }
    }
    public class Dimension : Attribute
    {
        public Dimension()
        { }
    }
    public class DimValues : Attribute
    {
        public DimValues()
        { }
    }
    public class Raw : Attribute
    {
        public Raw()
        { }
    }
}
