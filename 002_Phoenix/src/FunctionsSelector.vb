Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' The property-grid editor of a function list, whose entries read
''' Group#::Formal_Name::Switch::TrueOrFalse. A checked list drops down under the property; each
''' check mark sets the 4th field of its entry, which decides whether the switch goes into {auto}.
''' </summary>
Public Class FunctionsSelector
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim service As IWindowsFormsEditorService = Nothing
        If provider IsNot Nothing Then service = provider.GetService(GetType(IWindowsFormsEditorService))
        Dim functions As StringCollection = TryCast(value, StringCollection)
        If service Is Nothing OrElse functions Is Nothing Then Return value

        Dim fields As New List(Of String())
        Dim list As New CheckedListBox With {.CheckOnClick = True, .BorderStyle = BorderStyle.None}
        For Each entry As String In functions
            Dim f() As String = Split(entry, "::")
            Dim enabled As Boolean = False
            fields.Add(f)
            If f.Length > 3 Then
                Boolean.TryParse(f(3), enabled)
                list.Items.Add(f(1) & "  " & f(2), enabled)
            Else
                list.Items.Add(entry, False)
            End If
        Next
        list.Height = Math.Max(1, list.Items.Count) * list.ItemHeight + 4
        service.DropDownControl(list)

        Dim result As New StringCollection
        For i As Integer = 0 To fields.Count - 1
            Dim f() As String = fields(i)
            If f.Length > 3 Then f(3) = list.GetItemChecked(i).ToString
            result.Add(Join(f, "::"))
        Next
        list.Dispose()
        Return result
    End Function
End Class
