' Keeps an ordered, bindable list of fields for one SensForm, with unique field names. Each
' insert, replacement, removal or clear also updates the field's parent, so a field belongs to at
' most one form's list.
Imports System.Drawing.Design
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices

Namespace DalbeTra.Api

    ''' <summary>
    ''' Représente une liste ordonnancée de champs.
    ''' </summary>
    Public Class FormFieldsList
        Inherits RangeBindingList(Of FormField)

        Private _Form As SensForm
        Sub New(form As SensForm)
            _Form = form
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As FormField)
            CheckUnique(item.Name)
            ' A field still listed by another form is removed from that list first, so that form's
            ' RemoveItem clears the field's old parent before it is reassigned.
            If item.Parent IsNot Nothing AndAlso item.Parent IsNot _Form AndAlso item.Parent.Fields.Contains(item) Then item.Parent.Fields.Remove(item)
            item.SetParent(_Form)
            MyBase.InsertItem(index, item)
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As FormField)
            ' The field being replaced is excluded, so a field can be swapped for another with the
            ' same name.
            CheckUnique(item.Name, Items(index))
            If item.Parent IsNot Nothing AndAlso item.Parent IsNot _Form AndAlso item.Parent.Fields.Contains(item) Then item.Parent.Fields.Remove(item)
            Items(index).SetParent(Nothing)
            item.SetParent(_Form)
            MyBase.SetItem(index, item)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Items(index).SetParent(Nothing)
            MyBase.RemoveItem(index)
        End Sub
        ''' <summary>
        ''' Parents are cleared before the base call empties Items, while the fields can still be
        ''' enumerated.
        ''' </summary>
        Protected Overrides Sub ClearItems()
            For Each f In Items
                f.SetParent(Nothing)
            Next
            MyBase.ClearItems()
        End Sub

        Private Sub CheckUnique(name As String, Optional exclude As FormField = Nothing)
            ' Only the first field with a matching name is checked. Items holds none besides it,
            ' because every insertion passes through this check.
            Dim field As FormField = Items.FirstOrDefault(Function(x) x.Name = name)
            If field IsNot Nothing AndAlso Not Object.Equals(field, exclude) Then Throw New ArgumentException($"Field {name} cannot be added; each field can only be added once to a form.")
        End Sub

    End Class

End Namespace
