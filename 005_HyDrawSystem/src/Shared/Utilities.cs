/*
 * The enums that the parts pass to each other's data classes and screens.
 */
namespace HyDrawSystem.Utilities
{
    /// <summary>
    /// The unit system of the data. Every one but Imperial shows metric units; UT_Metric is the
    /// name the display-format control starts with.
    /// </summary>
    public enum EnumUnitType
    {
        Metric = 0,
        Imperial = 1,
        MetricSI = 2,
        UT_Metric = Metric
    }

    /// <summary>
    /// The item whose display formats or properties a screen edits. The screens name the same
    /// item in several ways, and each name of one item has that item's number: the component
    /// screens (and the display-format list, which lists the component formats) edit component
    /// data, the port screens port data, and the connection-line screens connection data.
    /// </summary>
    public enum EnumItemType
    {
        IT_COMPONENT = 0,
        Component = IT_COMPONENT,
        ComponentType = IT_COMPONENT,
        DisplayProperty = IT_COMPONENT,
        IT_EXTERNAL_PORT = 1,
        ExternalPort = IT_EXTERNAL_PORT,
        ExternalPortType = IT_EXTERNAL_PORT,
        ConnectionLineType = 2
    }
}
