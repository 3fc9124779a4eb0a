/*
 * State the whole program shares: the interface culture name, the two-letter language suffix of
 * the hover images and help files, and the one database helper every screen uses.
 */
namespace MeldaVex._0
{
    public static class globals
    {
        public static string cul = "en";
        public static string lang = "en";
        public static DBHelper db;
    }
}
