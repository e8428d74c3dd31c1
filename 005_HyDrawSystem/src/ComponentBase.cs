/*
 * Holds the parts of a drawn component and shows them in a property grid under the Component
 * category: its symbol, design data, model data, accessories, linked data and internal properties.
 * Each part's change events are caught by a private handler and raised again as this component's
 * own event, with the component as sender and the original arguments. Listeners therefore
 * subscribe once per component. The protected property setters move these subscriptions whenever a
 * part is replaced. Application, component type, symbol name and library are read from the
 * internal properties, with a semicolon-separated Free10 value as the fallback.
 */
using System;
using System.ComponentModel;

namespace HyDrawSystem;

public class ComponentBase
{
    public delegate void AccesryItemIDChangedEventHandler(object sender, AccesryPropertyChangedEventArgs e);

    public delegate void AccesryModelDataChangedEventHandler(object sender, AccesryPropertyChangedEventArgs e);

    public delegate void AccesryModelDataEditValueInvokedEventHandler(object sender, AccesryPropertyChangedEventArgs e);

    public delegate void AssemblyIDChangedEventHandler(object sender, PropertyValueChangedEventArgs e);

    public delegate void BalloonTypeChangedEventHandler(object sender, PropertyValueChangedEventArgs e);

    public delegate void DesignDataValeChangedEventHandler(object sender, PropertyValueChangedEventArgs e);

    public delegate void DisplayStateChangedEventHandler(object sender, DiaplayStateChangedEventArgs e);

    public delegate void FerruleIDChangedEventHandler(object sender, PropertyValueChangedEventArgs e);

    public delegate void IncludePartListEventHandler(object sender, PropertyValueChangedEventArgs e);

    public delegate void ItemIDChangedEventHandler(object sender, PropertyValueChangedEventArgs e);

    public delegate void ModelDataEditValeInvokedEventHandler(object sender, PropertyValueChangedEventArgs e);

    public delegate void ModelDataValeChangedEventHandler(object sender, PropertyValueChangedEventArgs e);

    public delegate void PhysicalConnectionChangedEventHandler(object sender, PropertyValueChangedEventArgs e);

    public delegate void SymbolTypeChangedEventHandler(object sender, PropertyValueChangedEventArgs e);

    #region "Events"

    public event FerruleIDChangedEventHandler FerruleIDChanged;

    public event ItemIDChangedEventHandler ItemIDChanged;

    public event BalloonTypeChangedEventHandler BalloonTypeChanged;

    public event SymbolTypeChangedEventHandler SymbolTypeChanged;

    public event IncludePartListEventHandler IncludePartList;

    public event AssemblyIDChangedEventHandler AssemblyIDChanged;

    public event PhysicalConnectionChangedEventHandler PhysicalConnectionChanged;

    public event DesignDataValeChangedEventHandler DesignDataValeChanged;

    public event ModelDataValeChangedEventHandler ModelDataValeChanged;

    public event ModelDataEditValeInvokedEventHandler ModelDataEditValeInvoked;

    public event DisplayStateChangedEventHandler DisplayStateChanged;

    public event AccesryItemIDChangedEventHandler AccesryItemIDChanged;

    public event AccesryModelDataChangedEventHandler AccesryModelDataChanged;

    public event AccesryModelDataEditValueInvokedEventHandler AccesryModelDataEditValueInvoked;

    #endregion

    #region "Private FeildS"

    private Symbol _PropSymbol;
    private DesignData _PropDesignData;
    private ModelData _PropModelData;
    private Accessories _PropAccessories;
    private LinkedData _PropLinkedData;
    /// <summary>
    /// Protected so derived classes can read the internal property entries that Application,
    /// ComponentType, Library and SymbolName consult.
    /// </summary>
    protected InternalProps PropInternal;
    private string CompType;
    private string CompApplicationType;
    private string CompLibrary;


