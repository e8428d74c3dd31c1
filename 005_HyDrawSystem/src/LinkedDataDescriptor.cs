/*
 * Presents the documents and CAD models linked to a symbol as a single read-only property grid
 * row. The LinkedData object is kept at construction and is the row's value for every component
 * the grid asks about. The caption comes from the "LinkedData" resource and the help text from
 * "TheDocumentsAndCadModelsLinkedToTheModel".
 */
using System;
using System.ComponentModel;
using VestLocalization;

namespace HyDrawSystem
{
    internal class LinkedDataDescriptor : PropertyDescriptor
    {
        private LinkedData varLinkedData;
        private ResManager oResManager;
        public LinkedDataDescriptor(ref LinkedData PropLinkedData, Attribute[] attrs) : base(PropLinkedData.ToString(), attrs)
        {
            varLinkedData = PropLinkedData;
            oResManager = new ResManager();
        }
        public LinkedDataDescriptor(ref LinkedData PropLinkedData) : base(PropLinkedData.ToString(), null)
        {
            varLinkedData = PropLinkedData;
            oResManager = new ResManager();
        }
        public override AttributeCollection Attributes => CreateAttributeCollection();

        public override bool CanResetValue(object component)
        {
            return false;
        }

        public override Type ComponentType => varLinkedData.GetType();

        /// <summary>
        /// The displayed caption is the localized text followed by exactly one space.
        /// </summary>
        public override string DisplayName => oResManager.GetString("LinkedData") + " ";

        public override string Description
        {
            get
            {
                var LinkedDataDescr = new System.Text.StringBuilder();
                LinkedDataDescr.Append(oResManager.GetString("TheDocumentsAndCadModelsLinkedToTheModel"));
                return LinkedDataDescr.ToString();
            }
        }

        /// <summary>
        /// The component argument is not consulted, so the same descriptor reports this captured
        /// object whichever selected object the grid passes.
        /// </summary>
        public override object GetValue(object component)
        {
            return varLinkedData;
        }

        /// <summary>
        /// The grid shows the value but offers no text entry for it.
        /// </summary>
        public override bool IsReadOnly => true;

        public override string Name => varLinkedData.ToString();

        public override Type PropertyType => varLinkedData.GetType();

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
