/*
 * Holds drawing components in an order set by their item ID and re-raises each component's change
 * events as events of the collection. Add subscribes the collection's private handlers to a
 * component's ten events, then inserts it at the slot GetIndex finds by comparing item IDs. Each
 * handler copies the component's event data into an object-level argument, records the component
 * as ObjectChanged, and raises the matching event with the collection as sender. Through
 * ICustomTypeDescriptor, a property grid sees one entry per element, each with a localized
 * description, a custom editor and a converter, while all other metadata comes from default
 * reflection.
 */
using System;
using System.Collections;
using System.ComponentModel;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;
namespace HyDrawSystem
{
	/// <summary>
	/// The ordering rests on Symbol.ItemID.Value read at insertion time. Elements are read both by
	/// direct cast and by late binding.
	/// </summary>
	public class Components : CollectionBase, ICustomTypeDescriptor
	{
		/// <summary>
		/// Every event declared here re-raises a same-named event from one contained component,
		/// with this collection as sender and that component in the argument's ObjectChanged.
		/// </summary>
		public delegate void ItemIDChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

		public event ItemIDChangedEventHandler ItemIDChanged;

		public delegate void AssemblyIDChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

		public event AssemblyIDChangedEventHandler AssemblyIDChanged;

		public delegate void BalloonTypeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

		public event BalloonTypeChangedEventHandler BalloonTypeChanged;

		public delegate void SymbolTypeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

		public event SymbolTypeChangedEventHandler SymbolTypeChanged;

		public delegate void ModelDataEditValeInvokedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

		public event ModelDataEditValeInvokedEventHandler ModelDataEditValeInvoked;

		public delegate void DesignDataValeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

		public event DesignDataValeChangedEventHandler DesignDataValeChanged;

		public delegate void ModelDataValeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

		public event ModelDataValeChangedEventHandler ModelDataValeChanged;

		public delegate void DisplayStateChangedEventHandler(object sender, ObjectDiaplayStateChangedEventArgs e);

		public event DisplayStateChangedEventHandler DisplayStateChanged;

		public delegate void AccesryItemIDChangedEventHandler(object sender, ObjectAccesryChangedEventArgs e);

		public event AccesryItemIDChangedEventHandler AccesryItemIDChanged;

		public delegate void AccesryModelDataChangedEventHandler(object sender, ObjectAccesryChangedEventArgs e);

		public event AccesryModelDataChangedEventHandler AccesryModelDataChanged;

		/// <summary>
		/// Subscriptions are made before insertion, so the collection forwards the component's
		/// events from the moment it is in the list.
		/// </summary>
		public void Add(HyDrawSystem.Component Item)
		{
			Item.BalloonTypeChanged += new HyDrawSystem.Component.BalloonTypeChangedEventHandler(HandleBalloonTypeChanged);
			Item.SymbolTypeChanged += new HyDrawSystem.Component.SymbolTypeChangedEventHandler(HandleSymbolTypeChanged);
			Item.DesignDataValeChanged += new HyDrawSystem.Component.DesignDataValeChangedEventHandler(HandleDesignDataValeChanged);
			Item.DisplayStateChanged += new HyDrawSystem.Component.DisplayStateChangedEventHandler(HandleDisplayStateChanged);
			Item.ItemIDChanged += new HyDrawSystem.Component.ItemIDChangedEventHandler(HandleItemIDChanged);
			Item.AssemblyIDChanged += new HyDrawSystem.Component.AssemblyIDChangedEventHandler(HandleAssemblyIDChanged);
			Item.ModelDataValeChanged += new HyDrawSystem.Component.ModelDataValeChangedEventHandler(HandleModelDataValueChanged);
			Item.ModelDataEditValeInvoked += new HyDrawSystem.Component.ModelDataEditValeInvokedEventHandler(HandleModelDataEditValueInvoked);
			Item.AccesryModelDataChanged += new HyDrawSystem.Component.AccesryModelDataChangedEventHandler(HandleAccessoriesMdoelDataValueChanged);
			Item.AccesryItemIDChanged += new HyDrawSystem.Component.AccesryItemIDChangedEventHandler(HandleAccessoriesItemIDChanged);
			// The item ID must already be set, because it alone decides the insertion slot.
			// Changing it later does not move the component.
			string ItemID = Item.Symbol.ItemID.Value;
			List.Insert(GetIndex(ItemID), Item);
		}

