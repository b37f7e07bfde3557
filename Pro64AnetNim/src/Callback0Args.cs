/*
 * Declares a callback type that takes no arguments and returns nothing.
 */
namespace Pro64AnetNim
{
    public delegate void Callback0Args();
}
