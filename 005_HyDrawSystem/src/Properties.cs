/*
 * Holds user-defined property specs ordered by SortKey and exposes them to a property grid as one
 * entry per spec. AddProperty, and both Item setters, subscribe to each spec's two events. The
 * collection then re-raises those events with itself as the sender, so listeners subscribe once
 * for all specs. Lookups use different comparisons: the Item getters and PropertyExists ignore
 * case, while GetPropertyByName, GetPropertyByInternalName and RemoveProperty compare exactly.
 * GetProperties builds one descriptor per spec, and the spec's current value goes into its
 * description attribute.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Windows.Forms;
using System.ComponentModel;
using System.Globalization;

namespace HyDrawSystem
{
    /// <summary>
    /// Properties is a collection of Custom PropertySpecs 
    /// and also deals with the Custom Property type
    /// </summary>
    public class Properties : System.Collections.CollectionBase, ICustomTypeDescriptor
    {

        #region /// Class implementation ///
        #region /// Properties ///

        /// <summary>
        /// The number of stored specs, read from the inner list.
        /// </summary>
        public int PropertyCount
        {
            get { return List.Count; }
        }

        #endregion

        /// <summary>
        /// The default property, so that Visual Basic callers can write props("Name") or props(i)
        /// for Item("Name") or Item(i).
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("Items")]
        public PropertySpec this[string InternalName]
        {
            get => Item(InternalName);
            set => Item(InternalName, value);
        }

        [System.Runtime.CompilerServices.IndexerName("Items")]
        public PropertySpec this[int index]
        {
            get => Item(index);
            set => Item(index, value);
        }

        #region /// Methods ///
        /// <summary>
        /// Returns null for an index at or past the end, and for any index when the list is empty.
        /// A negative index passes the check and reaches the list indexer, which throws
        /// ArgumentOutOfRangeException.
        /// </summary>
        public PropertySpec Item(int index)
        {
            if ( List.Count > 0 && index < List.Count)
            {
                return (PropertySpec)List[index];
            }

            return null;
        }
        /// <summary>
        /// Replaces a spec by position and subscribes to the new spec's events so its changes are
        /// re-raised here. The list is not re-sorted, so the SortKey order built by AddProperty is
        /// not kept after this.
        /// </summary>
        public void Item(int index, PropertySpec value)
        {
            value.ValueChanged += new PropertySpec.ValueChangedEventHandler(HandleValueChanged);
            value.EditValueFromMasterListInvoked += new PropertySpec.EditValueFromMasterListInvokedEventHandler(HandleValueEditorInvoked);
            PropertySpec old = (PropertySpec)List[index];
            old.ValueChanged -= new PropertySpec.ValueChangedEventHandler(HandleValueChanged);
            old.EditValueFromMasterListInvoked -= new PropertySpec.EditValueFromMasterListInvokedEventHandler(HandleValueEditorInvoked);
            List[index] = value;
        }

        /// <summary>
        /// Looks up the internal name only, ignoring case, and returns the first match or null. A
        /// null name throws when ToUpperInvariant is called on it.
        /// </summary>
        public PropertySpec Item(string InternalName)
        {
            InternalName = InternalName.ToUpperInvariant(); 
           for (int i = 0; i < List.Count; i++)
            {
                PropertySpec ps = (PropertySpec)List[i];
                if (ps.InternalName.ToUpperInvariant() == InternalName)
                    return ps;
            }
            return null;
        }

        /// <summary>
        /// Replaces every spec whose internal name matches, ignoring case, and subscribes to the
        /// new spec once for each match. If nothing matches, the value is not added. A null name
        /// matches nothing.
        /// </summary>
        public void Item(string InternalName, PropertySpec value)
        {
            InternalName = InternalName?.ToUpperInvariant();
            for (int i = 0; i < List.Count; i++)
            {
                PropertySpec ps = (PropertySpec)List[i];

                if (ps.InternalName.ToUpperInvariant() == InternalName)
                {
                    value.ValueChanged += new PropertySpec.ValueChangedEventHandler(HandleValueChanged);
                    value.EditValueFromMasterListInvoked += new PropertySpec.EditValueFromMasterListInvokedEventHandler(HandleValueEditorInvoked);
                    ps.ValueChanged -= new PropertySpec.ValueChangedEventHandler(HandleValueChanged);
                    ps.EditValueFromMasterListInvoked -= new PropertySpec.EditValueFromMasterListInvokedEventHandler(HandleValueEditorInvoked);
                    List[i] = value;
                }
            }
        }

        /// <summary>
        /// Matches either InternalName or Name, ignoring case. It can return true where
        /// Item(string) returns null. For example, a spec named Pressure with internal name P1
        /// makes "pressure" exist, but Item("pressure") finds nothing.
        /// </summary>
        public bool PropertyExists(string InternalName)
        {
            //** InternalName Allways in Uppercase
            InternalName = InternalName.ToUpperInvariant(); 
                for (int i = 0; i < List.Count; i++)
                {
                    PropertySpec ps = (PropertySpec)List[i];
                    if (ps.InternalName.ToUpperInvariant() == InternalName 
                        || ps.Name.ToUpperInvariant() == InternalName )
                        return true;
                }
            
            return false;
        }

        /// <summary>
        /// Compares exactly and is case-sensitive, unlike the Item lookups. Returns the first match
        /// or null.
        /// </summary>
        public PropertySpec GetPropertyByName(string Name)
        {
            for (int i = 0; i < List.Count; i++)
            {
                PropertySpec ps = (PropertySpec)List[i];
                if (ps.Name == Name)
                    return ps;
            }
            return null;
        }


        /// <summary>
        /// Compares exactly, so "p1" will not find a spec stored as "P1", although Item("p1")
        /// would.
        /// </summary>
        public PropertySpec GetPropertyByInternalName(string InternalName)
        {
            for (int i = 0; i < List.Count; i++)
            {
                PropertySpec ps = (PropertySpec)List[i];
                if (ps.InternalName == InternalName)
                    return ps;
            }
            return null;
        }

        /// <summary>
        /// Removes only the first spec whose internal name matches exactly. A name that is not
        /// present changes nothing.
        /// </summary>
        public void RemoveProperty(string InternalName)
        {
            for (int i = 0; i < List.Count; i++)
            {
                PropertySpec ps = (PropertySpec)List[i];
                if (ps.InternalName == InternalName)
                {
                    ps.ValueChanged -= new PropertySpec.ValueChangedEventHandler(HandleValueChanged);
                    ps.EditValueFromMasterListInvoked -= new PropertySpec.EditValueFromMasterListInvokedEventHandler(HandleValueEditorInvoked);
                    List.Remove(List[i]);
                    return;
                }
            }  
        }


        /// <summary>
        /// Keeps the list ordered by SortKey by placing the new spec before the first entry with a
        /// strictly greater key, so equal keys stay in the order they were added. Example: with
        /// keys 1, 3, 3, 5, a new spec with key 3 finds 5 at index 3 and goes after both existing
        /// 3s. On an empty list the insert point stays 0.
        /// </summary>
        public void AddProperty(PropertySpec CProperty)
        {
            CProperty.ValueChanged += new PropertySpec.ValueChangedEventHandler(HandleValueChanged);
            CProperty.EditValueFromMasterListInvoked += new PropertySpec.EditValueFromMasterListInvokedEventHandler(HandleValueEditorInvoked);

            int InsertPoint = List.Count;

            for (int i = 0; i < List.Count; i++)
            {
                PropertySpec ps = (PropertySpec)List[i];
                if (ps.SortKey > CProperty.SortKey)
                {
                    InsertPoint = i;
                    break;
                }
            }

            List.Insert(InsertPoint, CProperty);
        }

        /// <summary>
        /// Sets every spec's Value to an empty string. The specs themselves stay in the list.
        /// </summary>
        public void RemoveAllPropertyValue()
        {
            for (int i = 0; i < List.Count; i++)
            {
                PropertySpec ps = (PropertySpec)List[i];
                ps.Value="";
            }
        }
        #endregion

        #region /// privat methods and event handling
        /// <summary>
        /// Raised with the collection as sender when any spec added through AddProperty or an Item
        /// setter raises ValueChanged.
        /// </summary>
        public event PropertyValueChangedEventHandler PropertyValueChanged;
        public delegate void PropertyValueChangedEventHandler(object sender, PropertyValueChangedEventArgs e);

        public event PropertyEditValueFromMasterListInvokedEventHandler PropertyEditValueFromMasterListInvoked;
        public delegate void PropertyEditValueFromMasterListInvokedEventHandler(object sender, PropertyValueChangedEventArgs e);


        /// <summary>
        /// Passes the spec's event args through unchanged but replaces the sender with this
        /// collection.
        /// </summary>
        private void HandleValueChanged(object sender, PropertyValueChangedEventArgs e)
        {
            if (PropertyValueChanged != null)
                PropertyValueChanged(this, e);
        }

        private void HandleValueEditorInvoked(object sender, PropertyValueChangedEventArgs e)
        {
            if (PropertyEditValueFromMasterListInvoked != null)
                PropertyEditValueFromMasterListInvoked(this, e);
        }

        #endregion
        #endregion

        #region ICustomTypeDescriptor impl

        String ICustomTypeDescriptor.GetClassName()
        {
            return GetClassName();
        }

        /// <summary>
        /// As in Port, these helpers pass noCustomTypeDesc as true so the default lookups do not
        /// call back into this class.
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

        private object GetPropertyOwner(PropertyDescriptor pd)
        {
            return this;
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
        {
            return GetProperties(attributes);
        }

        /// <summary>
        /// Makes one descriptor per spec in list order and ignores the attributes filter. The
        /// DescriptionAttribute carries the spec's value as text. When Value is null, both array
        /// slots stay null. When ValueFromMasterList is set, the array grows to three and the
        /// master-list editor is attached by type name.
        /// </summary>
        private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
        {
            PropertyDescriptorCollection dest = new PropertyDescriptorCollection(null);

            for (int i = 0; i < List.Count; i++)
            {
                PropertySpec ps = (PropertySpec)List[i];

                Attribute[] attrs = new Attribute[2];
                if (ps.Value != null)
                {
                    attrs[0] = new DescriptionAttribute(ps.Value.ToString());
                    attrs[1] = new TypeConverterAttribute(typeof(PropertySpecConverter));
                }

                if (ps.ValueFromMasterList)
                {
                    Array.Resize(ref attrs, 3);
                    attrs[2] = new EditorAttribute(typeof(HyDrawSystem.PropSpecEdiValueFromMasterLstEditor).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor));
                }

                PropertySpecDescriptor pd = new PropertySpecDescriptor(ref ps, attrs);
                
                dest.Add(pd);
            }
            return dest;
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
        {
            return GetProperties();
        }

        private PropertyDescriptorCollection GetProperties()
        {
            // Passes an empty filter, which the overload ignores.
            return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[0]);
        }
        #endregion

    }
}
