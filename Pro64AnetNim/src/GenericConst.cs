/*
 * Holds the separator used in data store paths, as a string and as a character.
 */
namespace Pro64AnetNim
{
    public static class GenericConst
    {
        public const string DataStorePathDelimiterString = "/";
        public const char DataStorePathDelimiterChar = '/';
    }
}
