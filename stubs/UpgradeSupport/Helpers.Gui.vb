' Stands in for the upgrade run-time's Helpers.Gui: the classes that carry the Visual Basic 6
' control features Windows Forms lacks (SSTab tab index, ListBox/ComboBox ItemData and List,
' AddItem/RemoveItem, the Shape control, control arrays, Cls, the Controls collection of a form).

Namespace Helpers.Gui

    ''' <summary>VB6 SSTab.Tab on a TabControl.</summary>
    Public NotInheritable Class SSTabHelper
        Public Shared Function GetSelectedIndex(ByVal tab As TabControl) As Integer
            Return tab.SelectedIndex
        End Function

        Public Shared Sub SetSelectedIndex(ByVal tab As TabControl, ByVal index As Integer)
            tab.SelectedIndex = index
        End Sub
    End Class

    ''' <summary>
    ''' Keeps the VB6 ItemData of list controls: one Integer per list entry. The data live in one
    ''' table keyed by the control, so what one caller sets (the form's helper component, the
    ''' engine filling a combo box) every other caller reads through GetItemData.
    ''' </summary>
    Public Class ListControlHelper
        Inherits Component
        Implements ISupportInitialize

        Private Shared ReadOnly ItemDataTable As New ConditionalWeakTable(Of ListControl, List(Of Integer))

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>Sets the ItemData of the entries of control, in list order.</summary>
        Public Shared Sub SetItemData(ByVal control As ListControl, ByVal itemData() As Integer)
            Dim data As List(Of Integer) = ItemDataOf(control)
            data.Clear()
            data.AddRange(itemData)
        End Sub

        Friend Shared Function ItemDataOf(ByVal control As ListControl) As List(Of Integer)
            Return ItemDataTable.GetValue(control, Function(c) New List(Of Integer))
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>VB6 AddItem, RemoveItem, List() and ItemData() on ComboBox and ListBox.</summary>
    Public Module ListControlExtensions

        <Extension()>
        Public Sub AddItem(ByVal cbo As ComboBox, ByVal item As Object, Optional ByVal index As Integer = -1)
            InsertItem(cbo, cbo.Items, item, index)
        End Sub

        <Extension()>
        Public Sub AddItem(ByVal lst As ListBox, ByVal item As Object, Optional ByVal index As Integer = -1)
            InsertItem(lst, lst.Items, item, index)
        End Sub

        <Extension()>
        Public Sub RemoveItem(ByVal lst As ListBox, ByVal index As Integer)
            lst.Items.RemoveAt(index)
            Dim data As List(Of Integer) = ListControlHelper.ItemDataOf(lst)
            If index < data.Count Then data.RemoveAt(index)
        End Sub

        ''' <summary>ItemData of entry index; 0 for an entry that was given none.</summary>
        <Extension()>
        Public Function GetItemData(ByVal cbo As ComboBox, ByVal index As Integer) As Integer
            Dim data As List(Of Integer) = ListControlHelper.ItemDataOf(cbo)
            If index >= 0 AndAlso index < data.Count AndAlso index < cbo.Items.Count Then Return data(index)
            Return 0
        End Function

        ''' <summary>Text of entry index; "" when there is no such entry, as VB6 List() gives.</summary>
        <Extension()>
        Public Function GetListItem(ByVal cbo As ComboBox, ByVal index As Integer) As String
            If index < 0 OrElse index >= cbo.Items.Count Then Return ""
            Return cbo.GetItemText(cbo.Items(index))
        End Function

        <Extension()>
        Public Function GetListItem(ByVal lst As ListBox, ByVal index As Integer) As String
            If index < 0 OrElse index >= lst.Items.Count Then Return ""
            Return lst.GetItemText(lst.Items(index))
        End Function

        ' A new entry gets ItemData 0 at its position; data beyond the old entry count (left from
        ' entries removed through Items directly) are dropped first.
        Private Sub InsertItem(ByVal control As ListControl, ByVal items As IList, ByVal item As Object, ByVal index As Integer)
            Dim data As List(Of Integer) = ListControlHelper.ItemDataOf(control)
            If data.Count > items.Count Then data.RemoveRange(items.Count, data.Count - items.Count)
            If index < 0 Then index = items.Count
            items.Insert(index, item)
            If index <= data.Count Then data.Insert(index, 0)
        End Sub
    End Module

    ''' <summary>VB6 ListBox selection members (Style, ListIndex, Selected()).</summary>
    Public Class ListBoxHelper
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetSelectionMode(ByVal listBox As ListBox, ByVal mode As SelectionMode)
            listBox.SelectionMode = mode
            ' The upgraded multi-select lists are owner drawn: the helper paints their items
            AddHandler listBox.DrawItem, AddressOf DrawItem
        End Sub

        Private Shared Sub DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
            Dim listBox As ListBox = CType(sender, ListBox)
            e.DrawBackground()
            If e.Index >= 0 Then TextRenderer.DrawText(e.Graphics, listBox.GetItemText(listBox.Items(e.Index)), e.Font, e.Bounds, e.ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
            e.DrawFocusRectangle()
        End Sub

        Public Shared Sub SetSelectedIndex(ByVal listBox As ListBox, ByVal index As Integer)
            listBox.SelectedIndex = index
        End Sub

        Public Shared Function GetSelected(ByVal listBox As ListBox, ByVal index As Integer) As Boolean
            Return listBox.GetSelected(index)
        End Function
    End Class

    ''' <summary>
    ''' The VB6 Shape control as the forms set it: Shape 4 is a rounded rectangle (corner radius
    ''' RoundPercent % of the shorter side), any other a rectangle; FillStyle 0 fills it with
    ''' FillColor, BackStyle 1 with BackColor; BorderStyle 0 draws no border, any other a solid one.
    ''' </summary>
    Public Class ShapeHelper
        Inherits Control

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        Public Property BackStyle As Short = 0
        Public Property BorderColor As Color = SystemColors.WindowText
        Public Property BorderStyle As Short = 1
        Public Property BorderWidth As Integer = 1
        Public Property FillColor As Color = Color.Black
        Public Property FillStyle As Short = 1
        Public Property RoundPercent As Integer = 15
        Public Property Shape As Short = 0

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim half As Integer = Math.Max(BorderWidth, 1) \ 2
            Dim r As New Rectangle(half, half, Width - 1 - 2 * half, Height - 1 - 2 * half)
            If r.Width <= 0 OrElse r.Height <= 0 Then Exit Sub
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Using path As New GraphicsPath
                If Shape = 4 Then
                    Dim d As Integer = Math.Max(2, Math.Min(r.Width, r.Height) * RoundPercent \ 50)
                    path.AddArc(r.X, r.Y, d, d, 180, 90)
                    path.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                    path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                    path.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                    path.CloseFigure()
                Else
                    path.AddRectangle(r)
                End If
                If BackStyle = 1 Then
                    Using b As New SolidBrush(BackColor)
                        e.Graphics.FillPath(b, path)
                    End Using
                End If
                If FillStyle = 0 Then
                    Using b As New SolidBrush(FillColor)
                        e.Graphics.FillPath(b, path)
                    End Using
                End If
                If BorderStyle <> 0 Then
                    Using p As New Pen(BorderColor, Math.Max(BorderWidth, 1))
                        e.Graphics.DrawPath(p, path)
                    End Using
                End If
            End Using
        End Sub
    End Class

    ''' <summary>The VB6 Form.Controls collection: every control on the container, nested ones too.</summary>
    Public NotInheritable Class ContainerHelper
        Public Shared Function Controls(ByVal container As Control) As IEnumerable
            Dim all As New List(Of Control)
            For Each child As Control In container.Controls
                all.Add(child)
                all.AddRange(Controls(child).Cast(Of Control)())
            Next
            Return all
        End Function
    End Class

    ''' <summary>VB6 Load of a control-array element.</summary>
    Public NotInheritable Class ControlArrayHelper
        ''' <summary>
        ''' Creates element index of the form's control array field controlArrayName as a copy of
        ''' element 0 (same parent, position, size, font and event handlers; hidden, as VB6 Load
        ''' leaves it) and grows the array to hold it.
        ''' </summary>
        Public Shared Sub LoadControl(ByVal form As Form, ByVal controlArrayName As String, ByVal index As Integer)
            Dim field As FieldInfo = form.GetType().GetField(controlArrayName, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            Dim items As Array = CType(field.GetValue(form), Array)
            Dim first As Control = CType(items.GetValue(0), Control)
            If index >= items.Length Then
                Dim grown As Array = Array.CreateInstance(items.GetType().GetElementType(), index + 1)
                Array.Copy(items, grown, items.Length)
                items = grown
                field.SetValue(form, items)
            End If
            Dim ctl As Control = CType(Activator.CreateInstance(first.GetType()), Control)
            ctl.Name = first.Name.Substring(0, first.Name.Length - 1) & index
            ctl.Bounds = first.Bounds
            ctl.Font = first.Font
            ctl.ForeColor = first.ForeColor
            ctl.BackColor = first.BackColor
            ctl.Text = first.Text
            ctl.TabIndex = first.TabIndex + index
            ctl.Visible = False
            If TypeOf ctl Is ButtonBase Then CType(ctl, ButtonBase).FlatStyle = CType(first, ButtonBase).FlatStyle
            CopyEventHandlers(first, ctl)
            items.SetValue(ctl, index)
            first.Parent.Controls.Add(ctl)
        End Sub

        ' The handlers of element 0 (e.g. those of a Handles clause) serve the new element too.
        Private Shared Sub CopyEventHandlers(ByVal source As Control, ByVal target As Control)
            Dim eventsProperty As PropertyInfo = GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim sourceEvents As EventHandlerList = CType(eventsProperty.GetValue(source, Nothing), EventHandlerList)
            Dim targetEvents As EventHandlerList = CType(eventsProperty.GetValue(target, Nothing), EventHandlerList)
            Dim t As Type = source.GetType()
            While t IsNot Nothing
                For Each f As FieldInfo In t.GetFields(BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
                    If f.FieldType Is GetType(Object) Then
                        Dim key As Object = f.GetValue(Nothing)
                        If key IsNot Nothing AndAlso sourceEvents(key) IsNot Nothing Then targetEvents.AddHandler(key, sourceEvents(key))
                    End If
                Next
                t = t.BaseType
            End While
        End Sub
    End Class

    ''' <summary>VB6 control methods that Windows Forms lacks.</summary>
    Public NotInheritable Class ControlHelper
        ''' <summary>VB6 Cls: clears what was drawn on the control, which then repaints.</summary>
        Public Shared Sub Cls(ByVal control As Control)
            control.Invalidate()
        End Sub
    End Class

End Namespace
