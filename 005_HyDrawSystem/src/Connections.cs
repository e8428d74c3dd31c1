/*
 * Holds a drawing's connections in a CollectionBase list, relays their change notices, and shows
 * them in a property grid. Add and the indexer setter attach private handlers to each connection's
 * events. Each handler wraps the incoming arguments in a new object that records the connection as
 * ObjectChanged, then raises the matching collection event with the collection as sender. Lookup
 * and removal scan the list in order and compare each item's Symbol.ShapeID late-bound.
 * ICustomTypeDescriptor hands everything to the default TypeDescriptor except GetProperties, which
 * builds one ConnectionDescriptor per list position so each connection appears as its own grid
 * row.
 */
using System;
using System.ComponentModel;
using System.Drawing.Drawing2D;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Collections;
using System.Collections.Generic;
using System.Xml.Serialization;
using System.Text;
using System.Drawing.Design;
using System.Windows.Forms;
using VestLocalization;

namespace HyDrawSystem {
	/// <summary>
	/// Items sit untyped in base.List and every typed accessor casts them back to Connection, so an
	/// object of another type added through the IList interface fails at that cast.
	/// </summary>
	public class Connections : CollectionBase , ICustomTypeDescriptor {
		/// <summary>
		/// Handlers are attached before the item enters the list, so every notice from then on
		/// reaches this collection's listeners. Adding the same connection twice attaches each
		/// handler twice, and each of its changes is then relayed twice.
		/// </summary>
		public void Add(Connection Item) {
			Item.BalloonTypeChanged += new Connection.BalloonTypeChangedEventHandler(HandleBalloonTypeChanged);
			Item.SymbolTypeChanged += new Connection.SymbolTypeChangedEventHandler(HandleSymbolTypeChanged);
			Item.DesignDataValeChanged += new Connection.DesignDataValeChangedEventHandler(HandleDesignDataValeChanged);
			Item.DisplayStateChanged += new Connection.DisplayStateChangedEventHandler(HandleDisplayStateChanged);
			Item.ItemIDChanged += new Connection.ItemIDChangedEventHandler(HandleItemIDChanged);
			Item.ModelDataValeChanged += new Connection.ModelDataValeChangedEventHandler(HandleModelDataValueChanged);
			Item.AccesryModelDataChanged += new Connection.AccesryModelDataChangedEventHandler(HandleAccessoriesMdoelDataValueChanged);
			Item.AccesryItemIDChanged += new Connection.AccesryItemIDChangedEventHandler(HandleAccessoriesItemIDChanged);
			Item.PhysicalConnectionChanged += new Connection.PhysicalConnectionChangedEventHandler(HandlePhysicalConnectionChanged);
			base.List.Add(Item);
		}

		public Connection this[int index] {
			get {
				return (Connection)(base.List[index]);
			}
			// The handlers are attached to value before the store. The store goes through
			// base.List, which throws ArgumentOutOfRangeException for an index outside 0 to
			// Count-1, and by then value is already subscribed.
			set {
				value.BalloonTypeChanged += new Connection.BalloonTypeChangedEventHandler(HandleBalloonTypeChanged);
				value.SymbolTypeChanged += new Connection.SymbolTypeChangedEventHandler(HandleSymbolTypeChanged);
				value.DesignDataValeChanged += new Connection.DesignDataValeChangedEventHandler(HandleDesignDataValeChanged);
				value.DisplayStateChanged += new Connection.DisplayStateChangedEventHandler(HandleDisplayStateChanged);
				value.ItemIDChanged += new Connection.ItemIDChangedEventHandler(HandleItemIDChanged);
				value.ModelDataValeChanged += new Connection.ModelDataValeChangedEventHandler(HandleModelDataValueChanged);
				value.AccesryModelDataChanged += new Connection.AccesryModelDataChangedEventHandler(HandleAccessoriesMdoelDataValueChanged);
				value.AccesryItemIDChanged += new Connection.AccesryItemIDChangedEventHandler(HandleAccessoriesItemIDChanged);
				value.PhysicalConnectionChanged += new Connection.PhysicalConnectionChangedEventHandler(HandlePhysicalConnectionChanged);
				DetachHandlers((Connection)base.List[index]);
				base.List[index] = value;
			}
		}

