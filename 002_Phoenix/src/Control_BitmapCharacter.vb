' Declares the designer half of a Windows Forms user control that holds fifty-two DevExpress
' CheckButton fields and disposes of its component container. Dispose is the only logic. When it
' is called for managed cleanup, it first releases the container of designer components and then
' hands off to the UserControl base so the base cleanup always runs. The check-button fields are
' Friend and WithEvents, so code elsewhere in the assembly can reach them and attach handlers
' through Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Control_BitmapCharacter
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs if releasing the container
        ' throws, so the control's own cleanup is never skipped.
        Try
            ' The disposing flag is False when the runtime finalizer calls in, and other managed
            ' objects may already be finalized by then, so the container is only touched on an
            ' explicit Dispose. A container that was never created stays Nothing and is skipped.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing the same flag lets the base class make the same choice between managed
            ' cleanup and finalizer cleanup for its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each button field stays Nothing until an instance is assigned to it. Assigning a new
    ''' instance to a WithEvents field moves any Handles-clause handlers from the old button to the
    ''' new one.
    ''' </summary>
    Friend WithEvents byte15_16 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte11_2 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte8_4 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte12_32 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte15_32 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte11_4 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte8_2 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte12_16 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte15_64 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte11_8 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte8_1 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte12_8 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte15_128 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte11_16 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte9_128 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte12_4 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte14_1 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte11_32 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte9_64 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte12_2 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte14_2 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte11_64 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte9_32 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte12_1 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte14_4 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte11_128 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte9_16 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte13_128 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte14_8 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte10_1 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte9_8 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte13_64 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte14_16 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte10_2 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte9_4 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte13_32 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte14_32 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte10_4 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte9_2 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte13_16 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte14_64 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte10_8 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte9_1 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte13_8 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte14_128 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte10_16 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte10_128 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte13_4 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte13_1 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte10_32 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte10_64 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents byte13_2 As DevExpress.XtraEditors.CheckButton

#Region " Properties "

#End Region

End Class
