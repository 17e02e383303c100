''' <summary>
''' Empty bindable list of e_stn items with only a default constructor.
''' </summary>
Public Class trybindings
   Inherits System.ComponentModel.BindingList(Of e_stn)


    Public Sub New()
        MyBase.New()
    End Sub



End Class