		private void RemoveHandlers(HyDrawSystem.Component Item)
		{
			if (Item == null)
			{
				return;
			}
			Item.BalloonTypeChanged -= new HyDrawSystem.Component.BalloonTypeChangedEventHandler(HandleBalloonTypeChanged);
			Item.SymbolTypeChanged -= new HyDrawSystem.Component.SymbolTypeChangedEventHandler(HandleSymbolTypeChanged);
			Item.DesignDataValeChanged -= new HyDrawSystem.Component.DesignDataValeChangedEventHandler(HandleDesignDataValeChanged);
			Item.DisplayStateChanged -= new HyDrawSystem.Component.DisplayStateChangedEventHandler(HandleDisplayStateChanged);
			Item.ItemIDChanged -= new HyDrawSystem.Component.ItemIDChangedEventHandler(HandleItemIDChanged);
			Item.AssemblyIDChanged -= new HyDrawSystem.Component.AssemblyIDChangedEventHandler(HandleAssemblyIDChanged);
			Item.ModelDataValeChanged -= new HyDrawSystem.Component.ModelDataValeChangedEventHandler(HandleModelDataValueChanged);
			Item.ModelDataEditValeInvoked -= new HyDrawSystem.Component.ModelDataEditValeInvokedEventHandler(HandleModelDataEditValueInvoked);
			Item.AccesryModelDataChanged -= new HyDrawSystem.Component.AccesryModelDataChangedEventHandler(HandleAccessoriesMdoelDataValueChanged);
			Item.AccesryItemIDChanged -= new HyDrawSystem.Component.AccesryItemIDChangedEventHandler(HandleAccessoriesItemIDChanged);
		}

		/// <summary>
		/// Returns the index of the first element for which IsGreaterInPosition_Component(ItemID,
		/// existing ID) is false, or Count if there is none, so Add appends. Example: with three
		/// elements where the test is true, true, then false, the result is 2 and the new item goes
		/// before the third.
		/// </summary>
		private int GetIndex(string ItemID)
		{
			int count = Count;
			// The checked block makes any integer overflow in the loop arithmetic throw instead of
			// wrapping.
			checked
			{
				int result;
				// An empty list returns 0 at once, so the loop bound count - 1 is never computed as
				// -1.
				if (count == 0)
				{
					result = count;
				}
				else
				{
					int lastIndex = count - 1;
					for (int i = 0; i <= lastIndex; i++)
					{
						// The ID is read through late binding, so an element without
						// Symbol.ItemID.Value fails at run time with a binder exception, not at
						// compile time.
						string existingItemID = Conversions.ToString(((dynamic)List[i]).Symbol.ItemID.Value);
						if (!PublicModule.IsGreaterInPosition_Component(ItemID, existingItemID))
						{
							result = i;
							return result;
						}
					}
					result = count;
				}
				return result;
			}
		}

		/// <summary>
		/// The cast throws if the slot holds something other than a Component. An index out of
		/// range throws from the underlying list.
		/// </summary>
		public HyDrawSystem.Component Item(int index)
		{
			return (HyDrawSystem.Component)List[index];
		}

