' Stand-in for the third-party Skybound.VisualStyles control library, which no package registry
' serves. It holds only the members the outliner calls: EnableVisualStyles turns on the
' framework's visual styles, and SetVisualStyleSupport gives a control the system look.
Namespace Skybound.VisualStyles

    Public Class VisualStyleProvider
        Inherits System.ComponentModel.Component

        Public Shared Sub EnableVisualStyles()
            Application.EnableVisualStyles()
        End Sub

        ''' <summary>
        ''' Buttons, check boxes, radio buttons and group boxes are drawn by the system when True,
        ''' and in the standard flat style when False. Other controls are left as they are.
        ''' </summary>
        Public Sub SetVisualStyleSupport(ByVal inControl As Control, ByVal inValue As Boolean)
            Dim myStyle As FlatStyle = FlatStyle.Standard
            If inValue Then myStyle = FlatStyle.System

            If TypeOf inControl Is ButtonBase Then
                CType(inControl, ButtonBase).FlatStyle = myStyle
            ElseIf TypeOf inControl Is GroupBox Then
                CType(inControl, GroupBox).FlatStyle = myStyle
            End If
        End Sub

    End Class

End Namespace
