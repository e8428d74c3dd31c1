/*
 * Shows a symbol's orifice collection as one editable property grid row. Its caption comes from
 * the "Orifices" resource and its help text from "EditOrificesInTheSymbol". The collection is kept
 * at construction and returned as the value whatever component the grid passes.
 */
using System;
using System.ComponentModel;
using VestLocalization;

namespace HyDrawSystem
{
    internal class OrificesColDescriptor : PropertyDescriptor
    {
        private Orifices OrificeColl;
        private ResManager oresManager;
        /// <summary>
        /// This is the only constructor, so every caller supplies an attribute array, which may be
        /// null. The collection's ToString becomes the base name. A null collection therefore
        /// throws before OrificeColl is set.
        /// </summary>
        public OrificesColDescriptor(Orifices OficeCol, Attribute[] attrs) : base(OficeCol.ToString(), attrs)
        {
            OrificeColl = OficeCol;
            oresManager = new ResManager();
        }
        public override AttributeCollection Attributes => CreateAttributeCollection();

        public override bool CanResetValue(object component)
        {
            return false;
        }

        public override Type ComponentType => OrificeColl.GetType();

        public override string DisplayName => oresManager.GetString("Orifices");

        public override string Description
        {
            get
            {
                var OrificeDespr = new System.Text.StringBuilder();
                OrificeDespr.Append(oresManager.GetString("EditOrificesInTheSymbol"));
                return OrificeDespr.ToString();
            }
        }

        /// <summary>
        /// Always the collection given at construction.
        /// </summary>
        public override object GetValue(object component)
        {
            return OrificeColl;
        }

        public override bool IsReadOnly => false;

        public override string Name => OrificeColl.ToString();

        /// <summary>
        /// The grid picks the collection's converter or editor from this runtime type.
        /// </summary>
        public override Type PropertyType => OrificeColl.GetType();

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