    /// <summary>
    /// Virtual so a derived class can supply the symbol. The setter detaches all seven handlers
    /// from the old symbol before attaching them to the new one, so a replaced symbol no longer
    /// raises events through this component.
    /// </summary>
    protected virtual Symbol PropSymbol
    {
        get { return _PropSymbol; }

        set
        {
            if (_PropSymbol != null)
            {
                _PropSymbol.AssemblyIDChanged -= PropSymbol_AssemblyIDChanged;
                _PropSymbol.BalloonTypeChanged -= PropSymbol_BalloonTypeChanged;
                _PropSymbol.FerruleIDChanged -= PropSymbol_FerruleIDChanged;
                _PropSymbol.ItemIDChanged -= PropSymbol_ItemIDChanged;
                _PropSymbol.PhysicalConnectionChanged -= PropSymbol_PhysicalConnectionChanged;
                _PropSymbol.PropertyDisplayStateChanged -= PropSymbol_PropertyDisplayStateChanged;
                _PropSymbol.SymbolTypeChanged -= PropSymbol_SymbolTypeChanged;
            }

            _PropSymbol = value;
            if (_PropSymbol != null)
            {
                _PropSymbol.AssemblyIDChanged += PropSymbol_AssemblyIDChanged;
                _PropSymbol.BalloonTypeChanged += PropSymbol_BalloonTypeChanged;
                _PropSymbol.FerruleIDChanged += PropSymbol_FerruleIDChanged;
                _PropSymbol.ItemIDChanged += PropSymbol_ItemIDChanged;
                _PropSymbol.PhysicalConnectionChanged += PropSymbol_PhysicalConnectionChanged;
                _PropSymbol.PropertyDisplayStateChanged += PropSymbol_PropertyDisplayStateChanged;
                _PropSymbol.SymbolTypeChanged += PropSymbol_SymbolTypeChanged;
            }
        }
    }

    /// <summary>
    /// Same handover for the single PropertyValueChanged event of the design data.
    /// </summary>
    protected virtual DesignData PropDesignData
    {
        get { return _PropDesignData; }

        set
        {
            if (_PropDesignData != null) _PropDesignData.PropertyValueChanged -= PropDesignData_PropertyValueChanged;
            _PropDesignData = value;
            if (_PropDesignData != null) _PropDesignData.PropertyValueChanged += PropDesignData_PropertyValueChanged;
        }
    }

    /// <summary>
    /// Moves both model data subscriptions to the new instance.
    /// </summary>
    protected virtual ModelData PropModelData
    {
        get { return _PropModelData; }

        set
        {
            if (_PropModelData != null)
            {
                _PropModelData.PropertyEditValueFromMasterListInvoked -=
                    PropModelData_PropertyEditValueFromMasterListInvoked;
                _PropModelData.PropertyValueChanged -= PropModelData_PropertyValueChanged;
            }

            _PropModelData = value;
            if (_PropModelData != null)
            {
                _PropModelData.PropertyEditValueFromMasterListInvoked +=
                    PropModelData_PropertyEditValueFromMasterListInvoked;
                _PropModelData.PropertyValueChanged += PropModelData_PropertyValueChanged;
            }
        }
    }

    /// <summary>
    /// Moves the three accessory subscriptions. These events carry AccesryPropertyChangedEventArgs,
    /// which are forwarded unchanged.
    /// </summary>
    protected virtual Accessories PropAccessories
    {
        get { return _PropAccessories; }

        set
        {
            if (_PropAccessories != null)
            {
                _PropAccessories.ItemIDChanged -= PropAccessories_ItemIDChanged;
                _PropAccessories.MdoelDataEditValueInvoked -= PropAccessories_MdoelDataEditValueInvoked;
                _PropAccessories.MdoelDataValueChanged -= PropAccessories_MdoelDataValueChanged;
            }

            _PropAccessories = value;
            if (_PropAccessories != null)
            {
                _PropAccessories.ItemIDChanged += PropAccessories_ItemIDChanged;
                _PropAccessories.MdoelDataEditValueInvoked += PropAccessories_MdoelDataEditValueInvoked;
                _PropAccessories.MdoelDataValueChanged += PropAccessories_MdoelDataValueChanged;
            }
        }
    }

