Imports System.ComponentModel

' Stand-in for Microsoft.VisualBasic.Compatibility (the VB6 upgrade support library of the .NET
' Framework): the control arrays that the upgraded designers build.
Namespace VB6

    ''' <summary>
    ''' A VB6 control array: a component of the form that numbers the controls the designer gives
    ''' it with SetIndex.
    ''' </summary>
    Public MustInherit Class BaseControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize

        Protected mControls As New SortedDictionary(Of Short, T)

        Public Sub New(ByVal Container As IContainer)
            If Container IsNot Nothing Then Container.Add(Me)
        End Sub

        Public Overridable Sub SetIndex(ByVal Ctl As T, ByVal Index As Short)
            mControls(Index) = Ctl
        End Sub

        ''' <summary>
        ''' Index of a control of the array, -1 for another one.
        ''' </summary>
        Public Function GetIndex(ByVal Ctl As Object) As Short
            For Each kv As KeyValuePair(Of Short, T) In mControls
                If kv.Value Is Ctl Then Return kv.Key
            Next
            Return -1
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                Return mControls(Index)
            End Get
        End Property

        Public Function LBound() As Short
            Return mControls.Keys.First()
        End Function

        Public Function UBound() As Short
            Return mControls.Keys.Last()
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>
    ''' Option buttons of one array; CheckedChanged comes from any of them, with it as sender.
    ''' </summary>
    Public Class RadioButtonArray
        Inherits BaseControlArray(Of RadioButton)

        Public Event CheckedChanged As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Public Overrides Sub SetIndex(ByVal Ctl As RadioButton, ByVal Index As Short)
            MyBase.SetIndex(Ctl, Index)
            AddHandler Ctl.CheckedChanged, AddressOf OnCheckedChanged
        End Sub

        Private Sub OnCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent CheckedChanged(sender, e)
        End Sub
    End Class

    Public Class LabelArray
        Inherits BaseControlArray(Of Label)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub
    End Class

End Namespace
