Namespace DalbeTra.Api.Gui

    Partial Class TreeViewMultiselect

        ''' <summary>
        ''' Required method for Designer support - do not modify
        ''' the contents of this method with the code editor.
        ''' </summary>
        Private Sub InitializeComponent()
            SuspendLayout()
            ' 
            ' TreeViewMultiselect
            ' 
            BackColor = SystemColors.Window
            ResumeLayout(False)

        End Sub

    End Class

End Namespace
