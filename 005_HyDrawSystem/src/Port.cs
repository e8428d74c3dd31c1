/*
 * Lets a property grid show and edit a port through a fixed set of custom entries instead of its
 * reflected properties. The constructor gives the port a symbol named from a localized resource.
 * When the grid asks for properties, GetProperties reads the symbol, design data, model data,
 * accessories and linked data from the base class. It wraps each one in its own descriptor and
 * returns them as one collection. All other ICustomTypeDescriptor queries go to the default
 * TypeDescriptor lookups.
 */
using System;
using System.Text;
using System.ComponentModel;
using System.Windows.Forms.Design;
using VestLocalization;


namespace HyDrawSystem
{
    /// <summary>
    /// A drawing port that supplies its own property list to the grid. The shared parts are held in
    /// ComponentBase.
    /// </summary>
    public class Port : ComponentBase, ICustomTypeDescriptor
    {
        /// <summary>
        /// Gives the port a symbol named from the localized PortName resource. GetProperties
        /// depends on PropSymbol being set, because SymbolDescriptor calls ToString on it.
        /// </summary>
        public Port()
        {
            ResManager oResManager = new ResManager();
            PropSymbol = new Symbol(oResManager.GetString("PortName"));
            oResManager = null;
        }
        #region ICustomTypeDescriptor impl

        String ICustomTypeDescriptor.GetClassName()
        {
            return GetClassName();
        }

        /// <summary>
        /// Every private helper in this region passes noCustomTypeDesc as true to TypeDescriptor.
        /// That returns the reflected defaults and stops the lookup from calling back into this
        /// ICustomTypeDescriptor implementation, which would recurse.
        /// </summary>
        private String GetClassName()
        {
            return TypeDescriptor.GetClassName(this, true);
        }

        AttributeCollection ICustomTypeDescriptor.GetAttributes()
        {
            return GetAttributes();
        }

        private AttributeCollection GetAttributes()
        {
            return TypeDescriptor.GetAttributes(this, true);
        }

        String ICustomTypeDescriptor.GetComponentName()
        {
            return GetComponentName();
        }

        private String GetComponentName()
        {
            return TypeDescriptor.GetComponentName(this, true);
        }

        TypeConverter ICustomTypeDescriptor.GetConverter()
        {
            return GetConverter();
        }

        private TypeConverter GetConverter()
        {
            return TypeDescriptor.GetConverter(this, true);
        }

        EventDescriptor ICustomTypeDescriptor.GetDefaultEvent()
        {
            return GetDefaultEvent();
        }

        private EventDescriptor GetDefaultEvent()
        {
            return TypeDescriptor.GetDefaultEvent(this, true);
        }

        PropertyDescriptor ICustomTypeDescriptor.GetDefaultProperty()
        {
            return GetDefaultProperty();
        }

        private PropertyDescriptor GetDefaultProperty()
        {
            return TypeDescriptor.GetDefaultProperty(this, true);
        }

        object ICustomTypeDescriptor.GetEditor(Type editorBaseType)
        {
            return GetEditor(editorBaseType);
        }

        private object GetEditor(Type editorBaseType)
        {
            return TypeDescriptor.GetEditor(this, editorBaseType, true);
        }

        EventDescriptorCollection ICustomTypeDescriptor.GetEvents(Attribute[] attributes)
        {
            return GetEvents(attributes);
        }

        private EventDescriptorCollection GetEvents(Attribute[] attributes)
        {
            return TypeDescriptor.GetEvents(this, attributes, true);
        }

        EventDescriptorCollection ICustomTypeDescriptor.GetEvents()
        {
            return GetEvents();
        }

        private EventDescriptorCollection GetEvents()
        {
            return TypeDescriptor.GetEvents(this, true);
        }

        object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
        {
            return GetPropertyOwner(pd);
        }

        /// <summary>
        /// Returning this makes the port the owner of every entry. The descriptors built below
        /// ignore their component argument and return the objects they stored.
        /// </summary>
        private object GetPropertyOwner(PropertyDescriptor pd)
        {
            return this;
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
        {
            return GetProperties(attributes);
        }

