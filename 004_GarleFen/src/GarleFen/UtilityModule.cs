// The project's utility module, which PublicModule imports; none of its members is used by this part.
namespace GarleFen
{
    internal static class UtilityModule
    {
    }
}
