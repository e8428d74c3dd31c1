/*
 * Shows one connection of a list as a grid entry. It is labelled by the connection symbol's item
 * id or, if that is empty, by a localized word plus its 1-based position. The descriptor returns
 * the stored connection for any component argument, and its reset and set calls do nothing.
 */
using System;
using System.Text;
using System.ComponentModel;
using VestLocalization;
namespace HyDrawSystem
{
    class ConnectionDescriptor : PropertyDescriptor
    {
        private Connection varCont;
        private int index;
        private ResManager oResManager;
        /// <summary>
        /// Index is the connection's zero-based position, used only in the fallback label. PropCont
        /// must be non-null, because its ToString becomes the base name.
        /// </summary>
        public ConnectionDescriptor(ref Connection PropCont, int Index, Attribute[] attrs)
            : base(PropCont.ToString(), attrs)
        {


            varCont = PropCont;
            index = Index;
            oResManager = new ResManager();
        }

        public ConnectionDescriptor(ref Connection PropCont, int Index)
            : base(PropCont.ToString(), null)
        {
            varCont = PropCont;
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
            get { return varCont.GetType(); }
        }

        /// <summary>
        /// Uses the symbol's item id when it is not null or empty. Otherwise it uses the localized
        /// Connection label followed by the position plus one: index 0 gives "Connection [1]".
        /// Symbol and ItemID must both be non-null.
        /// </summary>
        public override string DisplayName
        {
            get
            {
                if (!string.IsNullOrEmpty(varCont.Symbol.ItemID.Value))
                {
                    return varCont.Symbol.ItemID.Value;
                }
                return oResManager.GetString("Connection") + " [" + (index + 1).ToString() + "]";
            }
        }

        public override string Description
        {
            get
            {
                StringBuilder sb = new StringBuilder();
                sb.Append(oResManager.GetString("EditConnectionProperties"));
                return sb.ToString();
            }
        }

        public override object GetValue(object component)
        {
            return varCont;
        }

        public override bool IsReadOnly
        {
            get { return false; }
        }

        public override string Name
        {
            get { return varCont.ToString(); }
        }

        public override Type PropertyType
        {
            get { return varCont.GetType(); }
        }

        public override void ResetValue(object component)
        {
        }

        /// <summary>
        /// GetValue returns varCont, so the comparison is between the stored connection and itself.
        /// A null field returns false before Equals is called.
        /// </summary>
        public override bool ShouldSerializeValue(object component)
        {
            object o = GetValue(component);

            if ((this.varCont == null) & (o == null))
                return false;

            return (!o.Equals(this.varCont));
        }

        public override void SetValue(object component, object value)
        {
        }
    }
}
