/*
 * Shows the whole set of display properties as one property grid row. Its caption comes from the
 * "DisplaySetting" resource and its help text from "PropertiesDisplayedInTheDrawng". The
 * collection is kept at construction and returned as the value for any component. Expanding or
 * editing the row therefore always works on that kept set.
 */
using System;
using System.ComponentModel;
using VestLocalization;

namespace HyDrawSystem
{
    internal class DisplayPropertiesColDescriptor : PropertyDescriptor
    {
        private DisplayProperties DispPropCol;
        private ResManager oResManager;
        /// <summary>
        /// The parameter shares the field's name, hence the assignment through this. A null
        /// argument throws in the base call's ToString before the fields are set.
        /// </summary>
        public DisplayPropertiesColDescriptor(DisplayProperties DispPropCol, Attribute[] attrs) : base(DispPropCol.ToString(), attrs)
        {
            this.DispPropCol = DispPropCol;
            oResManager = new ResManager();
        }
        public DisplayPropertiesColDescriptor(DisplayProperties DispPropCol) : base(DispPropCol.ToString(), null)
        {
            this.DispPropCol = DispPropCol;
            oResManager = new ResManager();
        }
        public override AttributeCollection Attributes => CreateAttributeCollection();

        public override bool CanResetValue(object component)
        {
            return false;
        }

        public override Type ComponentType => DispPropCol.GetType();

        public override string DisplayName => oResManager.GetString("DisplaySetting");

        public override string Description
        {
            get
            {
                var description = new System.Text.StringBuilder();
                description.Append(oResManager.GetString("PropertiesDisplayedInTheDrawng"));
                return description.ToString();
            }
        }

        /// <summary>
        /// The component passed by the grid is not consulted.
        /// </summary>
        public override object GetValue(object component)
        {
            return DispPropCol;
        }

        public override bool IsReadOnly => false;

        public override string Name => DispPropCol.ToString();

        /// <summary>
        /// The grid uses this runtime type to find the converter and editor registered for the
        /// collection.
        /// </summary>
        public override Type PropertyType => DispPropCol.GetType();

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
