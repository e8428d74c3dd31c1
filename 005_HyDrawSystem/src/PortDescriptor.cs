/*
 * Shows one port of a list as a grid entry. It is labelled by the port symbol's item id or, if
 * that is empty, by a localized word plus its 1-based position. The descriptor returns the stored
 * port for any component argument, and its reset and set calls do nothing.
 */
using System;
using System.Text;
using System.ComponentModel;
using VestLocalization;
namespace HyDrawSystem
{
    class PortDescriptor : PropertyDescriptor
    {
        private Port varPort;
        private int index;
        private ResManager oResManager;
        /// <summary>
        /// Index is the port's zero-based position, used only for the fallback label. PropComp must
        /// be non-null, because its ToString becomes the base name.
        /// </summary>
        public PortDescriptor(ref Port PropComp, int Index, Attribute[] attrs)
            : base(PropComp.ToString(), attrs)
        {

            varPort = PropComp;
            index = Index;
            oResManager = new ResManager();
        }

        public PortDescriptor(ref Port PropComp, int Index)
            : base(PropComp.ToString(), null)
        {
            varPort = PropComp;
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
            get { return varPort.GetType(); }
        }

        /// <summary>
        /// Uses the symbol's item id when it is not null or empty. Otherwise it uses the localized
        /// Port label followed by the position plus one: index 2 gives "Port [3]". Symbol and
        /// ItemID must both be non-null.
        /// </summary>
        public override string DisplayName
        {
            get
            {

                if (!string.IsNullOrEmpty(varPort.Symbol.ItemID.Value))
                {
                    return varPort.Symbol.ItemID.Value;
                }
                return oResManager.GetString("Port") + " [" + (index + 1).ToString() + "]";
            }
        }

        public override string Description
        {
            get
            {
                StringBuilder sb = new StringBuilder();
                sb.Append(oResManager.GetString("EditPortProperties"));
                return sb.ToString();
            }
        }

        public override object GetValue(object component)
        {
            return varPort;
        }

        public override bool IsReadOnly
        {
            get { return false; }
        }

        public override string Name
        {
            get { return varPort.ToString(); }
        }

        public override Type PropertyType
        {
            get { return varPort.GetType(); }
        }

        public override void ResetValue(object component)
        {
        }

        /// <summary>
        /// GetValue hands back varPort itself, so o and the field are the same object. A null field
        /// returns false before Equals is reached.
        /// </summary>
        public override bool ShouldSerializeValue(object component)
        {
            object o = GetValue(component);

            if ((this.varPort == null) & (o == null))
                return false;

            return (!o.Equals(this.varPort));
        }

        public override void SetValue(object component, object value)
        {
        }
    }
}