		/// <summary>
		/// Returns the first connection, in list order, whose Symbol.ShapeID equals SymbolNameID,
		/// or null if none does. The Visual Basic runtime compares the values late-bound with text
		/// comparison off, so strings are matched binary and case-sensitively: "Valve1" does not
		/// match "VALVE1".
		/// </summary>
		public Connection ItembyNameID(string SymbolNameID) {
			foreach (dynamic item in base.List) {
				if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(item.Symbol.ShapeID, SymbolNameID, false))) {
					return (Connection)item;
				}
			}
			return null;
		}

		/// <summary>
		/// Removes only the first matching connection; later connections with the same ShapeID stay
		/// in the list, and when none matches the list is left unchanged.
		/// </summary>
		public void RemoveItembyNameID(string SymbolNameID) {
			foreach (dynamic item in base.List) {
				if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(item.Symbol.ShapeID, SymbolNameID, false))) {
					DetachHandlers((Connection)item);
					base.List.Remove((object)item);
					// Leaving the loop right after the removal is required, because the enumerator
					// of base.List throws InvalidOperationException if enumeration continues after
					// the list has changed.
					return;
				}
			}
		}

		private void DetachHandlers(Connection oConn) {
			oConn.BalloonTypeChanged -= new Connection.BalloonTypeChangedEventHandler(HandleBalloonTypeChanged);
			oConn.SymbolTypeChanged -= new Connection.SymbolTypeChangedEventHandler(HandleSymbolTypeChanged);
			oConn.DesignDataValeChanged -= new Connection.DesignDataValeChangedEventHandler(HandleDesignDataValeChanged);
			oConn.DisplayStateChanged -= new Connection.DisplayStateChangedEventHandler(HandleDisplayStateChanged);
			oConn.ItemIDChanged -= new Connection.ItemIDChangedEventHandler(HandleItemIDChanged);
			oConn.ModelDataValeChanged -= new Connection.ModelDataValeChangedEventHandler(HandleModelDataValueChanged);
			oConn.AccesryModelDataChanged -= new Connection.AccesryModelDataChangedEventHandler(HandleAccessoriesMdoelDataValueChanged);
			oConn.AccesryItemIDChanged -= new Connection.AccesryItemIDChangedEventHandler(HandleAccessoriesItemIDChanged);
			oConn.PhysicalConnectionChanged -= new Connection.PhysicalConnectionChangedEventHandler(HandlePhysicalConnectionChanged);
		}

		/// <summary>
		/// Supplies the localized description text that GetProperties attaches to every connection
		/// row.
		/// </summary>
		VestLocalization.ResManager oResManager = new VestLocalization.ResManager();

		/// <summary>
		/// Each collection event mirrors one connection event. Subscribers receive the collection
		/// as sender and find the connection that changed in the args' ObjectChanged.
		/// </summary>
		public event ItemIDChangedEventHandler ItemIDChanged;
		public delegate void ItemIDChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);


		public event BalloonTypeChangedEventHandler BalloonTypeChanged;
		public delegate void BalloonTypeChangedEventHandler(object sender, 
ObjectPropertyChangedEventArgs e);

		public event SymbolTypeChangedEventHandler SymbolTypeChanged;
		public delegate void SymbolTypeChangedEventHandler(object sender, 
ObjectPropertyChangedEventArgs e);

		public event DesignDataValeChangedEventHandler DesignDataValeChanged;
		public delegate void DesignDataValeChangedEventHandler(object sender,
ObjectPropertyChangedEventArgs e);

		public event ModelDataValeChangedEventHandler ModelDataValeChanged;
		public delegate void ModelDataValeChangedEventHandler(object sender, 
ObjectPropertyChangedEventArgs e);

		public event DisplayStateChangedEventHandler DisplayStateChanged;
		/// <summary>
		/// Display-state notices use their own argument type rather than
		/// ObjectPropertyChangedEventArgs.
		/// </summary>
		public delegate void DisplayStateChangedEventHandler(object sender,
ObjectDiaplayStateChangedEventArgs e);

		/// <summary>
		/// Both accessory events carry ObjectAccesryChangedEventArgs, which also name the accessory
		/// that changed.
		/// </summary>
		public event AccesryItemIDChangedEventHandler AccesryItemIDChanged;
		public delegate void AccesryItemIDChangedEventHandler(object sender, 
ObjectAccesryChangedEventArgs e);

		public event AccesryModelDataChangedEventHandler AccesryModelDataChanged;
		public delegate void AccesryModelDataChangedEventHandler(object sender, 
ObjectAccesryChangedEventArgs e);

		public event PhysicalConnectionChangedEventHandler PhysicalConnectionChanged;
		public delegate void PhysicalConnectionChangedEventHandler(object sender, 
ObjectPropertyChangedEventArgs e);

		/// <summary>
		/// Every relay handler follows this pattern. It builds a fresh args object for each notice
		/// and copies PropertyChanged and OldValue into it. It raises the event only when someone
		/// has subscribed, so a notice with no listener is dropped.
		/// </summary>
		private void HandleBalloonTypeChanged(object sender, PropertyValueChangedEventArgs e)
		{	
			ObjectPropertyChangedEventArgs oObjArgs = new ObjectPropertyChangedEventArgs();
			oObjArgs.ObjectChanged = sender;
			oObjArgs.PropertyChanged = e.PropertyChanged;
			oObjArgs.OldValue =e.OldValue;
			// Without this check, raising an event that has no subscribers would throw
			// NullReferenceException.
			if (BalloonTypeChanged != null)
			{
				BalloonTypeChanged(this, oObjArgs);
			}
		}

		/// <summary>
		/// Add and the indexer setter attach this handler to a connection.
		/// </summary>
		private void HandlePhysicalConnectionChanged(object sender, PropertyValueChangedEventArgs e)
		{
			ObjectPropertyChangedEventArgs oObjArgs = new ObjectPropertyChangedEventArgs();
			oObjArgs.ObjectChanged = sender;
			oObjArgs.PropertyChanged = e.PropertyChanged;
			oObjArgs.OldValue =e.OldValue;
			if (PhysicalConnectionChanged != null)
			{
				PhysicalConnectionChanged(this, oObjArgs);
			}
		}

		private void HandleSymbolTypeChanged(object sender, PropertyValueChangedEventArgs e)
		{
			ObjectPropertyChangedEventArgs oObjArgs = new ObjectPropertyChangedEventArgs();
			oObjArgs.ObjectChanged = sender;
			oObjArgs.PropertyChanged = e.PropertyChanged;
			oObjArgs.OldValue =e.OldValue;
			if (SymbolTypeChanged != null)
			{
				SymbolTypeChanged(this, oObjArgs);
			}
		}

		private void HandleItemIDChanged(object sender, PropertyValueChangedEventArgs e)
		{
			ObjectPropertyChangedEventArgs oObjArgs = new ObjectPropertyChangedEventArgs();
			oObjArgs.ObjectChanged = sender;
			oObjArgs.PropertyChanged = e.PropertyChanged;
			oObjArgs.OldValue =e.OldValue;
			if (ItemIDChanged != null)
			{
				ItemIDChanged(this, oObjArgs);
			}
		}

		private void HandleDesignDataValeChanged(object sender, PropertyValueChangedEventArgs e)
		{ 		
			ObjectPropertyChangedEventArgs oObjArgs = new ObjectPropertyChangedEventArgs();
			oObjArgs.ObjectChanged = sender;
			oObjArgs.PropertyChanged = e.PropertyChanged;
			oObjArgs.OldValue =e.OldValue;
			if (DesignDataValeChanged != null)
			{
				DesignDataValeChanged(this, oObjArgs);
			}
		}

		/// <summary>
		/// The incoming DiaplayStateChangedEventArgs are turned into
		/// ObjectDiaplayStateChangedEventArgs, copying the same two values as the other handlers.
		/// </summary>
		private void HandleDisplayStateChanged(object sender, 
DiaplayStateChangedEventArgs e)
		{ 		
			ObjectDiaplayStateChangedEventArgs oObjArgs = new ObjectDiaplayStateChangedEventArgs();
			oObjArgs.ObjectChanged = sender;
			oObjArgs.PropertyChanged = e.PropertyChanged;
			oObjArgs.OldValue =e.OldValue;
			if (DisplayStateChanged != null)
			{
				DisplayStateChanged(this, oObjArgs);
			}
		}

		private void HandleModelDataValueChanged(object sender, 
PropertyValueChangedEventArgs e)
		{
			ObjectPropertyChangedEventArgs oObjArgs = new ObjectPropertyChangedEventArgs();
			oObjArgs.ObjectChanged = sender;
			oObjArgs.PropertyChanged = e.PropertyChanged;
			oObjArgs.OldValue =e.OldValue;
			if (ModelDataValeChanged != null)
			{
				ModelDataValeChanged(this, oObjArgs);
			}
		}
	
		/// <summary>
		/// Besides the property and its old value, this handler also passes on AccessryChanged so
		/// listeners know which accessory of the connection was affected.
		/// </summary>
		private void HandleAccessoriesItemIDChanged(object sender, 
AccesryPropertyChangedEventArgs e)
		{
			ObjectAccesryChangedEventArgs oObjArgs = new ObjectAccesryChangedEventArgs();
			oObjArgs.ObjectChanged = sender;
			oObjArgs.PropertyChanged = e.PropertyChanged;
			oObjArgs.AccessryChanged = e.AccessryChanged;
			oObjArgs.OldValue =e.OldValue;
			if (AccesryItemIDChanged != null)
			{
				AccesryItemIDChanged(this, oObjArgs);
			}
		}

		/// <summary>
		/// Works like the accessory ID handler, but raises AccesryModelDataChanged.
		/// </summary>
		private void HandleAccessoriesMdoelDataValueChanged(object sender, 
AccesryPropertyChangedEventArgs e)
		{	
			ObjectAccesryChangedEventArgs oObjArgs = new ObjectAccesryChangedEventArgs();
			oObjArgs.ObjectChanged = sender;
			oObjArgs.PropertyChanged = e.PropertyChanged;
			oObjArgs.AccessryChanged = e.AccessryChanged;
			oObjArgs.OldValue =e.OldValue;
			if (AccesryModelDataChanged != null)
			{
				AccesryModelDataChanged(this, oObjArgs);
			}
		}

		/// <summary>
		/// Each wrapper here passes true as noCustomTypeDesc, which makes TypeDescriptor ignore
		/// this class's own ICustomTypeDescriptor. Without it, TypeDescriptor would call back into
		/// these methods and recurse without end.
		/// </summary>
		private string GetClassName() {
			return TypeDescriptor.GetClassName(this, true);
		}

		string ICustomTypeDescriptor.GetClassName() {
			return GetClassName();
		}

		private AttributeCollection GetAttributes() {
			return TypeDescriptor.GetAttributes(this, true);
		}

		AttributeCollection ICustomTypeDescriptor.GetAttributes() {
			return GetAttributes();
		}

		private string GetComponentName() {
			return TypeDescriptor.GetComponentName(this, true);
		}

		string ICustomTypeDescriptor.GetComponentName() {
			return GetComponentName();
		}

		private TypeConverter GetConverter() {
			return TypeDescriptor.GetConverter(this, true);
		}

		TypeConverter ICustomTypeDescriptor.GetConverter() {
			return GetConverter();
		}

		private EventDescriptor GetDefaultEvent() {
			return TypeDescriptor.GetDefaultEvent(this, true);
		}

		EventDescriptor ICustomTypeDescriptor.GetDefaultEvent() {
			return GetDefaultEvent();
		}

		private PropertyDescriptor GetDefaultProperty() {
			return TypeDescriptor.GetDefaultProperty(this, true);
		}

		PropertyDescriptor ICustomTypeDescriptor.GetDefaultProperty() {
			return GetDefaultProperty();
		}

		private object GetEditor(Type editorBaseType) {
			return TypeDescriptor.GetEditor(this, editorBaseType, true);
		}

		object ICustomTypeDescriptor.GetEditor(Type editorBaseType) {
			return GetEditor(editorBaseType);
		}

		private EventDescriptorCollection GetEvents(Attribute[] attributes) {
			return TypeDescriptor.GetEvents(this, attributes, true);
		}

		EventDescriptorCollection ICustomTypeDescriptor.GetEvents(Attribute[] attributes) {
			return GetEvents(attributes);
		}

		private EventDescriptorCollection GetEvents() {
			return TypeDescriptor.GetEvents(this, true);
		}

		EventDescriptorCollection ICustomTypeDescriptor.GetEvents() {
			return GetEvents();
		}

		/// <summary>
		/// Every property a grid gets from this descriptor belongs to the collection itself, so the
		/// collection is returned as the owner for any descriptor.
		/// </summary>
		private object GetPropertyOwner(PropertyDescriptor pd) {
			return this;
		}

		object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd) {
			return GetPropertyOwner(pd);
		}

		/// <summary>
		/// Ignores the attributes filter and returns one descriptor per connection, in list order;
		/// an empty list yields an empty collection. With three connections the grid gets three
		/// rows, built with indices 0, 1 and 2.
		/// </summary>
		private PropertyDescriptorCollection GetProperties(Attribute[] attributes) {
			int i = 0;
			PropertyDescriptorCollection pdc = new PropertyDescriptorCollection(null);

			for (i = 0; i <= base.List.Count - 1; i++) {
				// A new attribute array is built for each row. It holds the resource text as the
				// description, BlockEditorButtons as the UI editor and ConnectionConverter as the
				// type converter.
				Attribute[] AttrCol = new Attribute[3];
				AttrCol[0] = new DescriptionAttribute(oResManager.GetString("EditConnectionProperties"));
				AttrCol[1] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));
				AttrCol[2] = new TypeConverterAttribute(typeof(ConnectionConverter));

				var tempList = base.List;
				var connection = (Connection)(tempList[i]);
				// The connection is passed by reference, and whatever the constructor leaves in
				// the variable is written back to position i. That write goes through base.List
				// rather than this class's indexer, so no handlers are attached again.
				var pd = new ConnectionDescriptor(ref connection, i, AttrCol);
				tempList[i] = connection;
				pdc.Add(pd);
			}
			return pdc;

		}

		PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes) {
			return GetProperties(attributes);
		}

		private PropertyDescriptorCollection GetProperties() {
			// Delegates to the filtered overload through the interface. The one-slot array has no
			// effect because that overload never reads its argument.
			return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[1]);
		}

		PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties() {
			return GetProperties();
		}
	}
}