        /// <summary>
        /// Builds a new collection on every call and does not apply the attributes filter. Entries
        /// are added in this order: symbol, design data if present, model data, accessories if
        /// present, and linked data if it has documents.
        /// </summary>
        private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
        {
            PropertyDescriptorCollection oPropertyDescriptorCollection = new PropertyDescriptorCollection(null);
            Symbol oSymb;
            SymbolDescriptor oSymbolDescriptor;
            ResManager oResManager = new ResManager();


            //****************************Symbol************************//
            Attribute[] oAttrSymb = {
                                     new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor)),
                                     new TypeConverterAttribute(typeof(SymbolConverter))
                                                                                };
            // The editor is named by its assembly-qualified type name with UITypeEditor as the
            // base type, so the grid loads BlockEditorButtons only when the entry is edited. The
            // symbol is copied to a local because a property cannot be passed by ref. The
            // descriptor only stores the reference, so the write-back puts the same object back.
            oSymb = base.PropSymbol;
            oSymbolDescriptor = new SymbolDescriptor(ref oSymb, oAttrSymb);
            base.PropSymbol = oSymb;
            oPropertyDescriptorCollection.Add(oSymbolDescriptor);

            //****************************Design and Model Data************************//
            Attribute[] oAttrDesignData = { 
                                            new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, 
                                                                typeof(System.Drawing.Design.UITypeEditor)),
                                            new TypeConverterAttribute(typeof(ModelAndDesignDataConverter))
                                          };
            DesignData oDesignData;
            // With no design data, no design entry appears in the grid.
            if (PropDesignData != null)
            {
                oDesignData = PropDesignData;
                PropertyDescriptor oPropertyDescriptor2 = new DesignDataDescriptor(ref oDesignData,
                                                                                   oAttrDesignData);
                PropDesignData = oDesignData;
                oPropertyDescriptorCollection.Add(oPropertyDescriptor2);
            }
            
 
            // Model data is added without a null check, so PropModelData must be set, because
            // ModelDataDescriptor calls ToString on it while it is built. It reuses the
            // design-data attribute array and takes the localized PortData text as its display
            // name.
            ModelData oModelData = PropModelData;
            PropertyDescriptor oPropertyDescriptor3 = new ModelDataDescriptor(ref oModelData,
                                                                              oResManager.GetString("PortData"),
                                                                              oAttrDesignData);
            PropModelData = oModelData;
            oPropertyDescriptorCollection.Add(oPropertyDescriptor3);

            //****************************Accessories************************//
            if (PropAccessories != null)
            {
                // Accessories get the same block editor with a collection converter. When there
                // are no accessories, the entry is left out.
                Attribute[] oAttrAcc = { 
                                    new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName,
                                        typeof(System.Drawing.Design.UITypeEditor)),
                                     new TypeConverterAttribute(typeof(AccessoriesColConverter))
                                     };
                Accessories oAcc = PropAccessories;
                PropertyDescriptor oPropertyDescriptor4 = new AccessoriesColDescriptor(ref oAcc, oAttrAcc);
                PropAccessories = oAcc;
                oPropertyDescriptorCollection.Add(oPropertyDescriptor4);
            }
            // PropLinkedData itself must be non-null, because its LinkedDocuments member is read
            // here. This entry carries only a converter and no editor attribute.
            if (PropLinkedData.LinkedDocuments != null || PropLinkedData.LinkedGeometries != null)
            { 
                Attribute[] oAttrLinked = { 
                                     new TypeConverterAttribute(typeof(AccessoriesColConverter))
                                     };
                LinkedData oLinked = PropLinkedData;
                PropertyDescriptor oLinkedDataDescriptor = new LinkedDataDescriptor(ref oLinked, oAttrLinked);
                PropLinkedData = oLinked;
                oPropertyDescriptorCollection.Add(oLinkedDataDescriptor);
            }




            return oPropertyDescriptorCollection;
        }
        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
        {
            return GetProperties();
        }

        /// <summary>
        /// Calls the interface overload with a one-element array that holds a null. That overload
        /// ignores its filter.
        /// </summary>
        private PropertyDescriptorCollection GetProperties()
        {
            return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[1]);
        }
        #endregion

    }

}
