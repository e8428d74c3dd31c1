/*
 * The drawn symbol of an item: its item ID, symbol type and the other symbol values the host sets
 * (assembly ID, balloon type, ferrule ID, physical connection), its net, its shape in the drawing,
 * its orifices and which properties the drawing shows. Each value's change is raised again as
 * this symbol's own event, which the owning item forwards. In a property grid the symbol shows
 * one row per value that is set.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;

namespace HyDrawSystem
{
    [TypeConverter(typeof(SymbolConverter))]
    public class Symbol : ICustomTypeDescriptor
    {
        public event PropertySpec.ValueChangedEventHandler ItemIDChanged;
        public event PropertySpec.ValueChangedEventHandler SymbolTypeChanged;
        public event PropertySpec.ValueChangedEventHandler AssemblyIDChanged;
        public event PropertySpec.ValueChangedEventHandler BalloonTypeChanged;
        public event PropertySpec.ValueChangedEventHandler FerruleIDChanged;
        public event PropertySpec.ValueChangedEventHandler PhysicalConnectionChanged;
        public event DisplayProperties.PropertyDisplayStateChangedEventHandler PropertyDisplayStateChanged;

        private PropertySpec _ItemID, _SymbolType, _AssemblyID, _BalloonType, _FerruleID, _PhysicalConnection;
        private DisplayProperties _DisplayProperties;

        /// <summary>
        /// Label is the caption of the item ID row; the ID itself starts empty.
        /// </summary>
        public Symbol(string Label)
        {
            ItemID = new PropertySpec("ItemID", Label, string.Empty);
        }

        public string ShapeID { get; set; }

        public string ConnectionNet { get; set; }

        public Orifices Orifices { get; set; }

        public PropertySpec ItemID
        {
            get => _ItemID;
            set => Hook(ref _ItemID, value);
        }

        public PropertySpec SymbolType
        {
            get => _SymbolType;
            set => Hook(ref _SymbolType, value);
        }

        public PropertySpec AssemblyID
        {
            get => _AssemblyID;
            set => Hook(ref _AssemblyID, value);
        }

        public PropertySpec BalloonType
        {
            get => _BalloonType;
            set => Hook(ref _BalloonType, value);
        }

        public PropertySpec FerruleID
        {
            get => _FerruleID;
            set => Hook(ref _FerruleID, value);
        }

        public PropertySpec PhysicalConnection
        {
            get => _PhysicalConnection;
            set => Hook(ref _PhysicalConnection, value);
        }

        public DisplayProperties DisplayProperties
        {
            get => _DisplayProperties;
            set
            {
                if (_DisplayProperties != null)
                    _DisplayProperties.PropertyDisplayStateChanged -= DisplayProperties_PropertyDisplayStateChanged;
                _DisplayProperties = value;
                if (_DisplayProperties != null)
                    _DisplayProperties.PropertyDisplayStateChanged += DisplayProperties_PropertyDisplayStateChanged;
            }
        }

        private void DisplayProperties_PropertyDisplayStateChanged(object Sender, DiaplayStateChangedEventArgs e)
        {
            PropertyDisplayStateChanged?.Invoke(this, e);
        }

        /// <summary>
        /// Stores a value and moves the change subscription from the old spec to the new one.
        /// </summary>
        private void Hook(ref PropertySpec field, PropertySpec value)
        {
            if (field != null)
                field.ValueChanged -= Spec_ValueChanged;
            field = value;
            if (value != null)
                value.ValueChanged += Spec_ValueChanged;
        }

        private void Spec_ValueChanged(object sender, PropertyValueChangedEventArgs e)
        {
            if (sender == _ItemID) ItemIDChanged?.Invoke(this, e);
            else if (sender == _SymbolType) SymbolTypeChanged?.Invoke(this, e);
            else if (sender == _AssemblyID) AssemblyIDChanged?.Invoke(this, e);
            else if (sender == _BalloonType) BalloonTypeChanged?.Invoke(this, e);
            else if (sender == _FerruleID) FerruleIDChanged?.Invoke(this, e);
            else if (sender == _PhysicalConnection) PhysicalConnectionChanged?.Invoke(this, e);
        }

        #region ICustomTypeDescriptor
        AttributeCollection ICustomTypeDescriptor.GetAttributes() => TypeDescriptor.GetAttributes(this, true);
        string ICustomTypeDescriptor.GetClassName() => TypeDescriptor.GetClassName(this, true);
        string ICustomTypeDescriptor.GetComponentName() => TypeDescriptor.GetComponentName(this, true);
        TypeConverter ICustomTypeDescriptor.GetConverter() => TypeDescriptor.GetConverter(this, true);
        EventDescriptor ICustomTypeDescriptor.GetDefaultEvent() => TypeDescriptor.GetDefaultEvent(this, true);
        PropertyDescriptor ICustomTypeDescriptor.GetDefaultProperty() => TypeDescriptor.GetDefaultProperty(this, true);
        object ICustomTypeDescriptor.GetEditor(Type editorBaseType) => TypeDescriptor.GetEditor(this, editorBaseType, true);
        EventDescriptorCollection ICustomTypeDescriptor.GetEvents() => TypeDescriptor.GetEvents(this, true);
        EventDescriptorCollection ICustomTypeDescriptor.GetEvents(Attribute[] attributes) => TypeDescriptor.GetEvents(this, attributes, true);
        object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd) => this;
        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties() => ((ICustomTypeDescriptor)this).GetProperties(new Attribute[0]);

        /// <summary>
        /// One row per symbol value that is set, in the order of the properties above, then the
        /// orifices (edited in the orifice dialog) and the display settings.
        /// </summary>
        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
        {
            var pdc = new PropertyDescriptorCollection(null);
            foreach (PropertySpec spec in new[] { _ItemID, _SymbolType, _AssemblyID, _BalloonType, _FerruleID, _PhysicalConnection })
            {
                PropertySpec ps = spec;
                if (ps != null)
                    pdc.Add(new PropertySpecDescriptor(ref ps, new Attribute[] { new TypeConverterAttribute(typeof(PropertySpecConverter)) }));
            }
            if (Orifices != null)
                pdc.Add(new OrificesColDescriptor(Orifices, new Attribute[] {
                    new EditorAttribute(typeof(OrificeEditor).AssemblyQualifiedName, typeof(UITypeEditor)),
                    new TypeConverterAttribute(typeof(AccessoriesColConverter)) }));
            if (_DisplayProperties != null)
                pdc.Add(new DisplayPropertiesColDescriptor(_DisplayProperties));
            return pdc;
        }
        #endregion
    }
}
