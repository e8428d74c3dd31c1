/*
 * Describes one editable setting: its internal and display names, its current and initial values,
 * unit, help text, flags for display, choice list and master-list behaviour, and a data type. The
 * value is always held as text. Setting it trims the text and raises ValueChanged, and
 * ValueToBoolean reads it back as yes or no. Choosing the boolean type fills the choice list with
 * localized Yes and No strings.
 */
using System;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;

namespace HyDrawSystem;

public class PropertySpec {
    public delegate void ValueChangedEventHandler(object sender, PropertyValueChangedEventArgs e);

    public delegate void EditValueFromMasterListInvokedEventHandler(object sender, PropertyValueChangedEventArgs e);

    public enum EnumDataType
    {
        kText = 1,
        kNumber = 2,
        kCurrency = 3,
        kBoolean = 4
    }

    private string strDisplayName = string.Empty;

    private string strInternalName = string.Empty;

    private string strvalue = string.Empty;

    private string strInitalValue = string.Empty;

    private string strPrimaryUnit = string.Empty;

    private string strHelp = string.Empty;

    private bool bolDisplayable;

    private bool bolVisible;

    private int intSortKey;

    private bool isShowList;

    private bool isListExclusive;

    private bool isValueFromMasterList;

    private bool bolDesignData;

    /// <summary>
    /// Starts as kText, because a bare default of this enum would be 0, which names no member.
    /// </summary>
    private EnumDataType intDataType = EnumDataType.kText;

    private string[] ArrSelectionList;

    private bool bolReadonly;

    private int mvrUnitCategory;

    public event ValueChangedEventHandler ValueChanged;

    public event EditValueFromMasterListInvokedEventHandler EditValueFromMasterListInvoked;

    public string[] SelectionList
    {
        get
        {
            return ArrSelectionList;
        }
        set
        {
            ArrSelectionList = value;
        }
    }

    public string InitalValue
    {
        get
        {
            return strInitalValue;
        }
        set
        {
            strInitalValue = value;
        }
    }

    public EnumDataType Datatype
    {
        get
        {
            return intDataType;
        }
        set
        {
            intDataType = value;
            // Switching to kBoolean replaces any SelectionList set earlier with the localized Yes
            // and No strings and makes the list exclusive, so other choices must be assigned after
            // Datatype. The isShowList field is written directly here, bypassing the ShowList
            // setter, so it stays false until ShowList is assigned.
            if (value == EnumDataType.kBoolean)
            {
                ResManager resManager = new ResManager();
                ArrSelectionList = new string[2]
                {
                    resManager.GetString("Yes"),
                    resManager.GetString("No")
                };
                resManager = null;
                isShowList = false;
                isListExclusive = true;
            }
        }
    }

    public string PrimaryUnit
    {
        get
        {
            return strPrimaryUnit;
        }
        set
        {
            strPrimaryUnit = value;
        }
    }

    public bool DesignProperty
    {
        get
        {
            return bolDesignData;
        }
        set
        {
            bolDesignData = value;
        }
    }

    public bool ShowList
    {
        get
        {
            return isShowList;
        }
        set
        {
            // For a boolean setting any assignment stores true, even false, but this only applies
            // when Datatype was set before ShowList.
            if (intDataType == EnumDataType.kBoolean)
            {
                isShowList = true;
            }
            else
            {
                isShowList = value;
            }
        }
    }

    public bool ExclusiveList
    {
        get
        {
            return isListExclusive;
        }
        set
        {
            isListExclusive = value;
        }
    }

    public bool ValueFromMasterList
    {
        get
        {
            return isValueFromMasterList;
        }
        set
        {
            isValueFromMasterList = value;
        }
    }

    public string InternalName
    {
        get
        {
            return strInternalName;
        }
        set
        {
            strInternalName = value;
        }
    }

    public string Name
    {
        get
        {
            return strDisplayName;
        }
        set
        {
            strDisplayName = value;
        }
    }

    public string Value
    {
        get
        {
            return strvalue;
        }
        set
        {
            // A null value is ignored and raises no event. Any other value is trimmed before it is
            // stored, so " 5 " stores "5". The event args capture the previous text before the
            // store. ValueChanged is raised even when the new text equals the old.
            if (value != null)
            {
                PropertyValueChangedEventArgs e = new PropertyValueChangedEventArgs();
                e.OldValue = strvalue;
                e.PropertyChanged = this;
                strvalue = value.Trim();
                this.ValueChanged?.Invoke(this, e);
            }
        }
    }

