/*
 * Keeps a collection of hydraulic ports ordered by item ID and presents it to a property grid. Add
 * finds the sorted position with GetIndex and hooks each port's change events, and the private
 * Handle methods re-raise them with the collection as sender and the port as ObjectChanged. Lookup
 * and removal go by the symbol's ShapeID, not by the item ID that sets the order. The
 * ICustomTypeDescriptor members hand the grid one PortDescriptor per port, each carrying a
 * localized description, an editor and a converter.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.ComponentModel;
using System.Drawing.Design;
using System.Text;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;

namespace HyDrawSystem
{
    /// <summary>
    /// Derives from CollectionBase, so all storage goes through the untyped List; this class adds
    /// typed access, ordering and event forwarding on top.
    /// </summary>
    public class Ports : CollectionBase, ICustomTypeDescriptor
    {
        /// <summary>
        /// Each collection event mirrors one port event. Subscribers get this collection as sender
        /// and find the port that changed in the args' ObjectChanged.
        /// </summary>
        public delegate void ItemIDChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
        public event ItemIDChangedEventHandler ItemIDChanged;
        public delegate void BalloonTypeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
        public event BalloonTypeChangedEventHandler BalloonTypeChanged;
        public delegate void SymbolTypeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
        public event SymbolTypeChangedEventHandler SymbolTypeChanged;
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
        // 增
        public void Add(Port Item)
        {
            // *** 要為引用的物件加入事件連結
            Item.BalloonTypeChanged += HandleBalloonTypeChanged;
            Item.SymbolTypeChanged += HandleSymbolTypeChanged;
            Item.DesignDataValeChanged += HandleDesignDataValeChanged;
            Item.DisplayStateChanged += HandleDisplayStateChanged;
            Item.ItemIDChanged += HandleItemIDChanged;
            Item.ModelDataValeChanged += HandleModelDataValueChanged;
            Item.AccesryModelDataChanged += HandleAccessoriesMdoelDataValueChanged;
            Item.AccesryItemIDChanged += HandleAccessoriesItemIDChanged;

            // A null ItemID throws NullReferenceException here, and nothing is inserted. The
            // null-forgiving operators on ItemID and Value suppress warnings only; they add no
            // check.
            string itemID = Item.Symbol.ItemID!.Value!.ToString();
            // *** END
            List.Insert(GetIndex(itemID), Item);
        }
        /// <summary>
        /// Does a linear scan and returns the index of the first port for which
        /// IsGreaterInPosition(ItemID, existingID) is false, or Count if there is none. For
        /// example, with three ports where the call gives true, true, false, the new port is placed
        /// at index 2.
        /// </summary>
        private int GetIndex(string ItemID)
        {
            int count = Count;
            // An empty list always gives index 0, so the first port needs no comparison.
            if (count == 0)
            {
                return count;
            }

            int i;
            int lastIndex = count - 1;
            for (i = 0; i <= lastIndex; i++)
            {
                // Reads each existing port's ID on every call, so each Add costs time proportional
                // to Count. The order holds only while insertions go through Add.
                string existingItemID = ((Port)(List[i])).Symbol.ItemID.Value!.ToString()!;
                if (PublicModule.IsGreaterInPosition(ItemID, existingItemID) == false)  // 找出插入名單之前的部份
                {
                    return i;
                }
            }
            return count;
        }

        // 依 Index 索引取值(Default 內定屬性)
        public Port this[int index]
        {
            // The cast assumes every stored element is a Port. An index outside 0..Count-1 throws
            // from the underlying list.
            get { return (Port)List[index]; }
            // Writes straight to the given slot without calling GetIndex, so the item-ID order
            // that Add keeps is not re-checked here.
            set
            {
                // *** 要為引用的物件加入事件連結
                value.BalloonTypeChanged += HandleBalloonTypeChanged;
                value.SymbolTypeChanged += HandleSymbolTypeChanged;
                value.DesignDataValeChanged += HandleDesignDataValeChanged;
                value.DisplayStateChanged += HandleDisplayStateChanged;
                value.ItemIDChanged += HandleItemIDChanged;
                value.ModelDataValeChanged += HandleModelDataValueChanged;
                value.AccesryModelDataChanged += HandleAccessoriesMdoelDataValueChanged;
                value.AccesryItemIDChanged += HandleAccessoriesItemIDChanged;
                // *** END
                UnhookPort((Port)List[index]);
                List[index] = value;
            }
        }

        // 依名字取值
        public Port? ItembyNameID(string SymbolNameID)
        {
            // Linear search that returns the first port whose symbol ShapeID matches. This is a
            // different key from the item ID that sets the list order.
            foreach (Port Item in List)
            {
                // The Visual Basic runtime compares the ShapeID object against the string. Passing
                // false selects binary, case-sensitive comparison, and the result is converted to
                // bool.
                if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(Item.Symbol.ShapeID, SymbolNameID, false)))  // 有一樣的名字就回傳項目
                {
                    return Item;
                }
            }
            // Callers must handle null, since no match is not treated as an error.
            return null;    // 回傳找不到
        }

        // 依名稱移除
        public void RemoveItembyNameID(string SymbolNameID)
        {
            // Removes only the first matching port, and does nothing if none matches.
            foreach (Port Item in List)
            {
                if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(Item.Symbol.ShapeID, SymbolNameID, false)))  // 有一樣的名字就移除
                {
                    // Returning right after Remove matters: continuing the foreach after the list
                    // has changed would make the enumerator throw InvalidOperationException on its
                    // next step.
                    UnhookPort(Item);
                    List.Remove(Item);
                    // 找到項目後離開收集區
                    return;
                }
            }
        }

        private void UnhookPort(Port Item)
        {
            Item.BalloonTypeChanged -= HandleBalloonTypeChanged;
            Item.SymbolTypeChanged -= HandleSymbolTypeChanged;
            Item.DesignDataValeChanged -= HandleDesignDataValeChanged;
            Item.DisplayStateChanged -= HandleDisplayStateChanged;
            Item.ItemIDChanged -= HandleItemIDChanged;
            Item.ModelDataValeChanged -= HandleModelDataValueChanged;
            Item.AccesryModelDataChanged -= HandleAccessoriesMdoelDataValueChanged;
            Item.AccesryItemIDChanged -= HandleAccessoriesItemIDChanged;
        }

        // 產生眼條時，記得宣告需要此自訂屬性的程式引用模組
        private void HandleBalloonTypeChanged(object sender, PropertyValueChangedEventArgs e)
        {
            // Every Handle method follows this pattern. It copies the port's args into a new args
            // object, sets ObjectChanged to the sender port, and re-raises the event with this
            // collection as sender, but only when something is subscribed.
            ObjectPropertyChangedEventArgs args = new ObjectPropertyChangedEventArgs();
            args.ObjectChanged = sender;
            args.PropertyChanged = e.PropertyChanged;
            args.OldValue = e.OldValue;
            if (BalloonTypeChanged != null)
            {
                BalloonTypeChanged(this, args);
            }
        }
        private void HandleSymbolTypeChanged(object sender, PropertyValueChangedEventArgs e)
        {
            ObjectPropertyChangedEventArgs args = new ObjectPropertyChangedEventArgs();
            args.ObjectChanged = sender;
            args.PropertyChanged = e.PropertyChanged;
            args.OldValue = e.OldValue;
            if (SymbolTypeChanged != null)
            {
                SymbolTypeChanged(this, args);
            }
        }
        private void HandleItemIDChanged(object sender, PropertyValueChangedEventArgs e)
        {
            ObjectPropertyChangedEventArgs args = new ObjectPropertyChangedEventArgs();
            args.ObjectChanged = sender;
            args.PropertyChanged = e.PropertyChanged;
            args.OldValue = e.OldValue;
            if (ItemIDChanged != null)
            {
                ItemIDChanged(this, args);
            }
        }
        private void HandleDesignDataValeChanged(object sender, PropertyValueChangedEventArgs e)
        {
            ObjectPropertyChangedEventArgs args = new ObjectPropertyChangedEventArgs();
            args.ObjectChanged = sender;
            args.PropertyChanged = e.PropertyChanged;
            args.OldValue = e.OldValue;
            if (DesignDataValeChanged != null)
            {
                DesignDataValeChanged(this, args);
            }
        }
        private void HandleDisplayStateChanged(object sender, DiaplayStateChangedEventArgs e)
        {
            // Display-state changes use their own args type, so they stay separate from the
            // general property-change events.
            ObjectDiaplayStateChangedEventArgs args = new ObjectDiaplayStateChangedEventArgs();
            args.ObjectChanged = sender;
            args.PropertyChanged = e.PropertyChanged;
            args.OldValue = e.OldValue;
            if (DisplayStateChanged != null)
            {
                DisplayStateChanged(this, args);
            }
        }
        private void HandleModelDataValueChanged(object sender, PropertyValueChangedEventArgs e)
        {
            ObjectPropertyChangedEventArgs args = new ObjectPropertyChangedEventArgs();
            args.ObjectChanged = sender;
            args.PropertyChanged = e.PropertyChanged;
            args.OldValue = e.OldValue;
            if (ModelDataValeChanged != null)
            {
                ModelDataValeChanged(this, args);
            }
        }
        private void HandleAccessoriesItemIDChanged(object? sender, AccesryPropertyChangedEventArgs e)
        {
            // The accessory handlers also copy AccessryChanged, so subscribers can tell which
            // accessory of the port changed.
            ObjectAccesryChangedEventArgs args = new ObjectAccesryChangedEventArgs();
            args.ObjectChanged = sender;
            args.PropertyChanged = e.PropertyChanged;
            args.AccessryChanged = e.AccessryChanged;
            args.OldValue = e.OldValue;
            if (AccesryItemIDChanged != null)
            {
                AccesryItemIDChanged(this, args);
            }
        }
        private void HandleAccessoriesMdoelDataValueChanged(object? sender, AccesryPropertyChangedEventArgs e)
        {
            ObjectAccesryChangedEventArgs args = new ObjectAccesryChangedEventArgs();
            args.ObjectChanged = sender;
            args.PropertyChanged = e.PropertyChanged;
            args.AccessryChanged = e.AccessryChanged;
            args.OldValue = e.OldValue;
            if (AccesryModelDataChanged != null)
            {
                AccesryModelDataChanged(this, args);
            }
        }

        // 產生屬性表，記得宣告需要此自訂屬性的程式引用模組
        private string GetClassName()
        {
            // Passing true as noCustomTypeDesc makes TypeDescriptor use default reflection instead
            // of calling back into this ICustomTypeDescriptor implementation, which would recurse
            // without end. The same flag is used in the other default-reflection members below.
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
            // The grid treats the collection itself as the owner of every per-port property, so
            // each PortDescriptor receives this collection as its component.
            return this;
        }

        object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
        {
            return GetPropertyOwner(pd);
        }

        /// <summary>
        /// The attributes filter is ignored. The result always has one descriptor per port, in list
        /// order, and each is identified by its index i.
        /// </summary>
        private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
        {
            PropertyDescriptorCollection pds = new(null);
            // A new resource manager is created on each call, so the description follows the
            // current localization whenever the grid asks for properties again.
            ResManager res = new ResManager();
            {
                int i;
                int lastIndex = List.Count - 1;
                for (i = 0; i <= lastIndex; i++)                           // 把集合的元素數目轉成元件(即回圈一次加入一個元件)到輔助屬性集合
                {
                    // 自訂屬性集合
                    Attribute[] _attributes = new Attribute[3];
                    _attributes[0] = new DescriptionAttribute(res.GetString("EditPortProperties"));      // 屬性表提示字串
                    // The editor is named by its assembly-qualified type name. The grid resolves
                    // that string to BlockEditorButtons when it needs a UITypeEditor.
                    _attributes[1] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));         // 屬性編輯程式
                    _attributes[2] = new TypeConverterAttribute(typeof(PortConverter));          // 屬性標題文字編輯

                    // 產生自訂屬性
                    {
                        var list = List;
                        Port? port = (Port?)list[i];
                        // The port is passed by ref, so whatever the PortDescriptor constructor
                        // leaves in port is what the next line stores back at position i.
                        PortDescriptor pd = new(ref port, i, _attributes);                                        // 引用現在元件的物件
                        // The write-back goes through List and not through this[], so the
                        // indexer's event subscriptions are not added a second time.
                        list[i] = port;
                        // 加入自訂屬性到屬性集合
                        pds.Add(pd);
                    }
                }
            }
            // 最後回到屬性對話方塊 > 屬性集合 後，會依據你指定的屬性來排序顯示
            return pds;
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
        {
            return GetProperties(attributes);
        }

        private PropertyDescriptorCollection GetProperties()
        {
            // The parameterless overload goes through the interface method with an empty filter.
            // Both overloads therefore give the same per-port descriptors.
            return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[] { });
        }

        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
        {
            return GetProperties();
        }
    }
}
