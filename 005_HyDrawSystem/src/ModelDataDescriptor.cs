/*
 * Shows a model-data object as one read-only grid entry. The caller supplies the display name, and
 * the description is built from a localized verb plus that name. The descriptor returns the stored
 * object for any component. Its reset and set calls do nothing.
 */
using System;
using System.Text;
using System.ComponentModel;
using VestLocalization;
namespace HyDrawSystem
{
    class ModelDataDescriptor : PropertyDescriptor
    {
        private ModelData varModelData;
        private ResManager oResManager;

        

        /// <summary>
        /// The caller's display name, also used in the description. Port passes the localized
        /// PortData text.
        /// </summary>
        string strDiaplayName = string.Empty;
        public ModelDataDescriptor(ref ModelData PropModelData, string DisplayName, Attribute[] attrs)
            : base(PropModelData.ToString(), attrs)
        {
            // PropModelData must be non-null, because the base constructor call uses its ToString
            // as the entry's name.
            varModelData = PropModelData;
            strDiaplayName=DisplayName;
            oResManager = new ResManager();
        }

        public ModelDataDescriptor(ref ModelData PropModelData, string DisplayName)
            : base(PropModelData.ToString(), null)
        {
            varModelData = PropModelData;
            strDiaplayName=DisplayName;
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
            get { return varModelData.GetType(); }
        }

        public override string DisplayName
        {
            get { return strDiaplayName; }
        }

        /// <summary>
        /// Joins the localized Edit text, one space, and the display name. With Edit text E and
        /// display name D, the result is "E D".
        /// </summary>
        public override string Description
        {
            get
            {
                StringBuilder sb = new StringBuilder();
                sb.Append(oResManager.GetString("Edit")+" ");
                sb.Append(strDiaplayName);
                return sb.ToString();
            }
        }

        public override object GetValue(object component)
        {
            return varModelData;
        }

        /// <summary>
        /// Read-only in the grid, and SetValue is empty as well, so the stored object is never
        /// replaced through this entry.
        /// </summary>
        public override bool IsReadOnly
        {
            get { return true; }
        }

        public override string Name
        {
            get { return varModelData.ToString(); }
        }

        public override Type PropertyType
        {
            get { return varModelData.GetType(); }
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
