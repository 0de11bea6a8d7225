' Holds the clickable view objects of a viewport and writes the given ID onto each object as it is
' added or inserted.
Option Strict On

Imports System.Collections.Generic

<System.ComponentModel.DefaultProperty("Item")> _
Public Class ViewClickObjectList
    Inherits System.Collections.CollectionBase

#Region "Properties"
    Default Public Property Item(ByVal index As Integer) As IViewClickObject
        Get
            Return DirectCast(Me.List(index), IViewClickObject)
        End Get
        Set(ByVal Value As IViewClickObject)
            Me.List(index) = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The ID is written even when the object is already in the list, which then only changes its
    ''' ID; Contains compares by the object's equality, so duplicates are skipped.
    ''' </summary>
    Public Overloads Sub Add(ByVal obj As IViewClickObject, ByVal ID As String)
        obj.ID = ID
        If Not List.Contains(obj) Then List.Add(obj)

    End Sub

    ''' <summary>
    ''' Unlike Add, Insert does no duplicate check, so the same object can end up in the list twice.
    ''' </summary>
    Public Sub Insert(ByVal Index As Integer, ByVal Obj As IViewClickObject, ByVal ID As String)
        Obj.ID = ID
        List.Insert(Index, Obj)
    End Sub


    ''' <summary>
    ''' Any exception from RemoveAt, such as one for an out-of-range index, is swallowed and the
    ''' list is left unchanged.
    ''' </summary>
    Public Overloads Sub Remove(ByVal Index As Integer)
        Try
            List.RemoveAt(Index)
        Catch
        End Try
    End Sub
End Class
