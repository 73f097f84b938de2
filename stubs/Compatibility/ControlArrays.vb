' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which Mono lacks: only the members RENNENIA calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    ''' <summary>
    ''' A VB6 control array: controls get their index with SetIndex, and the array raises their events with
    ''' the control as sender, so one handler serves them all.
    ''' </summary>
    Public MustInherit Class ControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize
        Private ReadOnly Controls As New Dictionary(Of Short, T)

        Protected Sub New()
        End Sub

        Protected Sub New(Container As IContainer)
            Container.Add(Me)
        End Sub

        Public Sub SetIndex(Ctl As T, Index As Short)
            Controls(Index) = Ctl
            HookEvents(Ctl)
        End Sub

        Public Function GetIndex(Ctl As T) As Short
            Return Controls.First(Function(Pair) Pair.Value Is Ctl).Key
        End Function

        Default Public ReadOnly Property Item(Index As Short) As T
            Get
                Return Controls(Index)
            End Get
        End Property

        ''' <summary>Forwards the control's events that the forms handle through the array.</summary>
        Protected Overridable Sub HookEvents(Ctl As T)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class CheckBoxArray
        Inherits ControlArray(Of CheckBox)
        Public Event CheckStateChanged As EventHandler
        Public Event MouseUp As MouseEventHandler

        Public Sub New()
        End Sub

        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub

        ''' <summary>
        ''' Only CheckStateChanged and MouseUp are forwarded in this stub, while the library's
        ''' CheckBoxArray also raises the other CheckBox events, such as Click.
        ''' </summary>
        Protected Overrides Sub HookEvents(Ctl As CheckBox)
            AddHandler Ctl.CheckStateChanged, Sub(Sender As Object, e As EventArgs) RaiseEvent CheckStateChanged(Sender, e)
            AddHandler Ctl.MouseUp, Sub(Sender As Object, e As MouseEventArgs) RaiseEvent MouseUp(Sender, e)
        End Sub
    End Class

    Public Class TextBoxArray
        Inherits ControlArray(Of TextBox)
        Public Event TextChanged As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookEvents(Ctl As TextBox)
            AddHandler Ctl.TextChanged, Sub(Sender As Object, e As EventArgs) RaiseEvent TextChanged(Sender, e)
        End Sub
    End Class

    ''' <summary>
    ''' This array forwards no events in this stub, unlike the library's LabelArray, which raises
    ''' the labels' events, such as Click.
    ''' </summary>
    Public Class LabelArray
        Inherits ControlArray(Of Label)

        Public Sub New()
        End Sub

        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits ControlArray(Of RadioButton)

        Public Sub New()
        End Sub

        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class PanelArray
        Inherits ControlArray(Of Panel)

        Public Sub New()
        End Sub

        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class GroupBoxArray
        Inherits ControlArray(Of GroupBox)

        Public Sub New()
        End Sub

        Public Sub New(Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class
End Namespace
