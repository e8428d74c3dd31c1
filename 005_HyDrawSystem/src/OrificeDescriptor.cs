/*
 * Shows one orifice's size as an editable row in the property grid. The Orifice is kept at
 * construction. GetValue and SetValue work on its OrificeValue directly and ignore the component
 * passed by the grid. The caption joins the "Orifice" resource, " : " and the OrificeID. The help
 * text comes from "SetTheOrificesSize".
 */
using System;
using System.ComponentModel;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;

namespace HyDrawSystem
{
    internal class OrificeDescriptor : PropertyDescriptor
    {
        private Orifice PropOrifice;
        private ResManager oresManager;
        public OrificeDescriptor(Orifice Orf, Attribute[] attrs) : base(Orf.ToString(), attrs)
        {
            PropOrifice = Orf;
            oresManager = new ResManager();
        }
        public OrificeDescriptor(Orifice Orf) : base(Orf.ToString(), null)
        {
            PropOrifice = Orf;
            oresManager = new ResManager();
        }
        public override AttributeCollection Attributes => CreateAttributeCollection();

        public override bool CanResetValue(object component)
        {
            return false;
        }

        public override Type ComponentType => PropOrifice.GetType();

        /// <summary>
        /// Example: with the resource text "Orifice" and OrificeID "A1", the caption is "Orifice :
        /// A1".
        /// </summary>
        public override string DisplayName => oresManager.GetString("Orifice") + " : " + PropOrifice.OrificeID;

        public override string Description
        {
            get
            {
                var OrficieDepsc = new System.Text.StringBuilder();
                OrficieDepsc.Append(oresManager.GetString("SetTheOrificesSize"));
                return OrficieDepsc.ToString();
            }
        }

        public override object GetValue(object component)
        {
            return PropOrifice.OrificeValue;
        }

        public override bool IsReadOnly => false;

        public override string Name => PropOrifice.ToString();

        /// <summary>
        /// The type follows the runtime type of the current OrificeValue. It throws if that value
        /// is null.
        /// </summary>
        public override Type PropertyType => PropOrifice.OrificeValue.GetType();

        public override void ResetValue(object component)
        {
        }

        public override bool ShouldSerializeValue(object component)
        {
            return false;
        }

        public override void SetValue(object component, object value)
        {
            // Every edit is stored as text by Visual Basic conversion rules. A number the grid
            // passes is stored as its string form.
            PropOrifice.OrificeValue = Conversions.ToString(value);
        }
    }
}
