' Stand-in for the control arrays of Microsoft.VisualBasic.Compatibility.VB6 (VB6 compatibility
' library): BaseControlArray and LabelArray, ButtonArray, CheckBoxArray, PictureBoxArray,
' TextBoxArray. The designers create them with the form's container, give each element its index
' with SetIndex, and the forms handle the array's events, raised with the element as sender.
Imports System.ComponentModel

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public MustInherit Class BaseControlArray
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly elements As New SortedDictionary(Of Short, Control)
        Private ReadOnly indices As New Dictionary(Of Control, Short)

        ' Properties a loaded element does not take over from the lowest element (as in VB6, a new
        ' element starts hidden and gets its own index and tab order).
        Private Shared ReadOnly notCopied As String() = {"Name", "Visible", "TabIndex", "Parent", "Location", "Size"}

        Protected Sub New(ByVal Container As IContainer)
            If Container IsNot Nothing Then Container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' Routes the element's events to the array's events.
        Protected MustOverride Sub HookUpControlEvents(ByVal o As Control)

        Protected Sub BaseSetIndex(ByVal o As Control, ByVal Index As Short)
            Dim old As Short
            If indices.TryGetValue(o, old) Then
                elements.Remove(old)
            Else
                HookUpControlEvents(o)
            End If
            elements(Index) = o
            indices(o) = Index
        End Sub

        Protected Function BaseGetIndex(ByVal o As Control) As Short
            Dim Index As Short
            If o Is Nothing OrElse Not indices.TryGetValue(o, Index) Then
                Throw New ArgumentException("The control is not an element of this control array.")
            End If
            Return Index
        End Function

        ' VB6 raises error 340 for a missing element; callers load the element in that handler.
        Protected Function BaseGetItem(ByVal Index As Short) As Control
            Dim o As Control = Nothing
            If Not elements.TryGetValue(Index, o) Then
                Err.Raise(340, , "Control array element '" & Index & "' doesn't exist")
            End If
            Return o
        End Function

        ' VB6 Load: a new element like the lowest one, on the same parent, hidden until shown.
        Protected Sub BaseLoad(ByVal Index As Short)
            If elements.ContainsKey(Index) Then Err.Raise(360, , "Object already loaded")
            If elements.Count = 0 Then Err.Raise(340, , "Control array element '" & Index & "' doesn't exist")
            Dim first As KeyValuePair(Of Short, Control) = elements.First()
            Dim src As Control = first.Value
            Dim ctl As Control = DirectCast(Activator.CreateInstance(src.GetType()), Control)

            For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(src)
                If pd.IsReadOnly OrElse Not pd.IsBrowsable OrElse Array.IndexOf(notCopied, pd.Name) >= 0 Then Continue For
                If pd.SerializationVisibility = DesignerSerializationVisibility.Hidden Then Continue For
                Try
                    If pd.ShouldSerializeValue(src) Then pd.SetValue(ctl, pd.GetValue(src))
                Catch ex As Exception
                    ' a property this platform cannot copy keeps its default
                End Try
            Next
            ctl.Bounds = src.Bounds
            ctl.Visible = False
            Dim suffix As String = "_" & first.Key
            If src.Name.EndsWith(suffix) Then ctl.Name = src.Name.Substring(0, src.Name.Length - suffix.Length) & "_" & Index

            If src.Parent IsNot Nothing Then
                src.Parent.Controls.Add(ctl)
                ctl.BringToFront()
            End If
            BaseSetIndex(ctl, Index)
        End Sub

    End Class

    Public Class LabelArray
        Inherits BaseControlArray

        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As Label
            Get
                Return DirectCast(BaseGetItem(Index), Label)
            End Get
        End Property

        Public Sub SetIndex(ByVal o As Label, ByVal Index As Short)
            BaseSetIndex(o, Index)
        End Sub

        Public Function GetIndex(ByVal o As Label) As Short
            Return BaseGetIndex(o)
        End Function

        Public Sub Load(ByVal Index As Short)
            BaseLoad(Index)
        End Sub

        Protected Overrides Sub HookUpControlEvents(ByVal o As Control)
            ' Only the labels' Click and DoubleClick are forwarded, while the library's LabelArray
            ' also raises their mouse and other events.
            AddHandler o.Click, Sub(sender, e) RaiseEvent Click(sender, e)
            AddHandler o.DoubleClick, Sub(sender, e) RaiseEvent DoubleClick(sender, e)
        End Sub
    End Class

    Public Class ButtonArray
        Inherits BaseControlArray

        Public Event Click As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As Button
            Get
                Return DirectCast(BaseGetItem(Index), Button)
            End Get
        End Property

        Public Sub SetIndex(ByVal o As Button, ByVal Index As Short)
            BaseSetIndex(o, Index)
        End Sub

        Public Function GetIndex(ByVal o As Button) As Short
            Return BaseGetIndex(o)
        End Function

        Public Sub Load(ByVal Index As Short)
            BaseLoad(Index)
        End Sub

        Protected Overrides Sub HookUpControlEvents(ByVal o As Control)
            AddHandler o.Click, Sub(sender, e) RaiseEvent Click(sender, e)
        End Sub
    End Class

    Public Class CheckBoxArray
        Inherits BaseControlArray

        Public Event CheckStateChanged As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As CheckBox
            Get
                Return DirectCast(BaseGetItem(Index), CheckBox)
            End Get
        End Property

        Public Sub SetIndex(ByVal o As CheckBox, ByVal Index As Short)
            BaseSetIndex(o, Index)
        End Sub

        Public Function GetIndex(ByVal o As CheckBox) As Short
            Return BaseGetIndex(o)
        End Function

        Protected Overrides Sub HookUpControlEvents(ByVal o As Control)
            AddHandler DirectCast(o, CheckBox).CheckStateChanged, Sub(sender, e) RaiseEvent CheckStateChanged(sender, e)
        End Sub
    End Class

    Public Class PictureBoxArray
        Inherits BaseControlArray

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As PictureBox
            Get
                Return DirectCast(BaseGetItem(Index), PictureBox)
            End Get
        End Property

        Public Sub SetIndex(ByVal o As PictureBox, ByVal Index As Short)
            BaseSetIndex(o, Index)
        End Sub

        Public Sub Load(ByVal Index As Short)
            BaseLoad(Index)
        End Sub

        ''' <summary>
        ''' No event of the elements reaches the array, while the library's PictureBoxArray raises
        ''' them with the element as sender.
        ''' </summary>
        Protected Overrides Sub HookUpControlEvents(ByVal o As Control)
        End Sub
    End Class

    Public Class TextBoxArray
        Inherits BaseControlArray

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As TextBox
            Get
                Return DirectCast(BaseGetItem(Index), TextBox)
            End Get
        End Property

        Public Sub SetIndex(ByVal o As TextBox, ByVal Index As Short)
            BaseSetIndex(o, Index)
        End Sub

        ''' <summary>
        ''' No event of the elements reaches the array, and none is declared, while the library's
        ''' TextBoxArray raises them with the element as sender.
        ''' </summary>
        Protected Overrides Sub HookUpControlEvents(ByVal o As Control)
        End Sub
    End Class

End Namespace
