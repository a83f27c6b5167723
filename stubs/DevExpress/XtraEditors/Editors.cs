// Stand-in for DevExpress.XtraEditors: forms, user controls, buttons, labels, panels and the edit controls,
// each on the plain Windows Forms control it behaves like. Written from Phoenix's callers.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    public class XtraForm : Form
    {
        public XtraForm() { Appearance.Attach(this); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    public class XtraUserControl : UserControl
    {
        public XtraUserControl() { Appearance.Attach(this); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    public class LabelControl : Label { }

    public class PanelControl : Panel, ISupportInitialize
    {
        public PanelControl()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            Appearance.Attach(this);
        }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class SimpleButton : Button
    {
        SuperToolTip superTip;
        public SimpleButton() { Appearance.Attach(this); }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public BorderStyles ButtonStyle { get; set; }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
        public SuperToolTip SuperTip { get => superTip; set { superTip = value; SuperTips.Set(this, value); } }
    }

    // A push button that stays down: a CheckBox drawn as a button.
    public class CheckButton : CheckBox
    {
        bool allowFocus = true;
        public CheckButton()
        {
            base.Appearance = System.Windows.Forms.Appearance.Button;
            Appearance.Attach(this);
        }
        public new AppearanceObject Appearance { get; } = new AppearanceObject();
        public bool AllowAllUnchecked { get; set; }
        public BorderStyles ButtonStyle { get; set; }
        public bool AllowFocus
        {
            get => allowFocus;
            set { allowFocus = value; SetStyle(ControlStyles.Selectable, value); TabStop = value; }
        }
    }

    // A text box whose EditValue follows what is typed; EditValue stays Nothing until text is set or typed.
    public class TextEdit : TextBox
    {
        object editValue;
        bool settingValue;
        SuperToolTip superTip;

        public TextEdit()
        {
            Properties.Appearance.Attach(this);
            // Properties are read only when the item's EndInit runs, so a MaxLength set later is
            // not applied, unlike DevExpress, where a change to Properties takes effect at once.
            Properties.PropertiesChanged += (s, e) => { if (Properties.MaxLength > 0) MaxLength = Properties.MaxLength; };
        }

        public RepositoryItemTextEdit Properties { get; } = new RepositoryItemTextEdit();
        public SuperToolTip SuperTip { get => superTip; set { superTip = value; SuperTips.Set(this, value); } }

        [Bindable(true)]
        public object EditValue
        {
            get => editValue;
            set
            {
                editValue = value;
                settingValue = true;
                Text = Convert.ToString(value);
                settingValue = false;
                EditValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public event EventHandler EditValueChanged;

        protected override void OnTextChanged(EventArgs e)
        {
            if (!settingValue && !Equals(editValue, Text))
            {
                editValue = Text;
                EditValueChanged?.Invoke(this, EventArgs.Empty);
            }
            base.OnTextChanged(e);
        }
    }

    // A combo box listing Properties.Items; EditValue follows the chosen or typed text.
    public class ComboBoxEdit : ComboBox
    {
        object editValue;
        bool settingValue;

        public ComboBoxEdit()
        {
            Properties.Appearance.Attach(this);
            // Only AddRange raises Changed, so items put into Properties.Items with Add, Insert,
            // Remove or Clear never reach the drop-down list here, whereas in DevExpress any
            // change to Properties.Items shows in the list.
            Properties.Items.Changed += (s, e) => { Items.Clear(); Items.AddRange(Properties.Items.ToArray()); };
            Properties.PropertiesChanged += (s, e) =>
            {
                DropDownStyle = Properties.TextEditStyle == TextEditStyles.Standard ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
                if (Properties.MaxLength > 0) MaxLength = Properties.MaxLength;
            };
        }

        public RepositoryItemComboBox Properties { get; } = new RepositoryItemComboBox();

        [Bindable(true)]
        public object EditValue
        {
            get => editValue;
            set
            {
                editValue = value;
                settingValue = true;
                int i = value == null ? -1 : Items.IndexOf(value);
                if (i >= 0) SelectedIndex = i; else Text = Convert.ToString(value);
                settingValue = false;
            }
        }

        void TakeValue(object value)
        {
            if (!settingValue) editValue = value;
        }

        protected override void OnTextChanged(EventArgs e)
        {
            if (DropDownStyle != ComboBoxStyle.DropDownList) TakeValue(Text);
            base.OnTextChanged(e);
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            if (SelectedIndex >= 0) TakeValue(SelectedItem);
            base.OnSelectedIndexChanged(e);
        }
    }

    // A time-of-day editor; EditValue and Time are the picker's Value.
    public class TimeEdit : DateTimePicker
    {
        public TimeEdit()
        {
            Format = DateTimePickerFormat.Time;
            ShowUpDown = true;
        }

        public RepositoryItemTimeEdit Properties { get; } = new RepositoryItemTimeEdit();
        public DateTime Time { get => Value; set => Value = value; }

        [Bindable(true)]
        public object EditValue
        {
            get => Value;
            // A null value is ignored and the getter never gives null, whereas a DevExpress
            // TimeEdit can hold null as its EditValue and show an empty editor.
            set { if (value != null) Value = Convert.ToDateTime(value); }
        }
    }

    // A picture box whose EditValue is its image.
    public class PictureEdit : PictureBox
    {
        public PictureEdit()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            Properties.Appearance.Attach(this);
            Properties.PropertiesChanged += (s, e) =>
            {
                InitialImage = Properties.InitialImage;
                BorderStyle = Properties.BorderStyle == BorderStyles.NoBorder ? BorderStyle.None : BorderStyle.FixedSingle;
                switch (Properties.SizeMode)
                {
                    case PictureSizeMode.Clip: SizeMode = PictureBoxSizeMode.Normal; break;
                    case PictureSizeMode.Zoom:
                    case PictureSizeMode.Squeeze: SizeMode = PictureBoxSizeMode.Zoom; break;
                    default: SizeMode = PictureBoxSizeMode.StretchImage; break;
                }
            };
        }

        public RepositoryItemPictureEdit Properties { get; } = new RepositoryItemPictureEdit();

        [Bindable(true)]
        public object EditValue
        {
            get => Image;
            // Anything but an Image, such as a byte array, clears the picture here, whereas a
            // DevExpress PictureEdit also takes image bytes as its EditValue.
            set => Image = value as Image;
        }
    }
}
