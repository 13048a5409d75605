// Stand-in for Telerik UI for WinForms (Telerik.WinControls): RadDropDownList as this program calls
// it, a ComboBox that lists the bound items by DisplayMember and draws each item's image before its
// text. Written from this program's calls.
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Telerik.WinControls.UI.Data;

namespace Telerik.WinControls.UI.Data
{
    public class PositionChangedEventArgs : EventArgs
    {
        public PositionChangedEventArgs(int position)
        {
            Position = position;
        }

        public int Position { get; }
    }

    public delegate void PositionChangedEventHandler(object sender, PositionChangedEventArgs e);
}

namespace Telerik.WinControls.UI
{
    public class RadListDataItem
    {
        public string Text { get; set; }
        public Image Image { get; set; }
        public object DataBoundItem { get; set; }
        /// <summary>
        /// This stub only stores TextImageRelation, and DrawListItem always puts the image left of
        /// the text. Telerik lays out the item by this setting.
        /// </summary>
        public TextImageRelation TextImageRelation { get; set; }

        public override string ToString()
        {
            return Text;
        }
    }

    public class ListItemDataBoundEventArgs : EventArgs
    {
        public ListItemDataBoundEventArgs(RadListDataItem newItem)
        {
            NewItem = newItem;
        }

        public RadListDataItem NewItem { get; }
    }

    public delegate void ListItemDataBoundEventHandler(object sender, ListItemDataBoundEventArgs args);

    public class RadListElement
    {
        public bool AutoSizeItems { get; set; }
    }

    public class RadDropDownList : Control, ISupportInitialize
    {
        private readonly ComboBox combo = new ComboBox();
        private object dataSource;

        public RadDropDownList()
        {
            combo.Dock = DockStyle.Top;
            combo.DrawMode = DrawMode.OwnerDrawFixed;
            combo.DrawItem += DrawListItem;
            combo.SelectedIndexChanged += (s, e) => SelectedIndexChanged?.Invoke(this, new PositionChangedEventArgs(combo.SelectedIndex));
            combo.SizeChanged += (s, e) => Height = combo.Height;
            Controls.Add(combo);
            Height = combo.Height;
        }

        public event ListItemDataBoundEventHandler ItemDataBound;
        public event PositionChangedEventHandler SelectedIndexChanged;

        public RootRadElement RootElement { get; } = new RootRadElement();
        public RadListElement ListElement { get; } = new RadListElement();
        /// <summary>
        /// ThemeName and ImageList are only stored here. Telerik applies the named theme and can
        /// take item images from the ImageList.
        /// </summary>
        public string ThemeName { get; set; }
        public bool AutoSizeItems { get; set; }
        public ImageList ImageList { get; set; }
        public string DisplayMember { get; set; }
        /// <summary>
        /// DataMember is ignored here, since the DataSource setter lists the source itself. Telerik
        /// binds to the list this member names within the DataSource.
        /// </summary>
        public string DataMember { get; set; }

        public RadDropDownStyle DropDownStyle
        {
            get { return combo.DropDownStyle == ComboBoxStyle.DropDownList ? RadDropDownStyle.DropDownList : RadDropDownStyle.DropDown; }
            set { combo.DropDownStyle = value == RadDropDownStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown; }
        }

        public int DefaultItemsCountInDropDown
        {
            get { return combo.MaxDropDownItems; }
            set { combo.MaxDropDownItems = value; }
        }

        // Each bound object becomes a RadListDataItem, handed to ItemDataBound before it is listed;
        // like a bound ComboBox, the first item is then selected.
        public object DataSource
        {
            get { return dataSource; }
            set
            {
                dataSource = value;
                combo.Items.Clear();
                if (value is IEnumerable list)
                {
                    foreach (object o in list)
                    {
                        PropertyDescriptor display = string.IsNullOrEmpty(DisplayMember) ? null : TypeDescriptor.GetProperties(o).Find(DisplayMember, true);
                        var item = new RadListDataItem { DataBoundItem = o, Text = Convert.ToString(display != null ? display.GetValue(o) : o) };
                        ItemDataBound?.Invoke(this, new ListItemDataBoundEventArgs(item));
                        combo.Items.Add(item);
                    }
                }
                if (combo.Items.Count > 0)
                    combo.SelectedIndex = 0;
            }
        }

        public int SelectedIndex
        {
            get { return combo.SelectedIndex; }
            set { combo.SelectedIndex = value; }
        }

        public RadListDataItem SelectedItem
        {
            get { return combo.SelectedItem as RadListDataItem; }
        }

        public void BeginInit() { }
        public void EndInit() { }

        private void DrawListItem(object sender, DrawItemEventArgs e)
        {
            e.DrawBackground();
            if (e.Index < 0)
                return;
            var item = (RadListDataItem)combo.Items[e.Index];
            int textLeft = e.Bounds.Left + 2;
            if (item.Image != null)
            {
                int side = e.Bounds.Height - 2;
                e.Graphics.DrawImage(item.Image, e.Bounds.Left + 2, e.Bounds.Top + 1, side, side);
                textLeft += side + 4;
            }
            TextRenderer.DrawText(e.Graphics, item.Text, e.Font, new Point(textLeft, e.Bounds.Top), e.ForeColor);
            e.DrawFocusRectangle();
        }
    }
}
