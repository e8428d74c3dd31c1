/*
 * Holds the data passed with change notifications. PropertyValueChangedEventArgs records the
 * changed PropertySpec and its old value as text, and subclasses add the affected accessory and/or
 * the component. DiaplayStateChangedEventArgs starts an unrelated hierarchy that records a
 * DisplayPropertySpec and its previous DisplayState. The classes do not derive from
 * System.EventArgs. They are plain holders whose settable properties the raiser fills in before
 * handlers read them.
 */
using HyDrawSystem;
namespace HyDrawSystem
{
    /// <summary>
    /// 属性值已更改事件的数据
    /// </summary>
    public class PropertyValueChangedEventArgs
    {
        /// <summary>
        /// 属性值已更改的属性
        /// </summary>
        private PropertySpec PropSpec;
        /// <summary>
        /// Returns the spec object itself rather than its name, and is null until the raiser
        /// assigns it.
        /// </summary>
        public PropertySpec PropertyChanged
        {
            get { return PropSpec; }
            set { PropSpec = value; }
        }
        
        /// <summary>
        /// 原属性值
        /// </summary>
        public string OldValue
        {
            get { return stroldValue; }
            set { stroldValue = value; }
        }
        /// <summary>
        /// Starts as an empty string, so OldValue is never null unless a raiser explicitly sets it
        /// so.
        /// </summary>
        private string stroldValue=string.Empty;

    }
    /// <summary>
    /// 附件属性事件的参数
    /// </summary>
    public class AccesryPropertyChangedEventArgs: PropertyValueChangedEventArgs
    {
        /// <summary>
        /// 发生变化的附件属性
        /// </summary>
        private Accessory Accesry;
        /// <summary>
        /// ObjectAccesryChangedEventArgs inherits this along with the property spec and old value,
        /// so one instance can name the component, the accessory and the property that changed.
        /// </summary>
        public Accessory AccessryChanged
        {
            get { return Accesry; }
            set { Accesry = value; }
        }
    }
    /// <summary>
    /// 自定义组件属性值已更改事件的数据
    /// </summary>
    public class ObjectPropertyChangedEventArgs : PropertyValueChangedEventArgs
    {
        /// <summary>
        /// 属性值已更改的组件
        /// </summary>
        private object Comp;
        /// <summary>
        /// 更改的组件
        /// </summary>
        public object ObjectChanged
        {
            // Typed as object so that any custom component can be reported, which means handlers
            // have to cast it to the type they expect.
            get { return Comp; }
            set { Comp = value; }
        }
    }
    /// <summary>
    /// 自定义组件显示状态已更改事件的数据
    /// </summary>
    public class ObjectDiaplayStateChangedEventArgs : DiaplayStateChangedEventArgs
    {
        /// <summary>
        /// 显示状态值已更改的组件
        /// </summary>
        private object Comp;
        /// <summary>
        /// 更改的组件
        /// </summary>
        public object ObjectChanged
        {
            // Identifies the component whose display state changed; like the value-change variant,
            // it is an untyped object.
            get { return Comp; }
            set { Comp = value; }
        }
    }
    /// <summary>
    /// 自定义组件属性值已更改事件的数据
    /// </summary>
    public class ObjectAccesryChangedEventArgs : AccesryPropertyChangedEventArgs
    {
        /// <summary>
        /// 属性值已更改的组件
        /// </summary>
        private object Comp;
        /// <summary>
        /// 更改的组件
        /// </summary>
        public object ObjectChanged
        {
            // Adds the component to the accessory and property data that the base classes already
            // carry.
            get { return Comp; }
            set { Comp = value; }
        }
    }
    /// <summary>
    /// 属性值已更改事件的数据
    /// </summary>
    public class DiaplayStateChangedEventArgs
    {/// <summary>
     /// 显示状态值已更改的属性
     /// </summary>
        private DisplayPropertySpec PropDisplaySpec;
        /// <summary>
        /// Shares the name PropertyChanged with the value-change arguments but returns a
        /// DisplayPropertySpec, because the two hierarchies are unrelated.
        /// </summary>
        public DisplayPropertySpec PropertyChanged
        {
            get { return PropDisplaySpec; }
            set { PropDisplaySpec = value; }
        }

        /// <summary>
        /// 原显示状态
        /// </summary>
        public DisplayState OldValue
        {
            get { return stroldValue; }
            set { stroldValue = value; }
        }
        private DisplayState stroldValue;

        /// <summary>
        /// 新显示状态
        /// </summary>
        private DisplayState strNewvalue;
    }
}
