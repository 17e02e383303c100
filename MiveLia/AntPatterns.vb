Imports System.ComponentModel

Public Class antpatterns
    Inherits System.ComponentModel.BindingList(Of AntPattern)

    ''' <summary>
    ''' Unlike the other lists here, this does not set an entity state after adding.
    ''' </summary>
    Public Function AddNew() As Object
        Dim newItem As New AntPattern(0, "", DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
        Me.Add(newItem)
        Return newItem
    End Function

    Public Sub New()
        MyBase.New()
    End Sub


End Class
