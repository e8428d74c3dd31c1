/*
 * Shows a symbol's accessories collection as one row of a Windows Forms property grid. Each
 * constructor keeps the collection, uses its ToString text as the descriptor name, and creates its
 * own ResManager. That ResManager supplies the localized caption from "Accessories" and the help
 * text from "EditAccessories". The row's value is read from the component the grid passes in at
 * that moment. Its type and name come from the collection kept at construction.
 */
using System;
using System.ComponentModel;
using VestLocalization;

namespace HyDrawSystem
{
    internal class AccessoriesColDescriptor : PropertyDescriptor
    {
        private Accessories propAccessories;
        private ResManager oResManager;
        /// <summary>
        /// The base call runs before the body, so a null argument throws on ToString before any
        /// field is set. The ref parameter is only read, so if the caller later reassigns its
        /// variable, this descriptor does not see it.
        /// </summary>
        public AccessoriesColDescriptor(ref Accessories propAccessoryCol, Attribute[] attrs) : base(propAccessoryCol.ToString(), attrs)
        {
            propAccessories = propAccessoryCol;
            oResManager = new ResManager();
        }
        public AccessoriesColDescriptor(ref Accessories propAccessoryCol) : base(propAccessoryCol.ToString(), null)
        {
            propAccessories = propAccessoryCol;
            oResManager = new ResManager();
        }
        public override AttributeCollection Attributes => CreateAttributeCollection();

        public override bool CanResetValue(object component)
        {
            return false;
        }

        public override Type ComponentType => propAccessories.GetType();

        public override string DisplayName => oResManager.GetString("Accessories");

        public override string Description
        {
            get
            {
                var Descript = new System.Text.StringBuilder();
                Descript.Append(oResManager.GetString("EditAccessories"));
                return Descript.ToString();
            }
        }

        public override object GetValue(object component)
        {
            // The member is resolved late through dynamic, so any component with an Accessories
            // member works. A component without one throws RuntimeBinderException when the grid
            // reads the row.
            return ((dynamic)component).Accessories;
        }

        public override bool IsReadOnly => false;

        public override string Name => propAccessories.ToString();

        public override Type PropertyType
        {
            get
            {
                // Falls back to string as the reported type when no collection was kept.
                if (propAccessories != null)
                    return propAccessories.GetType();
                else
                    return typeof(string);
            }
        }

        public override void ResetValue(object component)
        {
        }

        public override bool ShouldSerializeValue(object component)
        {
            return false;
        }

        public override void SetValue(object component, object value)
        {
        }
    }
}
