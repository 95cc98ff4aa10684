// Stand-in for the outside library Campari.Software.Reflection, which no package registry serves:
// only the attribute that 010_Parameters puts on its enum members, holding its description text.
using System;

namespace Campari.Software.Reflection
{
    [AttributeUsage(AttributeTargets.Field, AllowMultiple = false)]
    public sealed class EnumDescriptionAttribute : Attribute
    {
        public EnumDescriptionAttribute(string description)
        {
            Description = description;
        }

        public string Description { get; }
    }
}
