/*
 * Binds the Visible state of one DisplayPropertySpec to a property grid row. That state controls
 * whether the property appears on the drawing. The caption is the spec's DispalyName. The help
 * text puts that name between the "SetTheDisplayOf" and "InTheDrawing" resources. Reads and writes
 * go straight to the spec kept at construction. ShouldSerializeValue compares Visible with
 * InitalValue, so the grid draws changed rows in bold.
 */
using System;
using System.ComponentModel;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;

namespace HyDrawSystem
{
    internal class DisplyPropertySpecDescriptor : PropertyDescriptor
    {
        private DisplayPropertySpec PropDisplyPropertySpec;
        private ResManager oresmanager;
        public DisplyPropertySpecDescriptor(DisplayPropertySpec DPropSpec, Attribute[] attrs) : base(DPropSpec.ToString(), attrs)
        {
            PropDisplyPropertySpec = DPropSpec;
            oresmanager = new ResManager();
        }
        public DisplyPropertySpecDescriptor(DisplayPropertySpec DPropSpec) : base(DPropSpec.ToString(), null)
        {
            PropDisplyPropertySpec = DPropSpec;
            oresmanager = new ResManager();
        }
        public override AttributeCollection Attributes => CreateAttributeCollection();

        public override bool CanResetValue(object component)
        {
            // Returning false keeps the grid's Reset command disabled for this row.
            return false;
        }

        public override Type ComponentType => PropDisplyPropertySpec.GetType();

        public override string DisplayName => PropDisplyPropertySpec.DispalyName;

        public override string Description
        {
            get
            {
                var DispPropDesc = new System.Text.StringBuilder();
                // Example: for DispalyName "Pressure", the text is the "SetTheDisplayOf" string, a
                // space, "Pressure", a space, then the "InTheDrawing" string.
                DispPropDesc.Append(oresmanager.GetString("SetTheDisplayOf") + " " );
                DispPropDesc.Append(PropDisplyPropertySpec.DispalyName);
                DispPropDesc.Append(" " + oresmanager.GetString("InTheDrawing"));
                return DispPropDesc.ToString();
            }
        }

        public override object GetValue(object component)
        {
            return PropDisplyPropertySpec.Visible;
        }

        public override bool IsReadOnly => false;

        public override string Name => PropDisplyPropertySpec.ToString();

        /// <summary>
        /// The type is taken from the current Visible value at runtime, so the grid's converter
        /// follows whatever that value's runtime type is.
        /// </summary>
        public override Type PropertyType => PropDisplyPropertySpec.Visible.GetType();

        public override void ResetValue(object component)
        {
        }

        public override bool ShouldSerializeValue(object component)
        {
            if (PropDisplyPropertySpec == null)
                return false;
            else
            {
                // Uses Equals, so two separate boxes holding the same state still count as
                // unchanged. Only an actual difference from InitalValue marks the row as modified.
                return !PropDisplyPropertySpec.Visible.Equals(PropDisplyPropertySpec.InitalValue);
            }
        }

        public override void SetValue(object component, object value)
        {
            // Conversions.ToInteger applies Visual Basic rules, so an enum, a number or numeric
            // text becomes its integer value. Non-numeric text throws InvalidCastException. The
            // integer is then cast to DisplayState without a range check, so a number with no
            // named member is stored as it is.
            PropDisplyPropertySpec.Visible = (DisplayState)Conversions.ToInteger(value);
        }
    }
}
