''' <summary>
''' Bindable list of e_ant_elev items whose AddNewCore routes through AddNew, so rows added by a
''' grid start with zero, two DBNull values and Added state.
''' </summary>
Public Class e_ant_elevs
    Inherits System.ComponentModel.BindingList(Of e_ant_elev)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Function AddNew() As Object
        Dim newItem As New e_ant_elev(0, DBNull.Value, DBNull.Value)
        Me.Add(newItem)
        newItem.EntityState = e_ant_elev.EntityStateEnum.Added
        Return newItem
    End Function

    Protected Overrides Function AddNewCore() As Object
        Return AddNew()
    End Function

End Class