		/// <summary>
		/// The value replaces the slot in place and is not re-sorted, so the caller must pick an
		/// index that keeps the item-ID order. The new value is subscribed just as in Add.
		/// </summary>
		public void Item(int index, HyDrawSystem.Component value)
		{
			RemoveHandlers(List[index] as HyDrawSystem.Component);
			value.BalloonTypeChanged += new HyDrawSystem.Component.BalloonTypeChangedEventHandler(HandleBalloonTypeChanged);
			value.SymbolTypeChanged += new HyDrawSystem.Component.SymbolTypeChangedEventHandler(HandleSymbolTypeChanged);
			value.DesignDataValeChanged += new HyDrawSystem.Component.DesignDataValeChangedEventHandler(HandleDesignDataValeChanged);
			value.DisplayStateChanged += new HyDrawSystem.Component.DisplayStateChangedEventHandler(HandleDisplayStateChanged);
			value.ItemIDChanged += new HyDrawSystem.Component.ItemIDChangedEventHandler(HandleItemIDChanged);
			value.AssemblyIDChanged += new HyDrawSystem.Component.AssemblyIDChangedEventHandler(HandleAssemblyIDChanged);
			value.ModelDataValeChanged += new HyDrawSystem.Component.ModelDataValeChangedEventHandler(HandleModelDataValueChanged);
			value.ModelDataEditValeInvoked += new HyDrawSystem.Component.ModelDataEditValeInvokedEventHandler(HandleModelDataEditValueInvoked);
			value.AccesryModelDataChanged += new HyDrawSystem.Component.AccesryModelDataChangedEventHandler(HandleAccessoriesMdoelDataValueChanged);
			value.AccesryItemIDChanged += new HyDrawSystem.Component.AccesryItemIDChangedEventHandler(HandleAccessoriesItemIDChanged);
			List[index] = value;
		}

		/// <summary>
		/// Matches on Symbol.ShapeID, not on the item ID used for ordering. It returns the first
		/// match, or null when nothing matches or the list is empty. Elements that are not
		/// Components are skipped.
		/// </summary>
		public HyDrawSystem.Component ItembyNameID(string symbolNameID)
		{
			checked
			{
				foreach (object item in List)
				{
					HyDrawSystem.Component component = item as HyDrawSystem.Component;
					if (component != null && component.Symbol.ShapeID == symbolNameID)
					{
						return component;
					}
				}
				return null;
			}
		}

