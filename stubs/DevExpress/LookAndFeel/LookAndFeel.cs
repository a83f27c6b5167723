// Stand-in for DevExpress.LookAndFeel, DevExpress.Skins and DevExpress.UserSkins: keeps the chosen skin name and
// knows a small fixed set of skin names; no look is drawn. Written from Phoenix's callers.
using System.Collections.Generic;
using System.ComponentModel;

namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat, UltraFlat, Style3D, Office2003, WindowsXP, Skin }

    public class UserLookAndFeel
    {
        // The application-wide look and feel (the one DefaultLookAndFeel and the skin gallery change).
        public static UserLookAndFeel Default { get; } = new UserLookAndFeel();

        public string SkinName { get; set; } = "DevExpress Style";
        public LookAndFeelStyle Style { get; set; } = LookAndFeelStyle.Skin;
        public bool UseDefaultLookAndFeel { get; set; } = true;
    }

    public class DefaultLookAndFeel : Component
    {
        public DefaultLookAndFeel() { }
        public DefaultLookAndFeel(IContainer container) { container?.Add(this); }
        public UserLookAndFeel LookAndFeel => UserLookAndFeel.Default;
    }
}

namespace DevExpress.Skins
{
    public static class SkinManager
    {
        // Names of the skins the stand-in knows; BonusSkins.Register adds the bonus ones.
        public static List<string> SkinNames { get; } = new List<string>
            { "DevExpress Style", "Office 2010 Blue", "Office 2010 Black", "Office 2010 Silver", "Seven", "VS2010" };
        public static void EnableFormSkins() { }
    }
}

namespace DevExpress.UserSkins
{
    public static class BonusSkins
    {
        static readonly string[] names = { "Money Twins", "Coffee", "Liquid Sky", "Lilian", "Blueprint", "Dark Side" };
        public static void Register()
        {
            foreach (var n in names)
                if (!Skins.SkinManager.SkinNames.Contains(n)) Skins.SkinManager.SkinNames.Add(n);
        }
    }
}
