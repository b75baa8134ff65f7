Imports System.Runtime.CompilerServices
Imports DalbeTra.Api

Namespace DalbeTra.Api.Gui
Public Class ParameterLabel
    Inherits FlowLayoutPanel
    
    Public Sub New(arg As ActionArgument)
        AutoSize = True
        Dock = DockStyle.Top
        TabStop = False
        Margin = New Padding(0, 0, 0, 0)
        Padding = New Padding(0, 10, 0, 3)
        Controls.Add(New Label With {.Text = arg.SafeName, .ForeColor = SystemColors.ControlDarkDark, .AutoSize = True, .Margin = New Padding(0, 0, 0, 0)})
        Select Case arg.EditMode
            Case ActionArgumentEditMode.Required, ActionArgumentEditMode.RequiredReadOnly
                Controls.Add(New Label With {.Text = " *", .ForeColor = Color.Red, .AutoSize = True, .Margin = New Padding(0, 0, 0, 0)})
            Case ActionArgumentEditMode.Reference
                Controls.Add(New Label With {.Text = " [Ref]", .ForeColor = SystemColors.ControlDark, .AutoSize = True, .Margin = New Padding(0, -5, 0, 0)})
        End Select
    End Sub

End Class


Public Class StringNullBinding
    Inherits Binding
    
    Public Sub New(PropertyName As String, DataSource As Object, dataMember As String)
        MyBase.New(PropertyName, DataSource, dataMember)
    End Sub

    Protected Overrides Sub OnFormat(cevent As ConvertEventArgs)
        ' Shows DBNull as empty text so that saving an untouched field writes null back.
        If IsDBNull(cevent.Value) Then
            cevent.Value = ""
        Else
            MyBase.OnFormat(cevent)
        End If
    End Sub
    
    Protected Overrides Sub OnParse(cevent As ConvertEventArgs)
        ' Only an exactly empty string becomes DBNull. Whitespace is kept as text, and Nothing
        ' falls through to the base parse because it fails the TypeOf test.
        If TypeOf cevent.Value Is String AndAlso cevent.Value = "" Then
            cevent.Value = DBNull.Value
        Else
            MyBase.OnParse(cevent)
        End If
    End Sub
    
End Class
End Namespace 