		/// <summary>
		/// Compares ShapeID through late binding and the Visual Basic object-equality operator,
		/// with text comparison off, so the match is binary and case-sensitive.
		/// </summary>
		public void RemoveItembyNameID(string SymbolNameID)
		{
			checked
			{
				foreach (object item in List)
				{
					if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(((dynamic)item).Symbol.ShapeID, SymbolNameID, false)))
					{
						// Only the first match is removed. The break is needed because the
						// enumerator of List becomes invalid once the list is changed.
						RemoveHandlers(item as HyDrawSystem.Component);
						List.Remove(item);
						break;
					}
				}
			}
		}

		/// <summary>
		/// The component's sender becomes ObjectChanged, and the property name and old value are
		/// copied as they are. Every handler below follows this pattern for its own event.
		/// </summary>
		private void HandleBalloonTypeChanged(object sender, PropertyValueChangedEventArgs e)
		{
			ObjectPropertyChangedEventArgs objectPropertyChangedEventArgs = new ObjectPropertyChangedEventArgs();
			objectPropertyChangedEventArgs.ObjectChanged = sender;
			objectPropertyChangedEventArgs.PropertyChanged = e.PropertyChanged;
			objectPropertyChangedEventArgs.OldValue = e.OldValue;
			BalloonTypeChanged?.Invoke(this, objectPropertyChangedEventArgs);
		}

		private void HandleSymbolTypeChanged(object sender, PropertyValueChangedEventArgs e)
		{
			ObjectPropertyChangedEventArgs objectPropertyChangedEventArgs = new ObjectPropertyChangedEventArgs();
			objectPropertyChangedEventArgs.ObjectChanged = sender;
			objectPropertyChangedEventArgs.PropertyChanged = e.PropertyChanged;
			objectPropertyChangedEventArgs.OldValue = e.OldValue;
			SymbolTypeChanged?.Invoke(this, objectPropertyChangedEventArgs);
		}

		private void HandleAssemblyIDChanged(object sender, PropertyValueChangedEventArgs e)
		{
			ObjectPropertyChangedEventArgs objectPropertyChangedEventArgs = new ObjectPropertyChangedEventArgs();
			objectPropertyChangedEventArgs.ObjectChanged = sender;
			objectPropertyChangedEventArgs.PropertyChanged = e.PropertyChanged;
			objectPropertyChangedEventArgs.OldValue = e.OldValue;
			AssemblyIDChanged?.Invoke(this, objectPropertyChangedEventArgs);
		}

		private void HandleItemIDChanged(object sender, PropertyValueChangedEventArgs e)
		{
			ObjectPropertyChangedEventArgs objectPropertyChangedEventArgs = new ObjectPropertyChangedEventArgs();
			objectPropertyChangedEventArgs.ObjectChanged = sender;
			objectPropertyChangedEventArgs.PropertyChanged = e.PropertyChanged;
			objectPropertyChangedEventArgs.OldValue = e.OldValue;
			ItemIDChanged?.Invoke(this, objectPropertyChangedEventArgs);
		}

		private void HandleDesignDataValeChanged(object sender, PropertyValueChangedEventArgs e)
		{
			ObjectPropertyChangedEventArgs objectPropertyChangedEventArgs = new ObjectPropertyChangedEventArgs();
			objectPropertyChangedEventArgs.ObjectChanged = sender;
			objectPropertyChangedEventArgs.PropertyChanged = e.PropertyChanged;
			objectPropertyChangedEventArgs.OldValue = e.OldValue;
			DesignDataValeChanged?.Invoke(this, objectPropertyChangedEventArgs);
		}

		/// <summary>
		/// Display-state changes arrive with their own argument type and are passed on in the
		/// matching object-level argument type, not in ObjectPropertyChangedEventArgs.
		/// </summary>
		private void HandleDisplayStateChanged(object sender, DiaplayStateChangedEventArgs e)
		{
			ObjectDiaplayStateChangedEventArgs objectDiaplayStateChangedEventArgs = new ObjectDiaplayStateChangedEventArgs();
			objectDiaplayStateChangedEventArgs.ObjectChanged = sender;
			objectDiaplayStateChangedEventArgs.PropertyChanged = e.PropertyChanged;
			objectDiaplayStateChangedEventArgs.OldValue = e.OldValue;
			DisplayStateChanged?.Invoke(this, objectDiaplayStateChangedEventArgs);
		}

		private void HandleModelDataValueChanged(object sender, PropertyValueChangedEventArgs e)
		{
			ObjectPropertyChangedEventArgs objectPropertyChangedEventArgs = new ObjectPropertyChangedEventArgs();
			objectPropertyChangedEventArgs.ObjectChanged = sender;
			objectPropertyChangedEventArgs.PropertyChanged = e.PropertyChanged;
			objectPropertyChangedEventArgs.OldValue = e.OldValue;
			ModelDataValeChanged?.Invoke(this, objectPropertyChangedEventArgs);
		}

		private void HandleModelDataEditValueInvoked(object sender, PropertyValueChangedEventArgs e)
		{
			ObjectPropertyChangedEventArgs objectPropertyChangedEventArgs = new ObjectPropertyChangedEventArgs();
			objectPropertyChangedEventArgs.ObjectChanged = sender;
			objectPropertyChangedEventArgs.PropertyChanged = e.PropertyChanged;
			objectPropertyChangedEventArgs.OldValue = e.OldValue;
			ModelDataEditValeInvoked?.Invoke(this, objectPropertyChangedEventArgs);
		}

		/// <summary>
		/// Accessory events also carry AccessryChanged, which is copied so listeners know which
		/// accessory of the component changed.
		/// </summary>
		private void HandleAccessoriesItemIDChanged(object sender, AccesryPropertyChangedEventArgs e)
		{
			ObjectAccesryChangedEventArgs objectAccesryChangedEventArgs = new ObjectAccesryChangedEventArgs();
			objectAccesryChangedEventArgs.ObjectChanged = sender;
			objectAccesryChangedEventArgs.PropertyChanged = e.PropertyChanged;
			objectAccesryChangedEventArgs.AccessryChanged = e.AccessryChanged;
			objectAccesryChangedEventArgs.OldValue = e.OldValue;
			AccesryItemIDChanged?.Invoke(this, objectAccesryChangedEventArgs);
		}

		private void HandleAccessoriesMdoelDataValueChanged(object sender, AccesryPropertyChangedEventArgs e)
		{
			ObjectAccesryChangedEventArgs objectAccesryChangedEventArgs = new ObjectAccesryChangedEventArgs();
			objectAccesryChangedEventArgs.ObjectChanged = sender;
			objectAccesryChangedEventArgs.PropertyChanged = e.PropertyChanged;
			objectAccesryChangedEventArgs.AccessryChanged = e.AccessryChanged;
			objectAccesryChangedEventArgs.OldValue = e.OldValue;
			AccesryModelDataChanged?.Invoke(this, objectAccesryChangedEventArgs);
		}

		/// <summary>
		/// Passing true as the last argument tells TypeDescriptor to ignore this type's custom
		/// descriptor. Without it, each call would come back into these methods and recurse without
		/// end. The same holds for all the delegating members below.
		/// </summary>
		private string GetClassName()
		{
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

		/// <summary>
		/// The collection itself is the owner of every element descriptor, so the grid asks the
		/// collection, not the component, for each value.
		/// </summary>
		private object GetPropertyOwner(PropertyDescriptor pd)
		{
			return this;
		}

		object
			System.ComponentModel.ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
		{
			return GetPropertyOwner(pd);
		}

		/// <summary>
		/// The attributes filter is ignored, and one ComponentDescriptor is built for every
		/// element, in list order, with i as its position. An empty list gives an empty collection.
		/// </summary>
		private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
		{
			PropertyDescriptorCollection propertyDescriptorCollection = new PropertyDescriptorCollection(null);
			checked
			{
				int lastIndex = List.Count - 1;
				for (int i = 0; i <= lastIndex; i++)
				{
					// A new attribute array is made on every pass, so no two descriptors share
					// one. The description is read from the resource manager under the key
					// EditComponentProperties. The editor type is named by its assembly-qualified
					// name and tied to UITypeEditor.
					Attribute[] itemAttributes = new Attribute[3]
					{
						new DescriptionAttribute(oResManager.GetString("EditComponentProperties")),
						new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor)),
						new TypeConverterAttribute(typeof(ComponentConverter))
					};
					IList list = List;
					// The element is passed by reference, so the descriptor's constructor may
					// replace it. The write-back on the next line stores whatever it ends up as
					// back in the same slot.
					HyDrawSystem.Component component = (HyDrawSystem.Component)list[i];
					ComponentDescriptor componentDescriptor = new ComponentDescriptor(ref component, i, itemAttributes);
					// This write goes straight through List and not through the Item setter, so no
					// event subscriptions are added here.
					list[i] = component;
					propertyDescriptorCollection.Add(componentDescriptor);
				}
				return propertyDescriptorCollection;
			}
		}

		PropertyDescriptorCollection
			System.ComponentModel.ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
		{
            return GetProperties(attributes);
		}

		private PropertyDescriptorCollection GetProperties()
		{
            // Passes an array holding one null attribute. Because GetProperties ignores its
            // filter, the result is the same as with any other argument.
            return GetProperties(new Attribute[1]);
		}

		PropertyDescriptorCollection
			System.ComponentModel.ICustomTypeDescriptor.GetProperties()
		{
			return GetProperties();
		}


		/// <summary>
		/// The resource manager is created with the collection, so localized descriptions can be
		/// read on the first GetProperties call.
		/// </summary>
		private ResManager	oResManager = new ResManager();
	}
}
