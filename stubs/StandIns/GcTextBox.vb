' Stand-in for GrapeCity.Win.Editors (the interim-result box), which no registry serves. Own code,
' written from FormMain's calls: GcTextBox is a WinForms TextBox, and GcShortcut runs a named action
' of a control when its key is pressed in that control.
Imports System.ComponentModel

Namespace GrapeCity.Win.Editors

    Public Class GcTextBox
        Inherits TextBox
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' The "ShortcutClear" action: empties the box.
        Public Sub ShortcutClear()
            Clear()
        End Sub

    End Class

    Public Class ShortcutCollection

        Friend ReadOnly Keys As Keys()
        Friend ReadOnly Targets As Object()
        Friend ReadOnly Actions As String()

        Public Sub New(keys As Keys(), targets As Object(), actions As String())
            Me.Keys = keys
            Me.Targets = targets
            Me.Actions = actions
        End Sub

    End Class

    Public Class GcShortcut
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ' The listed key, pressed in the control, runs the named action (a public method) on its target.
        Public Sub SetShortcuts(control As Control, shortcuts As ShortcutCollection)
            AddHandler control.KeyDown,
                Sub(sender As Object, e As KeyEventArgs)
                    For i As Integer = 0 To shortcuts.Keys.Length - 1
                        If e.KeyData = shortcuts.Keys(i) Then
                            CallByName(shortcuts.Targets(i), shortcuts.Actions(i), CallType.Method)
                            e.Handled = True
                        End If
                    Next
                End Sub
        End Sub

    End Class

End Namespace
