/*
 * Shows one envelope of a list as a grid entry. It is labelled by the envelope symbol's item id
 * or, if that is empty, by a localized word plus its 1-based position. The descriptor returns the
 * stored envelope for any component argument, and its reset and set calls do nothing.
 */
using System;
using System.Text;
using System.ComponentModel;
using VestLocalization;
namespace HyDrawSystem
{
    class EnvelopeDescriptor : PropertyDescriptor
    {
        private Envelope varEnvelp;
        private int index;
        private ResManager oResManager;
        /// <summary>
        /// Index is the envelope's zero-based position, used only in the fallback label. PropEnv
        /// must be non-null, because its ToString becomes the base name.
        /// </summary>
        public EnvelopeDescriptor(ref Envelope PropEnv, int Index, Attribute[] attrs)
            : base(PropEnv.ToString(), attrs)
        {


            varEnvelp = PropEnv;
            index = Index;
            oResManager = new ResManager();
        }

        public EnvelopeDescriptor(ref Envelope PropEnv, int Index)
            : base(PropEnv.ToString(), null)
        {
            varEnvelp = PropEnv;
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
            get { return varEnvelp.GetType(); }
        }

        /// <summary>
        /// Uses the symbol's item id when it is not null or empty. Otherwise it uses the localized
        /// Envelope label followed by the position plus one: index 4 gives "Envelope [5]". Symbol
        /// and ItemID must both be non-null.
        /// </summary>
        public override string DisplayName
        {
            get 
            {
                if (!string.IsNullOrEmpty(varEnvelp.Symbol.ItemID.Value))
                {
                    return varEnvelp.Symbol.ItemID.Value;
                }
                return oResManager.GetString("Envelope") + " [" + (index + 1).ToString() + "]";
            }
        }

        public override string Description
        {
            get
            {
                StringBuilder sb = new StringBuilder();
                sb.Append(oResManager.GetString("EditEnvelopeProperties"));
                return sb.ToString();
            }
        }

        public override object GetValue(object component)
        {
            return varEnvelp;
        }

        public override bool IsReadOnly
        {
            get { return false; }
        }

        public override string Name
        {
            get { return varEnvelp.ToString(); }
        }

        public override Type PropertyType
        {
            get { return varEnvelp.GetType(); }
        }

        public override void ResetValue(object component)
        {
        }

        /// <summary>
        /// GetValue returns varEnvelp, so the comparison is between the stored envelope and itself.
        /// A null field returns false before Equals is called.
        /// </summary>
        public override bool ShouldSerializeValue(object component)
        {
            object o = GetValue(component);

            if ((this.varEnvelp == null) & (o == null))
                return false;

            return (!o.Equals(this.varEnvelp));
        }

        public override void SetValue(object component, object value)
        {
        }
    }
}
