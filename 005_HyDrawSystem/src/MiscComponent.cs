/*
 * Presents a component to the property grid as a fixed set of custom entries instead of its
 * reflected properties. The constructor seeds a symbol, so that entry always has data to wrap.
 * GetProperties then wraps the symbol, design, model, accessory and linked-document data in
 * descriptors that carry an editor-button attribute and a converter. It skips the optional groups
 * whose data is absent. Every other ICustomTypeDescriptor member defers to TypeDescriptor's
 * default lookup for this instance with custom descriptors suppressed, so only the property list
 * is customized.
 */
using System;
using System.ComponentModel;
using VestLocalization;

namespace HyDrawSystem
{
	public class MiscComponent : ComponentBase, ICustomTypeDescriptor
	{

        /// <summary>
        /// A new component always starts with a symbol, so GetProperties can wrap PropSymbol
        /// without a null check; the symbol's type is given a PropertySpec named SymbolType at the
        /// same time.
        /// </summary>
        public MiscComponent() : base()
        {
			PropSymbol = new Symbol("Item ID");
            PropSymbol.SymbolType = new PropertySpec("SymbolType", "Symbol Type", false, "Hydraulic");
        }

		
        /// <summary>
        /// The private helpers pass true for noCustomTypeDesc, so TypeDescriptor reads the class
        /// metadata directly instead of calling back into this descriptor, which would recurse
        /// without end.
        /// </summary>
        private string GetClassName()
        {
            return TypeDescriptor.GetClassName(this, true);
        }

        string ICustomTypeDescriptor.GetClassName()
        {
            return GetClassName();
        }

        private AttributeCollection GetAttributes()
        {
            return TypeDescriptor.GetAttributes(this, true);
        }

        AttributeCollection ICustomTypeDescriptor.GetAttributes()
        {
            return GetAttributes();
        }

        private string GetComponentName()
        {
            return TypeDescriptor.GetComponentName(this, true);
        }

        string ICustomTypeDescriptor.GetComponentName()
        {
            return GetComponentName();
        }

        private TypeConverter GetConverter()
        {
            return TypeDescriptor.GetConverter(this, true);
        }

        TypeConverter ICustomTypeDescriptor.GetConverter()
        {
            return GetConverter();
        }

        private EventDescriptor GetDefaultEvent()
        {
            return TypeDescriptor.GetDefaultEvent(this, true);
        }

        EventDescriptor ICustomTypeDescriptor.GetDefaultEvent()
        {
            return GetDefaultEvent();
        }

        private PropertyDescriptor GetDefaultProperty()
        {
            return TypeDescriptor.GetDefaultProperty(this, true);
        }

        PropertyDescriptor ICustomTypeDescriptor.GetDefaultProperty()
        {
            return GetDefaultProperty();
        }

        private object GetEditor(Type editorBaseType)
        {
            return TypeDescriptor.GetEditor(this, editorBaseType, true);
        }

        object ICustomTypeDescriptor.GetEditor(Type editorBaseType)
        {
            return GetEditor(editorBaseType);
        }

        private EventDescriptorCollection GetEvents(Attribute[] attributes)
        {
            return TypeDescriptor.GetEvents(this, attributes, true);
        }

        EventDescriptorCollection ICustomTypeDescriptor.GetEvents(Attribute[] attributes)
        {
            return GetEvents(attributes);
        }

        private EventDescriptorCollection GetEvents()
        {
            return TypeDescriptor.GetEvents(this, true);
        }

        EventDescriptorCollection ICustomTypeDescriptor.GetEvents()
        {
            return GetEvents();
        }

        /// <summary>
        /// The descriptors built in GetProperties read and write data held by this component, so
        /// the component itself is reported as the owner of every entry.
        /// </summary>
        private object GetPropertyOwner(PropertyDescriptor pd)
        {
            return this;
        }

        object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
        {
            return GetPropertyOwner(pd);
        }

        /// <summary>
        /// Builds a new collection on every call, so the entries always reflect which data groups
        /// exist at the moment the grid asks, and the component's own public properties are not
        /// listed.
        /// </summary>
        private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
        {
            var oProps = new PropertyDescriptorCollection(null);
            // Supplies the localized caption used for the model-data entry below.
            ResManager rm = new ResManager();
            {
                Attribute[] symbolAttributes = new Attribute[2];
                symbolAttributes[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor));
                symbolAttributes[1] = new TypeConverterAttribute(typeof(SymbolConverter));
                // The symbol is copied to a local, passed by ref to the descriptor and written
                // back, so if the descriptor constructor swaps in another instance the component
                // keeps that instance; the same pattern repeats for every group below.
                Symbol symbol = base.PropSymbol;
                var pd = new SymbolDescriptor(ref symbol, symbolAttributes);
                base.PropSymbol = symbol;
                oProps.Add(pd);
            }

            {
                Attribute[] dataAttributes = new Attribute[2];
                dataAttributes[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor));
                dataAttributes[1] = new TypeConverterAttribute(typeof(ModelAndDesignDataConverter));
                // Design data is optional: when PropDesignData is null no design entry appears,
                // while the model-data entry below is always added and reuses the same attribute
                // array.
                if (PropDesignData is object)
                {
                    DesignData designData = PropDesignData;
                    var designDataDescriptor = new DesignDataDescriptor(ref designData, dataAttributes);
                    PropDesignData = designData;
                    oProps.Add(designDataDescriptor);
                }

                ModelData modelData = PropModelData;
                // The model data is listed under the localized ConnectionData caption rather than
                // a name taken from the data itself.
                var modelDataDescriptor = new ModelDataDescriptor(ref modelData, rm.GetString("ConnectionData"), dataAttributes);
                PropModelData = modelData;
                oProps.Add(modelDataDescriptor);
            }

            // Accessories get an entry only when a collection has been assigned.
            if (PropAccessories is not null)
            {
                Attribute[] accessoryAttributes = new Attribute[2];
                accessoryAttributes[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor));
                accessoryAttributes[1] = new TypeConverterAttribute(typeof(AccessoriesColConverter));
                Accessories PropAccessor = PropAccessories;
                var pd = new AccessoriesColDescriptor(ref PropAccessor, accessoryAttributes);
                PropAccessories = PropAccessor;
                oProps.Add(pd);
            }

            // The linked-data entry depends on linked documents or CAD models being present; PropLinkedData
            // itself is dereferenced here, so it must already be set when the grid asks for
            // properties.
            if (PropLinkedData.LinkedDocuments is object | PropLinkedData.LinkedGeometries is object)
            {
                Attribute[] linkedAttributes = new Attribute[2];
                linkedAttributes[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor));
                linkedAttributes[1] = new TypeConverterAttribute(typeof(AccessoriesColConverter));
                LinkedData LinkDataEdit = PropLinkedData;
                var pd = new LinkedDataDescriptor(ref LinkDataEdit, linkedAttributes);
                PropLinkedData = LinkDataEdit;
                oProps.Add(pd);
            }

            return oProps;
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
        {
            return GetProperties(attributes);
        }

        /// <summary>
        /// The parameterless overload routes through the interface with a one-element array holding
        /// null, so both overloads produce the same list.
        /// </summary>
        private PropertyDescriptorCollection GetProperties()
        {
            return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[1]);
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
        {
            return GetProperties();
        }
    }
}
