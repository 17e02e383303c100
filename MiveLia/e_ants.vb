' Bindable list of e_ant items. AddNewCore routes new rows from a bound control through AddNew,
' which builds the item from zeros, empty strings and DBNull values, adds it and marks it Added.
Imports System.ComponentModel

Public Class e_ants
    Inherits System.ComponentModel.BindingList(Of e_ant)

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub e_ants_AddingNew(ByVal sender As Object, ByVal e As AddingNewEventArgs) Handles MyBase.AddingNew

    End Sub

    Public Sub EAntsChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles MyBase.ListChanged

    End Sub

    Public Function AddNew() As Object
        Dim newItem As e_ant
        newItem = New e_ant(0, "", "", 0, 0, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, 0.0, 0.0, 0, "", 0, "", _
                            DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
        Me.Add(newItem)
        newItem.EntityState = e_ant.EntityStateEnum.Added
        Return newItem
    End Function

    ''' <summary>
    ''' Overriding AddNewCore makes BindingList.AddNew, as grids call it, use this class's AddNew.
    ''' </summary>
    Protected Overrides Function AddNewCore() As Object
        Return AddNew()
    End Function

End Class
