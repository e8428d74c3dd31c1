/*
 * Holds DisplayPropertySpec entries and presents them to a property grid as if each entry were a
 * property of the collection itself. Entries come in through Add or the indexers, which also hook
 * each entry's DisplayStateChanged so the collection re-raises it as PropertyDisplayStateChanged
 * with itself as sender. The ICustomTypeDescriptor members defer to the TypeDescriptor defaults,
 * except GetProperties, which builds one descriptor per entry, and GetPropertyOwner, which points
 * those descriptors back at this collection. EnumExtensions turns a DisplayState value into text
 * by using its Description attribute as a resource key.
 */
using System;
using System.Collections;
using System.ComponentModel;
using VestLocalization;
using Microsoft.CSharp.RuntimeBinder;
using System.Data;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace HyDrawSystem
{
    /// <summary>
    ///  Stores information about which properties of a graphobject are visible in the Object properties panel
    /// </summary>
    [TypeConverter(typeof(DisplayPropertiesColConverter))]
    public class DisplayProperties : CollectionBase, ICustomTypeDescriptor
    {

        public delegate void PropertyDisplayStateChangedEventHandler(object Sender, DiaplayStateChangedEventArgs e);


        /// <summary>
        /// Raised for a state change of any entry that was added through Add or the indexers, so
        /// listeners subscribe once here instead of on every entry.
        /// </summary>
        public event PropertyDisplayStateChangedEventHandler PropertyDisplayStateChanged;



        /// <summary>
        /// One resource manager per collection, used to fetch the description text that
        /// GetProperties attaches to every entry.
        /// </summary>
        private ResManager oresManager = new ResManager();

        public int Count
        {
            get
            {
                return List.Count;
            }
        }

        /// <summary>
        /// Scans entries in list order and returns the Visible value of the first one whose
        /// InternalName matches. The match uses a binary, case-sensitive comparison. Returns false
        /// when the list is empty or when no name matches.
        /// </summary>
        public bool PropertyVisible(string InternalName)
        {
            int i;

            if (Count > 0)
            {
                for (i = 0; i <= List.Count - 1; i++)

                {
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(((dynamic)List[i]).InternalName, InternalName, false)))
                        return Conversions.ToBoolean(((dynamic)List[i]).Visible);
                }
            }
            else
            {
                return false;
            }
            // Reached only when the list has entries but none matched, giving false.
            return default;
        }


        /// <summary>
        /// Lookup by InternalName with the same case-sensitive first-match scan as PropertyVisible.
        /// The getter returns null when nothing matches.
        /// </summary>
        public DisplayPropertySpec this[string InternalName]
        {
            get
            {
                int i;

                for (i = 0; i <= List.Count - 1; i++)
                {
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(((dynamic)List[i]).InternalName, InternalName, false)))
                        return (DisplayPropertySpec)List[i];
                }
                return null;
            }

            // Replaces every entry whose name matches, hooking the new value once per match. If no
            // name matches, the value is neither stored nor hooked, so this setter never adds
            // entries.
            set
            {
                int i;

                for (i = 0; i <= List.Count - 1; i++)
                {
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(((dynamic)List[i]).InternalName, InternalName, false)))
                    {
                        value.DisplayStateChanged += HandleDisplayStateChanged;
                        ((DisplayPropertySpec)List[i]).DisplayStateChanged -= HandleDisplayStateChanged;
                        List[i] = value;
                    }

                }

            }
        }


        /// <summary>
        /// The getter returns null only for an empty list. With entries present, an index outside
        /// the range still throws from the underlying list.
        /// </summary>
        public DisplayPropertySpec this[int index]
        {
            get
            {
                if (Count > 0)
                {
                    return (DisplayPropertySpec)List[index];
                }

                return null;
            }

            // The incoming value is hooked before it is stored so that its later state changes
            // reach PropertyDisplayStateChanged.
            set
            {
                value.DisplayStateChanged += HandleDisplayStateChanged;
                var oldSpec = (DisplayPropertySpec)List[index];
                if (oldSpec != null)
                    oldSpec.DisplayStateChanged -= HandleDisplayStateChanged;
                List[index] = value;
            }
        }


        public void Add(string InternalName, string DisplayNAme, DisplayState Visible)
        {

            // The DisplayState value is boxed and converted to a bool through its underlying
            // number, so any nonzero member becomes true.
            var objDisPropSpec = new DisplayPropertySpec(InternalName, DisplayNAme, Conversions.ToBoolean((object)Visible));
            objDisPropSpec.DisplayStateChanged += HandleDisplayStateChanged;
            List.Add(objDisPropSpec);

            objDisPropSpec = null;
        }

        public void Add(DisplayPropertySpec DispPropSpec)
        {
            DispPropSpec.DisplayStateChanged += HandleDisplayStateChanged;
            List.Add(DispPropSpec);
        }

        /// <summary>
        /// Passing true for noCustomTypeDesc makes TypeDescriptor use the default reflection
        /// description rather than calling back into this ICustomTypeDescriptor, which would
        /// otherwise recurse. The same applies to each of the helpers below.
        /// </summary>
        private string GetClassName()
        {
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
        /// Returning the collection itself lets the grid resolve every entry's descriptor against
        /// this object.
        /// </summary>
        private object GetPropertyOwner(PropertyDescriptor pd)
        {
            return this;
        }

        object System.ComponentModel.ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
        {
            return GetPropertyOwner(pd);
        }


        /// <summary>
        /// Ignores the attribute filter and yields one descriptor per entry, in list order. For
        /// example, three entries give three grid rows. Every row carries the same description,
        /// looked up under the resource key EditDisplayProperties.
        /// </summary>
        private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
        {
            var moPropertySpecs = new PropertyDescriptorCollection(null);

            int i = 0;
            for (i = 0; i <= List.Count - 1; i++)
            {
                {
                    // store the property spec
                    var displaySpec = (DisplayPropertySpec)List[i];
                    var mobjDescription = new DescriptionAttribute(oresManager.GetString("EditDisplayProperties"));
                    var attrs = new Attribute[1] { mobjDescription };
                    // create the propertyspec
                    var objPropertySpec = new DisplyPropertySpecDescriptor(displaySpec, attrs);
                    // add the object to the collection
                    moPropertySpecs.Add(objPropertySpec);
                }
            }
            return moPropertySpecs;
        }

        PropertyDescriptorCollection System.ComponentModel.ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
        {

            return GetProperties(attributes);
        }

        private PropertyDescriptorCollection GetProperties()
        {
            // Passes an array holding one null attribute. The filtered overload ignores it, so
            // both overloads return the same rows.
            return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[1]);
        }

        PropertyDescriptorCollection System.ComponentModel.ICustomTypeDescriptor.GetProperties()
        {

            return GetProperties();
        }


        /// <summary>
        /// Forwards the original event args unchanged and replaces the sender with this collection.
        /// </summary>
        private void HandleDisplayStateChanged(object sender, DiaplayStateChangedEventArgs e)
        {
            PropertyDisplayStateChanged?.Invoke(this, e);
        }



    }

    /// <summary>
    /// A private constructor keeps this a holder for static helpers only.
    /// </summary>
    public sealed class EnumExtensions
    {
        private EnumExtensions()
        {
        }

        /// <summary>
        /// Finds the enum member's name, reads the Description attribute on that field, and uses
        /// the attribute text as a resource key rather than as the shown text. Returns null when
        /// the value is not a defined member, because Enum.GetName then gives null, and also when
        /// the member has no Description attribute.
        /// </summary>
        public static string GetDescription(DisplayState ovalue)
        {

            var oresManager = new ResManager();

            Type type = ovalue.GetType();
            string name = Enum.GetName(type, ovalue);

            if (name != null)
            {
                System.Reflection.FieldInfo field = type.GetField(name);
                if ((object)field != null)
                {
                    if (Attribute.GetCustomAttribute(field, typeof(DescriptionAttribute)) is DescriptionAttribute attr)
                    {
                        string description = oresManager.GetString(attr.Description);
                        return description;
                    }
                }
            }

            return null;

        }

    }
}
