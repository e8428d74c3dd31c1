/*
 * Keeps Envelope items in a CollectionBase list ordered by item id, and places each new item by
 * comparing its Symbol.ItemID.Value with the stored ids through PublicModule.IsGreaterInPosition.
 * Adding or setting an item subscribes the collection to nine change events on that item. Each
 * event is raised again as the collection's own event, with the collection as sender and the item
 * in ObjectChanged, so a listener needs only one subscription. Lookup and removal match items on
 * Symbol.ShapeID. Through ICustomTypeDescriptor, each stored item appears as one
 * EnvelopeDescriptor property, so a property grid shows one editable row per item; the other
 * descriptor members use the default TypeDescriptor results.
 */
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing.Design;
using System.Text;
using System.Windows.Forms;
using VestLocalization;

namespace HyDrawSystem
{
    /// <summary>
    /// تُمثل هذه الفئة كائن التسلسل الفقاعي أي أن هذه الفئة تُعدّ كائنًا لفئة الفقاعات المتسلسلة
    /// </summary>    
    public class Envelopes : System.Collections.CollectionBase, ICustomTypeDescriptor
    {

        #region " دالة سحب وإضافة العناصر والدوال المساعدة"
        /// <summary>
        /// تقوم هذه الدالة بإضافة عنصر إلى المجموعة
        /// </summary>
        /// <param name="Item">المعلمة تمثل كائن الفقعة المحددة </param>
        public void Add(Envelope Item)
        {
            // The nine subscriptions forward every change on the item to listeners of the
            // collection, who never subscribe to individual items; the same set is repeated in the
            // indexer setter.
            Item.BalloonTypeChanged += new ComponentBase.BalloonTypeChangedEventHandler(HandleBalloonTypeChanged);
            Item.SymbolTypeChanged += new ComponentBase.SymbolTypeChangedEventHandler(HandleSymbolTypeChanged);
            Item.DesignDataValeChanged += new ComponentBase.DesignDataValeChangedEventHandler(HandleDesignDataValeChanged);
            Item.DisplayStateChanged += new ComponentBase.DisplayStateChangedEventHandler(HandleDisplayStateChanged);
            Item.ItemIDChanged += new ComponentBase.ItemIDChangedEventHandler(HandleItemIDChanged);
            Item.AssemblyIDChanged += new ComponentBase.AssemblyIDChangedEventHandler(HandleAssemblyIDChanged);
            Item.ModelDataValeChanged += new ComponentBase.ModelDataValeChangedEventHandler(HandleModelDataValueChanged);
            Item.AccesryModelDataChanged += new ComponentBase.AccesryModelDataChangedEventHandler(HandleAccessoriesMdoelDataValueChanged);
            Item.AccesryItemIDChanged += new ComponentBase.AccesryItemIDChangedEventHandler(HandleAccessoriesItemIDChanged);

            // The id is read before insertion because it chooses the position, and GetIndex
            // measures it against the list as it stands without the new item.
            string itemID = Item.Symbol.ItemID.Value;

            // For example, with stored ids A, B, C, where the new id is greater in position than A
            // but not than B, GetIndex returns 1 and the item is placed between A and B.
            List.Insert(GetIndex(itemID), Item);
        }

        /// <summary>
        /// هذه الدالة تعيد الفهرس الجديد للعنصر فونقا على رمز العنصر
        /// </summary>
        private int GetIndex(string ItemID)
        {
            // أول قيمة للفهرس
            int count = Count;

            // An empty list has no ids to compare, so the first item always goes to index 0.
            if (count == 0)
            {
                return count;
            }

            // A linear scan from the front, with limit as the last valid index, so the loop runs
            // once per stored item.
            for (int i = 0, limit = count - 1; i <= limit; i++)
            {
                // The dynamic access is resolved at run time, and Conversions.ToString turns the
                // stored id into a string for the comparison.
                string existingItemID = Conversions.ToString(((dynamic)List[i]).Symbol.ItemID.Value);

                // The insertion point is the first stored item that the new id is not greater
                // than, so the new item goes in front of it; this keeps the list ordered as long
                // as items enter through Add.
                if (!PublicModule.IsGreaterInPosition(ItemID, existingItemID))
                {
                    return i;
                }
            }

            // Reached only when the new id is greater in position than every stored id; returning
            // Count makes List.Insert append the item at the end.
            return count;
        }

