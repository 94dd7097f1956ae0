' Stand-in for the report renderer DataDynamics.ActiveReports: what the program calls of it.
Namespace DataDynamics.ActiveReports

    ''' <summary>The controls of a report section, by index and by name.</summary>
    Public Class ControlCollection
        Inherits Collections.ObjectModel.Collection(Of Object)
        Default Public Overloads ReadOnly Property Item(ByVal strName As String) As Object
            Get
                For Each c As Object In Me
                    If c.Name = strName Then Return c
                Next
                Return Nothing
            End Get
        End Property
    End Class

End Namespace
