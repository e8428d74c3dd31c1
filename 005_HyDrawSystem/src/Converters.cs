/*
 * The converters that the property grid rows name. A row of a part (symbol, data, accessory,
 * item of a collection) expands into the part's own rows; its collapsed text is empty, since the
 * row's caption already names it, except for the symbol, which shows its item ID. A value row
 * (PropertySpecConverter) shows its text and, when the spec shows a list, offers its selection
 * list, limited to that list when the spec says so.
 */
using System;
using System.ComponentModel;
using System.Globalization;

namespace HyDrawSystem
{
    /// <summary>
    /// Expandable, with an empty collapsed text.
    /// </summary>
    internal class ModelAndDesignDataConverter : ExpandableObjectConverter
    {
        public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destType)
        {
            if (destType == typeof(string) && value != null && !(value is string))
                return string.Empty;
            return base.ConvertTo(context, culture, value, destType);
        }
    }

    internal class AccessoriesColConverter : ModelAndDesignDataConverter { }
    internal class AccessoryConverter : ModelAndDesignDataConverter { }
    internal class ModelConverter : ModelAndDesignDataConverter { }
    internal class ComponentConverter : ModelAndDesignDataConverter { }
    internal class PortConverter : ModelAndDesignDataConverter { }
    internal class ConnectionConverter : ModelAndDesignDataConverter { }
    internal class EnvelopeConverter : ModelAndDesignDataConverter { }
    internal class MiscComponentConverter : ModelAndDesignDataConverter { }
    internal class DisplayPropertiesColConverter : ModelAndDesignDataConverter { }
    internal class LinkedDocumentConverter : ModelAndDesignDataConverter { }

    internal class SymbolConverter : ExpandableObjectConverter
    {
        public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destType)
        {
            if (destType == typeof(string) && value is Symbol symbol)
                return symbol.ItemID?.Value ?? string.Empty;
            return base.ConvertTo(context, culture, value, destType);
        }
    }

    internal class PropertySpecConverter : StringConverter
    {
        private static PropertySpec GetSpec(ITypeDescriptorContext context)
        {
            return (context?.PropertyDescriptor as PropertySpecDescriptor)?.Item;
        }

        public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
        {
            PropertySpec spec = GetSpec(context);
            return spec != null && spec.ShowList && spec.SelectionList != null;
        }

        public override bool GetStandardValuesExclusive(ITypeDescriptorContext context)
        {
            PropertySpec spec = GetSpec(context);
            return spec != null && spec.ExclusiveList;
        }

        public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
        {
            return new StandardValuesCollection(GetSpec(context)?.SelectionList ?? new string[0]);
        }
    }

    internal class AccessoryQtyPropertySpecConverter : PropertySpecConverter { }
}
