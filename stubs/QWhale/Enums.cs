// Stand-in for the QWhale.Editor option enums, event arguments and hit-test info the source and
// text editors name (values are this stand-in's own; the designer casts plain numbers to them).
using System;

namespace QWhale.Editor
{
    [Flags] public enum GutterOptions { None = 0, DrawBackground = 1, DrawLineNumber = 2, ShowLineNumbers = 4, LinesPartiallyVisible = 32 }
    [Flags] public enum SeparatorOptions { Default = 0, ShowBackground = 1 }
    [Flags] public enum ScrollingOptions { Default = 0, HScrollNeed = 2, VScroll = 4, VScrollToLastLine = 16, ImmediateUpdate = 128 }
    [Flags] public enum SelectionOptions { None = 0 }
    [Flags] public enum PrintOptions { None = 0, PrintLineNumbers = 2, PrintPageNumber = 8, Default = PrintPageNumber }
    public enum HitTest { None = 0, Gutter = 256 }

    public class HitTestInfo
    {
        public HitTest HitTest { get; set; }
    }

    // Sent with SourceStateChanged whenever the text, the modified state or the caret changes.
    public class NotifyEventArgs : EventArgs { }
}
