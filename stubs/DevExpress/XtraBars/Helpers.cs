// Stand-in for DevExpress.XtraBars.Helpers.SkinHelper, written from Phoenix's callers: fills a ribbon
// gallery or a popup menu with the known skin names; choosing one makes it the application's skin.
using DevExpress.LookAndFeel;
using DevExpress.Skins;
using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraBars.Helpers
{
    public static class SkinHelper
    {
        public static void InitSkinGallery(RibbonGalleryBarItem galleryItem, bool useDefaultCustomSkin)
        {
            var gallery = galleryItem.Gallery;
            if (gallery.Groups.Count == 0) gallery.Groups.Add(new GalleryItemGroup { Caption = "Skins" });
            gallery.DestroyItems();
            foreach (var name in SkinManager.SkinNames)
                gallery.Groups[0].Items.Add(new GalleryItem { Caption = name, Tag = name });
            galleryItem.GalleryItemClick += (s, e) => UserLookAndFeel.Default.SkinName = (string)e.Item.Tag;
        }

        public static void InitSkinPopupMenu(PopupMenu menu)
        {
            menu.ItemLinks.Clear();
            foreach (var name in SkinManager.SkinNames)
            {
                var item = new BarButtonItem { Caption = name };
                item.ItemClick += (s, e) => UserLookAndFeel.Default.SkinName = e.Item.Caption;
                menu.ItemLinks.Add(item);
            }
        }
    }
}
