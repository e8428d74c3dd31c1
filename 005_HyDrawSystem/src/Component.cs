/*
 * Exposes a drawing item to a property grid by implementing ICustomTypeDescriptor itself. Most
 * interface members hand the request back to TypeDescriptor so the grid gets the ordinary
 * reflected metadata. GetProperties replaces the reflected property list with hand-built
 * descriptors for the symbol, model data and, when present, design data, accessories and linked
 * data. Each descriptor gets a button-based editor and a converter. Each descriptor takes its
 * value by ref, and the possibly replaced value is written back to the matching base property.
 */
using Microsoft.VisualBasic;
using System;
using System.ComponentModel;
using System.Text;
using System.Drawing.Design;
using System.Windows.Forms;


namespace HyDrawSystem
{
    public class Component : ComponentBase, ICustomTypeDescriptor
    {
        /// <summary>
        /// Supplies the localized texts used as the default symbol label and as the model data
        /// entry's name.
        /// </summary>
        private VestLocalization.ResManager oresManager;

        public Component()
        {
            oresManager = new VestLocalization.ResManager();
            // A new item starts with a symbol whose text is the localized "ItemID" string, so the
            // symbol entry always has a value to show.
            base.PropSymbol = new Symbol(oresManager.GetString("ItemID"));
        }

        #region TypeDescriptor implementation

        /// <summary>
        /// Gets the class name for this instance of a custom type descriptor.
        /// </summary>
        /// <returns>
        /// A <see cref="T:System.String" /> containing the class name for this instance or null if the class does not implement custom type descriptor 
        /// attributes.
        /// </returns>
        private string GetClassName()
        {
            // Passing true as noCustomTypeDesc makes TypeDescriptor ignore this class's own
            // ICustomTypeDescriptor implementation. Without it, the call would come straight back
            // into this method and recurse forever. The same flag is used in every delegating
            // method below.
            return TypeDescriptor.GetClassName(this, true);
        }

        string ICustomTypeDescriptor.GetClassName()
        {
            // Each explicit interface member forwards to a private method of the same name, so the
            // members can be reached only through the interface.
            return GetClassName();
        }

        /// <summary>
        /// Gets the attributes for this instance.
        /// </summary>
        /// <returns>
        /// An <see cref="T:System.ComponentModel.AttributeCollection"/> containing the 
        /// attributes for this object or null if the class does not implement custom type descriptor attributes.
        /// </returns>
        private AttributeCollection GetAttributes()
        {
            return TypeDescriptor.GetAttributes(this, true);
        }

        AttributeCollection ICustomTypeDescriptor.GetAttributes()
        {
            return GetAttributes();
        }

        /// <summary>
        /// Gets the name for this instance of a custom type descriptor.
        /// </summary>
        /// <returns>
        /// A <see cref="T:System.String" /> containing the name for this instance or null if the class does not implement custom type descriptor 
        /// attributes.
        /// </returns>
        private string GetComponentName()
        {
            return TypeDescriptor.GetComponentName(this, true);
        }

        string ICustomTypeDescriptor.GetComponentName()
        {
            return GetComponentName();
        }

        /// <summary>
        /// Gets the type converter for this instance.
        /// </summary>
        /// <returns>
        /// A <see cref="T:System.ComponentModel.TypeConverter" /> containing the converter for this object or null if the class does not implement custom type descriptor 
        /// attributes.
        /// </returns>
        private TypeConverter GetConverter()
        {
            return TypeDescriptor.GetConverter(this, true);
        }

        TypeConverter ICustomTypeDescriptor.GetConverter()
        {
            return GetConverter();
        }

        /// <summary>
        /// Gets the default event for this instance.
        /// </summary>
        /// <returns>
        /// An <see cref="T:System.ComponentModel.EventDescriptor" /> containing the default event for this object or null if the class does not implement custom type descriptor 
        /// attributes.
        /// </returns>
        private EventDescriptor GetDefaultEvent()
        {
            return TypeDescriptor.GetDefaultEvent(this, true);
        }

        EventDescriptor ICustomTypeDescriptor.GetDefaultEvent()
        {
            return GetDefaultEvent();
        }

        /// <summary>
        /// Gets the default property for this instance.
        /// </summary>
        /// <returns>
        /// A <see cref="T:System.ComponentModel.PropertyDescriptor" /> containing the default property for this object or null if the class does not implement custom type descriptor 
        /// attributes.
        /// </returns>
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
            // The editor for the item as a whole comes from ordinary reflection. The per-property
            // editors are attached separately in GetProperties.
            return TypeDescriptor.GetEditor(this, editorBaseType, true);
        }

        object ICustomTypeDescriptor.GetEditor(Type editorBaseType)
        {
            return GetEditor(editorBaseType);
        }

        /// <summary>
        /// Gets the events for this instance of a component using the specified attribute array as a filter.
        /// </summary>
        /// <param name="attributes">An array of type <see cref="T:System.Attribute" />
        /// that is used as a filter.
        /// </param>
        /// <returns>
        /// An <see cref="T:System.ComponentModel.EventDescriptorCollection" /> containing 
        /// the events that match the specified attributes for this object, or null if the class does 
        /// not implement custom type descriptor attributes.
        /// </returns>
        private EventDescriptorCollection GetEvents(Attribute[] attributes)
        {
            return TypeDescriptor.GetEvents(this, attributes, true);
        }

        EventDescriptorCollection ICustomTypeDescriptor.GetEvents(Attribute[] attributes)
        {
            return GetEvents(attributes);
        }

