// Stands in for Janus.Windows.UI and Janus.Windows.UI.CommandBars of the outside Janus WinForms library: the command
// manager, its commands and context menus (which raise CommandClick with the chosen command) and the rebars.
using System;
using System.Collections;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Janus.Windows.UI
{
    public enum VisualStyle { Standard, Office2003, Office2007, Office2010, VS2005, VS2010 }
    public enum OfficeColorScheme { Blue, Silver, Black, Custom }
    public enum InheritableBoolean { Default, True, False }
    public enum BorderStyle { Default, None, Flat, RaisedLight3D, Sunken }
}

namespace Janus.Windows.UI.CommandBars
{
    public enum CommandColors { Panel, CommandBarTabPageBackground }

    /// <summary>A command: a key that menus and buttons name, and the text shown for it.</summary>
    public class UICommand
    {
        string _text = "";
        internal UIContextMenu Menu;

        public UICommand() { }
        public UICommand(string key) { Key = key; }

        public string Key { get; set; } = "";
        public string Name { get; set; } = "";

        /// <summary>A menu's copy of a command without text of its own shows the text of the manager's command of that key.</summary>
        public string Text
        {
            get
            {
                if (_text.Length == 0 && Menu?.CommandManager != null)
                {
                    var master = Menu.CommandManager.Commands[Key];
                    if (master != null && master != this) return master.Text;
                }
                return _text;
            }
            set => _text = value ?? "";
        }

        public override string ToString() => Text;
    }

    public class UICommandCollection : Collection<UICommand>
    {
        readonly UIContextMenu _menu;
        internal UICommandCollection(UIContextMenu menu) { _menu = menu; }

        /// <summary>The command of this key (case ignored), or Nothing.</summary>
        public UICommand this[string key] => this.FirstOrDefault(c => string.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase));

        public void AddRange(UICommand[] commands) { foreach (var c in commands) Add(c); }

        protected override void InsertItem(int index, UICommand item)
        {
            if (_menu != null) item.Menu = _menu;
            base.InsertItem(index, item);
        }
    }

    public class CommandEventArgs : EventArgs
    {
        public CommandEventArgs(UICommand command) { Command = command; }
        public UICommand Command { get; }
    }

    public delegate void CommandEventHandler(object sender, CommandEventArgs e);

    /// <summary>A context menu listing its commands; choosing one raises CommandClick.</summary>
    public class UIContextMenu : ContextMenuStrip, ISupportInitialize
    {
        public UIContextMenu() { Commands = new UICommandCollection(this); }
        public UIContextMenu(IContainer container) : base(container) { Commands = new UICommandCollection(this); }

        public event CommandEventHandler CommandClick;

        public string Key { get; set; } = "";
        public UICommandManager CommandManager { get; set; }
        public UICommandCollection Commands { get; }
        public InheritableBoolean UseThemes { get; set; }
        public VisualStyle VisualStyle { get; set; }

        protected override void OnOpening(CancelEventArgs e)
        {
            Items.Clear();
            foreach (var cmd in Commands)
            {
                Items.Add(new ToolStripMenuItem(cmd.Text.Length > 0 ? cmd.Text : cmd.Key, null, (s, a) => OnCommandClick(new CommandEventArgs(cmd))));
            }
            base.OnOpening(e);
        }

        internal void RunCommand(UICommand command) => OnCommandClick(new CommandEventArgs(command));

        protected virtual void OnCommandClick(CommandEventArgs e)
        {
            CommandClick?.Invoke(this, e);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class UIContextMenuCollection : Collection<UIContextMenu>
    {
        public void AddRange(UIContextMenu[] menus) { foreach (var m in menus) Add(m); }
    }

    /// <summary>Holds the commands and context menus of a form and ties menus to controls.</summary>
    public class UICommandManager : Component, ISupportInitialize
    {
        public UICommandManager() { }
        public UICommandManager(IContainer container) { container?.Add(this); }

        public Control ContainerControl { get; set; }
        public UIRebar TopRebar { get; set; }
        public UIRebar BottomRebar { get; set; }
        public UIRebar LeftRebar { get; set; }
        public UIRebar RightRebar { get; set; }
        public UICommandCollection Commands { get; } = new UICommandCollection(null);
        public UIContextMenuCollection ContextMenus { get; } = new UIContextMenuCollection();
        public UIContextMenu EditContextMenu { get; } = new UIContextMenu();
        public Guid Id { get; set; }
        public Common.VisualStyleManager VisualStyleManager { get; set; }

        public Color GetDefaultColor(CommandColors color) =>
            color == CommandColors.CommandBarTabPageBackground ? SystemColors.ControlLightLight : SystemColors.Control;

        /// <summary>Shows the menu when the control is right-clicked.</summary>
        public void SetContextMenu(Control control, UIContextMenu menu)
        {
            if (menu != null && menu.CommandManager == null) menu.CommandManager = this;
            control.ContextMenuStrip = menu;
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>The docked strip that would hold command bars; none are used, so it takes no room.</summary>
    public class UIRebar : Panel, ISupportInitialize
    {
        public UICommandManager CommandManager { get; set; }
        public IList CommandBars { get; } = new ArrayList();

        protected override void SetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
        {
            bool horizontal = Dock == DockStyle.Top || Dock == DockStyle.Bottom;
            base.SetBoundsCore(x, y, horizontal ? width : 0, horizontal ? 0 : height, specified);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
