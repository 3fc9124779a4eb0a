/*
 * The program's own images. The art is missing, so one blank placeholder serves every name.
 */
using System.Drawing;
using System.Resources;

namespace MeldaVex._0.Properties
{
    internal static class Resources
    {
        /// <summary>
        /// The manager finds the resource set named "MeldaVex._0.Properties.Resources" embedded in
        /// this assembly. It is built once, when the class is first used. Each lookup without a
        /// culture argument uses the current thread's UI culture and falls back to the neutral set,
        /// so images read after CultureManager.ApplicationUICulture changes follow the new language
        /// when a localized entry exists.
        /// </summary>
        private static readonly ResourceManager resourceManager = new ResourceManager("MeldaVex._0.Properties.Resources", typeof(Resources).Assembly);

        /// <summary>
        /// Every property calls GetObject by its own name on each get and keeps no cached copy.
        /// GetObject returns null when the set has no entry of that name, so the cast then yields
        /// null. An entry that is not a Bitmap makes the cast throw InvalidCastException.
        /// </summary>
        internal static Bitmap backup_button
        {
            get { return (Bitmap)resourceManager.GetObject("backup_button"); }
        }

        internal static Bitmap backup_button_mouse
        {
            get { return (Bitmap)resourceManager.GetObject("backup_button_mouse"); }
        }

        internal static Bitmap browse
        {
            get { return (Bitmap)resourceManager.GetObject("browse"); }
        }

        internal static Bitmap browse_mouse
        {
            get { return (Bitmap)resourceManager.GetObject("browse_mouse"); }
        }

        internal static Bitmap help_button
        {
            get { return (Bitmap)resourceManager.GetObject("help_button"); }
        }

        internal static Bitmap hotsync_button
        {
            get { return (Bitmap)resourceManager.GetObject("hotsync_button"); }
        }

        internal static Bitmap hotsync_button_mouse
        {
            get { return (Bitmap)resourceManager.GetObject("hotsync_button_mouse"); }
        }

        internal static Bitmap middle
        {
            get { return (Bitmap)resourceManager.GetObject("middle"); }
        }

        internal static Bitmap middle_1
        {
            get { return (Bitmap)resourceManager.GetObject("middle_1"); }
        }

        internal static Bitmap privatefolder_button
        {
            get { return (Bitmap)resourceManager.GetObject("privatefolder_button"); }
        }

        internal static Bitmap privatefolder_button_g
        {
            get { return (Bitmap)resourceManager.GetObject("privatefolder_button_g"); }
        }

        internal static Bitmap setting_button
        {
            get { return (Bitmap)resourceManager.GetObject("setting_button"); }
        }

        internal static Bitmap setting_button_g
        {
            get { return (Bitmap)resourceManager.GetObject("setting_button_g"); }
        }

        internal static Bitmap top
        {
            get { return (Bitmap)resourceManager.GetObject("top"); }
        }
    }
}
