/*
 * Holds an ordered list of model-data entries and shows each one in the property grid as its own
 * expandable row. Items added through Add or the indexer are subscribed to their
 * PropertyValueChanged event, and HandleValueChanged re-raises it from the collection, so a
 * listener on the collection hears edits made to any member. GetProperties names the rows from the
 * item name given at construction plus a one-based position. It gives each row a localized
 * description, an editor button and a model converter, while the remaining descriptor members fall
 * back to TypeDescriptor defaults.
 */
using System;
using System.Collections;
using System.ComponentModel;
using VestLocalization;

namespace HyDrawSystem
{
    public class ModelDataCollection : System.Collections.CollectionBase, ICustomTypeDescriptor
	{  
		public delegate void PropertyValueChangedEventHandler(object sender, PropertyValueChangedEventArgs e);

		/// <summary>
		/// Prefix for every row caption; set once in the constructor.
		/// </summary>
		private string mvarItemName;
		
		/// <summary>
		/// Raised with the collection as sender whenever a subscribed member reports a change,
		/// passing the member's event arguments through unchanged.
		/// </summary>
		public event PropertyValueChangedEventHandler PropertyValueChanged;

        public ModelDataCollection(string ItemName) : base()
		{
			mvarItemName = ItemName;
		}

        public int Count
		{
			get
			{
				return List.Count;
			}
		}

        /// <summary>
        /// The setter subscribes the new value before storing it, so its edits bubble up like those
        /// of added items; a null value throws before the list is touched.
        /// </summary>
        public ModelData this[int index]
		{
			get
			{
				return (ModelData)List[index];
			}
			set
			{
				value.PropertyValueChanged += HandleValueChanged;
				ModelData oldItem = (ModelData)List[index];
				if (oldItem != null)
					oldItem.PropertyValueChanged -= HandleValueChanged;
				List[index] = value;
			}
		}

        /// <summary>
        /// Subscribing comes first, so a null item throws and nothing is appended.
        /// </summary>
        public void Add(ModelData Item)
		{
			Item.PropertyValueChanged += HandleValueChanged;
			List.Add(Item);
		}

        public void RemoveAll()
		{
			foreach (ModelData oldItem in List)
			{
				if (oldItem != null)
					oldItem.PropertyValueChanged -= HandleValueChanged;
			}
			List.Clear();
		}
 
        /// <summary>
        /// Any exception raised by the removal is swallowed, so the call never reports failure to
        /// the caller.
        /// </summary>
        public void RemoveItem(Accessory Item)
		{
            try
            {
							List.Remove(Item);
            }
            catch (Exception)
            {
            }
		}  

        #region ICustomTypedescriptor

        /// <summary>
        /// As in the other helpers here, passing true keeps TypeDescriptor from calling back into
        /// this class.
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

        private object GetPropertyOwner(PropertyDescriptor pd)
        {
            return this;
        }

        object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
        {
            return GetPropertyOwner(pd);
        }

        /// <summary>
        /// Rows are rebuilt on every call and numbered from one: with item name Valve and two
        /// entries the captions are Valve [1] and Valve [2].
        /// </summary>
        private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
        {
            var oProps = new PropertyDescriptorCollection(null);
            ResManager rm = new ResManager();

            var loopTo = base.List.Count - 1;
            for (int ctr = 0; ctr <= loopTo; ctr++)
            {
                Attribute[] attribute = new Attribute[3];
                attribute[0] = new DescriptionAttribute(rm.GetString("EditModelData"));
                attribute[1] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor));
                attribute[2] = new TypeConverterAttribute(typeof(ModelConverter));
                var listObj = List;
                // The item is passed by ref and stored back at the same index, so a replacement
                // made by the descriptor constructor lands in the list; storing through List
                // bypasses this class's indexer, so no second handler is attached.
                ModelData Item = (ModelData)listObj[ctr];
                var pd = new ModelDataDescriptor(ref Item, mvarItemName + " [" + (ctr + 1) + "]", attribute);
                listObj[ctr] = Item;
                oProps.Add(pd);
            }

            return oProps;
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
        {
            return GetProperties(attributes);
        }

        private PropertyDescriptorCollection GetProperties()
        {
            return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[1]);
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
        {
            return GetProperties();
        }

        private void HandleValueChanged(object sender, PropertyValueChangedEventArgs e)
        {
            // bubble it up to our parent by raising the PropertyValueChanged event again...
            PropertyValueChanged?.Invoke(this, e);
        }
        #endregion

    }
}