        /// <summary>
        /// هذه الدالة تسمح باسترداد وتحديد فقاعة متصلة حسب الفهرس
        /// </summary>
        public Envelope this[int index]
        {
            // The getter casts the stored object back to Envelope by position.
            get
            {
                return (Envelope)List[index];
            }
            set
            {
                // The setter subscribes the incoming item to the same events as Add, so its
                // changes are forwarded too; it keeps the given index and does not recompute the
                // sorted position from the item id.
                value.BalloonTypeChanged += new ComponentBase.BalloonTypeChangedEventHandler(HandleBalloonTypeChanged);
                value.SymbolTypeChanged += new ComponentBase.SymbolTypeChangedEventHandler(HandleSymbolTypeChanged);
                value.DesignDataValeChanged += new ComponentBase.DesignDataValeChangedEventHandler(HandleDesignDataValeChanged);
                value.DisplayStateChanged += new ComponentBase.DisplayStateChangedEventHandler(HandleDisplayStateChanged);
                value.ItemIDChanged += new ComponentBase.ItemIDChangedEventHandler(HandleItemIDChanged);
                value.ModelDataValeChanged += new ComponentBase.ModelDataValeChangedEventHandler(HandleModelDataValueChanged);
                value.AccesryModelDataChanged += new ComponentBase.AccesryModelDataChangedEventHandler(HandleAccessoriesMdoelDataValueChanged);
                value.AccesryItemIDChanged += new ComponentBase.AccesryItemIDChangedEventHandler(HandleAccessoriesItemIDChanged);
                value.AssemblyIDChanged += new ComponentBase.AssemblyIDChangedEventHandler(HandleAssemblyIDChanged);
                // The item being replaced stops forwarding its changes to this collection.
                Envelope oldItem = (Envelope)List[index];
                if (oldItem != null && !ReferenceEquals(oldItem, value))
                {
                    DetachItemEvents(oldItem);
                }
                // The assignment goes through CollectionBase's List, which replaces the object at
                // that index in the inner list.
                List[index] = value;
            }
        }

