Namespace DalbeTra.Api
    ''' <summary>
    ''' Combo box that writes SelectedItem to its bound source as soon as the selection changes,
    ''' rather than waiting for validation.
    ''' </summary>
    Public Class ReactiveComboBox
        Inherits ComboBox


        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            If Me.DataBindings IsNot Nothing AndAlso Me.DataBindings.Count > 0 Then
                'Test databindings
                For Each db As Binding In Me.DataBindings
                    If db.PropertyName.Equals("SelectedItem") Then

                        'Get DataIssuer
                        Dim dataIssuer As Object = db.DataSource
                        Dim fieldName As String = db.BindingMemberInfo.BindingField

                        'Test DataIssuer field have same value as SelectedItem
                        Dim propInfo As System.Reflection.PropertyInfo = dataIssuer.GetType.GetProperty(fieldName)
                        Dim row As Object = propInfo?.GetValue(dataIssuer, Nothing)

                        ' The shared Equals handles Nothing on either side. Writing only on a
                        ' difference avoids redundant writes back to the source.
                        If propInfo Is Nothing OrElse Not Equals(row, Me.SelectedItem) Then
                            'Immediate Writing
                            db.WriteValue()
                            Exit For 'Write is made once, not once per binding
                        End If
                    End If
                Next

            End If

            'Call base handlers
            MyBase.OnSelectedIndexChanged(e)
        End Sub

    End Class 'ReactiveComboBox

End Namespace 'DalbeTra.Api
