/*
 * Holds drawing components in a CollectionBase list and acts as a single relay for their change
 * notices. Add and the indexer setter attach nine private handlers to each item. Each handler
 * copies the item's event data into a new object-level args instance, records the item as
 * ObjectChanged, and re-raises the matching public event with the collection as sender. Lookup and
 * removal match items by their Symbol.ShapeID through late binding. For property grids, the custom
 * type descriptor replaces the collection's real properties with one descriptor per stored item,
 * indexed by position, each with its own description, editor and converter.
 */
using System;
using System.Collections;
using System.ComponentModel;
using Microsoft.VisualBasic.CompilerServices;
using System.Drawing.Design;
using VestLocalization;

namespace HyDrawSystem
{
	/// <summary>
	/// 组件集合
	/// </summary>
		[Serializable]
		public class MiscComponents : CollectionBase, ICustomTypeDescriptor
		{
            /// <summary>
            /// 连接件ferrule编号更改事件
            /// </summary>
            public delegate void FerruleIDChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
            /// <summary>
            /// 连接件ferrule编号更改事件
            /// </summary>
            public event FerruleIDChangedEventHandler FerruleIDChanged;
            /// <summary>
            /// 连接件ID编号更改事件
            /// </summary>
            public delegate void ItemIDChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
            /// <summary>
            /// 连接件ID编号更改事件
            /// </summary>
            public event ItemIDChangedEventHandler ItemIDChanged;
            /// <summary>
            /// 连接件类型更改事件
            /// </summary>
            public delegate void BalloonTypeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
            /// <summary>
            /// 连接件类型更改事件
            /// </summary>
            public event BalloonTypeChangedEventHandler BalloonTypeChanged;
            /// <summary>
            /// 连接件符号类型更改事件
            /// </summary>
            public delegate void SymbolTypeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
            /// <summary>
            /// 连接件符号类型更改事件
            /// </summary>
            public event SymbolTypeChangedEventHandler SymbolTypeChanged;
            /// <summary>
            /// DesignData值更改事件
            /// </summary>
            public delegate void DesignDataValeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
            /// <summary>
            /// DesignData值更改事件
            /// </summary>
            public event DesignDataValeChangedEventHandler DesignDataValeChanged;
            /// <summary>
            /// ModelData值更改事件
            /// </summary>
            public delegate void ModelDataValeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
            /// <summary>
            /// ModelData值更改事件
            /// </summary>
            public event ModelDataValeChangedEventHandler ModelDataValeChanged;
            /// <summary>
            /// 符号显示状态更改事件
            /// </summary>
            public delegate void DisplayStateChangedEventHandler(object sender, ObjectDiaplayStateChangedEventArgs e);
            /// <summary>
            /// 符号显示状态更改事件
            /// </summary>
            public event DisplayStateChangedEventHandler DisplayStateChanged;
            /// <summary>
            /// 附件Model Number更改事件
            /// </summary>
            public delegate void AccesryItemIDChangedEventHandler(object sender, ObjectAccesryChangedEventArgs e);
            /// <summary>
            /// 附件Model Number更改事件
            /// </summary>
            public event AccesryItemIDChangedEventHandler AccesryItemIDChanged;
            /// <summary>
            /// 附件Model Data 更改事件
            /// </summary>
            public delegate void AccesryModelDataChangedEventHandler(object sender, ObjectAccesryChangedEventArgs e);
            /// <summary>
            /// 附件Model Data 更改事件
            /// </summary>
            public event AccesryModelDataChangedEventHandler AccesryModelDataChanged;
            /// <summary>
            /// 添加组件
            /// </summary>
            public void Add(MiscComponent Item)
	        {
                // Subscriptions are made before the item enters the list, so a null Item throws
                // here and the list is left unchanged. Adding the same instance twice subscribes
                // it twice, so each of its changes is then raised twice by this collection.
                Item.BalloonTypeChanged += HandleBalloonTypeChanged;
                Item.SymbolTypeChanged += HandleSymbolTypeChanged;
                Item.DesignDataValeChanged += HandleDesignDataValeChanged;
                Item.DisplayStateChanged += HandleDisplayStateChanged;
                Item.ItemIDChanged += HandleItemIDChanged;
                Item.FerruleIDChanged += HandleFerruleIDChanged;
                Item.ModelDataValeChanged += HandleModelDataValueChanged;
                Item.AccesryModelDataChanged += HandleAccessoriesMdoelDataValueChanged;
                Item.AccesryItemIDChanged += HandleAccessoriesItemIDChanged;
                List.Add(Item);
	        }
			/// <summary>
			/// 组件访问
			/// </summary>
			public MiscComponent this[int index]
			{
				// A negative or out-of-range index throws ArgumentOutOfRangeException from the
				// underlying list.
				get { return (MiscComponent)List[index]; }
				set 
				{
                    // A replacing item gets the same nine subscriptions as in Add, so its changes
                    // reach this collection's events; a null value throws before the slot is
                    // changed.
                    value.BalloonTypeChanged += HandleBalloonTypeChanged;
                    value.SymbolTypeChanged += HandleSymbolTypeChanged;
                    value.DesignDataValeChanged += HandleDesignDataValeChanged;
                    value.DisplayStateChanged += HandleDisplayStateChanged;
                    value.ItemIDChanged += HandleItemIDChanged;
                    value.FerruleIDChanged += HandleFerruleIDChanged;
                    value.ModelDataValeChanged += HandleModelDataValueChanged;
                    value.AccesryModelDataChanged += HandleAccessoriesMdoelDataValueChanged;
                    value.AccesryItemIDChanged += HandleAccessoriesItemIDChanged;
                    DetachItem(List[index] as MiscComponent);
                    List[index] = value; 
				}
			}
			/// <summary>
			/// 通过组件名称返回组件
			/// </summary>
			public MiscComponent ItembyNameID(string SymbolNameID)
			{
                // Symbol.ShapeID is read through dynamic binding, so every stored item must expose
                // that member at run time or a binder exception is thrown. The comparison uses
                // Visual Basic object equality with binary (case-sensitive) text compare. The
                // first match in list order wins: with items whose ShapeIDs are A, B, B, a search
                // for B returns the second item.
                foreach(object item in List)
				{
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(((dynamic)item).Symbol.ShapeID, SymbolNameID, false)))
					{
                        return (MiscComponent)item;
					}
				}
                // Null signals no match, including for an empty collection, so callers must check
                // for it.
                return null;
			}
			/// <summary>
			/// 按组件名称移除组件
			/// </summary>
			public void RemoveItembyNameID(string SymbolNameID)
			{
                // Only the first item whose ShapeID matches is removed, and later duplicates stay.
                // An unmatched name leaves the list untouched without error.
                foreach (object item in List)
                {
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(((dynamic)item).Symbol.ShapeID, SymbolNameID, false)))
                    {
                        DetachItem(item as MiscComponent);
                        List.Remove(item);
                        // Leaving the loop right after Remove is required, because continuing to
                        // enumerate a list that was just modified would make the enumerator throw.
                        break;
                    }
                }
			}
            private void DetachItem(MiscComponent Item)
            {
                if (Item == null)
                    return;
                Item.BalloonTypeChanged -= HandleBalloonTypeChanged;
                Item.SymbolTypeChanged -= HandleSymbolTypeChanged;
                Item.DesignDataValeChanged -= HandleDesignDataValeChanged;
                Item.DisplayStateChanged -= HandleDisplayStateChanged;
                Item.ItemIDChanged -= HandleItemIDChanged;
                Item.FerruleIDChanged -= HandleFerruleIDChanged;
                Item.ModelDataValeChanged -= HandleModelDataValueChanged;
                Item.AccesryModelDataChanged -= HandleAccessoriesMdoelDataValueChanged;
                Item.AccesryItemIDChanged -= HandleAccessoriesItemIDChanged;
            }
            /// <summary>
            /// 符号类型更改函数
            /// </summary>
            void HandleBalloonTypeChanged(object sender, PropertyValueChangedEventArgs e)
            {
                // All the forwarding handlers follow this pattern. A fresh args object is built
                // per notice, and the originating item goes into ObjectChanged because the public
                // event's sender is the collection itself. The property name and old value are
                // copied across unchanged.
                ObjectPropertyChangedEventArgs eArgs = new ObjectPropertyChangedEventArgs();
                eArgs.ObjectChanged = sender;
                eArgs.PropertyChanged = e.PropertyChanged;
                eArgs.OldValue = e.OldValue;
                // With no subscribers the notice is dropped silently.
                if (BalloonTypeChanged != null)
                    BalloonTypeChanged(this, eArgs);
            }
            /// <summary>
            /// 符号类型更改函数
            /// </summary>
            void HandleSymbolTypeChanged(object sender, PropertyValueChangedEventArgs e)
            {
                ObjectPropertyChangedEventArgs eArgs = new ObjectPropertyChangedEventArgs();
                eArgs.ObjectChanged = sender;
                eArgs.PropertyChanged = e.PropertyChanged;
                eArgs.OldValue = e.OldValue;
                if (SymbolTypeChanged != null)
                    SymbolTypeChanged(this, eArgs);
            }
            /// <summary>
            /// 连接件ID编号更改
            /// </summary>
            void HandleItemIDChanged(object sender, PropertyValueChangedEventArgs e)
            {
                ObjectPropertyChangedEventArgs eArgs = new ObjectPropertyChangedEventArgs();
                eArgs.ObjectChanged = sender;
                eArgs.PropertyChanged = e.PropertyChanged;
                eArgs.OldValue = e.OldValue;
                if (ItemIDChanged != null)
                    ItemIDChanged(this, eArgs);
            }
            /// <summary>
            /// 连接件ferrule编号更改
            /// </summary>
            void HandleFerruleIDChanged(object sender, PropertyValueChangedEventArgs e)
            {
                ObjectPropertyChangedEventArgs eArgs = new ObjectPropertyChangedEventArgs();
                eArgs.ObjectChanged = sender;
                eArgs.PropertyChanged = e.PropertyChanged;
                eArgs.OldValue = e.OldValue;
                if (FerruleIDChanged != null)
                    FerruleIDChanged(this, eArgs);
            }
            /// <summary>
            /// DesignData值更改
            /// </summary>
            void HandleDesignDataValeChanged(object sender, PropertyValueChangedEventArgs e)
            {
                ObjectPropertyChangedEventArgs eArgs = new ObjectPropertyChangedEventArgs();
                eArgs.ObjectChanged = sender;
                eArgs.PropertyChanged = e.PropertyChanged;
                eArgs.OldValue = e.OldValue;
                if (DesignDataValeChanged != null)
                    DesignDataValeChanged(this, eArgs);
            }
            /// <summary>
            /// 符号显示状态更改
            /// </summary>
            void HandleDisplayStateChanged(object sender, DiaplayStateChangedEventArgs e)
            {
                // Display-state notices use their own args pair, so DisplayStateChanged listeners
                // receive ObjectDiaplayStateChangedEventArgs rather than the property-change type.
                ObjectDiaplayStateChangedEventArgs eArgs = new ObjectDiaplayStateChangedEventArgs();
                eArgs.ObjectChanged = sender;
                eArgs.PropertyChanged = e.PropertyChanged;
                eArgs.OldValue = e.OldValue;
                if (DisplayStateChanged != null)
                    DisplayStateChanged(this, eArgs);
            }
            /// <summary>
            /// ModelData值更改
            /// </summary>
            void HandleModelDataValueChanged(object sender, PropertyValueChangedEventArgs e)
            {
                ObjectPropertyChangedEventArgs eArgs = new ObjectPropertyChangedEventArgs();
                eArgs.ObjectChanged = sender;
                eArgs.PropertyChanged = e.PropertyChanged;
                eArgs.OldValue = e.OldValue;
                if (ModelDataValeChanged != null)
                    ModelDataValeChanged(this, eArgs);
            }
            /// <summary>
            /// 附件Model Number更改
            /// </summary>
            private void HandleAccessoriesItemIDChanged(object sender, AccesryPropertyChangedEventArgs e)
            {
                ObjectAccesryChangedEventArgs eArgs = new ObjectAccesryChangedEventArgs();
                eArgs.ObjectChanged = sender;
                eArgs.PropertyChanged = e.PropertyChanged;
                // Accessory notices also carry which accessory changed, so listeners can tell the
                // item in ObjectChanged apart from the accessory in AccessryChanged.
                eArgs.AccessryChanged = e.AccessryChanged;
                eArgs.OldValue = e.OldValue;
                if (AccesryItemIDChanged != null)
                    AccesryItemIDChanged(this, eArgs);
            }
            /// <summary>
            /// 附件Model Data值更改
            /// </summary>
            private void HandleAccessoriesMdoelDataValueChanged(object sender, AccesryPropertyChangedEventArgs e)
            {
                // This copies the same fields as the accessory item-ID handler; only the event
                // raised differs.
                ObjectAccesryChangedEventArgs eArgs = new ObjectAccesryChangedEventArgs();
                eArgs.ObjectChanged = sender;
                eArgs.PropertyChanged = e.PropertyChanged;
                eArgs.AccessryChanged = e.AccessryChanged;
                eArgs.OldValue = e.OldValue;
                if (AccesryModelDataChanged != null)
                    AccesryModelDataChanged(this, eArgs);
            }
            #region
            string ICustomTypeDescriptor.GetClassName()
			{
				// Passing true makes TypeDescriptor skip this custom descriptor and use the
				// default reflection-based one, which keeps these members from calling back into
				// themselves.
				return TypeDescriptor.GetClassName(this,true);
			}

			AttributeCollection ICustomTypeDescriptor.GetAttributes()
			{
				return TypeDescriptor.GetAttributes(this, true);
			}

			string ICustomTypeDescriptor.GetComponentName()
			{
				return TypeDescriptor.GetComponentName(this, true);
			}

			TypeConverter ICustomTypeDescriptor.GetConverter()
			{
				return TypeDescriptor.GetConverter(this,true);
			}

			EventDescriptor ICustomTypeDescriptor.GetDefaultEvent()
			{
				return TypeDescriptor.GetDefaultEvent(this, true);
			}

			PropertyDescriptor ICustomTypeDescriptor.GetDefaultProperty()
			{
				return TypeDescriptor.GetDefaultProperty(this, true);
			}

			object ICustomTypeDescriptor.GetEditor(Type editorBaseType)
			{
				return TypeDescriptor.GetEditor(this, editorBaseType, true);
			}

			EventDescriptorCollection ICustomTypeDescriptor.GetEvents(Attribute[] attributes)
			{
				return TypeDescriptor.GetEvents(this,attributes,true);
			}

			EventDescriptorCollection ICustomTypeDescriptor.GetEvents()
			{
				return TypeDescriptor.GetEvents(this,true);
			}

			object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
			{
				// Every descriptor produced by GetProperties reads from and writes to this
				// collection, so the collection is the owner for all of them.
				return this;
			}

			PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
            {
                // The attributes filter is not applied. Every call returns one descriptor per
                // stored item, and an empty collection yields an empty set, so the grid shows no
                // rows.
                var pdc = new PropertyDescriptorCollection(null);
                var rm = new ResManager();
                for (int i = 0; i <= List.Count - 1; i++)
				{
					// A new attribute array is built per item so descriptors don't share
					// instances. The description text is looked up from resources under
					// EditMiscComponentProperties on every pass.
					Attribute[] attr = new Attribute[3];
                    attr[0]=new DescriptionAttribute(rm.GetString("EditMiscComponentProperties"));
                    attr[1]=new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));
                    attr[2] = new TypeConverterAttribute(typeof(MiscComponentConverter));
                    // Each element is cast to Connection, so an element of any other type throws
                    // InvalidCastException here.
                    Connection tempComp = (Connection)this.List[i];
                    ConnectionDescriptor pd = new ConnectionDescriptor(ref tempComp, i, attr);
                    // The descriptor takes the item by reference and may replace it, so the result
                    // is written back to slot i. This write goes through the base IList, not this
                    // class's typed indexer, so no event handlers are attached again.
                    this.List[i] = tempComp;
                    pdc.Add(pd);
				}
                return pdc;
			}

			PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
			{
				// The one-element array holds a single null entry. The overload above ignores its
				// argument, so the result is the same as calling it with any filter.
				return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[1]);
			}
            #endregion
        }
}
