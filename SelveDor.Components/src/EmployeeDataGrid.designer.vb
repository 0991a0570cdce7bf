Partial Public Class EmployeeDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

End Class
