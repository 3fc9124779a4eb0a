/*
 * Switches the interface language of the open windows. Each form holds one CultureManager made
 * with its component container and pointed at the form through ManagedControl. Setting the static
 * ApplicationUICulture changes the thread's UI culture and applies the form's localized .resx values
 * again to the form, to every component the form keeps in a field (controls, menu items, grid
 * columns, the tray icon) and to the tool tips, so the window changes language at once.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

namespace MyLocalisation
{
    public class CultureManager : Component
    {
        private static readonly List<CultureManager> managers = new List<CultureManager>();
        private Control _managedControl;

        public CultureManager(IContainer container)
        {
            container.Add(this);
            managers.Add(this);
        }

        public Control ManagedControl
        {
            set { _managedControl = value; }
            get { return _managedControl; }
        }

        public static CultureInfo ApplicationUICulture
        {
            get { return Thread.CurrentThread.CurrentUICulture; }
            set
            {
                Thread.CurrentThread.CurrentUICulture = value;
                foreach (CultureManager manager in managers.ToArray())
                {
                    manager.ApplyResources();
                }
            }
        }

        private void ApplyResources()
        {
            Control form = ManagedControl;
            if (form == null || form.IsDisposed)
            {
                return;
            }
            ComponentResourceManager resources = new ComponentResourceManager(form.GetType());
            resources.ApplyResources(form, "$this");
            List<ToolTip> toolTips = new List<ToolTip>();
            List<Control> controls = new List<Control>();
            foreach (FieldInfo field in form.GetType().GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic))
            {
                object component = field.GetValue(form);
                if (!(component is IComponent || component is DataGridViewColumn) || component == form)
                {
                    continue;
                }
                resources.ApplyResources(component, field.Name);
                if (component is ToolTip)
                {
                    toolTips.Add((ToolTip)component);
                }
                else if (component is Control)
                {
                    controls.Add((Control)component);
                }
            }
            foreach (Control control in controls)
            {
                string tip = resources.GetString(control.Name + ".ToolTip");
                if (tip != null)
                {
                    foreach (ToolTip toolTip in toolTips)
                    {
                        toolTip.SetToolTip(control, tip);
                    }
                }
            }
        }

        protected override void Dispose(bool disposing)
        {
            managers.Remove(this);
            base.Dispose(disposing);
        }
    }
}
