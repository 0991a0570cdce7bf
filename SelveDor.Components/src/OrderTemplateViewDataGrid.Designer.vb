Imports Deklarit.Components

Partial Public Class OrderTemplateViewDataGrid
        Inherits DeklaritDataGrid

End Class
