// Stand-in for DevExpress.XtraEditors.Repository and DevExpress.XtraEditors.Controls: the editors' settings
// objects ("repository items") and their enums, written from Phoenix's callers. They hold what the designer sets;
// an editor control applies its item's settings when the designer ends the item's initialisation.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Controls
{
    public enum BorderStyles { Default, NoBorder, Simple, Flat, HotFlat, UltraFlat, Style3D, Office2003 }
    public enum ButtonPredefines { Glyph, Combo, DropDown, Ellipsis, Delete, OK, Close, Right, Left, Up, Down, Plus, Minus }
    public enum TextEditStyles { Standard, DisableTextEditor, HideTextEditor }
    public enum PictureSizeMode { Clip, Stretch, Zoom, StretchHorizontal, StretchVertical, Squeeze }
    public enum BestFitMode { None, BestFit, BestFitResizePopup }

    // A button drawn inside an editor (drop-down arrow, spin buttons and so on).
    public class EditorButton
    {
        public EditorButton() { }
        /// <summary>
        /// The kind is ignored, so every button is alike here; in DevExpress this constructor sets
        /// the button's Kind, such as a drop-down arrow or an ellipsis.
        /// </summary>
        public EditorButton(ButtonPredefines kind) { }
    }

    public class EditorButtonCollection : List<EditorButton> { }

    // The drop-down list of a combo box editor.
    public class ComboBoxItemCollection : List<object>
    {
        public event EventHandler Changed;
        public new void AddRange(IEnumerable<object> items) { base.AddRange(items); Changed?.Invoke(this, EventArgs.Empty); }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItem : Component, ISupportInitialize
    {
        public string Name { get; set; }
        public bool AutoHeight { get; set; } = true;
        public AppearanceObject Appearance { get; } = new AppearanceObject();

        // Raised when the designer ends initialisation, so the editor owning the item takes up its settings.
        internal event EventHandler PropertiesChanged;
        public void BeginInit() { }
        public void EndInit() { PropertiesChanged?.Invoke(this, EventArgs.Empty); }
    }

    public class MaskProperties
    {
        public string EditMask { get; set; }
    }

    public class RepositoryItemTextEdit : RepositoryItem
    {
        public int MaxLength { get; set; }
        public string NullText { get; set; }
        /// <summary>
        /// Stored only: nothing here draws this prompt, which DevExpress shows in an empty editor.
        /// </summary>
        public string NullValuePrompt { get; set; }
        public bool NullValuePromptShowForEmptyValue { get; set; }
        public bool HideSelection { get; set; } = true;
        public MaskProperties Mask { get; } = new MaskProperties();
    }

    public class RepositoryItemMemoEdit : RepositoryItemTextEdit { }

    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public TextEditStyles TextEditStyle { get; set; }
    }

    public class RepositoryItemPopupBase : RepositoryItemButtonEdit
    {
        public bool PopupSizeable { get; set; }
    }

    public class RepositoryItemComboBox : RepositoryItemPopupBase
    {
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
    }

    public class RepositoryItemMRUEdit : RepositoryItemComboBox { }
    public class RepositoryItemFontEdit : RepositoryItemComboBox { }
    public class RepositoryItemCalcEdit : RepositoryItemPopupBase { }
    public class RepositoryItemColorEdit : RepositoryItemPopupBase { }
    public class RepositoryItemImageEdit : RepositoryItemPopupBase { }
    public class RepositoryItemPopupContainerEdit : RepositoryItemPopupBase { }
    public class RepositoryItemCheckedComboBoxEdit : RepositoryItemPopupBase { }
    public class RepositoryItemTimeEdit : RepositoryItemButtonEdit { }

    public class RepositoryItemSpinEdit : RepositoryItemButtonEdit
    {
        public decimal Increment { get; set; } = 1;
        public bool IsFloatValue { get; set; } = true;
        public decimal MaxValue { get; set; }
    }

    // A drop-down that shows one member (DisplayMember) of each DataSource row and stands for another (ValueMember).
    public class RepositoryItemLookUpEdit : RepositoryItemPopupBase
    {
        public object DataSource { get; set; }
        public string DisplayMember { get; set; }
        public string ValueMember { get; set; }
        public BestFitMode BestFitMode { get; set; }
        public int DropDownRows { get; set; } = 7;

        static object Member(object row, string name) =>
            string.IsNullOrEmpty(name) ? row : TypeDescriptor.GetProperties(row)[name]?.GetValue(row);

        public object GetKeyValueByDisplayText(string displayText)
        {
            foreach (var row in DataSource as IEnumerable ?? new object[0])
                if (Equals(Convert.ToString(Member(row, DisplayMember)), displayText)) return Member(row, ValueMember);
            return null;
        }
    }

    public class RepositoryItemPictureEdit : RepositoryItem
    {
        public BorderStyles BorderStyle { get; set; }
        public Image InitialImage { get; set; }
        public InterpolationMode PictureInterpolationMode { get; set; }
        /// <summary>
        /// PictureEdit turns StretchHorizontal and StretchVertical into a full stretch and Squeeze
        /// into Zoom, which also enlarges small images, whereas DevExpress stretches along one axis
        /// for the first two and never enlarges with Squeeze.
        /// </summary>
        public PictureSizeMode SizeMode { get; set; }
    }
}
