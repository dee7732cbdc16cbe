using System;
using System.Windows.Forms;
namespace Dbasic.EnhancedControls
{
public class CEnhancedObject
{
    private b4p b;
    /// <summary>
    /// Maps each object to its name.
    /// </summary>
    public System.Collections.Hashtable htShemotAzamim = new System.Collections.Hashtable();

    public CEnhancedObject(b4p b)
    {
        this.b = b;
    }

    /// <summary>
    /// Binds the object's event to the sub held in b4p.htSubs under subName.
    /// </summary>
    public void AddRunTimeEvent(object o, string name, string eventName, string subName)
    {
        System.Reflection.EventInfo ei = o.GetType().GetEvent(eventName);
        RunSub run = new RunSub(b, subName);
        ei.AddEventHandler(o, Delegate.CreateDelegate(ei.EventHandlerType, run, "Handler"));
    }

    private class RunSub
    {
        private b4p b;
        private string subName;

        public RunSub(b4p b, string subName)
        {
            this.b = b;
            this.subName = subName;
        }

        public void Handler(object sender, EventArgs e)
        {
            ((Delegate)b.htSubs[subName]).DynamicInvoke();
        }
    }
}

public class CEnhancedForm : Form, IImage
{
    private b4p b;
    public string name;
    /// <summary>
    /// Draws on the form's background image.
    /// </summary>
    public System.Drawing.Graphics graphics;

    public CEnhancedForm(b4p b)
    {
        this.b = b;
        MyBitmap = new System.Drawing.Bitmap(Width, Height);
    }

    public System.Drawing.Bitmap MyBitmap
    {
        get { return (System.Drawing.Bitmap)BackgroundImage; }
        set
        {
            BackgroundImage = value;
            graphics = System.Drawing.Graphics.FromImage(value);
        }
    }

    /// <summary>
    /// Closing the main form tears the program down.
    /// </summary>
    public void AddEvents()
    {
        FormClosed += delegate
        {
            if (this == b.mainForm)
                b.CloseProgram();
        };
    }

    /// <summary>
    /// Shows the form and makes it the shown form, and the main form while there is none.
    /// </summary>
    public void show()
    {
        Show();
        b.shownForm = this;
        if (b.mainForm == null)
            b.mainForm = this;
    }
}

public class CEnhancedMenu : MenuItem
{
    private b4p b;
    public string name;

    public CEnhancedMenu(b4p b)
    {
        this.b = b;
    }

    /// <summary>
    /// Puts the item on the main menu of the form, or under the menu item, held under parentName.
    /// </summary>
    public void AddToObject(string parentName)
    {
        object parent = b.htControls[parentName];
        if (parent is Form)
        {
            Form form = (Form)parent;
            if (form.Menu == null)
                form.Menu = new MainMenu();
            form.Menu.MenuItems.Add(this);
        }
        else
            ((MenuItem)parent).MenuItems.Add(this);
    }

    /// <summary>
    /// A click runs the sub named name + "_click", where there is one.
    /// </summary>
    public void AddEvents()
    {
        Click += delegate
        {
            Delegate sub = (Delegate)b.htSubs[name + "_click"];
            if (sub != null)
                sub.DynamicInvoke();
        };
    }
}
}
