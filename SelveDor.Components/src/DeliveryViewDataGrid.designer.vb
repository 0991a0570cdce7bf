Partial Public Class DeliveryViewDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

End Class
