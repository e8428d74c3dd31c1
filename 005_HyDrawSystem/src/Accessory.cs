/*
 * Describes one accessory of a component to a property grid, giving its own set of rows instead of
 * its public properties. ShowItemID decides whether the first row is the item ID or the quantity.
 * A model data row always follows, and a linked data row is added when linked documents or
 * geometries exist. Changes in the item ID spec and in the model data are caught by private
 * handlers and raised again as this accessory's own events, with the accessory as sender. All
 * other descriptor queries fall back to the default TypeDescriptor answer for the instance.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using VestLocalization;

namespace HyDrawSystem;

/// <summary>
/// Implements ICustomTypeDescriptor so that a property grid gets its rows from GetProperties
/// instead of reflecting over the public members.
/// </summary>
public class Accessory : ICustomTypeDescriptor

{
    public delegate void ItemIDChangedEventHandler(object sender, PropertyValueChangedEventArgs e);

    public delegate void MdoelDataEditValueInvokedEventHandler(object Sender, PropertyValueChangedEventArgs e);

    public delegate void MdoelDataValueChangedEventHandler(object Sender, PropertyValueChangedEventArgs e);

    #region "Events"

    /// <summary>
    /// Raised when a value in the held ModelData changes. The sender is this accessory, not the
    /// ModelData, and the event arguments pass through unchanged.
    /// </summary>
    public event MdoelDataValueChangedEventHandler MdoelDataValueChanged;


    /// <summary>
    /// Raised when the held ModelData reports an edit from its master list, and passed on in the
    /// same way.
    /// </summary>
    public event MdoelDataEditValueInvokedEventHandler MdoelDataEditValueInvoked;

    public event ItemIDChangedEventHandler ItemIDChanged;

    #endregion

    #region "Private FeildS"

    private ModelData _PropColModelData;

    private PropertySpec _PropItemID;

    private string strNameID = string.Empty;
    private string CompType = string.Empty;
    private string CompCode = string.Empty;

    private string strApplication = "Hydraulic";
    /// <summary>
    /// Chooses the first grid row in GetProperties: true shows ItemID, false shows Quantity.
    /// </summary>
    private bool bolShowItemID = true;
    /// <summary>
    /// The setter moves both event subscriptions from the old ModelData to the new one, so only the
    /// current instance feeds MdoelDataValueChanged and MdoelDataEditValueInvoked. Assigning the
    /// same instance again unsubscribes and then resubscribes, which leaves exactly one handler for
    /// each event.
    /// </summary>
    private ModelData PropColModelData
    {
        get { return _PropColModelData; }

        set
        {
            if (_PropColModelData != null)
            {
                _PropColModelData.PropertyEditValueFromMasterListInvoked -=
                    PropColModelData_PropertyEditValueFromMasterListInvoked;
                _PropColModelData.PropertyValueChanged -= PropColModelData_PropertyValueChanged;
            }

            _PropColModelData = value;
            if (_PropColModelData != null)
            {
                _PropColModelData.PropertyEditValueFromMasterListInvoked +=
                    PropColModelData_PropertyEditValueFromMasterListInvoked;
                _PropColModelData.PropertyValueChanged += PropColModelData_PropertyValueChanged;
            }
        }
    }

    /// <summary>
    /// Hands the ValueChanged subscription over to the new item ID spec in the same way as
    /// PropColModelData does.
    /// </summary>
    private PropertySpec PropItemID
    {
        get { return _PropItemID; }

        set
        {
            if (_PropItemID != null) _PropItemID.ValueChanged -= PropItemID_ValueChanged;
            _PropItemID = value;
            if (_PropItemID != null) _PropItemID.ValueChanged += PropItemID_ValueChanged;
        }
    }

    #endregion

    private LinkedData PropLinkedData;

    private PropertySpec propQty;

    /// <summary>
    /// Supplies the display names for the ItemID, Quantity and ModelData rows, looked up by key.
    /// </summary>
    private ResManager oResManager;

    public Accessory()
    {
        oResManager = new ResManager();

        // Assigned through the property so that the item ID change handler is attached from the
        // start.
        PropItemID = new PropertySpec("ItemID", oResManager.GetString("ItemID"));

        // The quantity spec is typed kNumber. It is a plain field, so no change handler is ever
        // attached to it.
        propQty = new PropertySpec("Quantity", oResManager.GetString("Quantity"), false, "1");
        propQty.Datatype = PropertySpec.EnumDataType.kNumber;
        // Going through PropColModelData hooks up the model data events; assigning the field
        // directly would leave them unheard.
        PropColModelData = new ModelData();
        PropLinkedData = new LinkedData();
    }

    ~Accessory()
    {
    }

    #region "Public Properties"

    public LinkedData LinkedData
    {
        get => PropLinkedData;
        set => PropLinkedData = value;
    }

    public ModelData ModelData
    {
        get => PropColModelData;
        set => PropColModelData = value;
    }

    public string NameID
    {
        get => strNameID;
        set => strNameID = value;
    }

    public PropertySpec Quantity
    {
        get => propQty;
        set => propQty = value;
    }

    public bool ShowItemID
    {
        get => bolShowItemID;
        set => bolShowItemID = value;
    }

    public string ComponentType
    {
        get => CompType;
        set => CompType = value;
    }


    public string Application
    {
        get => strApplication;
        set
        {
            // Null or empty input is ignored, so Application never becomes empty and starts out as
            // Hydraulic.
            if (!string.IsNullOrEmpty(value)) strApplication = value;
        }
    }

    #endregion

    #region "Public Properties"

    #region "AttributeProperty"

    public PropertySpec ItemID
    {
        get => PropItemID;
        set => PropItemID = value;
    }

    public string ComponentCode
    {
        get => CompCode;
        set => CompCode = value;
    }
    #endregion

    #region "Class Name"

    string ICustomTypeDescriptor.GetClassName()
    {
        return GetClassName();
    }

    private string GetClassName()
    {
        return TypeDescriptor.GetClassName(this, true);
    }

    #endregion

    #region "Attributes"

    AttributeCollection ICustomTypeDescriptor.GetAttributes()
    {
        return GetAttributes();
    }

    private AttributeCollection GetAttributes()
    {
        return TypeDescriptor.GetAttributes(this, true);
    }

    #endregion

    #region "ComponentName"

    string ICustomTypeDescriptor.GetComponentName()
    {
        return GetComponentName();
    }

    private string GetComponentName()
    {
        return TypeDescriptor.GetComponentName(this, true);
    }

    #endregion

    #region "Converter"

    TypeConverter ICustomTypeDescriptor.GetConverter()
    {
        return GetConverter();
    }

    private TypeConverter GetConverter()
    {
        return TypeDescriptor.GetConverter(this, true);
    }

    #endregion

    #region "DefaultEvent"

    EventDescriptor ICustomTypeDescriptor.GetDefaultEvent()
    {
        return GetDefaultEvent();
    }

    private EventDescriptor GetDefaultEvent()
    {
        return TypeDescriptor.GetDefaultEvent(this, true);
    }

    #endregion

    #region "DefaultProperty"

    /// <summary>
    /// Public rather than explicit, but its matching signature still implements the interface
    /// member.
    /// </summary>
    public PropertyDescriptor GetDefaultProperty()
    {
        return TypeDescriptor.GetDefaultProperty(this, true);
    }

    #endregion

    #region "Editor"

    object ICustomTypeDescriptor.GetEditor(System.Type editorBaseType)
    {
        return GetEditor(editorBaseType);
    }

    private object GetEditor(System.Type editorBaseType)
    {
        return TypeDescriptor.GetEditor(this, editorBaseType, true);
    }

    #endregion

    #region "Events"

    EventDescriptorCollection ICustomTypeDescriptor.GetEvents(System.Attribute[] attributes)
    {
        return GetEvents(attributes);
    }

    private EventDescriptorCollection GetEvents(System.Attribute[] attributes)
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

    #endregion

    #region "PropertyOwner"

    object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
    {
        return GetPropertyOwner(pd);
    }

    /// <summary>
    /// This accessory owns every row, whatever descriptor is passed.
    /// </summary>
    private object GetPropertyOwner(PropertyDescriptor pd)
    {
        return this;
    }
    #endregion

    #region "Properties"

    PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
    {
        return GetProperties(attributes);
    }

    /// <summary>
    /// Builds a new collection on every call and ignores the attributes filter. The rows therefore
    /// depend only on ShowItemID and the linked data at the time of the call.
    /// </summary>
    private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
    {
        var collection = new PropertyDescriptorCollection(null);

        var attrib = new Attribute[1];

        if (bolShowItemID)
        {
            attrib[0] = new TypeConverterAttribute(typeof(PropertySpecConverter));
            
            // A property cannot be passed by ref, so the spec is copied to a local, handed to the
            // descriptor and written back through the setter. If the descriptor replaced it, the
            // new spec receives the change handler.
            var tempPropItemID = PropItemID;
            var prop = new PropertySpecDescriptor(ref tempPropItemID, attrib);
            PropItemID = tempPropItemID;
            collection.Add(prop);
        }
        else
        {
            attrib[0] = new TypeConverterAttribute(typeof(AccessoryQtyPropertySpecConverter));

            // propQty is a field, so it can be passed by ref directly, and no event is tied to it.
            var prop = new PropertySpecDescriptor(ref propQty, attrib);
            collection.Add(prop);
        }


        var attribModelData = new Attribute[2];
        attribModelData[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));
        attribModelData[1] = new TypeConverterAttribute(typeof(ModelAndDesignDataConverter));
        // Same copy and write-back as for the item ID, so the ModelData events follow any
        // replacement the descriptor makes.
        var tempModelData = ModelData;
        var propcollModelData = new ModelDataDescriptor(ref tempModelData, oResManager.GetString("ModelData"), attribModelData);
        ModelData = tempModelData;
        collection.Add(propcollModelData);

        var attribLinkedData = new Attribute[2];
        attribLinkedData[0] = new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(UITypeEditor));
        attribLinkedData[1] = new TypeConverterAttribute(typeof(LinkedDataConverter));
        // Uses the non-short-circuit operator, so both lists are always read. The row is added
        // when at least one list is not null and left out when both are null.
        if (PropLinkedData.LinkedDocuments != null | PropLinkedData.LinkedGeometries != null)
        {
            var propLinkedData = new LinkedDataDescriptor(ref PropLinkedData, attribLinkedData);
            collection.Add(propLinkedData);
        }

        return collection;
    }

    PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
    {
        return GetProperties();
    }

    private PropertyDescriptorCollection GetProperties()
    {
        // The single null attribute is never read, because the overload ignores its argument.
        return GetProperties(new Attribute[1]);
    }

    #endregion

    #endregion

    #region "Events Handellers"

    private void PropColModelData_PropertyEditValueFromMasterListInvoked(object sender, PropertyValueChangedEventArgs e)
    {
        MdoelDataEditValueInvoked?.Invoke(this, e);
    }

    private void PropColModelData_PropertyValueChanged(object sender, PropertyValueChangedEventArgs e)
    {
        MdoelDataValueChanged?.Invoke(this, e);
    }

    /// <summary>
    /// Raised again with this accessory as sender, so listeners can tell which accessory changed.
    /// </summary>
    private void PropItemID_ValueChanged(object sender, PropertyValueChangedEventArgs e)
    {
        ItemIDChanged?.Invoke(this, e);
    }

    #endregion
}
