/*
 * Keeps the orifices of a shape in an ordered list and lets the property grid show each one as a
 * separate row. Reads go through an Item method that returns null rather than throwing when the
 * index is at or beyond the end. Writes go through an Item overload that stores straight into the
 * list. GetProperties wraps every orifice in an OrificeDescriptor with a localized description,
 * while the other descriptor members defer to TypeDescriptor's defaults with custom descriptors
 * suppressed.
 */
using System;
using System.ComponentModel;
using VestLocalization;

namespace HyDrawSystem
{
	public class Orifices : System.Collections.CollectionBase, ICustomTypeDescriptor
	{

        public int Count
		{
			get
			{
				return List.Count;
			}
		}

        /// <summary>
        /// Returns null for an empty list or an index at or past Count: with two orifices, index 2
        /// yields null instead of an exception.
        /// </summary>
        public Orifice Item(int index)
		{
			if (List.Count > 0 & index < List.Count)
			{
				return (Orifice)List[index];
			}
			else
			{
				return null;
			}
		}

        /// <summary>
        /// Writes into an existing slot, so the index must already be below Count.
        /// </summary>
        public void Item(int index, Orifice value)
		{
			List[index] = value;
		}

        /// <summary>
        /// Appends to the end, and the order of addition is the order of the rows in the grid.
        /// </summary>
        public void Add(Orifice Item)
		{
			List.Add(Item);
		}
  
        #region ICustomTypedescriptor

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

        private object GetPropertyOwner(PropertyDescriptor pd)
        {
            return this;
        }

        object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
        {
            return GetPropertyOwner(pd);
        }

        /// <summary>
        /// Each orifice is handed to its descriptor directly, with no ref write-back, and the rows
        /// carry only a description attribute, with no editor or converter.
        /// </summary>
        private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
        {
            var oProps = new PropertyDescriptorCollection(null);
            // Supplies the localized EditOrifice text used as every row's description.
            ResManager rm = new ResManager();

            var loopTo = base.List.Count - 1;
            for (int ctr = 0; ctr <= loopTo; ctr++)
            {
                Attribute[] attribute = new Attribute[1];
                attribute[0] =  new DescriptionAttribute(rm.GetString("EditOrifice"));
                var pd = new OrificeDescriptor((Orifice)List[ctr], attribute);
                oProps.Add(pd);
            }

            return oProps;
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
        {
            return GetProperties(attributes);
        }

        /// <summary>
        /// Delegates through the interface with a one-element attribute array, so both overloads
        /// yield the same rows.
        /// </summary>
        private PropertyDescriptorCollection GetProperties()
        {
            return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[1]);
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
        {
            return GetProperties();
        }
        #endregion

    }
}
