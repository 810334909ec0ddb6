' Keeps an ordered, typed list of DataGridColumnStyle objects, with each member passing straight
' to the inherited CollectionBase List, which handles storage, index range checks and equality
' lookups.
Option Strict On
Option Explicit On 

Imports System
Imports System.Windows.Forms
Imports System.Collections


Namespace ZENVITECGrid

    Public Class DataGridColumnStyleCollection
        Inherits CollectionBase


        Public Sub Add(ByVal item As DataGridColumnStyle)
            List.Add(item)
        End Sub
        Default Public Property Item(ByVal index As Integer) As DataGridColumnStyle
            Get
                Return CType(List(index), DataGridColumnStyle)
            End Get
            Set(ByVal Value As DataGridColumnStyle)
                List(index) = Value
            End Set
        End Property
        Public Function IndexOf(ByVal value As DataGridColumnStyle) As Integer
            ' Returns -1 when the style is not in the list.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As DataGridColumnStyle)
            ' An index equal to Count appends at the end, and a larger one throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As DataGridColumnStyle)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As DataGridColumnStyle) As Boolean
            Return List.Contains(value)
        End Function

        Public Sub CopyTo(ByVal array As System.Array, ByVal index As Integer)
            List.CopyTo(array, index)
        End Sub
    End Class

End Namespace
