''' <summary>
''' Bindable list of e_stn items whose AddNewCore delegates to AddNew. AddNew builds an item dated
''' today with "S" and "D" among its defaults and the rest empty strings or DBNull, then adds it and
''' marks it Added.
''' </summary>
Public Class e_stns
   Inherits System.ComponentModel.BindingList(Of e_stn)

    Public Function AddNew() As Object
        Dim ithought As Date = Today
        Dim newItem As New e_stn(0, "", "S", "D", "", "", "", "", ithought, DBNull.Value, DBNull.Value, "", _
                           DBNull.Value, DBNull.Value, DBNull.Value, "", DBNull.Value, DBNull.Value, _
                           DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
        Me.Add(newItem)
        newItem.EntityState = e_stn.EntityStateEnum.Added
        Return newItem
    End Function
    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Function AddNewCore() As Object
        Return AddNew()
    End Function

End Class