    public bool Displayable
    {
        get
        {
            return bolDisplayable;
        }
        set
        {
            bolDisplayable = value;
        }
    }

    public bool Visible
    {
        get
        {
            return bolVisible;
        }
        set
        {
            bolVisible = value;
        }
    }

    public bool IsReadonly
    {
        get
        {
            return bolReadonly;
        }
        set
        {
            bolReadonly = value;
        }
    }

    public int SortKey
    {
        get
        {
            return intSortKey;
        }
        set
        {
            intSortKey = value;
        }
    }

    public int UnitCategory
    {
        get
        {
            return mvrUnitCategory;
        }
        set
        {
            mvrUnitCategory = value;
        }
    }

    public PropertySpec()
    {
        strInternalName = "NewProperty";
        strDisplayName = "New Property";
    }

    public PropertySpec(string InternalName, string Name)
    {
        strInternalName = InternalName;
        strDisplayName = Name;
    }

    public PropertySpec(string InternalName, string Name, bool IsDesignProperty)
    {
        strInternalName = InternalName;
        strDisplayName = Name;
        bolDesignData = IsDesignProperty;
    }

    /// <summary>
    /// The constructors that take Value store it as both the current and the initial value, so
    /// ResetValue returns to it. The other constructors leave both empty.
    /// </summary>
    public PropertySpec(string InternalName, string Name, string Value)
    {
        strInternalName = InternalName;
        strDisplayName = Name;
        strvalue = Value;
        strInitalValue = Value;
    }

    public PropertySpec(string InternalName, string Name, bool IsDesignProperty, string Value)
    {
        strInternalName = InternalName;
        strDisplayName = Name;
        bolDesignData = IsDesignProperty;
        strvalue = Value;
        strInitalValue = Value;
    }

    public PropertySpec(string InternalName, string Name, bool IsDesignProperty, string Value, bool Displayable, bool Visible)
    {
        strInternalName = InternalName;
        strDisplayName = Name;
        bolDesignData = IsDesignProperty;
        strvalue = Value;
        strInitalValue = Value;
        bolDisplayable = Displayable;
        bolVisible = Visible;
    }

    public PropertySpec(string InternalName, string Name, bool IsDesignProperty, string Value, bool ShowList, string[] SelectionList)
    {
        strInternalName = InternalName;
        strDisplayName = Name;
        bolDesignData = IsDesignProperty;
        strvalue = Value;
        strInitalValue = Value;
        isShowList = ShowList;
        ArrSelectionList = SelectionList;
    }

    public PropertySpec(string InternalName, string Name, string Value, bool ShowList, string[] SelectionList)
    {
        strInternalName = InternalName;
        strDisplayName = Name;
        strvalue = Value;
        strInitalValue = Value;
        isShowList = ShowList;
        ArrSelectionList = SelectionList;
    }

    /// <summary>
    /// Writes the field directly, so the restored value is not trimmed and ValueChanged is not
    /// raised.
    /// </summary>
    public void ResetValue()
    {
        strvalue = strInitalValue;
    }

    public override string ToString()
    {
        return strDisplayName;
    }

    /// <summary>
    /// For kBoolean the result is true unless the value matches the localized string for the key
    /// "No" after both are uppercased with the invariant culture. For example, "no" against "No"
    /// gives false, while an empty value gives true. For other types any non-empty value counts as
    /// true.
    /// </summary>
    public bool ValueToBoolean()
    {
        if (Datatype == EnumDataType.kBoolean)
        {
            return Operators.CompareString(Value.ToUpperInvariant(), new ResManager().GetString("No").ToUpperInvariant(), TextCompare: false) != 0;
        }
        return !string.IsNullOrEmpty(Value);
    }

    /// <summary>
    /// Raises EditValueFromMasterListInvoked with the current value as OldValue and leaves the
    /// value itself unchanged.
    /// </summary>
    public void InvokeEditValueFromMasterListEvent()
    {
        PropertyValueChangedEventArgs e = new PropertyValueChangedEventArgs();
        e.OldValue = strvalue;
        e.PropertyChanged = this;
        this.EditValueFromMasterListInvoked?.Invoke(this, e);
    }

    ~PropertySpec()
    {
    }
}
