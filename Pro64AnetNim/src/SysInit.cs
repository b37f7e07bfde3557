/*
 * An internal contract for components that initialize themselves against the API object.
 */
namespace Pro64AnetNim
{
    internal interface SysInit
    {
        void Initialize(Pro64AnetNimApi apiObj);
    }
}