    /// <summary>
    /// Stored with no event wiring, unlike the other parts.
    /// </summary>
    protected virtual LinkedData PropLinkedData
    {
        get => _PropLinkedData;
        set => _PropLinkedData = value;
    }

    #endregion

    #region "Private FeildS"

    private bool bolSelected; //' Could indicate if a component is selected or not

    #endregion

    /// <summary>
    /// Each part goes through its setter so that its handlers are attached. Because the setters are
    /// virtual, an override in a derived class runs here, before that class's constructor body. No
    /// Symbol is created, so Symbol stays null until a derived class assigns PropSymbol.
    /// </summary>
    public ComponentBase()
    {
        PropDesignData = new DesignData();
        PropModelData = new ModelData();
        PropAccessories = new Accessories();
        PropInternal = new InternalProps();
        PropLinkedData = new LinkedData();
    }

    #region "Public Properties"

    public bool IsSelected
    {
        get => bolSelected;
        set => bolSelected = value;
    }

    public InternalProps InternalProperties
    {
        get => PropInternal;
        set => PropInternal = value;
    }

    public LinkedData LinkedData
    {
        get => PropLinkedData;
        set => PropLinkedData = value;
    }

    /// <summary>
    /// Read-only in the grid; the part can only be replaced through the protected property.
    /// </summary>
    [Category("Component")]
    [DisplayName("Symbol")]
    public Symbol Symbol => PropSymbol;

    [Category("Component")]
    [DisplayName("Design Data")]
    public DesignData DesignData => PropDesignData;

    [Category("Component")]
    [DisplayName("Model Data")]
    public ModelData ModelData => PropModelData;

    [Category("Component")]
    [DisplayName("Accessories")]
    public Accessories Accessories => PropAccessories;

    /// <summary>
    /// Third field of Free10: for a Free10 of A;B;C;D this returns C. Any exception while reading
    /// it gives an empty string.
    /// </summary>
    public string SymbolName
    {
        get
        {
            try
            {
                return GetValueSemiColnSeprtdString(PropInternal.GetPropertyByName("Free10").Value, 2);
            }
            catch (Exception ex)
            {
                return string.Empty;
            }
        }
    }

    /// <summary>
    /// A SymbolType entry that is not blank after trimming wins. Otherwise the first Free10 field
    /// is used, and a blank field or any exception gives Hydraulic. For a Free10 of A;B;C;D with no
    /// SymbolType entry, the result is A.
    /// </summary>
    public string Application
    {
        get
        {
            try
            {
                if (PropInternal.Item("SymbolType") != null && !string.IsNullOrEmpty(PropInternal.Item("SymbolType").Value.ToString().Trim()))
                    return PropInternal.Item("SymbolType").Value.ToString();

                var strAppln = GetValueSemiColnSeprtdString(PropInternal.GetPropertyByName("Free10").Value, 0);

                return !string.IsNullOrEmpty(strAppln.Trim()) ? strAppln : "Hydraulic";
            }
            catch (Exception ex)
            {
                return "Hydraulic";
            }
        }
    }

    public string ComponentType
    {
        get
        {
            try
            {
                // The ComponentType entry is used when present and not empty. Unlike Application
                // it is not trimmed, so a value of only spaces is returned as it is. Otherwise the
                // second Free10 field is used, which is B for A;B;C;D.
                if (PropInternal.Item("ComponentType") != null && !string.IsNullOrEmpty(PropInternal.Item("ComponentType").Value))
                    return PropInternal.Item("ComponentType").Value;

                return GetValueSemiColnSeprtdString(PropInternal.GetPropertyByName("Free10").Value, 1);
            }
            catch (Exception ex)
            {
                return string.Empty;
            }
        }
    }

