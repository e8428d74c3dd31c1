/*
 * Keeps accessories in an order decided by PublicModule.IsGreaterInPosition, applied either to
 * NameID or to ItemID.Value. Add inserts each item at its ordered position, and Sort reorders the
 * whole list. RemoveItem can renumber the NameID of later items. Through ICustomTypeDescriptor, a
 * property grid sees one editable property per item. Change events from each item are re-raised as
 * collection events, with the collection as sender.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing.Design;
using Microsoft.VisualBasic;
using VestLocalization;
using Microsoft.VisualBasic.CompilerServices;

namespace HyDrawSystem
{
    public class Accessories : System.Collections.CollectionBase, ICustomTypeDescriptor
    {
		/// <summary>
		/// When false, Add skips subscribing to the item's events, so that item's changes are not
		/// forwarded by this collection.
		/// </summary>
		public bool AddHandles = true;
		/// <summary>
		/// Supplies the localized description text attached to every property built in
		/// GetProperties.
		/// </summary>
		private ResManager oResManager = new ResManager();

		#region Events
		/// <summary>
		/// All three events carry the changed Accessory, the property name and the old value,
		/// copied from the item's own event arguments.
		/// </summary>
		public delegate void MdoelDataValueChangedEventHandler(object sender, AccesryPropertyChangedEventArgs e);
		public event MdoelDataValueChangedEventHandler MdoelDataValueChanged;
		public delegate void ItemIDChangedEventHandler(object sender, AccesryPropertyChangedEventArgs e);
		public event ItemIDChangedEventHandler ItemIDChanged;
		public delegate void MdoelDataEditValueInvokedEventHandler(object sender, AccesryPropertyChangedEventArgs e);
		public event MdoelDataEditValueInvokedEventHandler MdoelDataEditValueInvoked;
		#endregion
		
		#region CollectionBase functions

		public int Count
		{
			get { return this.List.Count; }
		}

		public Accessory Item(int index)
		{
			// Both bounds are checked with a non-short-circuit "|"; this is harmless because both
			// operands are plain comparisons.
			if (index < 0 | index >= List.Count)
			{
				throw new ArgumentOutOfRangeException("index", "Index is out of range.");
			}

			return (Accessory)this.List[index];
		}

		public void Item(int index, Accessory value)
		{
			if (index < 0 | index >= List.Count)
			{
				throw new ArgumentOutOfRangeException("index", "Index is out of range.");
			}
			if ((value == null))
			{
				throw new ArgumentNullException("value");
			}

			// Handlers are subscribed before storing, so the grid's edits of the new item reach
			// this collection's events.
			DetachHandlers((Accessory)this.List[index]);
			value.MdoelDataValueChanged += this.HandleModelDataValueChanged;
			value.MdoelDataEditValueInvoked += this.HandleModelDataEditValueInvoked;
			value.ItemIDChanged += this.HandleItemIDChanged;
			this.List[index] = value;
		}

        public Accessory Item(string nameID)
        {
            // The index is the first position where IsGreaterInPosition(nameID, existing NameID)
            // is false, the same search Add uses to choose an insertion point.
            var index = this.GetIndexByNameID(nameID);
            if (index >= this.List.Count || ((Accessory)this.List[index]).NameID.ToString() != nameID)
            {
                throw new ArgumentOutOfRangeException(nameof(nameID), "NameID was not found.");
            }
            return (Accessory)this.List[index];
        }

        public void Item(string nameID, Accessory value)
        {
            if (string.IsNullOrEmpty(nameID))
            {
                throw new ArgumentException("NameID cannot be null or empty", nameof(nameID));
            }
            if (value == null)
            {
                throw new ArgumentNullException(nameof(value));
            }

            var index = this.GetIndexByNameID(nameID);
            if (index >= this.List.Count || ((Accessory)this.List[index]).NameID.ToString() != nameID)
            {
                throw new ArgumentOutOfRangeException(nameof(nameID), "NameID was not found.");
            }
            DetachHandlers((Accessory)this.List[index]);
            value.MdoelDataValueChanged += this.HandleModelDataValueChanged;
            value.MdoelDataEditValueInvoked += this.HandleModelDataEditValueInvoked;
            value.ItemIDChanged += this.HandleItemIDChanged;
            this.List[index] = value;
        }

        private void DetachHandlers(Accessory oldItem)
        {
            oldItem.MdoelDataValueChanged -= this.HandleModelDataValueChanged;
            oldItem.MdoelDataEditValueInvoked -= this.HandleModelDataEditValueInvoked;
            oldItem.ItemIDChanged -= this.HandleItemIDChanged;
        }

        /// <summary>
        /// With IsItemIDSort, the item is placed by ItemID when that is non-blank; otherwise it is
        /// placed by NameID when that is non-blank, and otherwise appended. Handlers are attached
        /// before insertion.
        /// </summary>
        public void Add(Accessory Item, bool IsItemIDSort = false)
		{
			if (AddHandles)
			{
				Item.MdoelDataValueChanged += this.HandleModelDataValueChanged;
				Item.MdoelDataEditValueInvoked += this.HandleModelDataEditValueInvoked;
				Item.ItemIDChanged += this.HandleItemIDChanged;
			}

            string itemID = Item.ItemID.Value;
            string nameID = Item.NameID;

            // The "&" evaluates both sides, so ItemID.Value.Trim() runs even when IsItemIDSort is
            // false.
            if (!string.IsNullOrEmpty(itemID.Trim()) & IsItemIDSort)
            {
                this.List.Insert(this.GetIndex(itemID), Item);
                return;
            }

            if (!string.IsNullOrEmpty(nameID.Trim()) & !IsItemIDSort)
            {
                this.List.Insert(this.GetIndexByNameID(nameID), Item);
                return;
            }

			// Appending at Count is the fallback when the chosen key is blank or whitespace.
			this.List.Insert(this.Count, Item);
		}

        /// <summary>
        /// Linear scan that returns the first position whose ItemID the new ID is not greater than,
        /// so an equal ID is placed before the existing one. It returns Count (append) when the
        /// list is empty or no such item exists.
        /// </summary>
        private int GetIndex(string ItemID)
		{			
			int count = Count;
			if (count == 0)
			{
				return count;
			}
			for (int position = 0, loopTo = count - 1; position <= loopTo; position++)
			{
				string existingItemID = ((Accessory)List[position]).ItemID.Value;
				
				if (!PublicModule.IsGreaterInPosition(ItemID, existingItemID))
				{
					return position;
				}
			}
			return count;
		}

        /// <summary>
        /// Same scan as GetIndex, but keyed on NameID. It is also used as a lookup by Item(string)
        /// and UpdateAccessoryIndex, which read the item at the returned position.
        /// </summary>
        private int GetIndexByNameID(string NameID)
        {
            int count = Count;
            if (count == 0)
            {
                return count;
            }
            for (int position = 0, loopTo = count - 1; position <= loopTo; position++)
            {
                var existingNameID = ((Accessory)List[position]).NameID.ToString();
                if (!PublicModule.IsGreaterInPosition(NameID, existingNameID))
                {
                    return position;
                }
            }
            return count;
        }

        public void Sort(Boolean ItemIDSort = false)
		{
			if (ItemIDSort)
			{
				SortItemIDAscending();
			}
			else
			{
				SortNameIDAscending();
			}
		}

		/// <summary>
		/// For each slot idx01, walks all later items and swaps in any item that
		/// IsGreaterInPosition places before the slot's current holder. ID tracks the new holder,
		/// so the slot ends with the first-placed item of the remaining range. Runs in O(n²).
		/// </summary>
		private void SortItemIDAscending()
		{
			int idx01;
			int idx02;
			int count = Count;
			string ID;
			string nID;
            for (idx01 = 0; idx01 <= count - 1; idx01++)
			{
                ID = ((Accessory)List[idx01]).ItemID.Value;

				for (idx02 = (idx01 + 1); idx02 <= count - 1; idx02++)
				{
					nID = ((Accessory)List[idx02]).ItemID.Value;

					if (PublicModule.IsGreaterInPosition(ID, nID))
					{
						Accessory item = (Accessory)List[idx01];
						List[idx01] = List[idx02];
						List[idx02] = item;
						// Without updating ID, later comparisons would use the key of the item
						// just swapped out of idx01.
						ID = nID;
					}
				}
			}
		}

        /// <summary>
        /// Same exchange sort as SortItemIDAscending, applied to NameID strings.
        /// </summary>
        private void SortNameIDAscending()
		{
			int idx01;
			int idx02;
			int count = Count;
			string ID;
			string nID;
            for (idx01 = 0; idx01 <= count - 1; idx01++)
			{
				ID = ((Accessory)List[idx01]).NameID.ToString();

				for (idx02 = (idx01 + 1); idx02 <= count - 1; idx02++)
				{
					nID = ((Accessory)List[idx02]).NameID.ToString();

					if (PublicModule.IsGreaterInPosition(ID, nID))
					{
						Accessory item = (Accessory)List[idx01];
						List[idx01] = List[idx02];
						List[idx02] = item;
						ID = nID;
					}
				}
			}
		}

        /// <summary>
        /// Clears the items only; handlers subscribed on them stay attached.
        /// </summary>
        public void RemoveAll()
        {
            List.Clear();
        }
        /// <summary>
        /// Removes the item, then renumbers the NameIDs after it. Any exception, including from
        /// renumbering, is swallowed.
        /// </summary>
        public void RemoveItem(Accessory Item)
        {
            try
            {
                List.Remove(Item);
                UpdateAccessoryIndex(Item);
            }
            catch (Exception)
            {
            }
        }
        /// <summary>
        /// Same as RemoveItem(Item), but renumbering happens only when UpdateIndex is true.
        /// </summary>
        public void RemoveItem(Accessory Item, bool UpdateIndex)
        {
            try
            {
                List.Remove(Item);
                if (UpdateIndex)
                {
                    UpdateAccessoryIndex(Item);
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Finds where the removed item's NameID would sit, then decrements the numeric suffix of
        /// every NameID from there to the end. For example, "AccessoryID3" becomes "3", then 3 - 1
        /// = 2, and the NameID is written back as "AccessoryID2".
        /// </summary>
        private void UpdateAccessoryIndex(Accessory Item)
        {
            // update the array index when sorted by index
            var index = this.GetIndexByNameID(Item.NameID);
            for (var i = index; i <= this.List.Count - 1; i++)
            {
                var nameID = ((Accessory)this.List[i]).NameID.ToString();
                var number = nameID.Replace("AccessoryID", "");
                var j = (int)Math.Round(Conversions.ToDouble(number) - 1);
                ((Accessory)this.List[i]).NameID = "AccessoryID" + j.ToString();
            }
	    }

		#region ICustomTypeDescriptor functions
		/// <summary>
		/// These private helpers return TypeDescriptor's default metadata for this object; the
		/// explicit interface members forward to them.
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
		/// Returning the collection means the grid treats this object as the owner of every
		/// per-item property.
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
		/// Builds one AccessoryDescriptor per item, in list order. Each carries a localized
		/// description, the BlockEditorButtons editor and AccessoryConverter. The attributes filter
		/// is never consulted, so every item is always listed.
		/// </summary>
		private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
		{
			PropertyDescriptorCollection pdc = new PropertyDescriptorCollection(null);
			int pos = 0;
			AccessoryDescriptor AccessoryProps;

			for (pos = 0; pos <= List.Count - 1; pos++)
			{
				// A fresh attribute array is built for each item, so descriptors do not share
				// attribute instances.
				Attribute[] attrs = new Attribute[3] { new DescriptionAttribute(oResManager.GetString("EditAccessory")), new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor)), new TypeConverterAttribute(typeof(AccessoryConverter)) };
				Accessory listItem = (Accessory)List[pos];
				AccessoryProps = new AccessoryDescriptor(ref listItem, pos, attrs);
				// The item is passed by ref, so whatever the descriptor constructor leaves in
				// listItem is written back into the list at that position.
				List[pos] = listItem;
				pdc.Add(AccessoryProps);
			}

			return pdc;
		}

		PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
		{
			return GetProperties(attributes);
		}

		private PropertyDescriptorCollection GetProperties()
		{
			// Goes through the interface overload with a one-element array holding null;
			// GetProperties ignores it either way.
			return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[1]);
		}

		PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
		{
			return GetProperties();
		}

		/// <summary>
		/// Wraps an item's value change in AccesryPropertyChangedEventArgs and re-raises it with
		/// the collection as sender. Nothing is raised when no one is subscribed.
		/// </summary>
		private void HandleModelDataValueChanged(object sender, PropertyValueChangedEventArgs e)
		{
			AccesryPropertyChangedEventArgs args = new AccesryPropertyChangedEventArgs();

            args.AccessryChanged = (Accessory)sender;
			args.PropertyChanged = e.PropertyChanged;
			args.OldValue = e.OldValue;

			if (MdoelDataValueChanged is not null)
			{
				MdoelDataValueChanged(this, args);
			}
		}

		// FEEDS EVENT FROM AccessoryDescriptor.UNDERLYING OBJECT (ModelData) TO UI:
		// When the underlying object (ModelData) calls its editvalueInvoked event,
		// it is caught here where it calls the event for the UI
		private void HandleModelDataEditValueInvoked(object sender, PropertyValueChangedEventArgs e)
		{
			AccesryPropertyChangedEventArgs args = new AccesryPropertyChangedEventArgs();

            args.AccessryChanged = (Accessory)sender;
			args.PropertyChanged = e.PropertyChanged;
			args.OldValue = e.OldValue;

			if (MdoelDataEditValueInvoked is not null)
			{
				MdoelDataEditValueInvoked(this, args);
			}
		}

		/// <summary>
		/// Forwards ItemID changes the same way; the list is not re-sorted here, so order is
		/// restored only by a later Sort(true).
		/// </summary>
		private void HandleItemIDChanged(object sender, PropertyValueChangedEventArgs e)
		{
			AccesryPropertyChangedEventArgs args = new AccesryPropertyChangedEventArgs();

            args.AccessryChanged = (Accessory)sender;
			args.PropertyChanged = e.PropertyChanged;
			args.OldValue = e.OldValue;

			if (ItemIDChanged is not null)
			{
				ItemIDChanged(this, args);
			}
		}
		#endregion

		#endregion
    }
}
