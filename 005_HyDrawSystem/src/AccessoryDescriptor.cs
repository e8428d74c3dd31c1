/*
 * Shows one accessory of a list as a grid entry. It is labelled by the accessory's own item id or,
 * if that is empty, by a localized word plus its 1-based position. Unlike the other list
 * descriptors, its Name comes from the position and not from the wrapped object's ToString. It
 * returns the stored accessory for any component argument, and its reset and set calls do nothing.
 */
using System;
using System.Text;
using System.ComponentModel;
using VestLocalization;
namespace HyDrawSystem
{
    class AccessoryDescriptor : PropertyDescriptor
    {
        private Accessory varAccessory;
        private int index;
        private ResManager oResManager;
        /// <summary>
        /// The base name is "#" followed by the accessory's item id, so PropAccessory and its
        /// ItemID must be non-null. Index is the zero-based position.
        /// </summary>
        public AccessoryDescriptor(ref Accessory PropAccessory, int Index, Attribute[] attrs)
            : base("#"+PropAccessory.ItemID.Value, attrs)
        {

            varAccessory = PropAccessory;
            index = Index;
            oResManager = new ResManager();
        }

        public AccessoryDescriptor(ref Accessory PropAccessory, int Index)
            : base("#"+PropAccessory.ItemID.Value, null)
        {
            varAccessory = PropAccessory;
            index = Index;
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
            get { return varAccessory.GetType(); }
        }

        /// <summary>
        /// Reads the item id directly from the accessory, not from a symbol. An empty id falls back
        /// to the localized Accessory label with the position plus one: index 1 gives "Accessory
        /// [2]".
        /// </summary>
        public override string DisplayName
        {
            get 
            {
                if (!string.IsNullOrEmpty(varAccessory.ItemID.Value))
                {
                    return varAccessory.ItemID.Value;
                }
                        return oResManager.GetString("Accessory") + " [" + (index + 1).ToString() + "]";
            }
        }

        public override string Description
        {
            get
            {
                StringBuilder sb = new StringBuilder();
                sb.Append(oResManager.GetString("EditAccessory"));
                return sb.ToString();
            }
        }

        public override object GetValue(object component)
        {
            return varAccessory;
        }

        public override bool IsReadOnly
        {
            get { return false; }
        }

        /// <summary>
        /// Overrides the base name with the zero-based position. For an accessory with item id V1
        /// at index 2, the base constructor receives "#V1", but Name returns "#2".
        /// </summary>
        public override string Name
        {
            get { return "#" + index.ToString(); }
        }

        public override Type PropertyType
        {
            get { return varAccessory.GetType(); }
        }

        public override void ResetValue(object component)
        {
        }

        /// <summary>
        /// GetValue returns varAccessory, so o and the field are the same object. A null field
        /// returns false before Equals is reached.
        /// </summary>
        public override bool ShouldSerializeValue(object component)
        {
            object o = GetValue(component);

            if ((this.varAccessory == null) & (o == null))
                return false;

            return (!o.Equals(this.varAccessory));
        }

        public override void SetValue(object component, object value)
        {
        }
    }
}
