/*
 * Shows one kind of linked-document collection as a property grid row. Its caption is the
 * document-type text the caller supplies, not a resource string. The collection and that text are
 * kept at construction. Each descriptor has its own ResManager, used only for the "HelpContents"
 * help text. GetValue always returns the collection it kept, whatever component is passed.
 */
using System;
using System.ComponentModel;
using VestLocalization;

namespace HyDrawSystem
{
    internal class LinkedDocsColDescriptor : PropertyDescriptor
    {
        private LinkedDocuments LinkedDocsCol;
        private string strDocsType;
        private ResManager oresManager;
        /// <summary>
        /// DocsType becomes DisplayName unchanged, so the row caption is exactly the caller's text,
        /// including its language and spacing. The base call evaluates LinkedDocs.ToString first,
        /// so a null collection throws before the fields are assigned.
        /// </summary>
        public LinkedDocsColDescriptor(ref LinkedDocuments LinkedDocs, string DocsType, Attribute[] attrs) : base(LinkedDocs.ToString(), attrs)
        {
            LinkedDocsCol = LinkedDocs;
            strDocsType = DocsType;
            oresManager = new ResManager();
        }
        public LinkedDocsColDescriptor(ref LinkedDocuments LinkedDocs, string DocsType) : base(LinkedDocs.ToString(), null)
        {
            LinkedDocsCol = LinkedDocs;
            strDocsType = DocsType;
            oresManager = new ResManager();
        }

        public override AttributeCollection Attributes => CreateAttributeCollection();

        public override bool CanResetValue(object component)
        {
            return false;
        }

        public override Type ComponentType => LinkedDocsCol.GetType();

        public override string DisplayName => strDocsType;

        public override string Description
        {
            get
            {
                var LinkedDocsDespr = new System.Text.StringBuilder();
                LinkedDocsDespr.Append(oresManager.GetString("HelpContents"));
                return LinkedDocsDespr.ToString();
            }
        }

        /// <summary>
        /// Returns the kept collection, not a member of the component, so every selected object
        /// shows the same documents through this descriptor.
        /// </summary>
        public override object GetValue(object component)
        {
            return LinkedDocsCol;
        }

        public override bool IsReadOnly => false;

        public override string Name => LinkedDocsCol.ToString();

        public override Type PropertyType
        {
            get
            {
                // Reports string as the type when no collection is held. Otherwise it reports the
                // collection's runtime type, which the grid uses to choose a converter and an
                // editor.
                if (LinkedDocsCol != null)
                    return LinkedDocsCol.GetType();
                else
                    return typeof(string);
            }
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
