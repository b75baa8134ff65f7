' Describes a field that belongs to a SensForm. Its value rules are delegated to that parent:
' whether values are restricted and which are allowed come from the form, and the null and
' other-value permissions come from the form's View. Without a parent the field falls back to
' fixed defaults (no restriction, nulls allowed, other values refused), and the Delete and Move
' operations throw.
Imports System.ComponentModel


Namespace DalbeTra.Api

    Public Class FormField
        Inherits FormFieldBase

        Private _Parent As SensForm
        Public Const XML_FRF_ROOT = "FormField"

        Public Sub New(name As String)
            MyBase.New(name)
        End Sub

        Public Sub New(name As String, type As Type)
            MyBase.New(name, type)
        End Sub

        Public Sub New(Elt As Xml.XmlElement)
            LoadXmlElement(Elt)
        End Sub

        Public ReadOnly Property Parent As SensForm
            Get
                Return _Parent
            End Get
        End Property

        Public Overrides ReadOnly Property ValuesEditingContext As IValuesEditingContext
            Get
                ' The parent form doubles as the context used when editing values, so an orphan
                ' field has none.
                Return Parent
            End Get
        End Property

        Public Sub SetParent(form As SensForm)
            ' The unlocked setter is used here, as the form attaches fields through this call.
            SetUnlockedProperty(_Parent, form, "Parent")
        End Sub

        Public Function IsOrphan() As Boolean
            Return (Parent Is Nothing)
        End Function

        Public Overrides Function HasValueRestrictions() As Boolean
            Dim restricted = Parent?.HasValueRestrictions(Name)
            ' An orphan field yields Nothing, which becomes False, meaning free entry.
            Return restricted.GetValueOrDefault()
        End Function

        Public Overrides Function GetAllowedValues() As List(Of FieldAllowedValue)
            If HasValueRestrictions() Then
                ' Nothing is returned both for unrestricted fields and for orphan fields.
                Return Parent?.GetAllowedValues(Name)
            Else
                Return Nothing
            End If
        End Function

        Public Overrides Function AllowNull() As Boolean
            If Parent Is Nothing Then Return True

            Dim allow = Parent?.View?.AllowNull(Name)
            ' Defaults to True when the form has no View, matching the orphan case.
            Return allow.GetValueOrDefault(True)
        End Function

        Public Overrides Function AllowOtherValues() As Boolean
            If Parent Is Nothing Then Return False

            Dim allow = Parent.View?.AllowOtherValues(Name)
            ' Defaults to False when the form or its View is absent.
            Return allow.GetValueOrDefault(False)
        End Function


        Public Sub Delete()
            If IsOrphan() Then Throw New ArgumentException("Orphan fields cannot be deleted from parent form")
            Parent.Fields.Remove(Me)
        End Sub

        Public Sub MoveUp()
            If IsOrphan() Then Throw New ArgumentException("Orphan fields cannot be reordered")
            Dim indx = Parent.Fields.IndexOf(Me)
            ' A field already at index 0 stays in place. MoveDown likewise stops at Count - 1.
            If indx > 0 Then
                Parent.Fields.Move(Me, indx - 1)
            End If
        End Sub

        Public Sub MoveDown()
            If IsOrphan() Then Throw New ArgumentException("Orphan fields cannot be reordered")
            Dim indx = Parent.Fields.IndexOf(Me)
            If indx < Parent.Fields.Count - 1 Then
                Parent.Fields.Move(Me, indx + 1)
            End If
        End Sub


        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_FRF_ROOT
            End Get
        End Property

    End Class


End Namespace