        /// <summary>
        /// Gets the events for this instance of a component.
        /// </summary>
        /// <returns>
        /// An <see cref="T:System.ComponentModel.EventDescriptorCollection" /> containing the events for this object, 
        /// or null if the class does not implement custom type descriptor 
        /// attributes.
        /// </returns>
        private EventDescriptorCollection GetEvents()
        {
            return TypeDescriptor.GetEvents(this, true);
        }

        EventDescriptorCollection ICustomTypeDescriptor.GetEvents()
        {
            return GetEvents();
        }

        private object GetPropertyOwner(PropertyDescriptor pd)
        {
            // Every descriptor is owned by this object, so the grid passes this instance as the
            // component when it reads or writes any entry.
            return this;
        }

        object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
        {
            return GetPropertyOwner(pd);
        }

        /// <summary>
        /// Gets the properties for this instance of a component using the attribute array as a filter.
        /// </summary>
        /// <param name="attributes">An array of type <see cref="T:System.Attribute" />
        /// that is used as a filter.
        /// </param>
        /// <returns>
        /// A <see cref="T:System.ComponentModel.PropertyDescriptorCollection" /> containing the properties for this object.
        /// </returns>
        private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
        {
            PropertyDescriptor oPropertyDescriptor;
            PropertyDescriptorCollection oPropertyDescriptorCollection = default(PropertyDescriptorCollection);
            Attribute[] oAttribs = new Attribute[2];
            // The editor is named by its assembly-qualified type name, so the type is resolved
            // from the string when the grid asks for a UITypeEditor.
            oAttribs[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));
            oAttribs[1] = new TypeConverterAttribute(typeof(SymbolConverter));
            // A property cannot be passed by ref in C#, so the symbol is copied to a local, handed
            // to the descriptor, and then stored back. If the descriptor constructor assigns a new
            // Symbol to its ref parameter, that new object becomes PropSymbol.
            Symbol oSymbol = base.PropSymbol;
            oPropertyDescriptor = new SymbolDescriptor(ref oSymbol, oAttribs);
            base.PropSymbol = oSymbol;
            // The collection starts empty and is built up in a fixed order: symbol, design data,
            // model data, accessories, linked data.
            oPropertyDescriptorCollection = new PropertyDescriptorCollection(null);
            oPropertyDescriptorCollection.Add(oPropertyDescriptor);
            // One attribute array is shared by the design data and model data descriptors, since
            // both use the same editor and converter.
            Attribute[] oAttribs2 = new Attribute[2];
            oAttribs2[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));
            oAttribs2[1] = new TypeConverterAttribute(typeof(ModelAndDesignDataConverter));
            // Design data appears only when it is set. Model data, in contrast, is always added,
            // even when PropModelData is null.
            if (PropDesignData != null)
            {
                DesignData oDesignData = PropDesignData;
                // The descriptor may replace the ref value, so the next line stores the result
                // back into PropDesignData.
                oPropertyDescriptor = new DesignDataDescriptor(ref oDesignData, oAttribs2);
                PropDesignData = oDesignData;
                oPropertyDescriptorCollection.Add(oPropertyDescriptor);
            }
            ModelData oModelData = PropModelData;
            // Unlike the other descriptors, model data is given its display name explicitly, taken
            // from the localized "ModelData" string.
            oPropertyDescriptor = new ModelDataDescriptor(ref oModelData, oresManager.GetString("ModelData"), oAttribs2);
            PropModelData = oModelData;
            oPropertyDescriptorCollection.Add(oPropertyDescriptor);
            // The accessories entry is added only when an accessories collection exists. Otherwise
            // the grid simply shows no accessories row.
            if (PropAccessories != null)
            {
                Attribute[] oAttribs3 = new Attribute[2];
                oAttribs3[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));
                oAttribs3[1] = new TypeConverterAttribute(typeof(AccessoriesColConverter));
                Accessories oAccessories = PropAccessories;
                oPropertyDescriptor = new AccessoriesColDescriptor(ref oAccessories, oAttribs3);
                PropAccessories = oAccessories;
                oPropertyDescriptorCollection.Add(oPropertyDescriptor);
            }
            // The non-short-circuit | evaluates both checks. The entry is added when either list
            // exists. For example, documents set and geometries null still gives a linked data
            // row.
            if (PropLinkedData.LinkedDocuments != null | PropLinkedData.LinkedGeometries != null)
            {
                Attribute[] oAttribs4 = new Attribute[2];
                oAttribs4[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));
                // The linked data entry uses the same converter type as the accessories entry.
                oAttribs4[1] = new TypeConverterAttribute(typeof(AccessoriesColConverter));
                LinkedData oLinkedData = PropLinkedData;
                oPropertyDescriptor = new LinkedDataDescriptor(ref oLinkedData, oAttribs4);
                // The possibly replaced LinkedData is written back, in the same way as the other
                // entries.
                PropLinkedData = oLinkedData;
                oPropertyDescriptorCollection.Add(oPropertyDescriptor);
            }
            // A new collection and new descriptors are built on every call, so each time the grid
            // re-queries it sees the item's current data and which optional parts exist.
            return oPropertyDescriptorCollection;
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
        {
            return GetProperties(attributes);
        }

        /// <summary>
        /// Gets the properties for this instance of a component.
        /// </summary>
        /// <returns>
        /// A <see cref="T:System.ComponentModel.PropertyDescriptorCollection" /> containing the properties for this object.
        /// </returns>
        private PropertyDescriptorCollection GetProperties()
        {
            // The parameterless request goes through the interface's filtered overload, so both
            // overloads return the same hand-built list.
            return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[1]);
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
        {
            return GetProperties();
        }
        #endregion
    }
}
