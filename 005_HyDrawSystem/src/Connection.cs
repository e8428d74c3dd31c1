/*
 * Makes a hydraulic connection line present itself to a property grid through
 * ICustomTypeDescriptor, replacing the reflected property list with a fixed set of custom
 * descriptors. The constructor seeds a default symbol, and GetProperties reads it back each time
 * the grid asks for entries. Each value is copied into a local, handed by ref to a descriptor and
 * written back, so the descriptors and the component share the same objects. Every other
 * descriptor member forwards to TypeDescriptor's default lookup, and GetPropertyOwner names this
 * instance as the owner of every entry.
 */
using System;
using System.ComponentModel;
using System.Reflection;

namespace HyDrawSystem
{
    public class Connection : ComponentBase, ICustomTypeDescriptor
    {
        /// <summary>
        /// Created once per instance in the constructor and used only by GetProperties to look up
        /// the localized caption of the model data entry.
        /// </summary>
        private VestLocalization.ResManager oresManager;
        public Connection()
        {
            oresManager = new VestLocalization.ResManager();
            // GetProperties always wraps PropSymbol, unlike the design data and accessories, so
            // this default gives every new connection a symbol entry from the start.
            PropSymbol = new Symbol("Item ID");
            // A new connection starts as a Pressure line under the name ConnectionLineType, and
            // with No Net as its net, until the user edits them.
            PropSymbol.SymbolType = new PropertySpec("ConnectionLineType", "Connection", false, "Pressure");
            PropSymbol.ConnectionNet = "No Net";
        }
        private string GetClassName()
        {
            // Passing true makes TypeDescriptor skip custom type descriptors and return the
            // reflected default instead of calling back into this class, which would otherwise
            // recurse without end; the private helpers below all do the same.
            return TypeDescriptor.GetClassName(this, true);
        }
        string System.ComponentModel.ICustomTypeDescriptor.GetClassName()
        {
            return GetClassName();
        }
        private AttributeCollection GetAttributes()
        {
            return TypeDescriptor.GetAttributes(this, true);
        }
        AttributeCollection System.ComponentModel.ICustomTypeDescriptor.GetAttributes()
        {
            return GetAttributes();
        }
        private string GetComponentName()
        {
            return TypeDescriptor.GetComponentName(this, true);
        }

        string System.ComponentModel.ICustomTypeDescriptor.GetComponentName()
        {
            return GetComponentName();
        }
        private TypeConverter GetConverter()
        {
            return TypeDescriptor.GetConverter(this, true);
        }
        TypeConverter System.ComponentModel.ICustomTypeDescriptor.GetConverter()
        {
            return GetConverter();
        }
        private EventDescriptor GetDefaultEvent()
        {
            return TypeDescriptor.GetDefaultEvent(this, true);
        }
        EventDescriptor System.ComponentModel.ICustomTypeDescriptor.GetDefaultEvent()
        {
            return GetDefaultEvent();
        }
        private PropertyDescriptor GetDefaultProperty()
        {
            return TypeDescriptor.GetDefaultProperty(this, true);
        }
        PropertyDescriptor System.ComponentModel.ICustomTypeDescriptor.GetDefaultProperty()
        {
            return GetDefaultProperty();
        }
        private object GetEditor(Type editorBaseType)
        {
            return TypeDescriptor.GetEditor(this, editorBaseType, true);

        }
        object System.ComponentModel.ICustomTypeDescriptor.GetEditor(Type editorBaseType)
        {
            return GetEditor(editorBaseType);
        }
        private EventDescriptorCollection GetEvents(Attribute[] attributes)
        {
            return TypeDescriptor.GetEvents(this, attributes, true);
        }
        EventDescriptorCollection System.ComponentModel.ICustomTypeDescriptor.GetEvents(Attribute[] attributes)
        {
            return GetEvents(attributes);
        }
        private EventDescriptorCollection GetEvents()
        {
            return TypeDescriptor.GetEvents(this, true);
        }
        EventDescriptorCollection System.ComponentModel.ICustomTypeDescriptor.GetEvents()
        {
            return GetEvents();
        }
        private object GetPropertyOwner(PropertyDescriptor pd)
        {
            // The descriptors built in GetProperties read and write their values against this
            // Connection, so the grid is given this instance as the owner of each of them.
            return this;
        }
        object System.ComponentModel.ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
        {
            return GetPropertyOwner(pd);
        }
        private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
        {

            // Starts empty and receives only the entries added below, in this order, so none of
            // the class's reflected public properties reach the grid.
            PropertyDescriptorCollection pdt = new PropertyDescriptorCollection(null);
            Attribute[] symbolAttributes = new Attribute[] { new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor)), null };
            symbolAttributes[1] = new TypeConverterAttribute(typeof(SymbolConverter));

            // A property cannot be passed by ref, so the value is copied to a local, handed to the
            // descriptor and written back; if the descriptor assigns a new object through the ref
            // parameter, the component adopts it.
            var mysym = PropSymbol;
            SymbolDescriptor symbolDescriptor = new SymbolDescriptor(ref mysym, symbolAttributes);
            PropSymbol = mysym;
            pdt.Add(symbolDescriptor);
            Attribute[] my_attributesmod = new Attribute[] {
                new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor)),
                new TypeConverterAttribute(typeof(ModelAndDesignDataConverter))
            };

            // Design data is offered only when set, so a null value leaves its entry out of the
            // grid.
            if (PropDesignData != null)
            {
                var mydata = PropDesignData;
                var designDataDescriptor = new DesignDataDescriptor(ref mydata, my_attributesmod);
                PropDesignData = mydata;
                pdt.Add(designDataDescriptor);
            }
            {
                // Unlike the neighbouring sections, model data is added whether or not it is null,
                // under a caption looked up from the ConnectionData resource key.
                var mmodel = PropModelData;
                var modelDataDescriptor = new ModelDataDescriptor(ref mmodel, oresManager.GetString("ConnectionData"), my_attributesmod);
                PropModelData = mmodel;
                pdt.Add(modelDataDescriptor);
            }
            // Accessories appear only when present, and they use a converter of their own in place
            // of the model and design data converter.
            if (PropAccessories != null)
            {
                Attribute[] my_attributesAcc = new Attribute[] {
                new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor)),
                new TypeConverterAttribute(typeof(AccessoriesColConverter))
            };
                var myAc = PropAccessories;
                var accessoriesDescriptor = new AccessoriesColDescriptor(ref myAc, my_attributesAcc);
                PropAccessories = myAc;
                pdt.Add(accessoriesDescriptor);
            }
            if (PropLinkedData.LinkedDocuments != null | PropLinkedData.LinkedGeometries != null)
            {
                Attribute[] my_attributesldoc = new Attribute[]
                {
                    new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor)),
                    new TypeConverterAttribute(typeof(AccessoriesColConverter))
                };
                // Same copy, pass by ref and write back pattern as the symbol entry above.
                var myldoc = PropLinkedData;
                var linkedDataDescriptor = new LinkedDataDescriptor(ref myldoc, my_attributesldoc);
                PropLinkedData = myldoc;
                pdt.Add(linkedDataDescriptor);
            }
            return pdt;
        }
        PropertyDescriptorCollection System.ComponentModel.ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
        {
            return GetProperties(attributes);
        }
        private PropertyDescriptorCollection GetProperties()
        {
            // Forwards null as the attribute filter, so both interface overloads build their
            // collection through one method.
            return GetProperties(null);
        }
        PropertyDescriptorCollection System.ComponentModel.ICustomTypeDescriptor.GetProperties()
        {
            return GetProperties();
        }
    }
}
