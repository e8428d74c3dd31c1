/*
 * Shows one component of a list as a grid entry. It is labelled by its symbol's item id or, if
 * that is empty, by a localized word plus its 1-based position. The descriptor returns the stored
 * component for any component argument, and its reset and set calls do nothing.
 */
using System;
using System.Text;
using System.ComponentModel;
using VestLocalization;
namespace HyDrawSystem
{
    class ComponentDescriptor : PropertyDescriptor
    {
        private Component varComponent;
        private int index;
        private ResManager oResManager;
        /// <summary>
        /// Index is the component's zero-based position in its list and is used only for the
        /// fallback label. PropComp must be non-null, because the base constructor call uses its
        /// ToString.
        /// </summary>
        public ComponentDescriptor(ref Component PropComp, int Index, Attribute[] attrs)
            : base(PropComp.ToString(), attrs)
        {

            varComponent = PropComp;
            index = Index;
            oResManager = new ResManager();
        }

        public ComponentDescriptor(ref Component PropComp, int Index)
            : base(PropComp.ToString(), null)
        {
            varComponent = PropComp;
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
            get { return varComponent.GetType(); }
        }

        /// <summary>
        /// Uses the symbol's item id when it is not null or empty. Otherwise it uses the localized
        /// Component label followed by the position counted from one: index 0 gives "Component
        /// [1]". Symbol and ItemID must both be non-null.
        /// </summary>
        public override string DisplayName
        {
            get
            {
                if (!string.IsNullOrEmpty(varComponent.Symbol.ItemID.Value))
                {
                    return varComponent.Symbol.ItemID.Value;
                }
                return oResManager.GetString("Component") + " [" + (index + 1).ToString() + "]";
            }
        }

        public override string Description
        {
            get
            {
                StringBuilder sb = new StringBuilder();
                sb.Append(oResManager.GetString("EditComponentProperties"));
                return sb.ToString();
            }
        }

        public override object GetValue(object component)
        {
            return varComponent;
        }

        public override bool IsReadOnly
        {
            get { return false; }
        }

        public override string Name
        {
            get { return varComponent.ToString(); }
        }

        public override Type PropertyType
        {
            get { return varComponent.GetType(); }
        }

        public override void ResetValue(object component)
        {
        }

        /// <summary>
        /// GetValue returns the stored field, so both sides of the comparison are the same object.
        /// When the field is null, the method returns false before Equals is reached.
        /// </summary>
        public override bool ShouldSerializeValue(object component)
        {
            object o = GetValue(component);

            if ((this.varComponent == null) & (o == null))
                return false;

            return (!o.Equals(this.varComponent));
        }

        public override void SetValue(object component, object value)
        {
        }
    }
}
