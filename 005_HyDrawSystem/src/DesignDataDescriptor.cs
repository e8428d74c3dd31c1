/*
 * Shows a design-data object as one read-only grid entry with a localized label and description.
 * The descriptor returns the stored object for any component. Reset and set do nothing, and the
 * value is never reported as changed.
 */
using System;
using System.Text;
using System.ComponentModel;
using VestLocalization;
namespace HyDrawSystem
{
    class DesignDataDescriptor : PropertyDescriptor
    {
        private DesignData varDesignData;
        private ResManager oResManager;
        /// <summary>
        /// PropDesignData must be non-null, because the base constructor call uses its ToString.
        /// Port checks this before constructing.
        /// </summary>
        public DesignDataDescriptor(ref DesignData PropDesignData, Attribute[] attrs)
            : base(PropDesignData.ToString(), attrs)
        {

            varDesignData = PropDesignData;
            oResManager = new ResManager();
        }

        public DesignDataDescriptor(ref DesignData PropDesignData)
            : base(PropDesignData.ToString(), null)
        {
            varDesignData = PropDesignData;
            oResManager = new ResManager();
        }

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
            get { return varDesignData.GetType(); }
        }

        /// <summary>
        /// Appends one space to the localized DesignData label. The label text alone is never
        /// returned.
        /// </summary>
        public override string DisplayName
        {
            get { return oResManager.GetString("DesignData") + " ";}
        }

        public override string Description
        {
            get
            {
                StringBuilder sb = new StringBuilder();
                sb.Append(oResManager.GetString("EditDesignData"));
                return sb.ToString();
            }
        }

        public override object GetValue(object component)
        {
            return varDesignData;
        }

        /// <summary>
        /// Read-only in the grid. SetValue is empty as well, so the stored design data is never
        /// replaced through this entry.
        /// </summary>
        public override bool IsReadOnly
        {
            get { return true; }
        }

        public override string Name
        {
            get { return varDesignData.ToString(); }
        }

        public override Type PropertyType
        {
            get { return varDesignData.GetType(); }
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
