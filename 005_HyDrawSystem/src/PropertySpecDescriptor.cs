/*
 * Adapts a PropertySpec, a named value of the selected item, to a property grid row. The base name
 * and the caption come from the spec's Name, while the Name override returns InternalName. The
 * grid's internal key and the visible label can therefore differ. Values are read from and written
 * to the kept spec. Reset and change tracking compare with InitalValue, and master-list values
 * reset to empty text instead.
 */
using System;
using System.ComponentModel;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;

namespace HyDrawSystem
{
    internal class PropertySpecDescriptor : PropertyDescriptor
    {
        private PropertySpec Prop;
        private ResManager oResManager;
        internal PropertySpec Item => Prop;

        public PropertySpecDescriptor(ref PropertySpec Item, Attribute[] attrs) : base(Item.Name, attrs)
        {
            Prop = Item;
            oResManager = new ResManager();
        }
        public PropertySpecDescriptor(ref PropertySpec Item) : base(Item.Name, null)
        {
            Prop = Item;
            oResManager = new ResManager();
        }
        public override AttributeCollection Attributes => CreateAttributeCollection();

        public override bool CanResetValue(object component)
        {
            return true;
        }

        /// <summary>
        /// Reports the spec's own type, not the type of its Value.
        /// </summary>
        public override Type ComponentType => Prop.GetType();

        public override string DisplayName => Prop.Name;

        public override string Description
        {
            get
            {
                var description = new System.Text.StringBuilder();
                // Example: for Name "Flow", the text is a leading space, the "Set" string, " Flow
                // ", then the "OfTheSelectedItem" string.
                description.Append(" " + oResManager.GetString("Set") + " " + Prop.Name + " " + oResManager.GetString("OfTheSelectedItem"));
                return description.ToString();
            }
        }

        public override object GetValue(object component)
        {
            return Prop.Value;
        }

        /// <summary>
        /// Read on every access, so a change to IsReadonly takes effect on the next grid refresh.
        /// </summary>
        public override bool IsReadOnly => Prop.IsReadonly;

        public override string Name => Prop.InternalName;

        /// <summary>
        /// The grid's converter and editor are looked up for the PropertySpec type, not for the
        /// type of the stored value.
        /// </summary>
        public override Type PropertyType => Prop.GetType();

        public override void ResetValue(object component)
        {
            // A value picked from the master list resets to empty text, which clears the pick.
            // Other values return to InitalValue.
            if (!Prop.ValueFromMasterList)
                Prop.Value = Prop.InitalValue;
            else
                Prop.Value = string.Empty;
        }

        public override bool ShouldSerializeValue(object component)
        {
            if (Prop.Value == null)
                return false;
            else
            {
                // A null Value counts as unchanged. Any value not equal to InitalValue marks the
                // row as modified, and the grid shows it in bold.
                return !Prop.Value.Equals(Prop.InitalValue);
            }
        }

        public override void SetValue(object component, object value)
        {
            // The grid's value is converted by Visual Basic rules, so the spec holds the text form
            // of whatever was entered.
            Prop.Value = Conversions.ToString(value);
        }
    }
}