    public string Library
    {
        get
        {
            try
            {
                // The LibraryName entry comes first, then the fourth Free10 field, which is D for
                // A;B;C;D. A Free10 with fewer than four fields gives an empty string.
                if (PropInternal.Item("LibraryName") != null && !string.IsNullOrEmpty(PropInternal.Item("LibraryName").Value))
                    return PropInternal.Item("LibraryName").Value;

                return GetValueSemiColnSeprtdString(PropInternal.GetPropertyByName("Free10").Value, 3);
            }
            catch (Exception ex)
            {
                return string.Empty;
            }
        }
    }

    #endregion

    /// <summary>
    /// Splits on semicolons and returns the zero-based field at Position, or an empty string when
    /// there are too few fields, so A;B at Position 3 gives empty. Empty fields are kept, so A;;C
    /// at Position 1 also gives empty. A null Input throws, and the calling getters catch that.
    /// </summary>
    private string GetValueSemiColnSeprtdString(string Input, int Position)
    {
        var SemiColSeprtdArr = Input.Split(';');
        if (SemiColSeprtdArr.Length > Position)
            return SemiColSeprtdArr[Position];
        return string.Empty;
    }

    #region "Event Handellers"

    /// <summary>
    /// This handler and those below raise the event again with this component as sender, dropping
    /// the original sender, and pass the arguments on unchanged.
    /// </summary>
    private void PropSymbol_AssemblyIDChanged(object sender, PropertyValueChangedEventArgs e)
    {
        AssemblyIDChanged?.Invoke(this, e);
    }

    private void PropSymbol_BalloonTypeChanged(object sender, PropertyValueChangedEventArgs e)
    {
        BalloonTypeChanged?.Invoke(this, e);
    }

    private void PropSymbol_FerruleIDChanged(object sender, PropertyValueChangedEventArgs e)
    {
        FerruleIDChanged?.Invoke(this, e);
    }

    private void PropSymbol_ItemIDChanged(object sender, PropertyValueChangedEventArgs e)
    {
        ItemIDChanged?.Invoke(this, e);
    }

    private void PropDesignData_PropertyValueChanged(object sender, PropertyValueChangedEventArgs e)
    {
        DesignDataValeChanged?.Invoke(this, e);
    }

    private void PropSymbol_PhysicalConnectionChanged(object sender, PropertyValueChangedEventArgs e)
    {
        PhysicalConnectionChanged?.Invoke(this, e);
    }

    /// <summary>
    /// Forwards display state changes, which carry DiaplayStateChangedEventArgs instead of property
    /// value arguments.
    /// </summary>
    private void PropSymbol_PropertyDisplayStateChanged(object sender, DiaplayStateChangedEventArgs e)
    {
        DisplayStateChanged?.Invoke(this, e);
    }

    private void PropModelData_PropertyEditValueFromMasterListInvoked(object sender, PropertyValueChangedEventArgs e)
    {
        ModelDataEditValeInvoked?.Invoke(this, e);
    }

    private void PropModelData_PropertyValueChanged(object sender, PropertyValueChangedEventArgs e)
    {
        ModelDataValeChanged?.Invoke(this, e);
    }

    /// <summary>
    /// Accessory events arrive with the accessories collection as sender; listeners here see the
    /// component instead.
    /// </summary>
    private void PropAccessories_ItemIDChanged(object sender, AccesryPropertyChangedEventArgs e)
    {
        AccesryItemIDChanged?.Invoke(this, e);
    }

    private void PropAccessories_MdoelDataEditValueInvoked(object sender, AccesryPropertyChangedEventArgs e)
    {
        AccesryModelDataEditValueInvoked?.Invoke(this, e);
    }

    private void PropAccessories_MdoelDataValueChanged(object sender, AccesryPropertyChangedEventArgs e)
    {
        AccesryModelDataChanged?.Invoke(this, e);
    }

    private void PropSymbol_SymbolTypeChanged(object sender, PropertyValueChangedEventArgs e)
    {
        SymbolTypeChanged?.Invoke(this, e);
    }
    #endregion
}