        /// <summary>
        /// تسترد هذه الدالة عنصرًا على رمز تعريف العنصر
        /// </summary>
        /// <param name="SymbolNameID">هذه المعلمة تكون الرمز المستخدم للبحث عن العنصر في داخل المجموعة</param>
        public Envelope ItembyNameID(string SymbolNameID)
        {
            // A linear search that returns the first item whose shape id matches, so if two items
            // share a shape id, only the earlier one is ever found.
            foreach (object Item in List)
            {
                // ConditionalCompareObjectEqual with false selects binary rather than text
                // comparison, so "Abc" and "abc" do not match; ShapeID is read late-bound through
                // dynamic.
                if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(((dynamic)Item).Symbol.ShapeID, SymbolNameID, false)))
                    // إن كان هنك مطابعة بالاسم نقوم بإعادة كائن العنصر 
                    return (Envelope)Item;
            }
            // Null means no item carries that shape id, and callers must test for it before use.
            return null;
        }

        /// <summary>
        /// تقوم هذه الدالة بحذف عنصر من المجموعة على بالبحث عن اسم العنصر
        /// </summary>
        /// <param name="SymbolNameID">هذه المعلمة تكون الرمز المستخدم للبحث عن العنصر في داخل المجموعة</param>
        public void RemoveItembyNameID(string SymbolNameID)
        {
            // Matches on shape id exactly as ItembyNameID does, so both methods agree on which
            // item a given id refers to.
            foreach (object Item in List)
            {
                if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(((dynamic)Item).Symbol.ShapeID, SymbolNameID, false)))
                {
                    // إن وجدنا مطابقة للاسم نقوم بحذف عنصر من المجموعة
                    DetachItemEvents((Envelope)Item);
                    List.Remove(Item);
                    // Leaving the loop right after List.Remove matters, because continuing to
                    // enumerate a list that has just changed makes the enumerator throw; it also
                    // means only the first matching item is removed.
                    break;
                }
            }
        }

        /// <summary>
        /// Removes the nine subscriptions that Add and the indexer attach to an item.
        /// </summary>
        private void DetachItemEvents(Envelope Item)
        {
            Item.BalloonTypeChanged -= new ComponentBase.BalloonTypeChangedEventHandler(HandleBalloonTypeChanged);
            Item.SymbolTypeChanged -= new ComponentBase.SymbolTypeChangedEventHandler(HandleSymbolTypeChanged);
            Item.DesignDataValeChanged -= new ComponentBase.DesignDataValeChangedEventHandler(HandleDesignDataValeChanged);
            Item.DisplayStateChanged -= new ComponentBase.DisplayStateChangedEventHandler(HandleDisplayStateChanged);
            Item.ItemIDChanged -= new ComponentBase.ItemIDChangedEventHandler(HandleItemIDChanged);
            Item.AssemblyIDChanged -= new ComponentBase.AssemblyIDChangedEventHandler(HandleAssemblyIDChanged);
            Item.ModelDataValeChanged -= new ComponentBase.ModelDataValeChangedEventHandler(HandleModelDataValueChanged);
            Item.AccesryModelDataChanged -= new ComponentBase.AccesryModelDataChangedEventHandler(HandleAccessoriesMdoelDataValueChanged);
            Item.AccesryItemIDChanged -= new ComponentBase.AccesryItemIDChangedEventHandler(HandleAccessoriesItemIDChanged);
        }
        #endregion

        #region "الأحداث"
        /// <summary>
        /// Each event pair below relays one item event; the collection's event args add
        /// ObjectChanged so a listener can tell which item changed.
        /// </summary>
        public delegate void BalloonTypeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
        public event BalloonTypeChangedEventHandler BalloonTypeChanged;

        /// <summary>
        /// Copies the property name and old value from the item's args, stores the sending item in
        /// ObjectChanged, and raises the collection event with the collection itself as sender.
        /// </summary>
        private void HandleBalloonTypeChanged(object sender, PropertyValueChangedEventArgs e)
        {
            ObjectPropertyChangedEventArgs args = new ObjectPropertyChangedEventArgs();
            args.ObjectChanged = sender;
            args.PropertyChanged = e.PropertyChanged;
            args.OldValue = e.OldValue;
            // The null test skips raising the event when no listener is attached, which would
            // otherwise throw a NullReferenceException.
            if (BalloonTypeChanged != null)
            {
                {
                    BalloonTypeChanged(this, args);
                }
            }
        }

        public delegate void SymbolTypeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
        public event SymbolTypeChangedEventHandler SymbolTypeChanged;

        /// <summary>
        /// The same relay as for balloon type, for symbol type changes on an item.
        /// </summary>
        private void HandleSymbolTypeChanged(object sender, PropertyValueChangedEventArgs e)
        {
            ObjectPropertyChangedEventArgs args = new ObjectPropertyChangedEventArgs();
            args.ObjectChanged = sender;
            args.PropertyChanged = e.PropertyChanged;
            args.OldValue = e.OldValue;
            if (SymbolTypeChanged != null)
            {
                {
                    SymbolTypeChanged(this, args);
                }
            }
        }

        public delegate void AssemblyIDChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
        public event AssemblyIDChangedEventHandler AssemblyIDChanged;

        /// <summary>
        /// Relays assembly id changes; Add and the indexer both subscribe it, so every stored item
        /// reports this change.
        /// </summary>
        private void HandleAssemblyIDChanged(object sender, PropertyValueChangedEventArgs e)
        {
            ObjectPropertyChangedEventArgs args = new ObjectPropertyChangedEventArgs();
            args.ObjectChanged = sender;
            args.PropertyChanged = e.PropertyChanged;
            args.OldValue = e.OldValue;
            if (AssemblyIDChanged != null)
            {
                {
                    AssemblyIDChanged(this, args);
                }
            }
        }

        public delegate void ItemIDChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
        public event ItemIDChangedEventHandler ItemIDChanged;

        /// <summary>
        /// Relays item id changes without moving the item, so an item whose id changes keeps its
        /// old place in the sorted list.
        /// </summary>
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

        public delegate void DesignDataValeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
        public event DesignDataValeChangedEventHandler DesignDataValeChanged;

        /// <summary>
        /// Relays changes to an item's design data with the same pattern of copying the name and
        /// old value.
        /// </summary>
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

        public delegate void DisplayStateChangedEventHandler(object sender, ObjectDiaplayStateChangedEventArgs e);
        public event DisplayStateChangedEventHandler DisplayStateChanged;

        /// <summary>
        /// Display state changes come in their own args type, so this relay builds an
        /// ObjectDiaplayStateChangedEventArgs rather than the property-changed kind.
        /// </summary>
        private void HandleDisplayStateChanged(object sender, DiaplayStateChangedEventArgs e)
        {
            ObjectDiaplayStateChangedEventArgs args = new ObjectDiaplayStateChangedEventArgs();
            args.ObjectChanged = sender;
            args.PropertyChanged = e.PropertyChanged;
            args.OldValue = e.OldValue;
            if (DisplayStateChanged != null)
            {
                DisplayStateChanged(this, args);
            }
        }

        public delegate void ModelDataValeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);
        public event ModelDataValeChangedEventHandler ModelDataValeChanged;

        /// <summary>
        /// Relays changes to an item's model data through the ModelDataValeChanged event.
        /// </summary>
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

        public delegate void AccesryItemIDChangedEventHandler(object sender, ObjectAccesryChangedEventArgs e);
        public event AccesryItemIDChangedEventHandler AccesryItemIDChanged;

        /// <summary>
        /// Accessory relays also copy AccessryChanged, so a listener learns which accessory of
        /// which item changed, not only the property and old value.
        /// </summary>
        private void HandleAccessoriesItemIDChanged(object sender, AccesryPropertyChangedEventArgs e)
        {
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

        public delegate void AccesryModelDataChangedEventHandler(object sender, ObjectAccesryChangedEventArgs e);
        public event AccesryModelDataChangedEventHandler AccesryModelDataChanged;

        /// <summary>
        /// Relays accessory model data changes with the same fields as the accessory item id relay.
        /// </summary>
        private void HandleAccessoriesMdoelDataValueChanged(object sender, AccesryPropertyChangedEventArgs e)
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
        #endregion

        #region " تقوم بتخزين وإظهار سمات كائن الفقاعة في المحرر"
        /// <summary>
        ///  توفر هذه الدالة دالة محلية لاسترداد فئة شبيهة
        /// </summary>
        private string GetClassName()
        {
            // Passing true as the last argument makes TypeDescriptor ignore this class's own
            // ICustomTypeDescriptor, which would otherwise call back into this method and recurse
            // without end; every default-forwarding member below relies on the same flag.
            return TypeDescriptor.GetClassName(this, true);
        }
        string ICustomTypeDescriptor.GetClassName()
        {
            {
                return GetClassName();
            }
        }

        /// <summary>
        /// توفير دالة محلية لاسترداد مجموعة من الخصائص
        /// A local function that provides for retrieving a collection of attributes.
        /// </summary>
        private AttributeCollection GetAttributes()
        {
            return TypeDescriptor.GetAttributes(this, true);
        }
        AttributeCollection ICustomTypeDescriptor.GetAttributes()
        {
            {
                return GetAttributes();
            }
        }

        /// <summary>
        /// A local function that provides for retrieving the name of a component.
        /// </summary>
        private string GetComponentName()
        {
            // Uses the default lookup with the same recursion guard, so the name comes from the
            // component's standard metadata.
            return TypeDescriptor.GetComponentName(this, true);
        }
        string ICustomTypeDescriptor.GetComponentName()
        {
            {
                return GetComponentName();
            }
        }

        /// <summary>
        /// A local function that provides for retrieving the converter object.
        /// </summary>
        private TypeConverter GetConverter()
        {
            // The converter for the collection as a whole comes from the default lookup, while
            // each row gets EnvelopeConverter in GetProperties.
            return TypeDescriptor.GetConverter(this, true);
        }
        TypeConverter ICustomTypeDescriptor.GetConverter()
        {
            {
                return GetConverter();
            }
        }
        /// <summary>
        /// A local function that provides for retrieving the "default" event.
        /// </summary>
        private EventDescriptor GetDefaultEvent()
        {
            return TypeDescriptor.GetDefaultEvent(this, true);
        }
        EventDescriptor ICustomTypeDescriptor.GetDefaultEvent()
        {
            {
                return GetDefaultEvent();
            }
        }

        /// <summary>
        /// A local function that provides for retrieving the "default"property.
        /// </summary>
        private PropertyDescriptor GetDefaultProperty()
        {
            return TypeDescriptor.GetDefaultProperty(this, true);
        }
        PropertyDescriptor ICustomTypeDescriptor.GetDefaultProperty()
        {
            {
                return GetDefaultProperty();
            }
        }

        /// <summary>
        /// A local function that provides for retrieving an editor object.
        /// </summary>
        private object GetEditor(Type editorBaseType)
        {
            // The editor for the collection itself uses the default lookup, while the per-item
            // editor is set through attributes in GetProperties.
            return TypeDescriptor.GetEditor(this, editorBaseType, true);
        }
        object ICustomTypeDescriptor.GetEditor(Type editorBaseType)
        {
            {
                return GetEditor(editorBaseType);
            }
        }

        /// <summary>
        /// A local function that provides for retrieving a collection of Event objects.
        /// </summary>
        private EventDescriptorCollection GetEvents(Attribute[] attributes)
        {
            // Events are listed by the default lookup, filtered by the given attributes and
            // guarded against recursion.
            return TypeDescriptor.GetEvents(this, attributes, true);
        }
        EventDescriptorCollection ICustomTypeDescriptor.GetEvents(Attribute[] attributes)
        {
            {
                return GetEvents(attributes);
            }
        }
        /// <summary>
        /// A local function that provides for retrieving a collection of Event objects.
        /// </summary>
        private EventDescriptorCollection GetEvents()
        {
            return TypeDescriptor.GetEvents(this, true);
        }
        EventDescriptorCollection ICustomTypeDescriptor.GetEvents()
        {
            {
                return GetEvents();
            }
        }

        /// <summary>
        /// A local function that provides for retrieving the property 
        /// description's owner object.
        /// </summary>

        private object GetPropertyOwner(PropertyDescriptor pd)
        {
            // Returns the collection for every descriptor, so a grid reads and writes each row
            // through this collection object.
            return this;
        }
        object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
        {
            {
                return GetPropertyOwner(pd);
            }
        }
        /// <summary>
        /// الدالة المحلية التي توفر احتضان قائمة الخصائص 
        /// </summary>
        /// <param name="attributes">السمات التي سيتم استرداد القائمة على ضوئها</param>

        private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
        {
            // A new collection is built on every call, so the grid always reflects the current
            // items and their current positions.
            PropertyDescriptorCollection localpdc = new PropertyDescriptorCollection(null);

            // تحديد نوع قائمة الفك التي سيتم عرضها
            ResManager RM = new ResManager();

            {
                // One descriptor is made per stored item, in list order, so the rows appear sorted
                // by item id as kept by Add.
                var loopTo = List.Count - 1;
                for (int i = 0; i <= loopTo; i++)
                {
                    //و تحديد الخصائص الممكن إظهارها
                    Attribute[] sysAtts = new Attribute[] {
                    new DescriptionAttribute(RM.GetString("EditEnvelopeProperties")),
                    new System.ComponentModel.EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor)),
                    new TypeConverterAttribute(typeof(EnvelopeConverter))};
                    // Each row gets a fresh attribute array with a localized description, the
                    // BlockEditorButtons editor and EnvelopeConverter.
                    Envelope envelope = (Envelope)List[i];
                    // The item is passed by reference together with its index, so the descriptor
                    // is tied to the position the item holds at this moment.
                    var pd = new EnvelopeDescriptor(ref envelope, i, sysAtts);
                    // Writes back whatever reference EnvelopeDescriptor left in envelope; this goes
                    // through CollectionBase's List and not through this class's indexer, so it
                    // adds no event subscriptions.
                    List[i] = envelope;
                    localpdc.Add(pd);
                }
            }

            // With no items the result is an empty collection, and the grid shows no rows.
            return localpdc;
        }
        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
        {
            {
                return GetProperties(attributes);

            }
        }
        /// <summary>
        /// A local function that provides for retrieving a collection of PropertyDescriptor objects.
        /// </summary>
        private PropertyDescriptorCollection GetProperties()
        {
            // Calls the interface overload with a one-element attribute array;
            // GetProperties(Attribute[]) builds the same rows whatever attributes it receives.
            return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[1]);
        }
        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
        {
            {
                return GetProperties();

            }
        }
        #endregion

    }

}
