' Wraps any object together with an image index so ImageListBox can draw an icon beside the
' object's text. Only the two-argument constructor is public. ToString forwards to the wrapped
' object, and that string is what the list displays.
Imports System.ComponentModel

''' <summary>
''' 用于ImageListBox控件显示的List元素。
''' </summary>
Public Class ImageListBoxItem
    Inherits Component

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Sub New(ByVal container As System.ComponentModel.IContainer)
        Me.New()

        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Sub New()
        InitializeComponent()
    End Sub

    'Component 覆盖释放以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

    ''' <summary>
    ''' An imageIndex of -1, or one not below the ImageList's image count, makes ImageListBox draw
    ''' no image for this item.
    ''' </summary>
    Public Sub New(ByVal obj As Object, ByVal imageIndex As Integer)
        Me.New()
        _locObject = obj
        _ImageIndex = imageIndex
    End Sub

    ''' <summary>
    ''' 本地用于显示的对象
    ''' </summary>
    Private _locObject As Object

    ''' <summary>
    ''' 获取或设置List元素的ImageIndex值
    ''' </summary>
    Public Property ImageIndex As Integer

    ''' <summary>
    ''' 返回Item的String值
    ''' </summary>
    Public Overrides Function ToString() As String
        ' Throws NullReferenceException when the item was built with Nothing as obj.
        Return _locObject.ToString
    End Function

End Class
