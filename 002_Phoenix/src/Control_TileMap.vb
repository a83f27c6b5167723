' Declares the Control_TileMap class and imports DevExpress docking and utility namespaces.
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.Utils
Imports DevExpress.Utils.Win

Public Class Control_TileMap

End Class
