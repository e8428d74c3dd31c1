/*
 * Describes a drawing symbol as a single property-grid entry. The entry shows a localized label
 * and description and returns the symbol object it was given. SetValue and ResetValue do nothing,
 * so the entry never replaces that object.
 */
using System;
using System.Text;
using System.ComponentModel;
using VestLocalization;
namespace HyDrawSystem
{
    class SymbolDescriptor : PropertyDescriptor
    {
        private Symbol propSymbol;
        private ResManager oResManager;
        /// <summary>
        /// The base name is the symbol's ToString, so PropSymb must be non-null. The ref only lets
        /// the caller pass its property through a local.
        /// </summary>
        public SymbolDescriptor(ref Symbol PropSymb, Attribute[] attrs)
            : base(PropSymb.ToString(), attrs)
        {
            propSymbol = PropSymb;
            oResManager = new ResManager();
        }

        public SymbolDescriptor(ref Symbol PropSymb)
            : base(PropSymb.ToString(), null)
        {
            propSymbol = PropSymb;
            oResManager = new ResManager();
        }

        /// <summary>
        /// Builds a new attribute collection from the array given to the constructor on each read.
        /// With the two-argument constructor that array is null.
        /// </summary>
        public override AttributeCollection Attributes
        {
            get
            {
                return CreateAttributeCollection();
            }
        }

        public override bool CanResetValue(object component)
        {
            return false;
        }

        public override Type ComponentType
        {
            get { return propSymbol.GetType(); }
        }

        public override string DisplayName
        {
            get { return oResManager.GetString("Symbol"); }
        }

        public override string Description
        {
            get
            {
                StringBuilder sb = new StringBuilder();
                sb.Append(oResManager.GetString("EditSymbolProperties"));
                return sb.ToString();
            }
        }

        /// <summary>
        /// Returns the stored symbol whatever component is passed.
        /// </summary>
        public override object GetValue(object component)
        {
            return propSymbol;
        }

        public override bool IsReadOnly
        {
            get { return false; }
        }

        public override string Name
        {
            get { return propSymbol.ToString(); }
        }

        public override Type PropertyType
        {
            get { return propSymbol.GetType(); }
        }

        /// <summary>
        /// ResetValue and SetValue are empty, so a reset or a new value set from the grid has no
        /// effect; CanResetValue reports false.
        /// </summary>
        public override void ResetValue(object component)
        {
        }

        /// <summary>
        /// Returning false means the grid never shows this value as changed from its default.
        /// </summary>
        public override bool ShouldSerializeValue(object component)
        {
            return false;
        }

        public override void SetValue(object component, object value)
        {
        }
    }
}
