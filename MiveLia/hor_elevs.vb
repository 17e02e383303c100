' Bindable list of hor_elev rows; AddNewCore routes rows added by a grid through AddNew, which
' gives notice id 0, empty values and Added state.
Imports System.ComponentModel

Public Class hor_elevs
    Inherits System.ComponentModel.BindingList(Of hor_elev)

    Public Function AddNew() As Object
        Dim newItem As New hor_elev(0, DBNull.Value, DBNull.Value, DBNull.Value)
        Me.Add(newItem)

        newItem.EntityState = hor_elev.EntityStateEnum.Added

        Return newItem
    End Function

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Function AddNewCore() As Object
        Return AddNew()
    End Function

End Class
