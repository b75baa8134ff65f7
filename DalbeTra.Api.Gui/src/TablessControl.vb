Imports System.Windows.Forms
Imports System.ComponentModel

Namespace DalbeTra.Api.Gui
    ''' <summary>
    ''' TabControl that hides its TabPages.
    ''' </summary>
    Public Class TablessControl
        Inherits Windows.Forms.TabControl
        Implements ISupportInitialize

        ''' <summary>
        ''' Forms' designers bracket the set-up of the pages with these; nothing waits for it.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Set True as first time for loading pages at beginning (adding invisible tabs).
        ''' </summary>
        Private _IsFirstShow As Boolean = True

        ''' <summary>
        ''' Cache for the value if tabs should be shown in the designer
        ''' </summary>
        Private _DesignModeHideTab As Boolean = True


#Region "Twiddle the Control"

        Protected Overrides Sub WndProc(ByRef m As Message)
            ' At runtime this message is always answered with 1 and skips base handling. In the
            ' designer it is answered only while DesignModeHideTab is True.
            If m.Msg = &H1328 AndAlso (DesignModeHideTab OrElse DesignMode = False) Then
                m.Result = CType(1, IntPtr)
            Else
                MyBase.WndProc(m)
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Set Pages Visible at beginning (All SIze 0, Size = Size - ItemSize).
        ''' </summary>
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            ' This runs only the first time the control becomes visible; later visibility changes
            ' go straight to the base.
            If Me.Visible = True AndAlso _IsFirstShow Then
                _IsFirstShow = False
                ' Pages are bound before the base raises VisibleChanged, so handlers see them
                ' bound.
                ForceBindPages()
            End If
            MyBase.OnVisibleChanged(e)
        End Sub

        ''' <summary>
        ''' Forces TableControl to show all pages in code even if the DesignModeHideTabs is set to True
        ''' </summary>
        ''' <remarks>Adapted from  http://www.codeproject.com/Tips/1030670/Tabless-TabControl</remarks>
        Private Sub ForceBindPages()
            For Each item As Object In Me.TabPages
                ' Force new code to create the handle and "bind" the page. 
                item.Visible = True
            Next
        End Sub

        ''' <summary>
        ''' Set to disable hiding when control is in design mode.
        ''' </summary>
        ''' <remarks>Make the tabs visible again in the IDE for debugging (or editing) using the designer.
        ''' If the tabs are just shown in the IDE, they won't be hidden again. 
        ''' Therefore set DesignModeHideTab to "false", start the program in design mode and show the tab. 
        ''' Now (in runtime) the tab will be hidden again. Set the value back to True 
        ''' and the removal of the tabs in design mode is disabled (at least until the next restart of the IDE and the program).</remarks>
        <DefaultValue(True)> <RefreshProperties(RefreshProperties.Repaint)>
        Public Property DesignModeHideTab As Boolean
            Get
                Return _DesignModeHideTab
            End Get
            Set(value As Boolean)
                ' The repaint happens only on an actual change.
                If Not Object.Equals(_DesignModeHideTab, value) Then
                    _DesignModeHideTab = value
                    'Since the number does not change with hiding tabs, the number is reset to zero when hiding tabs in design mode. 
                    'It's actually ok for this setting
                    Me.Invalidate()
                End If
            End Set
        End Property

    End Class
End Namespace
