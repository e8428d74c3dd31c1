/*
 * Shows one linked document as a read-only property grid row captioned by the document's own
 * Description. The document is kept at construction and is returned as the value for any
 * component. The help text comes from the shared "HelpContents" resource.
 */
using System;
using System.ComponentModel;
using VestLocalization;

namespace HyDrawSystem
{
    internal class LinkedDocumentDescriptor : PropertyDescriptor
    {
        private LinkedDocument LinkedDoc;
        private ResManager oResManager;
        /// <summary>
        /// The parameter has the same name as the field, so the body assigns through this. A null
        /// argument throws in the base call before that assignment.
        /// </summary>
        public LinkedDocumentDescriptor(ref LinkedDocument LinkedDoc, Attribute[] attrs) : base(LinkedDoc.ToString(), attrs)
        {
            this.LinkedDoc = LinkedDoc;
            oResManager = new ResManager();
        }
        public LinkedDocumentDescriptor(ref LinkedDocument LinkedDoc) : base(LinkedDoc.ToString(), null)
        {
            this.LinkedDoc = LinkedDoc;
            oResManager = new ResManager();
        }
        public override AttributeCollection Attributes => CreateAttributeCollection();

        public override bool CanResetValue(object component)
        {
            return false;
        }

        public override Type ComponentType => LinkedDoc.GetType();

        /// <summary>
        /// The caption is read from the document each time the grid asks for it. A changed
        /// Description shows on the next refresh.
        /// </summary>
        public override string DisplayName => LinkedDoc.Description;

        public override string Description
        {
            get
            {
                var linkeddocsdesp = new System.Text.StringBuilder();
                linkeddocsdesp.Append(oResManager.GetString("HelpContents"));
                return linkeddocsdesp.ToString();
            }
        }

        /// <summary>
        /// The component argument is not used. The row always shows the document given to the
        /// constructor.
        /// </summary>
        public override object GetValue(object component)
        {
            return LinkedDoc;
        }

        public override bool IsReadOnly => true;

        public override string Name => LinkedDoc.ToString();

        public override Type PropertyType => LinkedDoc.GetType();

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
