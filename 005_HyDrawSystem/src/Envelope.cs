/*
 * Builds the property grid's entries for an envelope by hand instead of by reflection. The symbol
 * and the model data are always added, and design data, accessories and linked data are added only
 * when they are present. Each entry carries a button editor and a type converter. Every other
 * ICustomTypeDescriptor member falls back to TypeDescriptor's default metadata for this instance.
 * Each descriptor receives its value by ref, and that value is then stored back in the envelope's
 * property, so asking for the properties can replace the envelope's objects.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Text;
using VestLocalization;

namespace HyDrawSystem
{
    public class Envelope : ComponentBase, ICustomTypeDescriptor
    {
        /// <summary>
        /// Resource lookup used by the constructor to get the localized text that the initial
        /// symbol is created with.
        /// </summary>
        ResManager oresManager;
        public Envelope()
        {
            oresManager =new ResManager();
            // Creates the symbol before any grid asks for properties, because GetProperties hands
            // PropSymbol to a SymbolDescriptor without a null check.
            PropSymbol = new Symbol(oresManager.GetString("ItemID"));
        }
        #region ICustomTypeDescriptor explicit interface definitions
        private String GetClassName()
        {
            // Passing true as noCustomTypeDesc makes TypeDescriptor read plain metadata instead of
            // calling back into this ICustomTypeDescriptor, which would otherwise recurse; the
            // same pattern repeats in the members below.
            return TypeDescriptor.GetClassName(this, true);
        }
        String ICustomTypeDescriptor.GetClassName()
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

        private String GetComponentName()
        {
            return TypeDescriptor.GetComponentName(this, true);
        }
        String ICustomTypeDescriptor.GetComponentName()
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
            // Events are not customized, so the attribute filter is applied only to the reflected
            // events.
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

        private object GetPropertyOwner(PropertyDescriptor pd)
        {
            // Every descriptor reads and writes its value on this envelope, so the envelope is the
            // owner of every entry regardless of which descriptor is asked.
            return this;
        }
        object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
        {
            return GetPropertyOwner(pd);
        }

        PropertyDescriptorCollection GetProperties(Attribute[] attributes)
        {

            // A new collection is built on every call, and the entries are listed in the order
            // they are added: symbol, design data, model data, accessories, then linked data.
            PropertyDescriptorCollection oPropCol = new PropertyDescriptorCollection(null);
            ResManager oresmanager=new ResManager();
            #region 符号信息属性
            Attribute[] oattr = new Attribute[2];
            // The editor is named by its assembly-qualified type name, and TypeDescriptor resolves
            // it as a UITypeEditor when the grid opens the entry.
            oattr[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));
            oattr[1] = new TypeConverterAttribute(typeof(SymbolConverter)); 
            // The descriptor takes the symbol by ref, and the local is written back afterwards, so
            // any object the descriptor's constructor assigns becomes the envelope's symbol.
            Symbol osymbol = this.PropSymbol;
            SymbolDescriptor propSymbol = new SymbolDescriptor(ref osymbol, oattr);
            this.PropSymbol = osymbol;

            oPropCol.Add(propSymbol);
            #endregion
            #region 图纸数据
            // Design data and model data share this attribute array, so both get the same button
            // editor and ModelAndDesignDataConverter.
            Attribute[] oattr1 = new Attribute[2];
            oattr1[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));
            oattr1[1] = new TypeConverterAttribute(typeof(ModelAndDesignDataConverter));

            // Design data is optional and gets no entry when it is null. Model data below is added
            // whether or not it is set, under a localized display name.
            if (this.PropDesignData != null)
            {
                DesignData odd=this.PropDesignData;
                DesignDataDescriptor propDesignData = new DesignDataDescriptor(ref odd, oattr1);
			    PropDesignData = odd;
				oPropCol.Add(propDesignData);
            }

            ModelData omd = this.PropModelData;
            ModelDataDescriptor propModelData = new ModelDataDescriptor(ref omd, oresmanager.GetString("EnvelopeData"), oattr1);
            PropModelData = omd;
            oPropCol.Add(propModelData);
            #endregion
            #region 附属设备
            // Accessories appear only when a collection exists, and they are edited through
            // AccessoriesColConverter.
            if (this.PropAccessories != null)
            {
                Attribute[] oattr2 = new Attribute[2];
                oattr2[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));
                oattr2[1] = new TypeConverterAttribute(typeof(AccessoriesColConverter));
                Accessories oa=this.PropAccessories;
                AccessoriesColDescriptor propAccess = new AccessoriesColDescriptor(ref oa, oattr2);
                PropAccessories = oa;
                oPropCol.Add(propAccess);
            }
            #endregion
            #region 关联属性
            // PropLinkedData is dereferenced here, so it must be non-null; the entry appears only
            // when its LinkedDocuments list is set.
            if ((PropLinkedData.LinkedDocuments != null) |
                (PropLinkedData.LinkedDocuments != null))
            {
                Attribute[] oattr2 = new Attribute[2];
                oattr2[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));
                oattr2[1] = new TypeConverterAttribute(typeof(AccessoriesColConverter));
                // Same write-back as the other entries: whatever the descriptor leaves in the
                // local becomes PropLinkedData.
                LinkedData ol = PropLinkedData;
                LinkedDataDescriptor propLinkedData = new LinkedDataDescriptor(ref ol, oattr2);
                PropLinkedData = ol;
                oPropCol.Add(propLinkedData);
            }
            #endregion        
            return oPropCol;
        }
        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
        {
            return GetProperties(attributes);
        }
        private PropertyDescriptorCollection GetProperties()
        {
            // The parameterless overload forwards an array whose single element is null to the
            // filtered overload, which builds the same entries.
            return GetProperties(new Attribute[1]);
        }
        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
        {
            return GetProperties();
        }
        #endregion ICustomTypeDescriptor explicit interface definitions
    }

}
